Imports System.Collections.Generic
Imports System.Linq
Imports System.Windows.Forms
Imports ClosedXML.Excel

' The main window's reports (Export menu) and the report menu (toolbar "Report") with the
' session reports and the report library's, on sessions the tests put into the year 2093: class 5A
' (931) with five students, four scanned, key A B C D AB worth 2 each in two sections, and class 5B
' (932) with the same key and one scan.
<Collection("Program")>
Public Class ReportTests
    Implements IDisposable

    Private ReadOnly saved As String = ReadIni("MAIN", "Module")
    Private ReadOnly said As New List(Of String)
    Private Main As MainForm
    Private ticked As String()
    Private byName As Boolean
    Private folder As Exception

    Public Sub New()
        For Each table In {"TSESSION", "SCANFORM", "ANSWERKEY", "STUDLIST", "STUDCLASS"}
            MainDb.Execute("DELETE FROM " & table & " WHERE Yr = 2093")
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Main IsNot Nothing Then Main.Close()
        Global.My.MyProject.Forms.MainForm = Nothing
        ProgramFixture.Start(saved)
    End Sub

    ' The program behind the licence check for a module, as Main sets it up, its main window on the
    ' year 2093 and the session at path in its tree.
    Private Sub Start(pModule As String, path As String)
        ProgramFixture.Start(pModule)
        Sessions(ClassInfo.ClassType)
        Main = ProgramFixture.MainWindow()
        Main.cboYEAR.SelectedItem = "2093"
        Main.tvwMAIN.SelectedNode = Node(Main.tvwMAIN, path)
    End Sub

    ' Students are numbered by register number in the class module and by index number elsewhere.
    Private Shared Sub Sessions(ct As String)
        Dim id = If(ct = "C", "", "S")
        For Each c In {"5A", "5B"}
            Dim ss = If(c = "5A", 931, 932)
            MainDb.Execute($"INSERT INTO STUDCLASS VALUES (2093,'P5','{c}','{ct}')")
            MainDb.Execute("INSERT INTO TSESSION (SSID,Yr,ClassType,StudLevel,StudClass,Subject,Test,SessionName,BasePercent,AcademicYr,SECID,SECName) " &
                           $"VALUES ({ss},2093,'{ct}','P5','{c}','1','1','Maths',100,'2093','1|2|','Part A|Part B|')")
            For q = 1 To 5
                MainDb.Execute("INSERT INTO ANSWERKEY (SSID,ClassType,Yr,StudLevel,StudClass,QuestionNo,Answer,CorrectScore,WrongScore,MultipleScore,BlankScore,SECID,SECName) " &
                               $"VALUES ({ss},'{ct}',2093,'P5','{c}',{q},'{"A B C D AB".Split(" "c)(q - 1)}',2,0,0,0,'{If(q < 4, "1','Part A", "2','Part B")}')")
            Next
        Next
        Dim names = {"Ann", "Ben", "Cy", "Dee", "Eve", "Fay"}
        Dim answers = {"A|B|C|D|A", "A|B|C|A|B", "A||C|A|E", "B|C|*|D|E", "", "A|B|C|A|A"}
        For i = 1 To 6
            Dim c = If(i = 6, "5B", "5A"), ss = If(i = 6, 932, 931), g = "G" & (2 - i Mod 2)
            MainDb.Execute("INSERT INTO STUDLIST (Yr,SSID,ClassType,StudLevel,StudClass,StudNRIC,StudRegNo,StudIndexNo,StudName,SeqNo,SubGroupCode) " &
                           $"VALUES (2093,{ss},'{ct}','P5','{c}','N{i}','{i}','S{i}','{names(i - 1)}',{i},'{g}')")
            If i <> 5 Then MainDb.Execute("INSERT INTO SCANFORM (Yr,SSID,ClassType,StudLevel,StudClass,StudentNo,StudentNoType,Responses,DateScanned,RoundNo,GroupNo,RecSourceRef,FormNo,FormPg1,FormPg2) " &
                                          $"VALUES (2093,{ss},'{ct}','P5','{c}','{id}{i}','{If(ct = "C", "R", "I")}','{answers(i - 1)}',#12/14/2093 10:30:00#,1,'{g}','',{i},'','')")
        Next
    End Sub

    ' Answers the forms the reports show: the report menu prints the ticked procedures one by one,
    ' the sort dialog takes absentees, message boxes are read and closed.
    Private Sub Answer(f As Form)
        If TypeOf f Is ReportMenuForm Then
            Dim grid = DirectCast(f, ReportMenuForm).SectionGrid
            For Each proc In ticked
                Dim row = grid.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(3).Value) = proc)
                row.Cells(0).Value = True
                row.Cells(4).Value = False
                DirectCast(f, ReportMenuForm).PrintButton.PerformClick()
                row.Cells(0).Value = False
            Next
            folder = Record.Exception(AddressOf DirectCast(f, ReportMenuForm).OpenFolderButton.PerformClick)
            f.Close()
        ElseIf TypeOf f Is ReportSortForm Then
            With DirectCast(f, ReportSortForm)
                .IncludeAbsentee.Checked = True
                .SortByName.Checked = byName
                .GenerateButton.PerformClick()
            End With
        ElseIf f.GetType().Name = "MessageBoxForm" Then
            said.Add(MessageText(f))
            f.Close()
        ElseIf f.Name = "frmMerge" Then
            DirectCast(Part(f, "btnOK"), Button).PerformClick()
        End If
    End Sub

    Private Sub Print(ParamArray procs() As String)
        ticked = procs
        Using Watch(AddressOf Answer)
            ClickReport()
        End Using
    End Sub

    Private Sub ClickReport()
        ClickToolbar(Main, "Report")
    End Sub

    Private Shared Function Cells(file As String, Optional sheet As Integer = 1) As List(Of String)
        Using wb As New XLWorkbook(New MemoryStream(IO.File.ReadAllBytes(file)))
            Return wb.Worksheet(sheet).RowsUsed().Select(Function(r) String.Join(" ", r.Cells(1, r.LastCellUsed().Address.ColumnNumber).Select(Function(c) c.GetFormattedString()))).ToList()
        End Using
    End Function

    <Fact>
    Public Sub MainWindowReportsHoldTheScoresCountsAndAnswers()
        Start("1", "SESSION/931-Maths")
        Using Watch(AddressOf Answer)
            For Each item In {"mnuEXPORTCLSRPT", "mnuEXPORTANLSRPT", "mnuEXPORTRAWDATAFL"}
                Main.tbrMAIN.Buttons("Export").DropDownMenu.MenuItems(item).PerformClick()
            Next
        End Using
        Assert.Equal({"Class Report Generated.", "Analysis Report Generated.", "Raw Data File Generated."}, said)

        Dim classRows = Cells(Settings.DataFolder & "931-P5-Class Report.xlsx")
        Assert.Equal({"1 S1 Ann 10/10 100", "2 S2 Ben 8/10 80", "3 S3 Cy 4/10 40", "4 S4 Dee 2/10 20", "5 S5 Eve"}, classRows.Skip(7).Take(5))
        Assert.Contains("Mean               : 6.00", classRows)
        ' Percent scores are against the maximum score, not the number of questions.
        Assert.Contains("Highest Score      : 100.00", classRows)
        Assert.Contains("Lowest Score       : 20.00", classRows)
        ' Per question: A-E (keyed in brackets), blank, *, wrong, correct, share correct, discrimination
        ' index; the upper group (rank share from 0.73) is Ann and Ben, the lower (to 0.27) Dee.
        Dim analysis = Cells(Settings.DataFolder & "931-P5-Analysis Report.xlsx")
        Assert.Equal({"1 (3) 1 0 0 0 0 0 1 3 0.75 1.33", "2 0 (2) 1 0 0 1 0 2 2 0.5 1.33", "4 2 0 0 (2) 0 0 0 2 2 0.5 0", "5 (1) (1) 0 0 2 0 0 2 2 0.5 1.33"},
                     analysis.Where(Function(r) r.StartsWith("1 ") Or r.StartsWith("2 ") Or r.StartsWith("4 ") Or r.StartsWith("5 ")).Take(4))
        Assert.Equal("1" & vbTab & "S1" & vbTab & "Ann" & vbTab & "A" & vbTab & "B" & vbTab & "C" & vbTab & "D" & vbTab & "A" & vbTab,
                     IO.File.ReadAllText(Settings.DataFolder & "931-P5-Rawdata.dif").Split(vbCr(0))(0))
    End Sub

    <Fact>
    Public Sub ReportMenuPrintsTheSessionReportsPerGroup()
        Start("1", "SESSION/931-Maths")
        Print("PrintSummWGrpReport", "ExportStudScore")
        Assert.Equal({"Summary Report Generated.", "Student Score Export Completed."}, said)
        ' Correct answers, score, percent; a blank answer is not correct; absentees follow.
        Dim summary = Cells(Settings.DataFolder & "2093-931-Maths-Summary.xlsx")
        Assert.Equal({"1 Ann S1 G1 5 10 100.00%  A B C D A", "2 Ben S2 G2 4 8 80.00%  A B C A B", "3 Cy S3 G1 2 4 40.00%  A  C A E",
                      "4 Dee S4 G2 1 2 20.00%  B C * D E", "5 Eve S5 G1  ABS ABS", "Mean:     3 6 60.00%"}, summary.Skip(7))
        Assert.Equal({"1 Ann S1 G1 5 10 100.00%  A B C D A", "2 Cy S3 G1 2 4 40.00%  A  C A E", "3 Eve S5 G1  ABS ABS"},
                     Cells(Settings.DataFolder & "2093-931-Maths-Summary.xlsx", 2).Skip(7).Take(3))
    End Sub

    ' In a session the first row ticks every report, and Print prints the first of them.
    <Fact>
    Public Sub ReportMenuPrintsTheFirstReportWhenAllAreTicked()
        Start("1", "SESSION/931-Maths")
        Using Watch(Sub(f)
                        If TypeOf f Is ReportMenuForm Then
                            Dim grid = DirectCast(f, ReportMenuForm).SectionGrid
                            grid(0, 0).Value = True
                            For Each row As DataGridViewRow In grid.Rows : row.Cells(4).Value = False : Next
                            DirectCast(f, ReportMenuForm).PrintButton.PerformClick()
                            f.Close()
                        Else
                            Answer(f)
                        End If
                    End Sub)
            ClickReport()
        End Using
        Assert.Equal({"Individual Report Generated."}, said)
    End Sub

    ' One report writer prints one report after another.
    <Fact>
    Public Sub OneReportWriterPrintsTwoReports()
        Start("1", "SESSION/931-Maths")
        Dim writer As New ReportWriter
        Using Watch(AddressOf Answer)
            writer.PrintIndvReport(Main.lvwMAIN, 14)
            writer.PrintClassReport(Main.lvwMAIN, 15, Main)
        End Using
        Assert.Equal({"Individual Report Generated.", "Class Report Generated."}, said)
    End Sub

    ' The score file is sorted by the list's group column whatever sort the dialog asks for; absentees
    ' follow in index number order.
    <Fact>
    Public Sub ScoreExportIsSortedByGroup()
        Start("1", "SESSION/931-Maths")
        byName = True
        Print("ExportStudScore")
        Dim lines = IO.File.ReadAllLines(Settings.DataFolder & "2093-931-Maths-Score.txt")
        Assert.Equal("2093-931-Maths-Score  (Include Absentee)", lines(0))
        Assert.Equal({"S1;10;G1", "S3;4;G1"}, lines.Skip(1).Take(2).OrderBy(Function(l) l))
        Assert.Equal({"S2;8;G2", "S4;2;G2"}, lines.Skip(3).Take(2).OrderBy(Function(l) l))
        Assert.Equal("S5;ABS;G1", lines(5))
        ' An absentee without a group gets an empty group.
        MainDb.Execute("UPDATE STUDLIST SET SubGroupCode = NULL WHERE Yr = 2093 AND StudIndexNo = 'S5'")
        Print("ExportStudScore")
        Assert.Equal("S5;ABS;", IO.File.ReadAllLines(Settings.DataFolder & "2093-931-Maths-Score.txt")(5))
    End Sub

    <Fact>
    Public Sub ReportMenuRunsTheReportLibrary()
        Start("2", "Level P5/Class-5A/931-Subject 1-Test 1")
        Print("PrintClassReport")
        Assert.Equal({"Class Report Generated Successfully." & vbCrLf}, said)
        ' Folder shows the report folder, through the file manager's stand-in.
        Assert.Null(folder)
        Dim rows = Cells(Settings.ReportFolder & "Class Report - 2093-P5-5A-Subject 1-Test 1.xls")
        Assert.Equal({"6.00  (60.00%)", "10", "2"}, rows.Skip(2).Take(3).Select(Function(r) r.Trim()))
        Assert.Equal({"1 Ann P5 5A  10 100", "2 Ben P5 5A  8 80", "3 Cy P5 5A  4 40", "4 Dee P5 5A  2 20"}, rows.Skip(5))
    End Sub

    ' A sheet that names its class list is looked up there: Ann has no NRIC, which reads as blank.
    <Fact>
    Public Sub ClassReportTakesAStudentWithoutNric()
        Start("2", "Level P5/Class-5A/931-Subject 1-Test 1")
        MainDb.Execute("UPDATE SCANFORM SET RecSourceRef = '2093|P5|5A' WHERE Yr = 2093 AND StudentNo = '1'")
        MainDb.Execute("UPDATE STUDLIST SET StudNRIC = NULL WHERE Yr = 2093 AND StudRegNo = '1'")
        Main.tvwMAIN.SelectedNode = Node(Main.tvwMAIN, "Level P5/Class-5B/932-Subject 1-Test 1")
        Main.tvwMAIN.SelectedNode = Node(Main.tvwMAIN, "Level P5/Class-5A/931-Subject 1-Test 1")
        Print("PrintClassReport")
        Assert.Equal({"Class Report Generated Successfully." & vbCrLf}, said)
        Dim rows = Cells(Settings.ReportFolder & "Class Report - 2093-P5-5A-Subject 1-Test 1.xls")
        Assert.Equal("1 Ann P5 5A  10 100", rows(5))
    End Sub

    ' The first row and the Select All / Uncheck All buttons tick and untick every report.
    <Fact>
    Public Sub SelectAllTicksEveryReport()
        Start("2", "Level P5/Class-5A/931-Subject 1-Test 1")
        Dim states As New List(Of String)
        Using Watch(Sub(f)
                        Dim menu = DirectCast(f, ReportMenuForm), grid = menu.SectionGrid
                        Dim state = Sub() states.Add(String.Concat(grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) If(CBool(r.Cells(0).Value), "x", "-"))))
                        grid(0, 0).Value = True : state()
                        menu.UncheckAllButton.PerformClick() : state()
                        menu.SelectAllButton.PerformClick() : state()
                        f.Close()
                    End Sub)
            ClickReport()
        End Using
        Assert.Equal({New String("x"c, 13), New String("-"c, 13), New String("x"c, 13)}, states)
    End Sub

    ' Across the classes with the same key: a key of several options counts each student once.
    <Fact>
    Public Sub ItemAnalysisByLevelCountsEveryClass()
        Start("2", "Level P5/Class-5A/931-Subject 1-Test 1")
        Print("PrintIAByLevelReport")
        Dim rows = Cells(Settings.ReportFolder & "Item Analysis By Level - 2093-P5-Subject 1-Test 1.xls")
        Assert.Equal({"1 (4) 1 0 0 0 0 0 1 4", "5 (2) (1) 0 0 2 0 0 2 3", "Total Student(s) : 5"}, {rows(0), rows(4), rows(5)})
    End Sub

    ' Class report by level, over the classes with the same key: with question 5 worth 1 (the key is
    ' loaded again) the maximum is 9, so percentages keep their decimals and the class percentage is
    ' their mean.
    <Fact>
    Public Sub ClassReportByLevelKeepsPercentDecimals()
        Start("2", "Level P5/Class-5A/931-Subject 1-Test 1")
        MainDb.Execute("UPDATE ANSWERKEY SET CorrectScore = 1 WHERE Yr = 2093 AND QuestionNo = 5")
        Main.tvwMAIN.SelectedNode = Node(Main.tvwMAIN, "Level P5/Class-5B/932-Subject 1-Test 1")
        Main.tvwMAIN.SelectedNode = Node(Main.tvwMAIN, "Level P5/Class-5A/931-Subject 1-Test 1")
        Print("PrintClassByLevel")
        Dim rows = Cells(Settings.ReportFolder & "Class Report By Level - 2093-P5-Subject 1-Test 1.xls")
        Assert.Equal({"Class Average  5.20 ( 57.78% )", "Highest Score  8", "Lowest Score  2"}, rows.Skip(2).Take(3))
        Assert.Equal({"1 5A 1 Ann  8 88.89", "2 5A 2 Ben  6 66.67", "3 5A 3 Cy  4 44.44", "4 5A 4 Dee  2 22.22", "5 5B 6 Fay  6 66.67"}, rows.Skip(6))
    End Sub

    ' The discrimination index of the report library: 2 x (correct in the upper group - correct in
    ' the lower) / students in both.
    <Fact>
    Public Sub ItemAnalysisWithDiscriminationIndex()
        Start("2", "Level P5/Class-5A/931-Subject 1-Test 1")
        ' Dee answers as Ben and question 5 is worth 1: both score 7 of 9 (77.78%), a tie that shares
        ' one rank, so the upper group is Ann, Ben and Dee, the lower Cy. The list is loaded again.
        MainDb.Execute("UPDATE SCANFORM SET Responses = 'A|B|C|A|B' WHERE Yr = 2093 AND StudentNo = '4'")
        MainDb.Execute("UPDATE ANSWERKEY SET CorrectScore = 1 WHERE Yr = 2093 AND QuestionNo = 5")
        Main.tvwMAIN.SelectedNode = Node(Main.tvwMAIN, "Level P5/Class-5B/932-Subject 1-Test 1")
        Main.tvwMAIN.SelectedNode = Node(Main.tvwMAIN, "Level P5/Class-5A/931-Subject 1-Test 1")
        Print("PrintIADIDMReport", "PrintSecScoreRpt")
        Dim rows = Cells(Settings.ReportFolder & "Item Analysis With DMI - 2093-P5-5A-Subject 1-Test 1.xls")
        Assert.Equal({"1 (4) 0 0 0 0 0 0 0 4 1 1", "4 3 0 0 (1) 0 0 0 3 1 0.25 0.5"}, {rows(0), rows(3)})
        ' Section scores: the key's sections, scored by question.
        Dim sections = Cells(Settings.ReportFolder & "Section Score Report - 2093-P5-5A-Subject 1-Test 1.xls")
        Assert.Equal({"Part A Part B", "1 Ann P5 5A  9 100 6 3", "2 Ben P5 5A  7 77.78 6 1"}, sections.Skip(5).Take(3).Select(Function(r) r.Trim()))
    End Sub
End Class
