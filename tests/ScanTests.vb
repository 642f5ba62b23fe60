Imports System.Collections.Generic
Imports System.Linq
Imports System.Windows.Forms

' Scanning: <Form Scan> in the main window opens the scan form of the module and scanner model;
' it reads the sheets of the scanner stand-in, or the CSV of the OMR tool stand-in, rejects what is not
' valid, saves the rest into SCANFORM (SCANDATA for module 10) with their page images, and the forms are
' scored against the answer key the program saved. Class 1-A's session 911 of the year 2091.
<Collection("Program")>
Public Class ScanTests
    Implements IDisposable

    Private Shared ReadOnly Hopper As String = ProgramFixture.Hopper
    Private ReadOnly Model As String = Settings.ScannerModel, Pages As String = Settings.ImagePath
    Private ReadOnly MaxQn As Short = Settings.MaxQuestionsPerForm
    Private ReadOnly Said As New List(Of String)
    Private ReadOnly Rejected As New List(Of String)
    Private Failure As Exception
    Private Main As MainForm

    Public Sub New()
        MainDb.Execute("DELETE FROM ANSWERKEY WHERE SSID IN (911, 912)")
        MainDb.Execute("DELETE FROM SCANDATA WHERE SSID = 912")
        For Each table In {"TSESSION", "SCANFORM", "STUDLIST", "STUDCLASS"}
            MainDb.Execute("DELETE FROM " & table & " WHERE Yr = 2091")
        Next
        MainDb.Execute("INSERT INTO STUDCLASS VALUES (2091,'1','A','C')")
        MainDb.Execute("INSERT INTO TSESSION (SSID,Yr,ClassType,StudLevel,StudClass,Subject,Test,SessionName) VALUES (911,2091,'C','1','A','1','1',''), (912,2091,'N','','','','','912-Survey')")
        For i = 1 To 3
            MainDb.Execute($"INSERT INTO STUDLIST (Yr,SSID,ClassType,StudLevel,StudClass,StudRegNo,StudName,StudNRIC,NRIC) VALUES (2091,{910 + i},'C','1','A','100{i}A','Pupil {i}','S000000{i}A','S000000{i}A')")
        Next
        ProgramFixture.LoggedIn()
        For Each folder In {Hopper, Settings.ImportPath & "/"}
            Directory.CreateDirectory(folder & "marks")
            For Each f In Directory.GetFiles(folder) : File.Delete(f) : Next
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Main IsNot Nothing Then Main.Close()
        Global.My.MyProject.Forms.MainForm = Nothing
        Settings.ScannerModel = Model : Settings.ImagePath = Pages : Settings.UseStdScan = "0" : EnablePdf = ""
        If Settings.MaxQuestionsPerForm <> MaxQn Then Settings.MaxQuestionsPerForm = MaxQn : ProgramFixture.LoggedIn()
        LoadModuleConfig(Settings.ModuleCode)
    End Sub

    ' A sheet in the scanner's hopper: the class module's record (sheet type 3, so the student number is
    ' taken as shaded) and a page image.
    Private Shared Sub Sheet(name As String, studentNo As String, answers As String)
        File.WriteAllText(Hopper & name & ".txt", "   " & name.PadRight(15) & "003" & Space(19) & studentNo.PadRight(20) & "A".PadRight(10) & answers)
        Jpeg(Hopper & name & "_1.jpg")
    End Sub

    Private Shared Sub Jpeg(file As String)
        Using b As New Drawing.Bitmap(20, 20)
            b.Save(file, Drawing.Imaging.ImageFormat.Jpeg)
        End Using
    End Sub

    ' A page image in the import folder and what the OMR tool reads off it.
    Private Shared Sub Page(name As String, marks As String)
        Jpeg(Settings.ImportPath.Replace("\", "/") & "/" & name & ".jpg")
        File.WriteAllText(Settings.ImportPath & "/marks/" & name & ".txt", marks)
    End Sub

    ' The session in the main window, its answer key ABCDABCDAB (2 marks each) saved as the answer key
    ' form saves it, then <Form Scan> with each form it shows answered.
    Private Sub Scan(answer As Action(Of Form))
        Main = ProgramFixture.MainWindow()
        Main.cboYEAR.SelectedItem = "2091"
        Main.tvwMAIN.SelectedNode = Main.tvwMAIN.Nodes(0).Nodes(0).Nodes(0)
        Dim key As New ListView
        For q = 1 To 10
            key.Items.Add("1").SubItems.AddRange({"", CStr(q), "ABCDABCDAB"(q - 1), "2", "0", "0", "0"})
        Next
        Call New OmrFormProcessor().SaveAnsKey(key, 911, False)
        ScanControl.dBAssignAnsKey()
        Watching(answer, Sub() ClickToolbar(Main, "FormScan"))
    End Sub

    ' Runs what shows the scan form; the scan form is answered as given, message boxes and reject forms
    ' are answered and their text kept.
    Private Sub Watching(answer As Action(Of Form), run As Action)
        Using Watch(Sub(f)
                        Select Case True
                            Case f.GetType().Name = "MessageBoxForm"
                                Said.Add(MessageText(f))
                                f.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "OK" OrElse b.Text.Replace("&", "") = "Yes").PerformClick()
                            Case TypeOf f Is ScanErrorForm
                                Dim reject = CType(f, ScanErrorForm)
                                Rejected.Add(reject.MessageBox.Text & If(reject.ZoomViewer.Image Is Nothing, "", "[page]"))
                                reject.OkButton.PerformClick()
                            Case TypeOf f Is ScanErrorForm2
                                Rejected.Add(CType(f, ScanErrorForm2).MessageBox.Text)
                                CType(f, ScanErrorForm2).CloseButton.PerformClick()
                            Case TypeOf f Is ScanForm, TypeOf f Is ScanForm2, TypeOf f Is ScanForm3
                                Try
                                    answer(f)
                                Catch ex As Exception
                                    Failure = ex
                                    f.Dispose()
                                End Try
                        End Select
                    End Sub)
            run()
        End Using
        If Failure IsNot Nothing Then Throw Failure
    End Sub

    ' Student no., responses, page 1 and score of each saved form.
    Private Shared Function Saved() As List(Of String)
        Dim rs As New ADODB.Recordset, result As New List(Of String)
        RunQuery(rs, "SELECT * FROM SCANFORM WHERE Yr = 2091 ORDER BY StudentNo")
        Do Until rs.EOF
            Dim responses = CStr(rs.Fields("Responses").Value).Split("|"c)
            Dim page = CStr(rs.Fields("FormPg1").Value)
            Assert.True(File.Exists(Settings.ImageFolder & page & If(page.Contains("."), "", ".jpg")), page)
            result.Add(rs.Fields("StudentNo").Value & " " & String.Concat(responses.Take(10)) & " " & Enumerable.Range(1, 10).Sum(Function(q) ScanControl.GetScore(q, responses(q - 1))))
            rs.MoveNext()
        Loop
        rs.Close()
        Return result
    End Function

    <Fact>
    Public Sub TheScanFormRejectsBlankDoubleAndUnknownSheetsAndSavesTheOthersScored()
        Settings.ScannerModel = "iNSIGHT 20"
        Sheet("0001", "1001A", "ABCDABCDAB")
        Sheet("0002", "1002A", "AB DABCDAB")
        Sheet("0003", "1003A", "ABCD*BCDAB")
        Sheet("0004", "1099A", "ABCDABCDAB")
        Sheet("0005", "1003A", "ABCDABCDBA")
        Scan(Sub(f)
                 Dim form = CType(f, ScanForm)
                 form.BlankCheckBox.Checked = False
                 form.ScanButton.PerformClick()
                 Assert.Equal({"2", "3"}, {form.AcceptCountLabel.Text, form.RejectCountLabel.Text})
                 form.CloseButton.PerformClick()
             End Sub)
        Assert.Equal({"Student No. (1002A) " & vbCrLf & "- Question 3 Is Not Shaded." & vbCrLf,
                      "Student No. (1003A) " & vbCrLf & "~ Question 5 has Multiple Shading. {*}" & vbCrLf,
                      "- Student No. (1099A) Does Not Exist In Student List" & vbCrLf},
                     Rejected.Select(Function(r) r.Replace(vbCrLf & vbCrLf & "*** Form Rejected ****[page]", "")))
        Assert.Equal({"1001A ABCDABCDAB 20", "1003A ABCDABCDBA 16"}, Saved())
        Assert.Empty(Directory.GetFiles(Hopper, "*.txt"))
    End Sub

    ' With 59 questions a form, the index the save reads the second page from equals a row's count of
    ' sub-items: the forms are still saved when the scan form closes.
    <Fact>
    Public Sub A59QuestionFormIsSavedOnClose()
        Settings.ScannerModel = "iNSIGHT 20" : Settings.MaxQuestionsPerForm = 59
        ProgramFixture.LoggedIn()
        Sheet("0001", "1001A", "ABCDABCDAB")
        Scan(Sub(f)
                 CType(f, ScanForm).ScanButton.PerformClick()
                 CType(f, ScanForm).CloseButton.PerformClick()
             End Sub)
        Assert.StartsWith("1001A A|B|C|D|A|B|C|D|A|B| |", Rows("SELECT StudentNo, Responses FROM SCANFORM WHERE Yr = 2091"))
    End Sub

    <Fact>
    Public Sub TheModule10ScanSavesIntoScanData()
        Settings.ScannerModel = "iNSIGHT 20"
        LoadModuleConfig("10")
        ClassInfo.SSID = 912 : ClassInfo.Total = 912
        Dim key As New ListView
        For q = 1 To 3
            key.Items.Add(CStr(q)).SubItems.AddRange({"ABC"(q - 1), "1", "0", "0", "0"})
        Next
        Call New OmrFormProcessor().SaveAnsKeyTORRILIX(key, 2, False)
        ReportEngineInstance.dBAssignAnsKey()
        For Each s In {"0001 S0000002A00000007ABD", "0002 S9999999Z00000008ABC", "0003 S0000002A00000009A*C"}
            File.WriteAllText(Hopper & s.Substring(0, 4) & ".txt", Space(40) & s.Substring(5))
        Next
        Watching(Sub(form)
                     CType(form, ScanForm2).ScanButton.PerformClick()
                     CType(form, ScanForm2).CloseButton.PerformClick()
                 End Sub, Sub() ShowFormModal(New ScanForm2))
        Assert.Equal(2, Rejected.Count)
        Assert.Contains("- NRIC No. Does Not Exist In Student List", Rejected(0))
        Assert.Contains("- NRIC No. Exist In Current Scanning Session", Rejected(1))
        Assert.Contains("- Question No. 2 has Multiple Shading --(*)", Rejected(1))
        Dim rs As New ADODB.Recordset
        Assert.True(RunQuery(rs, "SELECT * FROM SCANDATA WHERE SSID = 912"))
        Assert.Equal({"S0000002A", "7"}, {rs.Fields("NRIC").Value, CStr(rs.Fields("FormNo").Value)})
        Dim responses = CStr(rs.Fields("Responses").Value).Split("|"c)
        Assert.Equal(2.0!, Enumerable.Range(1, 3).Sum(Function(q) ReportEngineInstance.GetScore(q, responses(q - 1))))
        rs.Close()
    End Sub

    <Fact>
    Public Sub DocumentImportReadsTheCsvOfTheOmrTool()
        Settings.ScannerModel = "Document - Import" : Settings.UseStdScan = "1"
        Page("s1", "1001;A;A;B;C;D;A;B;C;D;A;B;Form1")
        Page("s2", "1002;A;A;B;C;D;A;B;C;D;A;B;Form2")
        Page("s3", "1003;A;A;B; ;D;A;B;C;D;A;B;Form1")
        ' View Scan hands the file manager's stand-in the import folder whole; its xdg-open here writes what it is given.
        Dim tools = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "omr-xdg")).FullName & "/", opened = tools & "opened.txt"
        File.Delete(opened)
        File.WriteAllText(tools & "xdg-open", "#!/bin/sh" & vbLf & "echo ""$1"" > '" & opened & "'" & vbLf)
        Process.Start("chmod", "+x """ & tools & "xdg-open""").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", tools & ":" & Environment.GetEnvironmentVariable("PATH"))
        Scan(Sub(f)
                 CType(f, ScanForm).BlankCheckBox.Checked = False
                 CType(f, ScanForm).ScanButton.PerformClick()
                 CType(f, ScanForm).ViewScanButton.PerformClick()
                 CType(f, ScanForm).CloseButton.PerformClick()
             End Sub)
        Dim waited = Stopwatch.StartNew()
        Do Until File.Exists(opened) AndAlso New FileInfo(opened).Length > 0 OrElse waited.ElapsedMilliseconds > 10000 : Threading.Thread.Sleep(100) : Loop
        Assert.Equal(Settings.ImportPath.Replace("\", "/"), File.ReadAllText(opened).TrimEnd())
        Assert.Equal({"Form import processed successfully."}, Said)
        Assert.Equal(2, Rejected.Count)
        Assert.StartsWith("Form s2.jpg is not the correct form scanned.", Rejected(0))
        Assert.Contains("- Question 3 Is Not Shaded.", Rejected(1))
        Assert.EndsWith("[page]", Rejected(1))
        Assert.Equal({"1001A ABCDABCDAB 20"}, Saved())
        Assert.Equal(2, Directory.GetFiles(Settings.ImportPath, "*.jpg").Length)
    End Sub

    <Fact>
    Public Sub ReviewHoldsTheBatchUntilErrorRowsAreBypassedOrDeleted()
        Settings.ScannerModel = "Document - Import"
        Page("s1", "1001;A;A;B;C;D;A;B;C;D;A;B;Form1")
        Page("s2", "1002;A;A;B; ;D;A;B;C;D;A;B;Form1")
        Page("s3", "1003;A;A;B;C;D;*;B;C;D;A;B;Form1")
        Page("s4", "1099;A;A;B;C;D;A;B;C;D;A;B;Form1")
        Scan(Sub(f)
                 Dim form = CType(f, ScanForm3), grid = form.ScanGrid
                 form.BlankCheckBox.Checked = False
                 form.ScanButton.PerformClick()
                 Assert.Equal({"", "ERROR", "ERROR", ""}, grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & ""))
                 form.CloseButton.PerformClick()
                 Assert.True(form.Visible)
                 grid.ClearSelection()
                 grid.Rows(1).Selected = True : grid.Rows(2).Selected = True
                 form.BypassButton.PerformClick()
                 grid.ClearSelection()
                 grid.Rows(3).Selected = True
                 form.DeleteButton.PerformClick()
                 Assert.Equal({"", "BYPASSED", "BYPASSED"}, grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & ""))
                 form.CloseButton.PerformClick()
             End Sub)
        Assert.StartsWith("Errors Found " & vbCrLf & "Please clear the error row(s) in Pink", Said(1))
        Assert.EndsWith("Student No: 1002A", Said(1))
        Assert.Equal("Are You Sure You Want To Delete The Selected Record(s) ?", Said(2))
        Assert.Equal({"1001A ABCDABCDAB 20", "1002A AB DABCDAB 18", "1003A ABCD*BCDAB 18"}, Saved())
    End Sub

    <Fact>
    Public Sub PdfFilesAreConvertedToPagesBeforeTheImport()
        Settings.ScannerModel = "Document - Import" : EnablePdf = "True"
        Dim here = Directory.GetCurrentDirectory()
        For Each tool In {"cmd.exe", "pdfutilities.exe", "pdfutil.dll"}
            If Not File.Exists(ProgramFixture.Folder & tool) Then File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, tool), ProgramFixture.Folder & tool)
        Next
        File.WriteAllText(Settings.ImportPath & "/scan.pdf", "%PDF-1.4" & vbLf & "1 0 obj<</Type/Catalog/Pages 2 0 R>>endobj 2 0 obj<</Type/Pages/Kids[3 0 R]/Count 1>>endobj" & vbLf &
                          "3 0 obj<</Type/Page/Parent 2 0 R/MediaBox[0 0 200 280]>>endobj" & vbLf & "trailer<</Root 1 0 R>>" & vbLf & "%%EOF")
        File.WriteAllText(Settings.ImportPath & "/marks/scan_1.txt", "1001;A;A;B;C;D;A;B;C;D;A;B;Form1")
        Directory.SetCurrentDirectory(ProgramFixture.Folder)
        Try
            Scan(Sub(f)
                     CType(f, ScanForm3).ScanButton.PerformClick()
                     CType(f, ScanForm3).CloseButton.PerformClick()
                 End Sub)
        Finally
            Directory.SetCurrentDirectory(here)
        End Try
        Assert.Equal({"Form import processed successfully."}, Said)
        Assert.False(File.Exists(Settings.ImportPath & "/scan.pdf"))
        Assert.Equal({"1001A ABCDABCDAB 20"}, Saved())
    End Sub

    ' Columns 19-21 give the sheet type: types 3 and 4 take the student number as shaded, other types drop
    ' its leading zeros unless it is an NRIC ("N"); type 5 marks the pages as rotated ("R").
    <Theory>
    <InlineData("003", "R", "0012", "")>
    <InlineData("001", "R", "12", "")>
    <InlineData("001", "N", "0012", "")>
    <InlineData("005", "I", "12", "R")>
    Public Sub TheClassRecordIsReadByItsColumns(type As String, numberType As String, studentNo As String, rotated As String)
        ExamDetails.Subjects = New String(Settings.MaxQuestionsPerForm) {} : ExamDetails.BatchText = numberType
        ClassInfo.ClassType = "C"
        Call New OmrFormProcessor().AssignOMRBuffer(Space(18) & type & Space(19) & "0012".PadRight(20) & "4B".PadRight(10) & "A *C", 70)
        Assert.Equal({studentNo, rotated, "4B", "A", " ", "*", "C", " "}, {ExamDetails.YearText, ExamDetails.Address, ExamDetails.ClassName}.Concat(ExamDetails.Subjects.Skip(1).Take(5)))
    End Sub

    ' A key of several letters gives the correct score to each of them; a blank or "-" the blank score,
    ' "*" the multiple score, and anything else the wrong score.
    <Theory>
    <InlineData("A", 4.0)>
    <InlineData("C", 4.0)>
    <InlineData("B", -1.0)>
    <InlineData(" ", 0.5)>
    <InlineData("-", 0.5)>
    <InlineData("*", -2.0)>
    Public Sub AnAnswerIsScoredAgainstTheKey(answer As String, score As Double)
        Questions.LabelList(1) = "AC" : Questions.ScoreA(1) = 4 : Questions.ScoreB(1) = -1 : Questions.ScoreC(1) = -2 : Questions.ScoreD(1) = 0.5
        Assert.Equal(score, CDbl(ScanControl.GetScore(1, answer)))
    End Sub

    ' A CSV line of the OMR tool is refused for another form's barcode or a blank one; a blank answer
    ' field gives "001", which the scan forms let through to their own checks.
    <Theory>
    <InlineData("i.jpg;1;A;A;B;Form1", "")>
    <InlineData("i.jpg;1;A;A;B;form1", "")>
    <InlineData("i.jpg;1;A;A;B;Form2", "Not the correct form scanned.")>
    <InlineData("i.jpg;1;A;A;B; ", "Not the correct form scanned. Barcode is blank!")>
    <InlineData("i.jpg;1;A; ;B;Form1", "001")>
    Public Sub ALineOfTheOmrToolIsCheckedAgainstTheForm(line As String, result As String)
        Dim reader As New OmrProcessor With {.csvHeaderLine = "Image;ControlNo;FormNo;answers;answers;Barcode"}
        Assert.Equal(result, reader.fileDataValidation(line, 4, 6))
    End Sub

    ' A barcode in the first column of the OMR tool's CSV is checked as well.
    <Fact>
    Public Sub ABarcodeInTheFirstColumnIsCheckedAgainstTheForm()
        Dim reader As New OmrProcessor With {.csvHeaderLine = "Barcode;Image;answers;answers"}
        Assert.Equal("Not the correct form scanned.", reader.fileDataValidation("Form2;i.jpg;A;B", 3, 1))
    End Sub
End Class
