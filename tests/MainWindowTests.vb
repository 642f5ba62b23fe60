Imports System.Collections.Generic
Imports System.Drawing
Imports System.Linq
Imports System.Windows.Forms

' The main window: browse, display options, copy / paste / delete, page images, user guide.
' The window is shown as Main shows it behind the licence check (class module, 60 questions), over a
' level with two classes, a virtual class and scanned forms that the tests put into the year 2090.
<Collection("Program")>
Public Class MainWindowTests
    Implements IDisposable

    Private ReadOnly Ini As String = File.ReadAllText(Settings.IniPath)
    Private ReadOnly Said As New List(Of String)
    Private Main As MainForm

    Public Sub New()
        For Each table In {"TSESSION", "SCANFORM", "SCANDATA", "ANSWERKEY", "STUDLIST", "STUDCLASS"}
            MainDb.Execute("DELETE FROM " & table & " WHERE Yr = 2090")
        Next
        MainDb.Execute("DELETE FROM CODES WHERE CodeNo > 90")
        Insert("CODES (CodeType,CodeNo,Description)", "1,91,'Maths'", "1,92,'Art'", "2,91,'Final'")
        Insert("STUDCLASS (Yr,StudLevel,StudClass,ClassType)", "2090,'1','A','C'", "2090,'1','B','C'")
        Insert("STUDLIST (Yr,ClassType,StudLevel,StudClass,StudRegNo,StudName)", "2090,'C','1','A','101','Ann Lee'", "2090,'C','1','A','102','Bob Tan'")
        Insert("TSESSION (SSID,Yr,ClassType,StudLevel,StudClass,Subject,Test,VirtualClassName)",
               "901,2090,'C','1','A','91','91',''", "904,2090,'C','1','A','92','91',''", "903,2090,'V','','','','','Mix'")
        For q = 1 To 3
            Insert("ANSWERKEY (SSID,ClassType,Yr,StudLevel,StudClass,QuestionNo,Answer,CorrectScore,WrongScore,MultipleScore,BlankScore)", $"901,'C',2090,'1','A',{q},'{"ABC"(q - 1)}',{q \ 3 + 1},0,0,0")
        Next
        Insert("SCANFORM (Yr,SSID,ClassType,StudLevel,StudClass,StudentNo,StudentNoType,Responses,FormPg1,FormPg2,FormNo,RecSourceRef,DateScanned,RoundNo)",
               "2090,901,'C','1','A','101','R','A|B|C','P9011','P9012',5,'',#12/01/2090 10:00:00#,1", "2090,901,'C','1','A','102','R','A|B|D','','',6,'',#12/02/2090 11:30:00#,1")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Main IsNot Nothing Then Main.Close()
        Global.My.MyProject.Forms.MainForm = Nothing
        MainDb.Execute("DELETE FROM CODES WHERE CodeNo > 90")
        File.Delete(Settings.ImageFolder & "P9011.jpg")
        ClassInfo.Index = 0 : ClassInfo.Offset = 0
        If Settings.ModuleCode <> "2" Then Start("2").Close()
        File.WriteAllText(Settings.IniPath, Ini)
    End Sub

    Private Shared Sub Insert(table As String, ParamArray rows() As String)
        For Each row In rows
            MainDb.Execute("INSERT INTO " & table & " VALUES (" & row & ")")
        Next
    End Sub

    ' The program behind the licence check for a module, as Main sets it up, and its main window.
    Private Function Start(Optional pModule As String = "2", Optional pMaxQn As String = "60") As MainForm
        ProgramFixture.Start(pModule, pMaxQn)
        Main = ProgramFixture.MainWindow()
        If Main.cboYEAR.Enabled Then Main.cboYEAR.SelectedItem = "2090"
        Return Main
    End Function

    ' Module 1's main window on session 902, made as its Session button makes it, with the forms of 101 and 102.
    Private Sub StartModule1()
        Insert("TSESSION (SSID,Yr,ClassType,SessionName,MaxQNs)", "902,2090,'N','902-Sci',3")
        Insert("SCANFORM (Yr,SSID,ClassType,StudentNo,StudentNoType,Responses,FormPg1,FormPg2,DateScanned,RoundNo)",
               "2090,902,'N','101','I','A|B|C','P9011','P9012',#12/01/2090 10:00:00#,1", "2090,902,'N','102','I','A|B|D','','',#12/02/2090 11:30:00#,1")
        Start("1")
        Open("SESSION/902-Sci")
    End Sub

    Private Sub Open(path As String)
        Main.tvwMAIN.SelectedNode = Node(Main.tvwMAIN, path)
    End Sub

    ' Answers each message box with the button named and keeps its text.
    Private Function Answer(button As String) As Timer
        Return Watch(Sub(f)
                         If f.GetType().Name = "MessageBoxForm" Then
                             Said.Add(MessageText(f))
                             f.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = button).PerformClick()
                         End If
                     End Sub)
    End Function

    <Fact>
    Public Sub BrowseShowsTheTreeAndTheScoredFormsOfASession()
        Start()
        Assert.Contains("2090", Main.cboYEAR.Items.Cast(Of String))
        Assert.Equal({"Class-A", "Class-B"}, Node(Main.tvwMAIN, "Level 1").Nodes.Cast(Of TreeNode).Select(Function(t) t.Text))
        Assert.Equal("903-Mix", Node(Main.tvwMAIN, "Virtual").Nodes(0).Text)
        Open("Level 1/Class-A/901-Maths-Final")
        Assert.Equal({"101 4 100.00 A B C -", "102 2 50.00 A B D -"},
                     Main.lvwMAIN.Items.Cast(Of ListViewItem).Select(Function(i) String.Join(" ", Enumerable.Range(3, 8).Where(Function(c) c <> 4).Select(Function(c) i.SubItems(c).Text))))
        Assert.Equal("Level 1 | Class-A | 901 - Maths-Final", Main.stbMAIN.Panels(0).Text)
        Assert.StartsWith("Student No. : 101 (R) - Ann Lee", Main.stbMAIN.Panels(1).Text)
        Assert.Equal("Record Count : 2", Main.stbMAIN.Panels(2).Text)
        Assert.StartsWith("You may," & vbCrLf & "1. click <Form Scan>", Main.RowHeightLabel.Text)
    End Sub

    ' Modules 11 and 12 keep their forms in SCANDATA and list a session of their own tree.
    <Theory>
    <InlineData("11", "20", "SESSION/905-Plant-Site", " SESSION : 905 - Plant - Site", "Record Count : 2")>
    <InlineData("12", "200", "Basic/907-Welding-011290", " 907-Welding-011290  [ Paper 1 ]", "Record Count : 1")>
    Public Sub SessionModulesListTheSessionClickedInTheirTree(pModule As String, questions As String, path As String, session As String, count As String)
        Insert("TSESSION (SSID,Yr,Description,Location,UserID,MaxQNs,STPAppsNum,DateStarted)", "905,2090,'Plant','Site','admin',20,1,#11/01/2090#")
        Insert("TSESSION (SSID,Yr,CourseType,CourseTitle,CourseDate,PaperNo,Examiner)", "907,2090,'B','Welding','011290',1,'Lim'")
        Insert("ANSWERKEY (SSID,Yr,QuestionNo,Answer,CorrectScore,WrongScore,MultipleScore,BlankScore)", "907,2090,1,'A',1,0,0,0", "907,2090,2,'B',1,0,0,0")
        Dim answers = "A|B" & String.Concat(Enumerable.Repeat("|", CInt(questions) - 2))
        Insert("SCANDATA (SSID,Yr,SNo,FormNo,EmployeeNo,ForeignNo,Responses,FormPg1,FormPg2,DateScanned)",
               $"905,2090,1,'F1','','','{answers}','','',#12/01/2090#", $"905,2090,2,'F2','','','{answers}','','',#12/01/2090#", $"907,2090,1,'12','E1','F1','{answers}','','',#12/01/2090#")
        Start(pModule, questions)
        Open(path)
        Assert.Equal(session, Main.stbMAIN.Panels(0).Text)
        Assert.Equal(count, Main.stbMAIN.Panels(2).Text)
    End Sub

    <Fact>
    Public Sub DisplayOptionsShowNamesMarkAllAndFilterBySubject()
        Start()
        Open("Level 1")
        Main.HelpShowCheck.Checked = True
        Assert.Equal((True, False), (Main.NotesTextBox.Visible, Main.lvwMAIN.Visible))
        Main.HelpShowCheck.Checked = False
        Open("Level 1/Class-A/901-Maths-Final")
        Main.ShowStudentNameCheck.Checked = True
        Assert.Equal(250, Main.lvwMAIN.Columns(0).Width)
        Assert.Equal("101-Ann Lee", Main.lvwMAIN.Items(0).Text)
        Main.ShowStudentNameCheck.Checked = False
        Assert.Equal(0, Main.lvwMAIN.Columns(0).Width)
        Main.btnMARKALL.PerformClick()
        Assert.Equal(2, Main.lvwMAIN.SelectedItems.Count)
        Main.btnFILTER.PerformClick()
        Assert.True(Main.pnlFILTER.Visible)
        Main.RowComboBox.SelectedItem = "92 - Art"
        Main.OkButton.PerformClick()
        Assert.Equal("Art | ALL", Main.lblFILTER.Text)
        Assert.Equal({"904-Art-Final"}, Node(Main.tvwMAIN, "Level 1/Class-A").Nodes.Cast(Of TreeNode).Select(Function(t) t.Text))
    End Sub

    ' The colour scheme kept in the settings colours the tree, with black text on a light colour and
    ' white on a dark one; a scheme that cannot be read is replaced by the default one.
    <Theory>
    <InlineData("Beige|Navy|Pink|White", "Navy", "White")>
    <InlineData("Beige|LightYellow|Pink|White", "LightYellow", "Black")>
    <InlineData("Beige", "White", "Black")>
    Public Sub TheColourSchemeColoursTheTree(scheme As String, panel As String, fore As String)
        WriteIni("MAIN", "ColorScheme", scheme)
        Start()
        Assert.Equal(Color.FromName(panel), Main.tvwMAIN.BackColor)
        Assert.Equal(Color.FromName(fore), Main.tvwMAIN.ForeColor)
        Assert.Equal(If(scheme.Contains("|"), scheme, "WhiteSmoke|White|WhiteSmoke|WhiteSmoke"), ReadIni("MAIN", "ColorScheme"))
    End Sub

    <Fact>
    Public Sub CopiedFormsArePastedIntoAVirtualClassAndDeletedWithTheirImages()
        File.WriteAllText(Settings.ImageFolder & "P9011.jpg", "page")
        Start()
        Open("Level 1/Class-A/901-Maths-Final")
        Main.btnMARKALL.PerformClick()
        Main.CopyMenuItem.PerformClick()
        Assert.StartsWith(String.Join(vbTab, "101", "00000005", "4", "100.00", "A", "B", "C", "-"), Clipboard.GetText())
        Open("Virtual/903-Mix")
        Main.PasteMenuItem.PerformClick()
        Assert.Equal(2, Main.lvwMAIN.Items.Count)
        Assert.Equal("101;102", Rows("SELECT StudentNo FROM SCANFORM WHERE SSID = 903 AND ClassType = 'V' AND RecSourceRef = '2090|1|A' ORDER BY StudentNo"))
        ' The day-first date shown in the list is stored as the day it was.
        Assert.Equal("101", Rows("SELECT StudentNo FROM SCANFORM WHERE SSID = 903 AND DateScanned = #12/01/2090 10:00:00#"))
        Dim page = Settings.ImageFolder & Main.lvwMAIN.Items(0).SubItems(ScanControl.setColIdxOffSet(127)).Text & ".jpg"
        Assert.True(File.Exists(page))
        ' The next start goes on from the image counter the paste advanced.
        Dim ticks = Settings.Ticks
        ScanControl.GetSystemControlSetting()
        Assert.Equal(ticks, Settings.Ticks)
        Using Answer("Yes")
            Main.DeleteMenuItem.PerformClick()
        End Using
        Assert.Equal({"Are You Sure You Want To Delete The Selected Record(s) ?"}, Said)
        Assert.Equal("102", Rows("SELECT StudentNo FROM SCANFORM WHERE SSID = 903"))
        Assert.False(File.Exists(page))

        ' Module 1 asks about the focused form's student and deletes that form.
        StartModule1()
        Main.lvwMAIN.Items(1).Focused = True
        Said.Clear()
        Using Answer("Yes")
            Main.DeleteMenuItem.PerformClick()
        End Using
        Assert.Equal({"S/No. : 102" & vbNewLine & vbNewLine & "Delete This Record ?"}, Said)
        Assert.Equal("101", Rows("SELECT StudentNo FROM SCANFORM WHERE SSID = 902"))
    End Sub

    ' Forms are not pasted back into the session they came from, nor when the clipboard no longer
    ' holds what was copied; a delete that is not confirmed keeps the form and its image.
    <Theory>
    <InlineData("Level 1/Class-A/901-Maths-Final", "", "Paste Failed - Data Cannot Be Pasted Within The Same Session !!!")>
    <InlineData("Virtual/903-Mix", "102", "Paste Failed - Data In The Clipboard Are Of Different Format !!!")>
    Public Sub PasteRefusesAndDeleteAsksFirst(target As String, edit As String, message As String)
        File.WriteAllText(Settings.ImageFolder & "P9011.jpg", "page")
        Start()
        Open("Level 1/Class-A/901-Maths-Final")
        Main.CopyMenuItem.PerformClick()
        If edit <> "" Then Clipboard.SetText(Clipboard.GetText() & edit)
        Open(target)
        Using Answer("OK")
            Main.PasteMenuItem.PerformClick()
        End Using
        Assert.Equal({message}, Said)
        Assert.Equal("", Rows("SELECT StudentNo FROM SCANFORM WHERE SSID = 903"))
        Open("Level 1/Class-A/901-Maths-Final")
        Using Answer("No")
            Main.DeleteMenuItem.PerformClick()
        End Using
        Assert.Equal("101;102", Rows("SELECT StudentNo FROM SCANFORM WHERE SSID = 901 ORDER BY StudentNo"))
        Assert.True(File.Exists(Settings.ImageFolder & "P9011.jpg"))
    End Sub

    ' The viewer opens on the focused form's first page and steps to its second (missing here), in the
    ' class module and in module 1; its title names the focused row's student.
    <Fact>
    Public Sub ShowFormImageViewsThePagesOfTheFocusedForm()
        Using page As New Bitmap(40, 30), jpg = File.Create(Settings.ImageFolder & "P9011.jpg")
            page.Save(jpg, Imaging.ImageFormat.Jpeg)
        End Using
        Start()
        Open("Level 1/Class-A/901-Maths-Final")
        Dim seen = ""
        Dim title = ""
        Dim view As Action(Of Form) = Sub(f)
                                          If TypeOf f Is PageViewerForm Then
                                              Dim viewer = CType(f, PageViewerForm)
                                              title = viewer.Text
                                              seen = viewer.FormIdTextBox.Text & " " & (viewer.ImageViewer.Image IsNot Nothing AndAlso viewer.ImageViewer.Image.Width = 40)
                                              viewer.DownButton.PerformClick()
                                              seen &= " " & viewer.MessageLabel.Text
                                              viewer.Close()
                                          End If
                                      End Sub
        ' The first row's pages, then the second row's student in the title.
        Dim showRows As Action = Sub()
                                     seen = ""
                                     Using Watch(view)
                                         Main.ShowImageMenuItem.PerformClick()
                                     End Using
                                     Assert.Equal("P9011 True Image File ( P9012.jpg ) Not Found !!!", seen)
                                     Main.lvwMAIN.Items(1).Focused = True
                                     Using Watch(view)
                                         Main.ShowImageMenuItem.PerformClick()
                                     End Using
                                     Assert.Equal("Page Viewer - S/No. : 102", title)
                                 End Sub
        showRows()

        ' Module 1's list holds the page names of its forms too; a blank image extension setting means .jpg.
        StartModule1()
        Settings.DefaultImage = ""
        showRows()
    End Sub

    ' The guide is opened beside the program: without it the user is told; with it, it is handed to
    ' the system's PDF viewer, which Process.Start does not wait for (and which this machine may lack).
    <Fact>
    Public Sub UserGuideIsOpenedWhenItIsBesideTheProgram()
        Dim guide = Application.StartupPath & "/UserGuide.pdf"
        File.Delete(guide)
        Start()
        Using Answer("OK")
            Main.btnUG.PerformClick()
            File.WriteAllText(guide, "%PDF-1.4")
            Main.btnUG.PerformClick()
        End Using
        File.Delete(guide)
        Assert.Equal("UserGuide Does Not Exist", Said(0))
        Assert.DoesNotContain("UserGuide Does Not Exist", Said.Skip(1))
    End Sub
End Class
