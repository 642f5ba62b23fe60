Imports System.Collections.Generic
Imports System.Drawing
Imports System.Linq
Imports System.Reflection
Imports System.Windows.Forms
Imports ClosedXML.Excel

' The STA reports, the SCAF raw data workbook, the report scheme, the .dif exports, session
' export and import and the survey exports, on sessions the tests put into the database, opened in the
' main window of the module that has them. Modules 11 and 12 load a session's list as their tree would.
<Collection("Program")>
Public Class ExportTests
    Implements IDisposable

    ''' <summary>
    ''' T is the tab that separates the columns of every .dif line and export line these tests
    ''' compare.
    ''' </summary>
    Private Const T As String = vbTab
    ''' <summary>
    ''' The module and question count in the INI are read before the test starts and restored in
    ''' Dispose.
    ''' </summary>
    Private ReadOnly saved As String() = {ReadIni("MAIN", "Module"), ReadIni("MAIN", "MaxQnOnForm")}
    ''' <summary>
    ''' This holds the text of each message box in the order it appeared, and the tests compare it
    ''' against the messages they expect.
    ''' </summary>
    Private ReadOnly shown As New List(Of String)
    ''' <summary>
    ''' This is the file name typed into the File Selection Dialog. ExportAndEmpty sets it before an
    ''' import.
    ''' </summary>
    Private picked As String = ""
    ''' <summary>
    ''' This is the button pressed on ReplaceChoiceForm. It stays Replace unless a test sets it to
    ''' Keep.
    ''' </summary>
    Private choice As String = "Replace"
    ' What the report forms' Folder button threw, if anything.
    Private folder As Exception

    ''' <summary>
    ''' Every row these tests insert uses year 2099, so deleting that year removes what an earlier
    ''' test left behind.
    ''' </summary>
    Public Sub New()
        For Each table In {"TSESSION", "SCANFORM", "SCANDATA", "ANSWERKEY", "STUDLIST", "STUDCLASS"}
            MainDb.Execute("DELETE FROM " & table & " WHERE Yr = 2099")
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The default main form is cleared before the program is restarted with the saved module
        ' and question count.
        Global.My.MyProject.Forms.MainForm = Nothing
        ProgramFixture.Start(saved(0), saved(1))
    End Sub

    ''' <summary>
    ''' This restarts the program on the given module and question count (60 unless given) and
    ''' returns its main window.
    ''' </summary>
    Private Shared Function Start(pModule As String, Optional pMaxQn As String = "60") As MainForm
        ProgramFixture.Start(pModule, pMaxQn)
        Return ProgramFixture.MainWindow()
    End Function

    ''' <summary>
    ''' The handlers and loaders the tests need are not public, so they are reached by reflection. A
    ''' misspelt name leaves GetMethod returning Nothing, and the call then fails.
    ''' </summary>
    Private Shared Sub Run(o As Object, name As String, ParamArray args() As Object)
        o.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(o, args)
    End Sub

    ''' <summary>
    ''' This lists every descendant control depth first, with each control's children coming before
    ''' the control itself.
    ''' </summary>
    Private Shared Function All(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(k) All(k).Concat({k}))
    End Function

    Private Shared Sub Press(f As Control, text As String)
        ' The "&" mnemonic markers are removed before matching, so "Generate" also finds
        ' "&Generate". If no button matches, First throws.
        All(f).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = text).PerformClick()
    End Sub

    Private Shared Sub Check(f As Form, ParamArray names() As String)
        For Each name In names
            ' Each name is looked up through Part and cast to CheckBox, so a name that is not a
            ' check box throws.
            CType(Part(f, name), CheckBox).Checked = True
        Next
    End Sub

    ' Message boxes (their text kept), the folder and file dialogs and the import's replace question.
    Private Function Reply(f As Form) As Boolean
        ' Reply returns True for a form it handled and False for any other form. Answer passes
        ' only the False forms to the test's own handler.
        If f.GetType().Name = "MessageBoxForm" Then
            shown.Add(MessageText(f))
            ' It presses Yes if there is one, otherwise the first button, which is OK on a plain
            ' message.
            Press(f, If(f.Controls.OfType(Of Button).Any(Function(b) b.Text = "Yes"), "Yes", f.Controls.OfType(Of Button).First().Text))
        ElseIf f.Text = "Browse For Folder" Then
            Press(f, "OK")
        ElseIf f.Text = "File Selection Dialog" Then
            ' Only the editable (DropDown) combo takes a typed file name. It is set to picked
            ' before the dialog is accepted.
            f.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = picked
            CType(f.AcceptButton, Button).PerformClick()
        ElseIf TypeOf f Is ReplaceChoiceForm Then
            Press(f, choice)
        Else
            ' The main and status windows count as handled, so the test's handler never receives
            ' them.
            Return TypeOf f Is MainForm OrElse TypeOf f Is StatusForm
        End If
        Return True
    End Function

    ''' <summary>
    ''' Each form goes to Reply first and then, only if Reply did not handle it, to the given
    ''' handler. The Timer that Watch returns is disposed when the test's Using block ends.
    ''' </summary>
    Private Function Answer(Optional other As Action(Of Form) = Nothing) As Timer
        Return Watch(Sub(f)
                         If Not Reply(f) AndAlso other IsNot Nothing Then other(f)
                     End Sub)
    End Function

    ''' <summary>
    ''' The formatted strings of the given cells are joined with "|", so one assertion checks many
    ''' cells, and an empty cell gives an empty segment.
    ''' </summary>
    Private Shared Function Cells(file As String, sheet As String, ParamArray addresses() As String) As String
        Using wb As New XLWorkbook(file)
            Return String.Join("|", addresses.Select(Function(a) wb.Worksheet(sheet).Cell(a).GetFormattedString()))
        End Using
    End Function

    ''' <summary>
    ''' Each row string is a literal VALUES list, and it is sent as its own INSERT statement.
    ''' </summary>
    Private Shared Sub Insert(table As String, columns As String, ParamArray rows() As String)
        For Each row In rows
            MainDb.Execute("INSERT INTO " & table & " (" & columns & ") VALUES (" & row & ")")
        Next
    End Sub

    ' A class session (module 2) of three scored students, selected in the class tree.
    Private Function ClassSession() As MainForm
        ' These are class 3A of level 3 and session 501, with five questions keyed ABCDA at 2
        ' marks each.
        Insert("STUDCLASS", "Yr,StudLevel,StudClass,ClassType", "2099,'3','3A','C'")
        Insert("TSESSION", "SSID,Yr,ClassType,StudLevel,StudClass,Subject,Test", "501,2099,'C','3','3A','1','1'")
        For i = 1 To 3
            Insert("STUDLIST", "Yr,SSID,ClassType,StudLevel,StudClass,StudIndexNo,StudRegNo,StudNRIC,StudName", $"2099,501,'C','3','3A','{i}','R{i}','N{i}','Pupil {i}'")
            ' Pupil i gets response i - 1 of the array. The second pupil has a blank on Q3 and "*"
            ' on Q5. The form numbers are 101 to 103.
            Insert("SCANFORM", "Yr,SSID,ClassType,StudLevel,StudClass,StudentNo,StudentNoType,Responses,FormNo,RecSourceRef,DateScanned,RoundNo,FormPg1,FormPg2",
                   $"2099,501,'C','3','3A','{i}','I','{New String() {"A|B|C|D|A", "A|C||D|*", "B|B|C|A|A"}(i - 1)}',{100 + i},'',#12/01/2099 09:00:00#,1,'',''")
        Next
        For q = 1 To 5
            ' Indexing "ABCDA" gives the key letter, so q = 1 gives "A" and q = 4 gives "D".
            Insert("ANSWERKEY", "SSID,ClassType,Yr,StudLevel,StudClass,QuestionNo,Answer,CorrectScore,WrongScore,MultipleScore,BlankScore", $"501,'C',2099,'3','3A',{q},'{"ABCDA"(q - 1)}',2,0,0,0")
        Next
        Dim m = Start("2")
        ' The class node is three levels down the tree, and selecting it fills the list with the
        ' three forms.
        m.tvwMAIN.SelectedNode = m.tvwMAIN.Nodes(0).Nodes(0).Nodes(0)
        Assert.Equal(3, m.lvwMAIN.Items.Count)
        Return m
    End Function

    ' A scaffolding request session (module 11) of two forms, loaded as its tree node would load it.
    Private Shared Function ScafSession() As MainForm
        ' Session 701 has MaxQNs of 19, although each form below carries 20 answers.
        Insert("TSESSION", "SSID,Yr,STPAppsNum,Description,Location,DateStarted,MaxQNs,UserID", "701,2099,1,'Plant','Site',#11/01/2099#,19,'admin'")
        ' Answers 2, 12 and 20 are dates, and answers 13, 14, 18 and 19 are numbers that the
        ' workbook uses.
        Insert("SCANDATA", "SSID,Yr,SNo,FormNo,IndexNo,Responses,DateScanned",
               "701,2099,1,'F1','','P7|01-Nov-2099|Elec|Mech|Z1|Erect|New|Ph1|R1|No|ABC|03-Nov-2099|40|12|Y|N|Tower|5|2|10-Nov-2099',#12/01/2099 09:00:00#",
               "701,2099,2,'F2','','P7|15-Nov-2099|Civil|Pipe|Z2|Strip|Mod|Ph2|R2|Yes|XYZ|16-Nov-2099|30|8|N|Y|Mobile|10|1|20-Dec-2099',#12/01/2099 09:00:00#")
        ' Earlier workbooks of session 701 are deleted so that the tests' Single() finds exactly
        ' the one this run writes.
        For Each old In Directory.GetFiles(Settings.DataFolder, "Scanned Data - 701-*")
            File.Delete(old)
        Next
        Dim m = Start("11")
        ' The session id is set before the engine reads the session's properties, and the list is
        ' loaded after that, in the same order the tree node would follow.
        ClassInfo.SSID = 701
        ExportEngineInstance.GetSSProperties()
        Run(m, "LoadLVDataSCAF")
        Return m
    End Function

    <Fact>
    Public Sub StaReportsWriteTheClassItemAnalysisIndividualAndImageWorkbooks()
        Insert("TSESSION", "SSID,Yr,CourseType,CourseTitle,CourseDate,PaperNo,Examiner", "801,2099,'T','Welding','011299',2,'Lee'")
        For q = 1 To 4
            ' There are four questions keyed ABCA at 5 marks each, so the top score is 20.
            Insert("ANSWERKEY", "SSID,Yr,QuestionNo,Answer,CorrectScore,WrongScore,MultipleScore,BlankScore", $"801,2099,{q},'{"ABCA"(q - 1)}',5,0,0,0")
        Next
        For i = 1 To 3
            ' The 196 extra "|" bring the 4 answers up to 200 fields, matching the 200 questions
            ' the program starts with.
            Insert("SCANDATA", "SSID,Yr,EmployeeNo,ForeignNo,FormNo,Responses,FormPg1,FormPg2,DateScanned",
                   $"801,2099,'E{i}','F{i}','{i}','{New String() {"A|B|C|A", "A|C||*", "B|B|C|D"}(i - 1) & New String("|"c, 196)}','pg{i}','',#12/01/2099 09:00:00#")
        Next
        ' Only the first employee's page, pg1, has an image file, so the image report holds one
        ' picture.
        Using b As New Bitmap(8, 8), jpg = File.Create(Settings.ImageFolder & "pg1.jpg")
            b.Save(jpg, Imaging.ImageFormat.Jpeg)
        End Using
        Dim m = Start("12", "200")
        ClassInfo.Total = 801 : ClassInfo.Reference = "T"
        PrintEngineInstance.GetSSProperties() : PrintEngineInstance.dBAssignAnsKey()
        ' The list header is adjusted before the data is loaded into it.
        Run(m, "AdjustLVHeaderSTA") : Run(m, "LoadLVDataSTA")

        Using Answer(Sub(f)
                         Check(f, "ClassReportCheckBox", "ItemAnalysisCheckBox", "IndividualReportCheckBox", "IndividualImageCheckBox")
                         CType(Part(f, "ReportCheckedList"), CheckedListBox).SetItemChecked(0, True)
                         ' Record.Exception keeps whatever the Folder button throws, so the test
                         ' goes on and checks it afterwards.
                         Press(f, "Generate") : folder = Record.Exception(Sub() Press(f, "Folder")) : Press(f, "Close")
                     End Sub)
            ClickToolbar(m, "Report")
        End Using

        ' Generating all four reports shows exactly one message.
        Assert.Equal({"Report Generated."}, shown)
        Assert.Null(folder)
        ' The {0} in the name is filled with each report's kind.
        Dim name = Settings.ReportFolder & "Exam{0}_Type_011299.xlsx"
        ' 10 of 20 marks is the pass mark (50%): a pass.
        Assert.Equal("Welding|Type|01 December 99|2|2|1|E3|F3|10|50", Cells(String.Format(name, "ClassReport"), "CLASS-Report", "D2", "D3", "D4", "D6", "D8", "D9", "C14", "D14", "E14", "F14"))
        ' Key A: A 2, B (1), C (0), "*" 0, blank 0; Q4 counts no D.
        Assert.Equal("2|(1)|(0)|0|0|1|(0)|(0)|1|0", Cells(String.Format(name, "ItemAnalysis"), "Report", "B3", "C3", "D3", "E3", "F3", "B6", "C6", "D6", "E6", "F6"))
        ' The second employee answered A|C||* and matches only Q1, so the score is 5 of 20, which
        ' is 25%.
        Assert.Equal("E2|5|25|A|C||*", Cells(String.Format(name, "IndividualReport"), "Report", "C13", "E13", "F13", "G13", "H13", "I13", "J13"))
        Using wb As New XLWorkbook(String.Format(name, "IndividualImageReport"))
            Dim report = wb.Worksheet("Report")
            ' Only the first employee's lines are expected here. Four right answers at 5 marks
            ' each make the score of 20.
            Assert.Equal({"Employee No. : E1", "Foreign No. : F1", "Score : 20"}, report.CellsUsed().Select(Function(c) c.GetString()).Where(Function(s) s.Contains(" No. :") Or s.StartsWith("Score")))
            Assert.Equal(1, report.Pictures.Count)
        End Using
    End Sub

    <Fact>
    Public Sub ScafRawDataWorkbookHoldsEachFormWithItsDatesSplitAndTheExcessFormulas()
        Dim m = ScafSession()
        Using Answer(Sub(f)
                         ' With the report form's defaults left as they are, the workbook covers
                         ' both forms.
                         Press(f, "Generate") : folder = Record.Exception(Sub() Press(f, "Folder")) : f.Close()
                     End Sub)
            ClickToolbar(m, "Report")
        End Using

        Assert.Equal({"Seleted Report Generated Successfully."}, shown)
        Assert.Null(folder)
        ' The file name holds the session id and description, and Single fails if the Data folder
        ' has no such workbook or more than one.
        Dim file = Directory.GetFiles(Settings.DataFolder, "Scanned Data - 701-Plant- Scanffolding_Report_*.xlsx").Single()
        ' The first form's dates 01-Nov-2099, 03-Nov-2099 and 10-Nov-2099 each split into day,
        ' month and year columns. AD4 is 40 - 5 = 35 and AE4 is 12 - 2 = 10, using answers 13, 14,
        ' 18 and 19.
        Assert.Equal("F1|P7|1|11|2099|Elec|Z1|Erect|ABC|3|11|2099|40|2|10|11|2099|35|10",
                     Cells(file, "Data", "A4", "B4", "C4", "D4", "E4", "F4", "H4", "K4", "P4", "Q4", "R4", "S4", "T4", "Z4", "AA4", "AB4", "AC4", "AD4", "AE4"))
        ' The second form's completion date of 20-Dec-2099 gives 20 and 12. Its differences are 30
        ' - 10 = 20 and 8 - 1 = 7.
        Assert.Equal("F2|20|12|20|7", Cells(file, "Data", "A5", "AA5", "AB5", "AD5", "AE5"))
    End Sub

    <Fact>
    Public Sub ScafRawDataDateRangeKeepsTheFormsCompletedWithinIt()
        Dim m = ScafSession()
        Using Answer(Sub(f)
                         CType(Part(f, "RangeRadioButton"), RadioButton).Checked = True
                         ' The November range keeps one form, and the January range, generated
                         ' second, finds none.
                         For Each range In {New Date() {#11/1/2099#, #11/30/2099#}, New Date() {#1/1/2099#, #1/31/2099#}}
                             CType(Part(f, "StartDatePicker"), DateTimePicker).Value = range(0)
                             CType(Part(f, "EndDatePicker"), DateTimePicker).Value = range(1)
                             Press(f, "Generate")
                         Next
                         f.Close()
                     End Sub)
            ClickToolbar(m, "Report")
        End Using

        ' Completed 10 Nov: in November's range; none completed in January.
        Dim file = Directory.GetFiles(Settings.DataFolder, "Scanned Data - 701-*").Single()
        ' The second form was completed on 20 Dec, outside November, so row 5 stays empty.
        Assert.Equal("F1|", Cells(file, "Data", "A4", "A5"))
        ' The second message comes from the January range and ends with a new line.
        Assert.Equal({"Seleted Report Generated Successfully.", "Raw Data Report : No Record Found for Selected Date Range !!" & vbNewLine}, shown)
    End Sub

    <Fact>
    Public Sub ReportSchemeShowsTheMarkedMergeClassReportAndSavesTheIndividualOne()
        For Each s In {901, 902}
            ' Session 901 uses scheme A with key ABC, and session 902 uses scheme B with key CCC.
            ' Each has three questions at 2 marks, so each paper is out of 6.
            Insert("TSESSION", "SSID,Yr,ClassType,StudLevel,SessionName,MaxQNs,Scheme,LanguageCD", $"{s},2099,'N','P6','Sci','3','{If(s = 901, "A", "B")}','EN'")
            For q = 1 To 3
                Insert("ANSWERKEY", "SSID,ClassType,Yr,StudLevel,QuestionNo,Answer,CorrectScore,WrongScore,MultipleScore,BlankScore", $"{s},'N',2099,'P6',{q},'{If(s = 901, "ABC", "CCC")(q - 1)}',2,0,0,0")
            Next
            For i = 1 To 2
                Insert("SCANFORM", "Yr,SSID,ClassType,StudLevel,StudClass,StudentNo,StudentNoType,Responses,FormNo,RecSourceRef,DateScanned,RoundNo,GroupNo,FormPg1,FormPg2",
                       $"2099,{s},'N','P6','6A','{i}','I','{New String() {"A|B|D", "A||C"}(i - 1)}',{i},'',#12/01/2099 09:00:00#,1,'G','',''")
            Next
        Next
        ' Only student 1 of session 901 has a name, so student 2 appears as "2 - " with no name.
        Insert("STUDLIST", "Yr,SSID,ClassType,StudLevel,StudClass,StudIndexNo,StudName", "2099,901,'N','P6','6A','1','Ann'")
        Dim m = Start("1")
        ' These sessions sit two levels down the tree, one level less than the class session.
        m.tvwMAIN.SelectedNode = m.tvwMAIN.Nodes(0).Nodes(0)
        Dim viewed As New List(Of String)
        Using Answer(Sub(f)
                         If TypeOf f Is ReportSchemeForm Then
                             CType(Part(f, "MergeClassRadio"), RadioButton).Checked = True
                             Press(f, "Generate")
                             CType(Part(f, "IndividualStudentRadio"), RadioButton).Checked = True
                             Press(f, "Generate")
                             folder = Record.Exception(Sub() Press(f, "Folder"))
                             f.Close()
                         Else
                             ' Any other form is a report viewer, and the first 12 columns of each
                             ' row it is bound to are recorded under its title.
                             Dim viewer = All(f).OfType(Of Microsoft.Reporting.WinForms.ReportViewer).Single()
                             For Each source In viewer.LocalReport.DataSources
                                 For Each row As DataRowView In ListBindingHelper.GetList(source.Value)
                                     viewed.Add(f.Text & ": " & String.Join("|", row.Row.ItemArray.Take(12)))
                                 Next
                             Next
                             f.Close()
                         End If
                     End Sub)
            ClickToolbar(m, "Report")
        End Using

        ' Right answers as they are, wrong ones "answer(key)X", blank "[]"; the merge paper after this one.
        Assert.Equal({"Merge Individual Report: 1||1 - Ann|Ann|4.00 / 12|P6-6A (2099)|A|B|D(C)X|A(C)X|B(C)X|D(C)X",
                      "Merge Individual Report: 2||2 - ||6.00 / 12|P6-6A (2099)|A|[](B)X|C|A(C)X|[](C)X|C",
                      "Merge Individual Report: Merge Class Report - 901-P6-EN (2099) Paper 2 + 902-P6-EN (2099) Paper 3"}, viewed.Take(3))
        ' Student 1 gets 4 (Q1 and Q2 of 901, none of 902) and student 2 gets 4 + 2 = 6, each out
        ' of 12 across the two papers.
        Assert.Null(folder)
        Dim kept = File.ReadAllLines(Settings.ReportFolder & "Individual Student Report - 901-P6-EN (2099) Paper 2 - ALL.dif")
        ' The fourth line is student 2's row for session 901 alone, which is 4 of 6.
        Assert.StartsWith("2" & T & T & "2 - " & T & T & "4.00 / 6" & T & "P6-6A (2099)" & T & "A" & T & "[](B)X" & T & "C" & T & T, kept(3))
    End Sub

    <Fact>
    Public Sub DataExportWritesResponsesScoresStudentListAnswerKeyAndItemAnalysis()
        Dim m = ClassSession()
        Using Answer(Sub(f)
                         ' Seven kinds of export are checked, and a pass mark of 60 is set for the
                         ' percentage files.
                         Check(f, "DataCheckBox", "WithAnswerKeyCheckBox", "PercentageCheckBox", "ScoreResponsesCheckBox", "StudentListCheckBox", "AnswerKeyCheckBox", "ItemAnalysisCheckBox")
                         Part(f, "PercentageTextBox").Text = "60"
                         Press(f, "EXPORT") : f.Close()
                     End Sub)
            Run(m, "mnuExRawData_Click", m, EventArgs.Empty)
        End Using

        Assert.Equal({"Data Export Completed."}, shown)
        ' Lines builds each .dif name from its kind prefix and the class and session part the
        ' export adds.
        Dim Lines = Function(kind As String) File.ReadAllLines(Settings.DataFolder & kind & "L3-C3A-- Subject 1-Test 1.dif")
        Assert.Contains(T & T & T & "A" & T & "B" & T & "C" & T & "D" & T & "A" & T, Lines("Student Responses - "))
        ' 60% passes a pass mark of 60.
        Assert.Equal({"R1" & T & "N1" & T & "Pupil 1" & T & "A" & T & "B" & T & "C" & T & "D" & T & "A" & T & "10" & T & "100.00" & T & "P",
                      "R2" & T & "N2" & T & "Pupil 2" & T & "A" & T & "C" & T & T & "D" & T & "*" & T & "4" & T & "40.00" & T & "F",
                      "R3" & T & "N3" & T & "Pupil 3" & T & "B" & T & "B" & T & "C" & T & "A" & T & "A" & T & "6" & T & "60.00" & T & "P"}, Lines("Student Responses - ").Skip(9))
        Assert.Equal("R3" & T & "N3" & T & "Pupil 3" & T & "60.00" & T & "6" & T & "P", Lines("Score Percentage - ").Last())
        ' Pupil 2's row gives the marks per question as 2, 0, 0, 2, 0, for a total of 4.
        Assert.Equal("R2" & T & "N2" & T & "Pupil 2" & T & "2" & T & "0" & T & "0" & T & "2" & T & "0" & T & "4" & T & "40.00" & T & "F", Lines("Student Score Responses - ")(10))
        Assert.Contains("R2" & T & "N2" & T & "2" & T & "Pupil 2", Lines("Student List - "))
        Assert.Equal("5" & T & "A" & T & "2" & T & "0" & T & "0" & T & "0", File.ReadAllLines(Settings.DataFolder & "Answer Key Sheet - L3 -C3A-- Subject 1-Test 1.dif").Last())
        ' The columns start with the counts for A to D. Q3's blank from pupil 2 and Q5's "*" fall
        ' in the later columns.
        Assert.Equal({"Q3" & T & "0" & T & "0" & T & "2" & T & "0" & T & "0" & T & "1" & T & "0", "Q4" & T & "1" & T & "0" & T & "0" & T & "2" & T & "0" & T & "0" & T & "0",
                      "Q5" & T & "2" & T & "0" & T & "0" & T & "0" & T & "0" & T & "0" & T & "1"}, File.ReadAllLines(Settings.DataFolder & "Item Analysis-L3-C3A-- Subject 1-Test 1.dif").Skip(3))
    End Sub

    ' A form whose student number was not looked up ("-") keeps its percentage and score under their headings.
    <Fact>
    Public Sub ScorePercentageOfAFormWithoutALookedUpStudentStaysUnderItsHeadings()
        Dim m = ClassSession()
        ' Student 3's form is marked as not looked up, and the list is reloaded so the export sees
        ' the change.
        MainDb.Execute("UPDATE SCANFORM SET StudentNoType = '-' WHERE Yr = 2099 AND StudentNo = '3'")
        m.LoadLVData()
        Using Answer(Sub(f)
                         Check(f, "PercentageCheckBox")
                         Part(f, "PercentageTextBox").Text = "60"
                         Press(f, "EXPORT") : f.Close()
                     End Sub)
            Run(m, "mnuExRawData_Click", m, EventArgs.Empty)
        End Using
        Dim lines = File.ReadAllLines(Settings.DataFolder & "Score Percentage - L3-C3A-- Subject 1-Test 1.dif")
        Assert.Contains("Reg.No" & T & "NRIC/BC" & T & "Name" & T & "Score(%)" & T & "Score" & T & "Result", lines)
        ' The row carries the student number 3 and empty Reg.No, NRIC/BC and Name columns, then 6
        ' of 10 marks, which is 60% and a pass.
        Assert.Equal("3" & T & T & T & "60.00" & T & "6" & T & "P", lines.Last())
    End Sub

    ' Exports the class session, empties it (the student list renamed) and imports the file back.
    Private Function ExportAndEmpty(m As MainForm) As String
        ' With no handler given, only message boxes and the two dialogs Reply knows are answered.
        Using Answer()
            Run(m, "mnuExportSession_Click", m, EventArgs.Empty)
        End Using
        ' STUDLIST is kept but renamed, so the tests can tell whether an import replaced the
        ' names.
        For Each table In {"TSESSION", "SCANFORM", "ANSWERKEY"}
            MainDb.Execute("DELETE FROM " & table & " WHERE Yr = 2099")
        Next
        MainDb.Execute("UPDATE STUDLIST SET StudName = 'Old' WHERE Yr = 2099")
        ' picked must be set before Import, because Reply types it into the file dialog.
        picked = Settings.DataFolder & "dBExport-2099-3-3A-501 - Subject 1-Test 1.txt"
        Return picked
    End Function

    Private Sub Import(m As MainForm)
        Using Answer()
            Run(m, "mnuImportSession_Click", m, EventArgs.Empty)
        End Using
    End Sub

    <Fact>
    Public Sub SessionExportedAndImportedBackHoldsItsKeyStudentsAndForms()
        Dim m = ClassSession()
        Dim lines = File.ReadAllLines(ExportAndEmpty(m))

        Assert.Equal({"0" & T & "2099-3-3A-501", "1" & T & "501" & T & "2099" & T & "3" & T & "3A" & T & "1" & T & "1" & T & "C" & T & T & T,
                      "2" & T & "N1" & T & "R1" & T & "1" & T & "Pupil 1"}, lines.Take(3))
        Assert.StartsWith("3" & T & "5" & T & "A" & T & "2" & T & "0" & T & "0" & T & "0" & T, lines(9))
        Assert.StartsWith("4" & T & "2" & T & "I" & T & "00000102" & T & T & T & "01/12/2099 09:00:00" & T & "A|C| |D|*|-|-|", lines(11))

        Import(m)
        Assert.Equal("Test Title Subject 1-Test 1 ( Year 2099 Level 3 Class 3A ) Imported Successfully", shown.Last())
        Assert.Equal("501", Rows("SELECT SSID FROM TSESSION WHERE Yr = 2099 AND StudClass = '3A' AND Subject = '1' AND Test = '1'"))
        ' With the default Replace choice, the exported names take the place of the renamed ones.
        Assert.Equal("Pupil 1;Pupil 2;Pupil 3", Rows("SELECT StudName FROM STUDLIST WHERE Yr = 2099 ORDER BY StudIndexNo"))
        Assert.Equal("A;B;C;D;A", Rows("SELECT Answer FROM ANSWERKEY WHERE Yr = 2099 AND SSID = 501 ORDER BY QuestionNo"))
        Assert.StartsWith("A|C| |D|*|-|", Rows("SELECT Responses FROM SCANFORM WHERE Yr = 2099 AND StudentNo = '2' AND FormNo = 102"))
        ' The main window lists the imported forms, scanned on 1 December.
        m.tvwMAIN.SelectedNode = m.tvwMAIN.Nodes(0).Nodes(0).Nodes(0)
        Assert.Equal("Record Count : 3", m.stbMAIN.Panels(2).Text)
        Assert.Contains("01/12/2099 09:00:00", m.lvwMAIN.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(i) i.Text))
        ' Modules 1 and 8 keep sessions of no type the export writes: their Database menu offers neither.
        For Each other In {"1", "8"}
            ' The Database menu of each other module is checked for the export and import items.
            Dim items = Start(other).tbrMAIN.Buttons("Database").DropDownMenu.MenuItems
            Assert.False(items.ContainsKey("mnuExportSessionStrip") Or items.ContainsKey("mnuImportSessionStrip"))
        Next
    End Sub

    <Fact>
    Public Sub ImportKeepsTheStudentListWhenAskedAndReplacesAnExistingSessionWhole()
        Dim m = ClassSession()
        ExportAndEmpty(m)
        choice = "Keep"
        Import(m)
        ' With Keep, the names stay as renamed, while the three forms are still imported.
        Assert.Equal("Old;Old;Old", Rows("SELECT StudName FROM STUDLIST WHERE Yr = 2099"))
        Assert.Equal("1;2;3", Rows("SELECT StudentNo FROM SCANFORM WHERE Yr = 2099 AND SSID = 501 ORDER BY StudentNo"))

        Import(m)
        ' The second import finds session 501 already there, and its message is the one before the
        ' last. After it, the names are the exported ones again and the forms are still three, not
        ' six.
        Assert.StartsWith("Test Title Subject 1-Test 1 ( Year 2099 Level 3 Class 3A )" & vbCrLf & " Is Already Exist In Database", shown(shown.Count - 2))
        Assert.Equal("Pupil 1;Pupil 2;Pupil 3", Rows("SELECT StudName FROM STUDLIST WHERE Yr = 2099 ORDER BY StudIndexNo"))
        Assert.Equal("1;2;3", Rows("SELECT StudentNo FROM SCANFORM WHERE Yr = 2099 AND SSID = 501 ORDER BY StudentNo"))
    End Sub

    <Fact>
    Public Sub SurveyExportWritesEachStudentsAnswers()
        ' Session 601 has three questions, each keyed A.
        Insert("TSESSION", "SSID,Yr,ClassType,StudLevel,SessionName,MaxQNs", "601,2099,'N','P5','Survey A',3")
        For q = 1 To 3
            Insert("ANSWERKEY", "SSID,ClassType,Yr,StudLevel,QuestionNo,Answer,CorrectScore,WrongScore,MultipleScore,BlankScore", $"601,'N',2099,'P5',{q},'A',1,0,0,0")
        Next
        For i = 1 To 2
            Insert("SCANFORM", "Yr,SSID,ClassType,StudLevel,StudClass,StudentNo,StudentNoType,Responses,FormNo,RecSourceRef,DateScanned,RoundNo,GroupNo,FormPg1,FormPg2",
                   $"2099,601,'N','P5','5A','S{i}','I','{New String() {"A|B|C", "C||A"}(i - 1)}',{i},'',#12/01/2099 09:00:00#,1,'G{i}','',''")
        Next
        Dim m = Start("1")
        m.tvwMAIN.SelectedNode = m.tvwMAIN.Nodes(0).Nodes(0)
        Using Answer()
            Run(m, "mnuExDataSurvey_Click", m, EventArgs.Empty)
        End Using

        ' Each line holds the student number and then the answers, with a blank as an empty column
        ' and a trailing tab.
        Assert.Equal({"S1" & T & "A" & T & "B" & T & "C" & T, "S2" & T & "C" & T & T & "A" & T}, File.ReadAllLines(Settings.DataFolder & "Survey A.dif"))
    End Sub

    <Fact>
    Public Sub ScafSurveyExportWritesFormNumberDateAndTheSessionsQuestions()
        ' This is the same two-form session 701 used by the workbook tests.
        Dim m = ScafSession()
        Using Answer()
            Run(m, "mnuExDataSurvey_Click", m, EventArgs.Empty)
        End Using

        ' MaxQNs 19: the scan date and 19 answers, the completion date (answer 20) left out.
        Assert.Equal("F2" & T & "01/12/2099 09:00:00" & T & "P7" & T & "15-Nov-2099" & T & "Civil" & T & "Pipe" & T & "Z2" & T & "Strip" & T & "Mod" & T & "Ph2" & T & "R2" & T &
                     "Yes" & T & "XYZ" & T & "16-Nov-2099" & T & "30" & T & "8" & T & "N" & T & "Y" & T & "Mobile" & T & "10" & T & "1" & T, File.ReadAllLines(Settings.DataFolder & "Plant.dif")(1))
    End Sub
End Class
