Imports System.Collections.Generic
Imports System.Linq
Imports System.Windows.Forms

' The module scans: <Form Scan> in the main window opens the scan form of the module and session
' (ScanForm4 for module 11, ScanForm6 for module 12, ScanSchemeForm for a paper scheme, ScanSurveyForm
' for a survey, ScanForm5 for a session); it reads the sheets of the scanner stand-in, rejects what is
' not valid and saves the rest. The tests' sessions are 931-935 of the year 2093.
<Collection("Program")>
Public Class ModuleScanTests
    Implements IDisposable

    Private Shared ReadOnly Hopper As String = ProgramFixture.Hopper
    Private ReadOnly Ini As String = File.ReadAllText(Settings.IniPath)
    Private ReadOnly Said As New List(Of String)
    Private Failure As Exception
    Private Main As MainForm

    Public Sub New()
        For Each table In {"TSESSION", "STUDLIST", "ANSWERKEY", "SCANFORM", "SCANDATA"}
            MainDb.Execute("DELETE FROM " & table & " WHERE SSID BETWEEN 931 AND 935")
        Next
        Directory.CreateDirectory(Hopper)
        For Each f In Directory.GetFiles(Hopper) : File.Delete(f) : Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Main IsNot Nothing Then Main.Close()
        Global.My.MyProject.Forms.MainForm = Nothing
        File.WriteAllText(Settings.IniPath, Ini)
        ClassInfo.Label = ""
        ProgramFixture.Start("2")
    End Sub

    ' The program behind the licence check for a module, its main window, and the tree node whose
    ' path is given (a node's text is matched by its beginning). The transport printer is on, as the
    ' scanner configuration form sets it.
    Private Sub Start(pModule As String, pNode As String, Optional pMaxQn As String = Nothing)
        WriteIni("SCANNER", "TransportPrinter", "1")
        ProgramFixture.Start(pModule, pMaxQn)
        Main = ProgramFixture.MainWindow()
        If Main.cboYEAR.Items.Contains("2093") Then Main.cboYEAR.SelectedItem = "2093"
        Dim nodes = Main.tvwMAIN.Nodes, found As TreeNode = Nothing
        For Each name In pNode.Split("/"c)
            found = nodes.Cast(Of TreeNode).First(Function(t) t.Text.StartsWith(name))
            nodes = found.Nodes
        Next
        Main.tvwMAIN.SelectedNode = found
    End Sub

    ' A sheet in the scanner's hopper: its record, and a page image if asked.
    Private Shared Sub Sheet(name As String, record As String, Optional page As Boolean = False)
        File.WriteAllText(Hopper & name & ".txt", record)
        If page Then
            Using b As New Drawing.Bitmap(20, 20)
                b.Save(Hopper & name & "_1.jpg", Drawing.Imaging.ImageFormat.Jpeg)
            End Using
        End If
    End Sub

    ' <Form Scan> in the main window; the scan form is answered as given, message boxes with OK or
    ' Yes and the reject forms with their button, their text kept.
    Private Sub FormScan(Of T As Form)(answer As Action(Of T))
        Using Watch(Sub(f)
                        Try
                            Select Case True
                                Case f.GetType().Name = "MessageBoxForm"
                                    Said.Add(MessageText(f))
                                    f.Controls.OfType(Of Button).First(Function(b) {"OK", "Yes"}.Contains(b.Text.Replace("&", ""))).PerformClick()
                                Case TypeOf f Is ScanErrorForm
                                    Said.Add(CType(f, ScanErrorForm).MessageBox.Text)
                                    CType(f, ScanErrorForm).OkButton.PerformClick()
                                Case TypeOf f Is PagedScanErrorForm
                                    Said.Add(CType(f, PagedScanErrorForm).MessageBox.Text)
                                    CType(f, PagedScanErrorForm).OkButton.PerformClick()
                                Case TypeOf f Is ScanErrorForm2
                                    Said.Add(CType(f, ScanErrorForm2).MessageBox.Text)
                                    CType(f, ScanErrorForm2).CloseButton.PerformClick()
                                Case TypeOf f Is T
                                    answer(CType(f, T))
                            End Select
                        Catch ex As Exception
                            Failure = ex
                            f.Dispose()
                        End Try
                    End Sub)
            ClickToolbar(Main, "FormScan")
        End Using
        If Failure IsNot Nothing Then Throw Failure
    End Sub

    ' A session's answer key, one mark a question.
    Private Shared Sub Key(ssid As Integer, answers As String)
        For q = 1 To answers.Length
            MainDb.Execute($"INSERT INTO ANSWERKEY (SSID,ClassType,Yr,QuestionNo,Answer,CorrectScore,WrongScore,MultipleScore,BlankScore) VALUES ({ssid},'N',2093,{q},'{answers(q - 1)}',1,0,0,0)")
        Next
    End Sub

    ' Module 11's session 931 of project B1234, and where its records hold the form number (column 41)
    ' and the 20 answers (from 51, separated by commas); the answers of a complete request.
    Private Shared Function Requests() As String
        MainDb.Execute("INSERT INTO TSESSION (SSID,Yr,Description,Location,UserID,DateStarted,MaxQNs,STPAppsNum,ResponseType) VALUES (931,2093,'B1234','HALL A','admin',#1/2/2093#,20,1,1)")
        WriteIni("REPORT", "LiteralCode", "41") : WriteIni("REPORT", "Responses", "51,300")
        WriteIni("REPORT", "QuestionNo", String.Join(",", Enumerable.Range(1, 20).Select(Function(q) "Q" & q)))
        Return "B1234,010193,A,B,C,New,New,A,B,C,D,020193,12,34,A,B,C,56,78,030193"
    End Function

    ' Module 1's session 933 with its key ABC and two students.
    Private Shared Sub Physics()
        MainDb.Execute("INSERT INTO TSESSION (SSID,Yr,ClassType,SessionName,BasePercent,STPAppsNum) VALUES (933,2093,'N','933-Physics',100,1)")
        MainDb.Execute("INSERT INTO STUDLIST (Yr,SSID,ClassType,StudIndexNo) VALUES (2093,933,'N','A1234567'), (2093,933,'N','A7654321')")
        Key(933, "ABC")
    End Sub

    ' Module 11: the project number (question 1) must be the session's, a form number is taken once.
    <Fact>
    Public Sub TheModule11ScanSavesNumberedRequestsIntoScanData()
        Dim answers = Requests()
        Sheet("0001", Space(40) & "00000042  " & answers)
        Sheet("0002", Space(40) & "00000043  " & answers.Replace("B1234", "B9999"))
        Sheet("0003", Space(40) & "00000042  " & answers)
        Start("11", "SESSION/931", "20")
        FormScan(Of ScanForm4)(Sub(f)
                                   f.ScanButton.PerformClick()
                                   f.CloseButton.PerformClick()
                               End Sub)
        Assert.Equal({"Form No.: 0000043" & vbCrLf & "- Project No. Shaded (B9999) Not Tally With The Selection." & vbCrLf,
                      "Form No.: 0000042" & vbCrLf & "( Form No.: 00000042 ) Exist In Current Session. " & vbCrLf}, Said)
        Assert.Equal("1 00000042 B1234|01-Jan-2093|A|B|C|New|New|A|B|C|D|02-Jan-2093|12|34|A|B|C|56|78|03-Jan-2093",
                     Rows("SELECT SNo, FormNo, Responses FROM SCANDATA WHERE SSID = 931"))
        Assert.Equal(1, Main.lvwMAIN.Items.Count)
    End Sub

    ' Module 12: paper no. at 41, employee no. 42-49, foreign no. 50-61, form no. 62-71, answers from 72;
    ' the page images and scan time follow as many question columns as a form holds.
    <Theory>
    <InlineData("200")>
    <InlineData("100")>
    Public Sub TheModule12ScanSavesTheEmployeesFormsIntoScanData(questions As String)
        MainDb.Execute("INSERT INTO TSESSION (SSID,Yr,CourseType,CourseTitle,CourseDate,Examiner,PaperNo) VALUES (932,2093,'B','Safety','01/01/2093','Lee',1)")
        Key(932, "ABC")
        Sheet("0001", Space(40) & "1" & "00001234" & Space(12) & "101".PadLeft(10, "0"c) & "ABD")
        Sheet("0002", Space(40) & "1" & "00001234" & Space(12) & "102".PadLeft(10, "0"c) & "ABC")
        Sheet("0003", Space(40) & "2" & "00005678" & Space(12) & "103".PadLeft(10, "0"c) & "ABC")
        Start("12", "Basic/932", questions)
        FormScan(Of ScanForm6)(Sub(f)
                                   f.ScanButton.PerformClick()
                                   f.CloseButton.PerformClick()
                               End Sub)
        Assert.Equal(2, Said.Count)
        Assert.Contains("- Employee No. Exist In Current Scanning Session", Said(0))
        Assert.Contains("- Incorrect Paper No. Shaded", Said(1))
        Assert.Equal("00001234 101", Rows("SELECT EmployeeNo, FormNo FROM SCANDATA WHERE SSID = 932"))
        Assert.StartsWith("A|B|D| | ", Rows("SELECT Responses FROM SCANDATA WHERE SSID = 932"))
        Assert.Equal(1, Main.lvwMAIN.Items.Count)
    End Sub

    ' A session (module 1): the matriculation no. at 41-51, the answers from 52; the list of the form
    ' scores each sheet, and closing the form saves it into SCANFORM.
    <Fact>
    Public Sub TheSessionScanSavesTheListedSheetsOnClose()
        Physics()
        Sheet("0001", Space(40) & "A1" & "234567   " & "ABD")
        Sheet("0002", Space(40) & "A7" & "654321   " & "A*C")
        Sheet("0003", Space(40) & "A9" & "999999   " & "ABC")
        Start("1", "SESSION/933")
        Dim listed = ""
        FormScan(Of ScanForm5)(Sub(f)
                                   f.ScanButton.PerformClick()
                                   listed = String.Join(" ", f.ScanListView.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Skip(1).Take(3).Select(Function(i) i.Text))
                                   f.CloseButton.PerformClick()
                               End Sub)
        Assert.Equal(2, Said.Count)
        Assert.Contains("- Question 2 Has Multiple Shading. (*)", Said(0))
        Assert.Contains("- Matriculation Number (A9999999) Not Found In Student List.", Said(1))
        Assert.Equal("A1234567 2 66.67", listed)
        Assert.Equal("A1234567 A|B|D", Rows("SELECT StudentNo, Responses FROM SCANFORM WHERE SSID = 933"))
        Assert.Equal(1, Main.lvwMAIN.Items.Count)
    End Sub

    ' A matriculation no. scanned twice in one session scan is refused the second time.
    <Fact>
    Public Sub TheSessionScanRefusesAMatricNumberScannedTwice()
        Physics()
        Sheet("0001", Space(40) & "A1" & "234567   " & "ABC")
        Sheet("0002", Space(40) & "A1" & "234567   " & "ABD")
        Start("1", "SESSION/933")
        FormScan(Of ScanForm5)(Sub(f)
                                   f.ScanButton.PerformClick()
                                   f.CloseButton.PerformClick()
                               End Sub)
        Assert.Contains("- Matriculation Number (A1234567) Exist In Current Scan Session.", Said.Single())
        Assert.Equal("A1234567 A|B|C", Rows("SELECT StudentNo, Responses FROM SCANFORM WHERE SSID = 933"))
    End Sub

    ' A session with paper scheme B: the index no. at 41-46, the answers from 47; Save saves the list
    ' into SCANFORM with the student's class.
    <Fact>
    Public Sub TheSchemeScanSavesTheIndexNumbersWithTheirClass()
        MainDb.Execute("INSERT INTO TSESSION (SSID,Yr,ClassType,SessionName,StudLevel,LanguageCD,Scheme,STPAppsNum) VALUES (934,2093,'N','934-Science','P6','EL','B',1)")
        MainDb.Execute("INSERT INTO STUDLIST (Yr,SSID,ClassType,StudLevel,LanguageCD,StudClass,StudIndexNo,StudNRIC) VALUES (2093,934,'N','P6','EL','6A','000101','S1')")
        Key(934, "ABCD")
        Sheet("0001", Space(40) & "000101" & "ABCD")
        Sheet("0002", Space(40) & "000101" & "ABCA")
        Sheet("0003", Space(40) & "000102" & "A CD")
        Start("1", "SESSION/934")
        FormScan(Of ScanSchemeForm)(Sub(f)
                                        f.ScanButton.PerformClick()
                                        f.SaveButton.PerformClick()
                                        f.CloseButton.PerformClick()
                                    End Sub)
        Assert.Equal(2, Said.Count)
        Assert.Contains("- Index Number (000101) Exist In Current Scan Session.", Said(0))
        Assert.Contains("- Index Number (000102) Not Found In Student List.", Said(1))
        Assert.Contains("- Question 2 Is Blank. ( )", Said(1))
        Assert.Equal("000101 6A A|B|C|D", Rows("SELECT StudentNo, StudClass, Responses FROM SCANFORM WHERE SSID = 934"))
        Assert.Equal(1, Main.lvwMAIN.Items.Count)
    End Sub

    ' A virtual class with 3 survey questions (class module): the answers from 41; each accepted sheet
    ' takes the next serial number, and its page goes to the image folder.
    <Fact>
    Public Sub TheSurveyScanNumbersTheSheetsAndKeepsTheirPages()
        MainDb.Execute("INSERT INTO TSESSION (SSID,Yr,ClassType,VirtualClassName,SurveyQn,STPAppsNum) VALUES (935,2093,'V','Survey',3,1)")
        Sheet("0001", Space(40) & "ABC", True)
        Sheet("0002", Space(40) & "A C")
        Sheet("0003", Space(40) & "C*A")
        Start("2", "Virtual/935")
        FormScan(Of ScanSurveyForm)(Sub(f)
                                        f.BlankCheckBox.Checked = False : f.MultipleCheckBox.Checked = False
                                        f.ScanButton.PerformClick()
                                        f.CloseButton.PerformClick()
                                    End Sub)
        Assert.Equal(2, Said.Count)
        Assert.StartsWith("- Question 2 Is Not Shaded." & vbCrLf, Said(0))
        Assert.StartsWith("- Question 2 has Multiple Shading. [-*-]" & vbCrLf, Said(1))
        Dim saved = Rows("SELECT StudentNo, SNo, FormPg1 FROM SCANFORM WHERE SSID = 935 AND ClassType = 'V'").Split(" "c)
        Assert.Equal({"000001", "1"}, saved.Take(2))
        Assert.True(File.Exists(Settings.ImageFolder & saved(2) & ".jpg"), saved(2))
        Assert.StartsWith("A|B|C| |", Rows("SELECT Responses FROM SCANFORM WHERE SSID = 935"))
        Assert.Equal(1, Main.lvwMAIN.Items.Count)
    End Sub

    ' Module 11: a form number the session already holds is refused, and the serial numbers go on
    ' from the last one used.
    <Fact>
    Public Sub ASavedFormNumberIsRefusedAndTheSerialGoesOn()
        Dim answers = Requests()
        MainDb.Execute("INSERT INTO SCANDATA (SSID,Yr,SNo,FormNo,DateScanned) VALUES (931,2093,7,'00000042',#12/01/2093 09:00:00#)")
        Sheet("0001", Space(40) & "00000042  " & answers)
        Sheet("0002", Space(40) & "00000044  " & answers)
        Start("11", "SESSION/931", "20")
        FormScan(Of ScanForm4)(Sub(f)
                                   f.ScanButton.PerformClick()
                                   f.SaveButton.PerformClick()
                                   f.CloseButton.PerformClick()
                               End Sub)
        Assert.Equal({"Form No.: 0000042" & vbCrLf & "( Form No.: 00000042 ) Exist In Database." & vbCrLf}, Said)
        Assert.Equal("7 00000042;8 00000044", Rows("SELECT SNo, FormNo FROM SCANDATA WHERE SSID = 931 ORDER BY SNo"))
    End Sub

    ' An enhanced virtual class (class module, class mapping 1 = CLASS A): the student no. at 41-60,
    ' the answers from 71, the class code at 391; Save saves every answer of the sheet.
    <Fact>
    Public Sub TheEnhancedVirtualScanSavesEveryAnswer()
        MainDb.Execute("INSERT INTO TSESSION (SSID,Yr,ClassType,StudLevel,VirtualClassName,C1) VALUES (935,2093,'S','8','EV','CLASS A')")
        MainDb.Execute("INSERT INTO STUDLIST (Yr,SSID,ClassType,StudLevel,StudClass,StudRegNo,StudNRIC) VALUES (2093,935,'S','8','A','7','S7')")
        Dim answers = String.Concat(Enumerable.Repeat("ABCD", 15))
        Sheet("0001", Space(18) & "001" & Space(19) & "7".PadRight(20) & Space(10) & answers.PadRight(320) & "1 ")
        Start("2", "Enhanced Virtual/Level 8/935-EV", "60")
        FormScan(Of StudentScanForm)(Sub(f)
                                         f.ScanButton.PerformClick()
                                         f.SaveButton.PerformClick()
                                         f.CloseButton.PerformClick()
                                     End Sub)
        Assert.Equal("7 A " & String.Join("|", answers.Select(Function(c) CStr(c))), Rows("SELECT StudentNo, StudClass, Responses FROM SCANFORM WHERE SSID = 935"))
    End Sub

    ' A bypass for the first form only lets one blank answer through, then blanks are refused again.
    <Fact>
    Public Sub TheFirstFormOnlyBypassEndsWithTheFirstAcceptedSheet()
        Physics()
        Sheet("0001", Space(40) & "A1" & "234567   " & "A C")
        Sheet("0002", Space(40) & "A7" & "654321   " & "A C")
        Start("1", "SESSION/933")
        FormScan(Of ScanForm5)(Sub(f)
                                   f.FirstFormOnlyRadio.Checked = True : f.BlankBox.Checked = True
                                   f.ScanButton.PerformClick()
                                   Assert.False(f.BlankBox.Checked)
                                   f.CloseButton.PerformClick()
                               End Sub)
        Assert.Contains("- Question 2 Is Blank. ( )", Said.Single())
        Assert.Equal("A1234567 A| |C", Rows("SELECT StudentNo, Responses FROM SCANFORM WHERE SSID = 933"))
    End Sub

    ' Module 12's list takes forms saved without answers (null or blank) with empty scores, and the
    ' first row's page names still come from the columns after the Q columns.
    <Fact>
    Public Sub Module12ListsFormsSavedWithoutAnswers()
        MainDb.Execute("INSERT INTO TSESSION (SSID,Yr,CourseType,CourseTitle,CourseDate,Examiner,PaperNo) VALUES (932,2093,'B','Safety','01/01/2093','Lee',1)")
        Key(932, "ABC")
        MainDb.Execute("INSERT INTO SCANDATA (SSID,Yr,EmployeeNo,FormNo,Responses,FormPg1,FormPg2,DateScanned) VALUES " &
                       "(932,2093,'1','101',NULL,'p1','',#12/01/2093 09:00:00#), (932,2093,'2','102','','p2','',#12/01/2093 09:00:00#), " &
                       $"(932,2093,'3','103','A|B|C{New String("|"c, 197)}','p3','',#12/01/2093 09:00:00#)")
        Start("12", "Basic/932", "200")
        Assert.Equal({"1 ", "2 ", "3 3"}, Main.lvwMAIN.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text & " " & i.SubItems(5).Text))
        Assert.Equal("p1", ClassInfo.Columns(1))
    End Sub

    ' With 100 questions a form, module 12's page names are the two columns after the 100 Q columns:
    ' the first row's are taken, and deleting the row deletes its page images.
    <Fact>
    Public Sub Module12PageNamesFollowTheQuestionColumns()
        MainDb.Execute("INSERT INTO TSESSION (SSID,Yr,CourseType,CourseTitle,CourseDate,Examiner,PaperNo) VALUES (932,2093,'B','Safety','01/01/2093','Lee',1)")
        Key(932, "ABC")
        MainDb.Execute($"INSERT INTO SCANDATA (SSID,Yr,EmployeeNo,FormNo,Responses,FormPg1,FormPg2,DateScanned) VALUES (932,2093,'1','101','A|B|C{New String("|"c, 97)}','p1','p2',#12/01/2093 09:00:00#)")
        Start("12", "Basic/932", "100")
        Assert.Equal({"p1", "p2"}, {ClassInfo.Columns(1), ClassInfo.Columns(2)})
        For Each page In {"p1", "p2"} : File.WriteAllText(Settings.ImageFolder & page & ".jpg", "page") : Next
        Main.lvwMAIN.Items(0).Selected = True
        Using Watch(Sub(f) If f.GetType().Name = "MessageBoxForm" Then f.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Yes").PerformClick())
            Main.DeleteMenuItem.PerformClick()
        End Using
        Assert.Equal("", Rows("SELECT FormNo FROM SCANDATA WHERE SSID = 932"))
        Assert.False(File.Exists(Settings.ImageFolder & "p1.jpg") Or File.Exists(Settings.ImageFolder & "p2.jpg"))
    End Sub

    ' Module 12 scans only for a session with an answer key.
    <Fact>
    Public Sub Module12FormScanNeedsTheSessionsAnswerKey()
        MainDb.Execute("INSERT INTO TSESSION (SSID,Yr,CourseType,CourseTitle,CourseDate,Examiner,PaperNo) VALUES (932,2093,'B','Safety','01/01/2093','Lee',1)")
        Start("12", "Basic/932", "200")
        FormScan(Of ScanForm6)(Sub(f) f.CloseButton.PerformClick())
        Assert.Equal({"Answer Key Not Setup For Session 932"}, Said)
    End Sub
End Class
