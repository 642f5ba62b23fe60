Imports System.Collections.Generic
Imports System.Linq
Imports System.Reflection
Imports System.Windows.Forms
Imports ClosedXML.Excel

' Classes, sessions and students through Class Management, the student list forms and
' Merge Classes, checked in STUDCLASS, STUDLIST, TSESSION, SCANFORM and the class tree.
<Collection("Program")>
Public Class ClassTests
    ''' <summary>
    ''' The current calendar year from Year(Now), as a string. It is used as Yr in inserted rows and
    ''' in expected query results, so the assertions follow the year in which the tests run.
    ''' </summary>
    Private ReadOnly yr As String = CStr(Year(Now))
    ''' <summary>
    ''' A scratch folder under the temp path. The trailing "/" lets Workbook and File.WriteAllLines
    ''' build a path as folder &amp; name.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "omrtest-classes") & "/"
    ''' <summary>
    ''' The text of every message box Reply answers, in the order shown. Tests compare the whole
    ''' list, its last entry, or a filtered part of it.
    ''' </summary>
    Private ReadOnly shown As New List(Of String)
    ''' <summary>
    ''' The file name Reply types into the file selection dialog. Each test sets it before the click
    ''' that opens that dialog.
    ''' </summary>
    Private picked As String = ""

    ''' <summary>
    ''' xUnit makes a new instance for each test, so this runs before every test. It empties the
    ''' five tables, so row assertions see only what that test inserts, and logs in again. The
    ''' Collection attribute keeps these tests from running in parallel with others in the same
    ''' collection.
    ''' </summary>
    Public Sub New()
        For Each table In {"STUDCLASS", "STUDLIST", "TSESSION", "SCANFORM", "ANSWERKEY"}
            MainDb.Execute("DELETE FROM " & table)
        Next
        ' CreateDirectory does nothing when the folder already exists, so every test can call it.
        Directory.CreateDirectory(folder)
        ProgramFixture.LoggedIn()
        ClassInfo.SubjectCode = yr
    End Sub

    ' A form's Friend control or menu item by name (a designer's property, or a field).
    Private Shared Function P(f As Object, name As String) As Object
        ' A VB designer exposes its WithEvents controls as non-public properties, so the property
        ' is tried first. Plain fields are the fallback. The result is Object, so calls such as
        ' P(f, "SaveButton").PerformClick() are late-bound.
        Dim member = f.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance)
        Return If(member IsNot Nothing, member.GetValue(f), f.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
    End Function

    ' Answers a message box with Yes (or OK), recording its text, and the file dialog with the picked file.
    Private Function Reply(f As Form) As Boolean
        ' Message boxes are recognised by runtime type name. The text is recorded before the
        ' click, because the click closes the box.
        If f.GetType().Name = "MessageBoxForm" Then
            shown.Add(MessageText(f))
            Dim buttons = f.Controls.OfType(Of Button)()
            ' The "&" mnemonic mark is removed before comparing, so "&Yes" matches. Boxes without
            ' a Yes button, such as a single OK box, get their first button.
            Dim button = If(buttons.FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Yes"), buttons.First())
            button.PerformClick()
        ElseIf f.Text = "File Selection Dialog" Then
            ' The editable combo (DropDown style) is the file-name box. The picked path goes in,
            ' then the dialog's AcceptButton confirms it.
            f.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = picked
            CType(f.AcceptButton, Button).PerformClick()
        Else
            ' False hands the form back to Answer, which may pass it to a test's own handler.
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Every form goes first to Reply. Only forms Reply leaves, and only modal ones, reach the
    ''' optional handler, so a handler never sees message boxes or the file dialog. The Timer from
    ''' Watch is disposed by each test's Using block.
    ''' </summary>
    Private Function Answer(Optional other As Action(Of Form) = Nothing) As Timer
        Return Watch(Sub(f)
                         If Not Reply(f) AndAlso f.Modal AndAlso other IsNot Nothing Then other(f)
                     End Sub)
    End Function

    ''' <summary>
    ''' Flattens the tree depth-first: each node comes before its descendants. Tree's string
    ''' therefore reads parent then children, as in "Level P5|Class-5A|Virtual|...".
    ''' </summary>
    Private Shared Function Nodes(c As TreeNodeCollection) As IEnumerable(Of TreeNode)
        Return c.Cast(Of TreeNode)().SelectMany(Function(n) {n}.Concat(Nodes(n.Nodes)))
    End Function

    ''' <summary>
    ''' All node texts of the form's NodeTreeView, in depth-first order, joined by "|". Tests
    ''' compare this string against the expected tree shape.
    ''' </summary>
    Private Shared Function Tree(f As Form) As String
        Return String.Join("|", Nodes(CType(P(f, "NodeTreeView"), TreeView).Nodes).Select(Function(n) n.Text))
    End Function

    ' A click on the tree node with this text.
    Private Shared Sub Click(f As Form, text As String)
        ' Setting SelectedNode alone does not raise NodeMouseClick. The protected OnNodeMouseClick
        ' is invoked by reflection, so the form's click handler runs as for a real left click.
        ' First throws when no node has the text.
        Dim tv = CType(P(f, "NodeTreeView"), TreeView)
        Dim node = Nodes(tv.Nodes).First(Function(n) n.Text = text)
        tv.SelectedNode = node
        GetType(TreeView).GetMethod("OnNodeMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tv, {New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, 0, 0)})
    End Sub

    ' The rows of a query, columns joined by "," and rows by ";".
    Private Shared Function Rows(sql As String, columns As Integer) As String
        ' Reads the first columns fields of each row. Appending "" turns a DBNull into an empty
        ' string. For example, one session row yields "1,V,Mixed".
        Dim rs As New ADODB.Recordset, result As New List(Of String)
        If RunQuery(rs, sql) Then
            Do Until rs.EOF
                result.Add(String.Join(",", Enumerable.Range(0, columns).Select(Function(i) CStr(rs.Fields(i).Value & ""))))
                rs.MoveNext()
            Loop
        End If
        rs.Close()
        ' No rows give "", which tests use to assert that a table is empty.
        Return String.Join(";", result)
    End Function

    ''' <summary>
    ''' Writes only non-empty cells, so "" entries stay blank rather than holding an empty text
    ''' value. ClosedXML is 1-based, so array cell (0, 0) lands in A1. The full path is returned so
    ''' it can be assigned to picked.
    ''' </summary>
    Private Function Workbook(name As String, cells As String(,)) As String
        Using wb As New XLWorkbook
            Dim ws = wb.AddWorksheet("Sheet1")
            For r = 0 To cells.GetUpperBound(0)
                For c = 0 To cells.GetUpperBound(1)
                    If cells(r, c) <> "" Then ws.Cell(r + 1, c + 1).Value = cells(r, c)
                Next
            Next
            wb.SaveAs(folder & name)
        End Using
        Return folder & name
    End Function

    <Fact>
    Public Sub ClassManagementCreatesRenamesAndDeletesClassesAndSessions()
        ' Answer() without a handler only answers message boxes and the file dialog. Every other
        ' step is driven directly on the shown form.
        Using f As New ClassManagementForm, w = Answer()
            f.Show()
            ' A new class takes this year, also under a regional format with the Buddhist year.
            InThaiFormat(Sub() P(f, "NewButton").PerformClick())
            P(f, "LevelTextBox").Text = "P5" : P(f, "ClassNameTextBox").Text = "5A"
            P(f, "SaveButton").PerformClick()
            ' Tab index 1 is the tab where NewButton creates a virtual session, named through
            ' SpecialNameTextBox.
            P(f, "ClassManagementTabs").SelectedIndex = 1
            P(f, "NewButton").PerformClick()
            P(f, "SpecialNameTextBox").Text = "Mixed"
            P(f, "SaveButton").PerformClick()
            ' A STUDCLASS row holds year, level, class and type C for a plain class.
            Assert.Equal(yr & ",P5,5A,C", Rows("SELECT * FROM STUDCLASS", 4))
            ' The first virtual session gets SSID 1 and type V. The tree shows it as "001-Mixed",
            ' its SSID padded to three digits.
            Assert.Equal("1,V,Mixed", Rows("SELECT SSID, ClassType, VirtualClassName FROM TSESSION", 3))
            Assert.Equal("Level P5|Class-5A|Virtual|001-Mixed|Enhanced Virtual", Tree(f))

            Click(f, "Class-5A")
            P(f, "RenameMenuItem").PerformClick()
            P(f, "RenameTextBox").Text = "5B"
            P(f, "RenameOkButton").PerformClick()
            Assert.Equal(yr & ",P5,5B,C", Rows("SELECT * FROM STUDCLASS", 4))
            Assert.Contains("Class-5B", Tree(f))

            Click(f, "Class-5B")
            ' The second option of the delete dialog is chosen. Afterwards the class row is gone
            ' and its level node disappears with it.
            P(f, "DeleteButton").PerformClick()
            P(f, "SecondOptionRadioButton").Checked = True
            P(f, "ProceedButton").PerformClick()
            Assert.Equal("", Rows("SELECT * FROM STUDCLASS", 4))
            Assert.Equal("Virtual|001-Mixed|Enhanced Virtual", Tree(f))
        End Using
        ' Confirmation questions contain "?" and are filtered out. What remains is the two
        ' reports; the delete adds no report of its own.
        Assert.Equal({"Class " & yr & "-P5-5A Successfully Created.", "All Data Successfully Renamed."}, shown.Where(Function(s) Not s.Contains("?")))

        ' Opened from the main window, which lists no year yet, the first class brings its year and shows.
        MainDb.Execute("DELETE FROM TSESSION")
        Dim main = ProgramFixture.MainWindow()
        Try
            ' This handler drives the modal Class Management form opened from the toolbar. It
            ' closes the form so the toolbar click can return.
            Using w = Answer(Sub(f)
                                 P(f, "NewButton").PerformClick()
                                 P(f, "LevelTextBox").Text = "P6" : P(f, "ClassNameTextBox").Text = "6A"
                                 P(f, "SaveButton").PerformClick()
                                 f.Close()
                             End Sub)
                ClickToolbar(main, "ClassMgmt")
            End Using
            ' The year of the newly created class appears in the main window's year box.
            Assert.Equal(yr, main.cboYEAR.Text)
            Assert.NotNull(Node(main.tvwMAIN, "Level P6/Class-6A"))
        Finally
            main.Close()
            ' Setting a My.Forms default instance to Nothing disposes it, so the next access
            ' builds a fresh main form.
            Global.My.MyProject.Forms.MainForm = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub AnExistingClassOrANameWithInvalidCharactersIsRefused()
        ' An existing class 5A that the new names below collide with or must leave unchanged.
        MainDb.Execute("INSERT INTO STUDCLASS VALUES (" & yr & ",'P5','5A','C')")
        Using f As New ClassManagementForm, w = Answer()
            f.Show()
            ' "5a" differs from the existing 5A only in case and is refused as already existing.
            ' "5/A" is refused for its character.
            For Each name In {"5a", "5/A"}
                P(f, "NewButton").PerformClick()
                P(f, "LevelTextBox").Text = "P5" : P(f, "ClassNameTextBox").Text = name
                P(f, "SaveButton").PerformClick()
            Next
            Click(f, "Class-5A")
            P(f, "RenameMenuItem").PerformClick()
            ' A dot is refused in a rename just as "/" is refused on creation.
            P(f, "RenameTextBox").Text = "5.B"
            P(f, "RenameOkButton").PerformClick()
        End Using
        ' Exactly three messages in order, one per refused attempt, and nothing else.
        Assert.Equal({"Class " & yr & "-P5-5a Have Already Exist In Database !!!", "Class Contains Invalid Character !!!", "New Class Name Contains Invalid Character !!!"}, shown)
        Assert.Equal(yr & ",P5,5A,C", Rows("SELECT * FROM STUDCLASS", 4))
    End Sub

    <Fact>
    Public Sub AFailedRenameRestoresTheDatabaseFromItsBackup()
        MainDb.Execute("INSERT INTO STUDCLASS VALUES (" & yr & ",'P5','5A','C')")
        MainDb.Execute("INSERT INTO STUDLIST (Yr, StudLevel, StudClass, StudName, ClassType) VALUES (" & yr & ",'P5','5A','Ann','C')")
        MainDb.Execute("INSERT INTO SCANFORM (Yr, SSID, ClassType, StudLevel, StudClass) VALUES (" & yr & ",1,'C','P5','5A')")
        ' SCANFORM is renamed last, so STUDLIST and STUDCLASS are already renamed when it fails.
        MainDb.Execute("CREATE TRIGGER Locked BEFORE UPDATE ON SCANFORM BEGIN SELECT RAISE(ABORT, 'locked'); END")
        Try
            Using f As New ClassManagementForm, w = Answer()
                f.Show()
                Click(f, "Class-5A")
                P(f, "RenameMenuItem").PerformClick()
                P(f, "RenameTextBox").Text = "5B"
                P(f, "RenameOkButton").PerformClick()
                ' After the failure the tree still shows the old name.
                Assert.Contains("Class-5A", Tree(f))
            End Using
        Finally
            ' Dropped in Finally, because the constructor deletes rows but not triggers. A
            ' leftover trigger would break later tests that update SCANFORM.
            MainDb.Execute("DROP TRIGGER Locked")
        End Try
        Assert.Equal("Renamed Class Failed." & vbCrLf & "Database had been successfully Restored", shown.Last())
        Assert.Equal(yr & ",P5,5A,C", Rows("SELECT * FROM STUDCLASS", 4))
        ' STUDLIST, renamed before the failure, holds 5A again, so the restore covers tables
        ' changed before the abort.
        Assert.Equal("5A,Ann", Rows("SELECT StudClass, StudName FROM STUDLIST", 2))
        ' No backup files matching that pattern are left in the data folder after the restore.
        Assert.Empty(Directory.GetFiles(Settings.DataFolder, "TORRERO8_*"))
    End Sub

    <Fact>
    Public Sub AnEnhancedVirtualSessionSavedWithoutALevelFirstKeepsTheLevelsSessions()
        MainDb.Execute("INSERT INTO STUDLIST (Yr, StudLevel, StudClass, StudName, ClassType) VALUES (" & yr & ",'P5','5A','Ann','C')")
        ' An existing enhanced virtual (type S) session 1 for level P5 that must survive the save.
        MainDb.Execute("INSERT INTO TSESSION (Yr, SSID, VirtualClassName, ClassType, StudLevel) VALUES (" & yr & ",1,'Maths','S','P5')")
        Using f As New ClassManagementForm, w = Answer()
            f.Show()
            P(f, "ClassManagementTabs").SelectedIndex = 2
            P(f, "NewButton").PerformClick()
            P(f, "SubjectTitleTextBox").Text = "Science"
            ' Saving before a level is chosen is refused with "Data Entry Error !!!". This first
            ' save adds no session.
            P(f, "SaveButton").PerformClick()
            P(f, "ClassComboBox").SelectedItem = "P5"
            ' The second save, now with P5, takes the next free SSID, 2, and leaves session 1 in
            ' place.
            P(f, "SaveButton").PerformClick()
        End Using
        Assert.Equal({"Data Entry Error !!!"}, shown)
        Assert.Equal("1,Maths;2,Science", Rows("SELECT SSID, VirtualClassName FROM TSESSION WHERE ClassType = 'S' ORDER BY SSID", 2))
    End Sub

    <Fact>
    Public Sub ClassListsImportFromATabFileAndACockpitWorkbook()
        ' Tab-separated lines, written with "|" for readability. Lower-case "p5" and "5a" come out
        ' as P5 and 5A in STUDLIST.
        File.WriteAllLines(folder & "tabs.txt", {"S1|Ann Lee|" & yr & "|p5|5a|1", "S2|Bob Tan|" & yr & "|P5|5B|1"}.Select(Function(l) l.Replace("|", vbTab)))
        ' The INI's Cockpit layout: year at the end of A1, level in A5, students from row 7 in columns A-D.
        Dim cockpit = Workbook("cockpit.xlsx", {{"Class List " & yr, "", "", ""}, {"", "", "", ""}, {"", "", "", ""}, {"", "", "", ""},
                                                {"Level: P6", "", "", ""}, {"Reg No", "Name", "NRIC", "Class"}, {"1", "Cat Ong", "S3", "6-6A"}})
        Using f As New ClassManagementForm, w = Answer()
            f.Show()
            P(f, "ImportOtherButton").PerformClick()
            ' The list item chooses the delimiter for the OkButton import.
            P(f, "ItemListBox").SelectedItem = "Tabs"
            picked = folder & "tabs.txt"
            P(f, "OkButton").PerformClick()
            ' The Cockpit import reads the workbook set here. Its class cell "6-6A" ends up as
            ' class 6A under level P6.
            picked = cockpit
            P(f, "ImportCpkButton").PerformClick()
            ' Both imports add their levels and classes to the tree before the Virtual nodes.
            Assert.Equal("Level P5|Class-5A|Class-5B|Level P6|Class-6A|Virtual|Enhanced Virtual", Tree(f))
        End Using
        Assert.Equal({"Class List Imported.", "Class List Imported."}, shown)
        ' The columns are level, class, NRIC, register number and name, ordered by name. Each
        ' source's rows land in their own level and class.
        Assert.Equal("P5,5A,S1,1,Ann Lee;P5,5B,S2,1,Bob Tan;P6,6A,S3,1,Cat Ong", Rows("SELECT StudLevel, StudClass, StudNRIC, StudRegNo, StudName FROM STUDLIST ORDER BY StudName", 5))
    End Sub

    <Fact>
    Public Sub AClassListRepeatingARegisterNumberOrNameIsNotImported()
        ' Two rows share both register number 1 and a name in the same class, so both duplicate
        ' kinds are reported.
        File.WriteAllLines(folder & "dup.txt", {"S1,Gus,2026,P2,2A,1", "S2,Gus,2026,P2,2A,1"})
        Using f As New ClassManagementForm, w = Answer()
            f.Show()
            P(f, "ImportOtherButton").PerformClick()
            P(f, "ItemListBox").SelectedItem = "Commas"
            picked = folder & "dup.txt"
            P(f, "OkButton").PerformClick()
            ' The button panel shows, with the note listing one line per duplicate kind.
            Assert.True(CBool(P(f, "ButtonPanel").Visible))
            Assert.Equal({"- Level P2 Class 2A Register No. : 1", "- Level P2 Class 2A Student Name : Gus"}, CStr(P(f, "NoteTextBox").Text).Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries))
        End Using
        ' Both queries are concatenated: an empty result means neither a class nor any student was
        ' written, not even the first row.
        Assert.Equal("", Rows("SELECT * FROM STUDCLASS", 4) & Rows("SELECT StudName FROM STUDLIST", 1))
    End Sub

    <Fact>
    Public Sub ACockpitWorkbookRepeatingAnNricIsNotImported()
        ' Two students in 6A share NRIC S3.
        picked = Workbook("dupnric.xlsx", {{"Class List " & yr, "", "", ""}, {"", "", "", ""}, {"", "", "", ""}, {"", "", "", ""},
                                           {"Level: P6", "", "", ""}, {"Reg No", "Name", "NRIC", "Class"}, {"1", "Cat Ong", "S3", "6-6A"}, {"2", "Dan Lim", "S3", "6-6A"}})
        Using f As New ClassManagementForm, w = Answer()
            f.Show()
            P(f, "ImportCpkButton").PerformClick()
            Assert.Equal({"- Level P6 Class 6A NRIC No. : S3"}, CStr(P(f, "NoteTextBox").Text).Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries))
        End Using
        ' As with the tab file, nothing at all is imported when a duplicate is found.
        Assert.Equal("", Rows("SELECT * FROM STUDCLASS", 4) & Rows("SELECT StudName FROM STUDLIST", 1))
    End Sub

    <Fact>
    Public Sub ATeachingGroupWorkbookBecomesEnhancedVirtualSessions()
        ' The INI value is saved here and restored in Finally, so later tests see the original
        ' layout.
        Dim saved = ReadIni("MAIN", "TG")
        ' Header|column pairs for number, name, NRIC, subclass and teaching group, the first data row, the level row.
        WriteIni("MAIN", "TG", "Reg No|A|Name|B|NRIC|C|Subclass|D|Teaching Group|E|5|3")
        ' This layout matches the TG value: the level in row 3, headers in row 4, and data from
        ' row 5 in columns A to E.
        picked = Workbook("tg.xlsx", {{"Teaching Groups " & yr, "", "", "", ""}, {"", "", "", "", ""}, {"Level: P5", "", "", "", ""},
                                      {"Reg No", "Name", "NRIC", "Subclass", "Teaching Group"}, {"1", "Ann", "S1", "5A", "MATH1"},
                                      {"2", "Bob", "S2", "5B", "SCI"}, {"3", "Cat", "S3", "5B", "MATH1"}})
        ' Under a regional format with the Buddhist year, this year's workbook is still current.
        Try
            InThaiFormat(Sub()
                             Using f As New ClassManagementForm, w = Answer()
                                 f.Show()
                                 P(f, "ClassManagementTabs").SelectedIndex = 2
                                 P(f, "EnhancedImportButton").PerformClick()
                                 ' The level node gets the suffix "_TG". Groups are numbered in
                                 ' order of first appearance: MATH1 is 001, SCI 002.
                                 Assert.Equal("Virtual|Enhanced Virtual|Level P5_TG|001-MATH1|002-SCI", Tree(f))
                             End Using
                         End Sub)
        Finally
            WriteIni("MAIN", "TG", saved)
        End Try
        Assert.Equal({"2 of 2 Teaching Group(s) Imported."}, shown)
        ' Each teaching group becomes a type S session under level P5_TG.
        Assert.Equal("1,S,P5_TG,MATH1;2,S,P5_TG,SCI", Rows("SELECT SSID, ClassType, StudLevel, VirtualClassName FROM TSESSION ORDER BY SSID", 4))
        ' Students keep their subclass. SeqNo here equals each student's register number, so the
        ' second student of session 1 has SeqNo 3.
        Assert.Equal("1,5A,1,Ann,1;1,5B,3,Cat,3;2,5B,2,Bob,2", Rows("SELECT SSID, StudClass, StudRegNo, StudName, SeqNo FROM STUDLIST WHERE ClassType = 'S' ORDER BY SSID, SeqNo", 5))
    End Sub

    <Fact>
    Public Sub ManageClassPastesStudentsFromTheStudentListIntoAClass()
        MainDb.Execute("INSERT INTO STUDCLASS VALUES (" & yr & ",'P5','5A','C'), (" & yr & ",'P5','5B','C')")
        MainDb.Execute("INSERT INTO STUDLIST (Yr, StudLevel, StudClass, StudNRIC, StudRegNo, StudName, ClassType) VALUES (" & yr & ",'P5','5A','S1','1','Ann','C'), (" & yr & ",'P5','5B','S3','1','Cat','C')")
        ' The My.Forms default main form, shown so the toolbar can open Class Management from it.
        Dim main = Global.My.MyProject.Forms.MainForm
        Dim inDialog = ""
        main.Show()
        Try
            ' One handler drives each modal form by its type. Class Management opens twice: first
            ' from the toolbar, where ManageClassButton runs; then from the student list, where it
            ' is owned by a StudentListForm and Reshuffle pastes.
            Using w = Answer(Sub(f)
                                 If TypeOf f Is ManageClassDialog Then
                                     P(f, "StudentListButton").PerformClick()
                                     ' Read after StudentListButton returns, so it shows the
                                     ' dialog's list after the paste: the class's own student,
                                     ' then the pasted one.
                                     inDialog = String.Join("|", CType(P(f, "StudentListView"), ListView).Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(3).Text))
                                 ElseIf TypeOf f Is StudentListForm2 Then
                                     CType(P(f, "ImportListView"), ListView).Items(0).Selected = True
                                     P(f, "PasteButton").PerformClick()
                                 ElseIf TypeOf f Is ClassManagementForm Then
                                     Click(f, "Class-5B")
                                     If TypeOf f.Owner Is StudentListForm Then P(f, "ReshuffleMenuItem").PerformClick() Else P(f, "ManageClassButton").PerformClick()
                                 End If
                                 ' Every form is closed after its step, so each modal call returns
                                 ' to the step that opened it.
                                 f.Close()
                             End Sub)
                ClickToolbar(main, "ClassMgmt")
            End Using
        Finally
            main.Close()
        End Try
        Assert.Equal({"Class assign successful for 1 of 1 selected student(s)."}, shown)
        Assert.Equal("Cat|Ann", inDialog)
        ' The pasted student is copied into 5B with the next register number, 2, and keeps the
        ' original row in 5A.
        Assert.Equal("5A,1,Ann;5B,1,Cat;5B,2,Ann", Rows("SELECT StudClass, StudRegNo, StudName FROM STUDLIST ORDER BY StudClass, StudRegNo", 3))
    End Sub

    ' The class student list's students, all selected, pasted into a class or session of Class Management's tree.
    Private Sub PasteAllInto(node As String)
        ' The paste opens Class Management. The handler picks the target node and pastes with
        ' Reshuffle.
        Using list As New StudentListForm2, w = Answer(Sub(f)
                                                           Click(f, node)
                                                           P(f, "ReshuffleMenuItem").PerformClick()
                                                           f.Close()
                                                       End Sub)
            list.Show()
            ' Every row is selected, including students already in the target.
            For Each item As ListViewItem In list.ImportListView.Items
                item.Selected = True
            Next
            list.PasteButton.PerformClick()
        End Using
    End Sub

    ' Pasting Ann and then Cat, who is already in 5B: Ann joins the class, Cat is refused and not added twice.
    <Fact>
    Public Sub AStudentAlreadyInTheClassIsNotPastedAgain()
        MainDb.Execute("INSERT INTO STUDCLASS VALUES (" & yr & ",'P5','5A','C'), (" & yr & ",'P5','5B','C')")
        MainDb.Execute("INSERT INTO STUDLIST (Yr, StudLevel, StudClass, StudNRIC, StudRegNo, StudName, ClassType) VALUES (" & yr & ",'P5','5A','S1','1','Ann','C'), (" & yr & ",'P5','5B','S3','1','Cat','C')")
        PasteAllInto("Class-5B")
        ' The refusal lists the duplicate as NRIC-name. The final report counts 1 of the 2
        ' selected.
        Assert.Equal({"Manage Class: This student already exist in this class student list, process aborted :-" & vbCrLf & vbCrLf & "S3-Cat-",
                      "Class assign successful for 1 of 2 selected student(s)."}, shown)
        ' The same rows as the single paste: 5B gains only the new student, numbered 2.
        Assert.Equal("5A,1,Ann;5B,1,Cat;5B,2,Ann", Rows("SELECT StudClass, StudRegNo, StudName FROM STUDLIST ORDER BY StudClass, StudRegNo", 3))
    End Sub

    <Fact>
    Public Sub StudentListImportsPagesAddsEditsAndDeletesStudents()
        ClassInfo.ClassType = "C"
        ' Five rows of twelve columns. Column A is left blank; row r holds index IDX0r, NRIC Sr
        ' and "Student r". For r = 4 that is IDX04, S4, "Student 4".
        Dim cells(4, 11) As String
        For r = 0 To 4
            Dim values = {"", "IDX0" & r, "School", "S" & r, "Student " & r, yr, "P5", "EN", "5A", "", "", ""}
            For c = 0 To 11
                cells(r, c) = values(c)
            Next
        Next
        picked = Workbook("students.xlsx", cells)
        Using f As New StudentImportForm, w = Answer(Sub(d)
                                                         ' Tag "Add" marks the add dialog; the edit dialog
                                                         ' only gets the new name. Both saves store the
                                                         ' apostrophe name as typed.
                                                         If d.Tag = "Add" Then P(d, "IndexNoTextBox").Text = "IDX09" : P(d, "YearTextBox").Text = yr : P(d, "LevelTextBox").Text = "P5" : P(d, "LanguageTextBox").Text = "EN" : P(d, "ClassTextBox").Text = "5B"
                                                         P(d, "NameTextBox").Text = "O'Neil"
                                                         P(d, "SaveButton").PerformClick()
                                                         d.Close()
                                                     End Sub)
            f.Show()
            P(f, "ImportButton").PerformClick()
            Dim list = CType(P(f, "StudentListView"), ListView)
            Assert.Equal(5, list.Items.Count)
            P(f, "PageSizeTextBox").Text = "2"
            ' Setting Text does not raise KeyDown, so the Enter handler is invoked by reflection.
            ' With page size 2, the five students fill three pages.
            f.GetType().GetMethod("txtPageSize_KeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {P(f, "PageSizeTextBox"), New KeyEventArgs(Keys.Enter)})
            ' The last page holds only the fifth student, IDX04.
            P(f, "btnLast").PerformClick()
            Assert.Equal({"IDX04"}, list.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))
            ' Adds IDX09 in class 5B.
            P(f, "AddButton").PerformClick()
            list.Items(0).Selected = True
            ' Edits the selected IDX04 on the last page.
            P(f, "EditButton").PerformClick()
            P(f, "btnFirs").PerformClick()
            list.Items(0).Selected = True
            ' Back on the first page, the first item, IDX00, is deleted.
            P(f, "DeleteSelectedButton").PerformClick()
            ' Five imported, plus one added, minus one deleted, leaves 5.
            Assert.Equal("Total No. of Student Record(s) : 5", P(f, "TotalRecordsLabel").Text)
        End Using
        ' Only the first three messages are compared; later ones, such as the delete confirmation,
        ' are not checked.
        Assert.Equal({"Import Student List Completed", "The record is added successfully.", "The record is updated successfully."}, shown.Take(3))
        Assert.Equal("IDX01,Student 1,5A;IDX02,Student 2,5A;IDX03,Student 3,5A;IDX04,O'Neil,5A;IDX09,O'Neil,5B",
                     Rows("SELECT StudIndexNo, StudName, StudClass FROM STUDLIST ORDER BY StudIndexNo", 3))
    End Sub

    ' A page size of 0 lists no page, and the page buttons still work.
    <Fact>
    Public Sub StudentListTakesAPageSizeOfZero()
        ClassInfo.ClassType = "C"
        For Each idx In {"IDX01", "IDX02"}
            MainDb.Execute("INSERT INTO STUDLIST (Yr, StudLevel, LanguageCD, StudIndexNo, StudName, StudClass, ClassType) VALUES (" & yr & ",'P5','EN','" & idx & "','Ann','5A','C')")
        Next
        ' No Answer is set up, since no message box or dialog is expected.
        Using f As New StudentImportForm
            f.Show()
            P(f, "PageSizeTextBox").Text = "0"
            f.GetType().GetMethod("txtPageSize_KeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {P(f, "PageSizeTextBox"), New KeyEventArgs(Keys.Enter)})
            ' With page size 0, the page buttons must still run without an error.
            P(f, "btnNext").PerformClick()
            Assert.Equal("Total No. of Student Record(s) : 2", P(f, "TotalRecordsLabel").Text)
        End Using
    End Sub

    <Fact>
    Public Sub TheGridStudentListEditsItsSelectedRowAndRefusesAStudentTwice()
        ClassInfo.ClassType = "C"
        MainDb.Execute("INSERT INTO STUDLIST (Yr, StudLevel, LanguageCD, StudIndexNo, StudName, StudClass, ClassType) VALUES (" & yr & ",'P5','EN','IDX01','Ann','5A','C')")
        Using f As New ImportStudentForm, w = Answer(Sub(d)
                                                         If d.Tag = "Add" Then P(d, "IndexNoTextBox").Text = "IDX01" : P(d, "YearTextBox").Text = yr : P(d, "LevelTextBox").Text = "P5" : P(d, "LanguageTextBox").Text = "EN"
                                                         P(d, "NameTextBox").Text = "Anne" : P(d, "ClassTextBox").Text = "5C"
                                                         P(d, "SaveButton").PerformClick()
                                                         d.Close()
                                                     End Sub)
            f.Show()
            ' EditButton is clicked without any selection made by the test. It edits the grid's
            ' current row, the only student.
            P(f, "EditButton").PerformClick()
            ' Adding IDX01 again is refused, so the table keeps the single edited row.
            P(f, "AddButton").PerformClick()
        End Using
        Assert.Equal({"The record is updated successfully.", "Student Record Exist In Database !!!"}, shown)
        Assert.Equal("IDX01,Anne,5C", Rows("SELECT StudIndexNo, StudName, StudClass FROM STUDLIST", 3))
    End Sub

    ' Edited and added under a regional format that writes the day first and the Buddhist year, students are recorded today.
    <Fact>
    Public Sub AStudentEditedOrAddedIsRecordedTodayWhateverTheRegionalFormat()
        ClassInfo.ClassType = "C"
        MainDb.Execute("INSERT INTO STUDLIST (Yr, StudLevel, LanguageCD, StudIndexNo, StudName, StudClass, ClassType) VALUES (" & yr & ",'P5','EN','IDX01','Ann','5A','C')")
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        ' th-TH uses the Buddhist calendar for its dates.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("th-TH")
        Try
            Using f As New ImportStudentForm, w = Answer(Sub(d)
                                                             If d.Tag = "Add" Then P(d, "IndexNoTextBox").Text = "IDX02" : P(d, "YearTextBox").Text = yr : P(d, "LevelTextBox").Text = "P5" : P(d, "LanguageTextBox").Text = "EN" : P(d, "ClassTextBox").Text = "5A"
                                                             P(d, "SaveButton").PerformClick()
                                                             d.Close()
                                                         End Sub)
                f.Show()
                P(f, "EditButton").PerformClick()
                P(f, "AddButton").PerformClick()
            End Using
        Finally
            ' The culture is restored before the asserts, so CDate below parses under the test's
            ' usual format.
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        Assert.Equal({"The record is updated successfully.", "The record is added successfully."}, shown)
        ' Only the date part of each DateRecorded is compared, so both the edited and the added
        ' row must read as today.
        Assert.Equal({Today, Today}, Rows("SELECT DateRecorded FROM STUDLIST", 1).Split(";"c).Select(Function(d) CDate(d).Date))
    End Sub

    ' A sheet in the fixed columns (A the academic year, then index no., school, NRIC, name, year, level, language and
    ' class) imports into the grid student list; with StudImpCellSeq's three entries placing index no. and name, into
    ' both student lists.
    <Fact>
    Public Sub StudentListsImportASheetAlsoWithConfiguredColumns()
        ClassInfo.ClassType = "C"
        ' ay is the academic year "year/next year" written into column A of the grid sheets.
        Dim saved = Settings.StudImpCellSeq, ay = yr & "/" & (Year(Now) + 1)
        Try
            Using f As New ImportStudentForm, w = Answer()
                f.Show()
                picked = Workbook("grid1.xlsx", {{ay, "IDX01", "School", "S1", "Ann", yr, "P5", "EN", "5A"}})
                P(f, "ImportButton").PerformClick()
                ' Set only after the first import, so grid1 uses the fixed columns and grid2 uses
                ' the configured ones.
                Settings.StudImpCellSeq = "B|E|D"
                picked = Workbook("grid2.xlsx", {{ay, "IDX02", "School", "S2", "Bob", yr, "P6", "MA", "6B"}})
                P(f, "ImportButton").PerformClick()
            End Using
            Using f As New StudentImportForm, w = Answer()
                f.Show()
                ' StudentImportForm reads the same columns from B onward, so A stays empty.
                picked = Workbook("list3.xlsx", {{"", "IDX03", "School", "S3", "Cat", yr, "P4", "TA", "4C"}})
                P(f, "ImportButton").PerformClick()
            End Using
        Finally
            Settings.StudImpCellSeq = saved
        End Try
        ' The two forms report completion with different texts.
        Assert.Equal({"Import Student List Completed Successfully", "Import Student List Completed Successfully", "Import Student List Completed"}, shown)
        Assert.Equal("IDX01,Ann," & yr & ",P5,EN,5A;IDX02,Bob," & yr & ",P6,MA,6B;IDX03,Cat," & yr & ",P4,TA,4C",
                     Rows("SELECT StudIndexNo, StudName, Yr, StudLevel, LanguageCD, StudClass FROM STUDLIST ORDER BY StudIndexNo", 6))
        ' The grid list keeps each row's academic year.
        Assert.Equal(ay & ";" & ay, Rows("SELECT AcademicYr FROM STUDLIST WHERE StudIndexNo < 'IDX03' ORDER BY StudIndexNo", 1))
    End Sub

    ' Two classes of a level with the same answer key and a scanned sheet each; the main window has the first one selected.
    Private Sub TwoScannedClasses()
        ' Each entry is "SSID,class": session 1 is 5A and session 2 is 5B.
        For Each c In {"1,5A", "2,5B"}
            Dim ssid = c.Split(","c)(0), cls = c.Split(","c)(1)
            MainDb.Execute("INSERT INTO TSESSION (Yr, SSID, ClassType, StudLevel, StudClass, Subject, Test) VALUES (" & yr & "," & ssid & ",'C','P5','" & cls & "','1','1')")
            MainDb.Execute("INSERT INTO SCANFORM (Yr, SSID, ClassType, StudLevel, StudClass, StudBand, StudentNo, StudentNoType, Responses, FormPg1, FormPg2, FormNo) VALUES (" & yr & "," & ssid & ",'C','P5','" & cls & "','','1','R','AB','','',1)")
            For q = 1 To 2
                ' Both classes get the identical two-question key (answer A, 1 point each), which
                ' makes them eligible to merge.
                MainDb.Execute("INSERT INTO ANSWERKEY (SSID, ClassType, Yr, StudLevel, StudClass, QuestionNo, Answer, CorrectScore, WrongScore, MultipleScore, BlankScore) VALUES (" & ssid & ",'C'," & yr & ",'P5','" & cls & "'," & q & ",'A',1,0,0,0)")
            Next
        Next
        ' The main window's selection is set through ClassInfo before dBAssignAnsKey, which takes
        ' no arguments.
        ClassInfo.SubjectCode = yr : ClassInfo.LevelCode = "P5" : ClassInfo.StdSuffix = "5A" : ClassInfo.SSID = 1
        ClassInfo.KeyOne = "1" : ClassInfo.KeyTwo = "1" : ClassInfo.ClassType = "C" : ClassInfo.Flag = 7
        ScanControl.dBAssignAnsKey()
    End Sub

    <Fact>
    Public Sub MergeCopiesTheClassesWithTheSameKeyIntoAVirtualClass()
        TwoScannedClasses()
        Dim listed = ""
        Using w = Answer(Sub(f)
                             ' Captured before the merge. Both classes are listed already checked.
                             listed = String.Join("|", CType(P(f, "ClassList"), CheckedListBox).CheckedItems.Cast(Of Object))
                             P(f, "ClassNameBox").Text = "All P5"
                             P(f, "MergeButton").PerformClick()
                         End Sub)
            ShowFormModal(New MergeClassesForm)
        End Using
        Assert.Equal("(Class 5A) 001-Subject 1-Test 1|(Class 5B) 002-Subject 1-Test 1", listed)
        Assert.True(IsFirstRun)
        Assert.Equal("1,All P5", Rows("SELECT SSID, VirtualClassName FROM TSESSION WHERE ClassType = 'V'", 2))
        ' Each copied sheet records its source year, level and class in RecSourceRef, joined by
        ' "|".
        Assert.Equal("V,5A," & yr & "|P5|5A;V,5B," & yr & "|P5|5B", Rows("SELECT StudLevel, StudClass, RecSourceRef FROM SCANFORM WHERE SSID = 1 AND ClassType = 'V' ORDER BY StudClass", 3))
        ' The key is copied once per question, not once per class.
        Assert.Equal("1,A;2,A", Rows("SELECT QuestionNo, Answer FROM ANSWERKEY WHERE ClassType = 'V'", 2))
    End Sub

    ' Merged under a regional format that writes the day first and the Buddhist year (5/3/2569), the virtual class's key
    ' and sheets are still dated today.
    <Fact>
    Public Sub MergeDatesTheVirtualClassTodayWhateverTheRegionalFormat()
        TwoScannedClasses()
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("th-TH")
        Try
            Using w = Answer(Sub(f)
                                 P(f, "ClassNameBox").Text = "All P5"
                                 P(f, "MergeButton").PerformClick()
                             End Sub)
                ShowFormModal(New MergeClassesForm)
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        ' Two key rows and two sheet rows, four dates in all.
        Dim dates = Rows("SELECT DateScanned FROM ANSWERKEY WHERE ClassType = 'V'", 1) & ";" & Rows("SELECT DateScanned FROM SCANFORM WHERE ClassType = 'V'", 1)
        Assert.Equal({Today, Today, Today, Today}, dates.Split(";"c).Select(Function(d) CDate(d).Date))
    End Sub

    <Fact>
    Public Sub MergeRefusesAVirtualClassNameWithInvalidCharacters()
        TwoScannedClasses()
        Using w = Answer(Sub(f)
                             P(f, "ClassNameBox").Text = "P5/All"
                             P(f, "MergeButton").PerformClick()
                             ' The form stays open after the refusal, so the handler closes it to
                             ' end the modal call.
                             f.Close()
                         End Sub)
            ShowFormModal(New MergeClassesForm)
        End Using
        ' Exactly one message starts with "Special characters".
        Assert.Single(shown, Function(s) s.StartsWith("Special characters"))
        ' No virtual session is written.
        Assert.Equal("", Rows("SELECT SSID FROM TSESSION WHERE ClassType = 'V'", 1))
    End Sub

    ' A session's student list laid out as module 1 reads it: "Label: value" lines in A1-A7, students from row 10.
    Private Function SessionList(ParamArray students As String()) As String
        ' The "Label: value" lines come first, then a blank row, the header row 9, and students
        ' from row 10. "|" separates the columns.
        Dim lines = {"Academic Year: " & yr, "Semester: 1", "Subject: Maths", "Class: 5A", "Group: G1", "", "Type: EXAM", "", "S/No.|Matric No.|Name|Sub Group"}.Concat(students).ToArray()
        ' Four columns are enough for S/No., Matric No., Name and Sub Group.
        Dim cells(lines.Length - 1, 3) As String
        For r = 0 To lines.Length - 1
            Dim row = lines(r).Split("|"c)
            For c = 0 To row.Length - 1
                cells(r, c) = row(c)
            Next
        Next
        Return Workbook("session.xlsx", cells)
    End Function

    ' Module 1's main window on session 007, its StudentList button and ImportForm's Import button; gives the list shown.
    Private Function ImportIntoSession() As String
        ' The Module INI value is saved here and restored in Finally through ProgramFixture.Start.
        Dim saved = ReadIni("MAIN", "Module"), listed = ""
        ' As the Session button makes it, without an academic year, and none held yet, as at a start.
        MainDb.Execute("INSERT INTO TSESSION (SSID, Yr, ClassType, SessionName) VALUES (7," & yr & ",'N','Maths')")
        ClassInfo.Room = Nothing
        ' Restarts as module 1, whose main window lists sessions.
        ProgramFixture.Start("1")
        Dim main = ProgramFixture.MainWindow()
        Try
            main.cboYEAR.SelectedItem = yr
            ' The first child of the first root node is session 007.
            main.tvwMAIN.SelectedNode = main.tvwMAIN.Nodes(0).Nodes(0)
            Using w = Answer(Sub(f)
                                 P(f, "ImportExcelButton").PerformClick()
                                 ' Each item's subitems are joined by ",", and items by ";".
                                 listed = String.Join(";", CType(P(f, "StudentListView"), ListView).Items.Cast(Of ListViewItem).Select(Function(i) String.Join(",", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))))
                                 f.Close()
                             End Sub)
                ClickToolbar(main, "StudentList")
            End Using
        Finally
            main.Close()
            Global.My.MyProject.Forms.MainForm = Nothing
            ProgramFixture.Start(saved)
        End Try
        Return listed
    End Function

    <Fact>
    Public Sub StudentListButtonImportsTheSessionsStudentListAndClearsItsScans()
        ' A scan of session 7 that the import must remove.
        MainDb.Execute("INSERT INTO SCANFORM (Yr, SSID, ClassType, StudentNo, StudentNoType, Responses, FormNo, RecSourceRef, DateScanned, RoundNo, GroupNo, FormPg1, FormPg2) VALUES (" & yr & ",7,'N','X1','I','A',1,'',#12/14/2093 10:30:00#,1,'G1','','')")
        ' The second student has no sub group.
        picked = SessionList("1|A01234567|Ann Lee|g2", "2|A01234568|Bob O'Neil|")
        ' A student without a sub group is in the list's group (A5).
        Assert.Equal("1,A01234567,Ann Lee,G2;2,A01234568,Bob O'Neil,G1", ImportIntoSession())
        ' Group codes are upper-cased: "g2" is stored as G2.
        Assert.Equal("Import Student List Completed Successfully", shown.Last())
        Assert.Equal("7,N,1,A01234567,Ann Lee,G2;7,N,2,A01234568,Bob O'Neil,G1", Rows("SELECT SSID, ClassType, SeqNo, StudIndexNo, StudName, SubGroupCode FROM STUDLIST WHERE Yr = " & yr & " ORDER BY SeqNo", 6))
        ' The session's old scans are cleared along with the import.
        Assert.Equal("", Rows("SELECT * FROM SCANFORM", 1))
    End Sub

    <Fact>
    Public Sub AStudentListWithAShortMatricNumberIsRefusedAndTheOldListStays()
        MainDb.Execute("INSERT INTO STUDLIST (SSID, ClassType, Yr, StudIndexNo, StudName, SeqNo) VALUES (7,'N'," & yr & ",'A01234567','Ann',1)")
        picked = SessionList("1|A123|Cat Ong|")
        ' The replace question is answered Yes, yet the short matric number stops the import, and
        ' the old list is shown.
        Assert.Equal("1,A01234567,Ann,", ImportIntoSession())
        ' Row 10 is the first student row, so the report counts Excel rows.
        Assert.Equal({"Student List Exist. Do You Want To Replace ?", "Import Student List Failed Due To The Following" & vbCrLf & "Discrepancies Found In The Excel File" & vbCrLf & vbCrLf &
                      "- Line 10 - Matric No. (A123) Is Incomplete 9 Characters" & vbCrLf}, shown)
        Assert.Equal("A01234567,Ann", Rows("SELECT StudIndexNo, StudName FROM STUDLIST", 2))
    End Sub

    <Fact>
    Public Sub StudentsPastedIntoAnEnhancedVirtualSessionJoinItsList()
        ' An enhanced virtual session 1 with one student already at SeqNo 1.
        MainDb.Execute("INSERT INTO TSESSION (Yr, SSID, VirtualClassName, ClassType, StudLevel) VALUES (" & yr & ",1,'MATH1','S','P5_TG')")
        MainDb.Execute("INSERT INTO STUDLIST (Yr, SSID, StudLevel, StudClass, StudRegNo, StudName, SeqNo, ClassType) VALUES (" & yr & ",1,'P5_TG','5A','1','Ann',1,'S')")
        ' Two students of class 5B, with register numbers 1 and 2.
        MainDb.Execute("INSERT INTO STUDLIST (Yr, StudLevel, StudClass, StudNRIC, StudRegNo, StudIndexNo, StudName, ClassType) VALUES (" & yr & ",'P5','5B','S2','1','I2','Bob','C'), (" & yr & ",'P5','5B','S3','2','I3','Cat','C')")
        PasteAllInto("001-MATH1")
        Assert.Equal({"Class assign successful for 2 of 2 selected student(s)."}, shown)
        ' The pasted students get no class. Their register numbers and SeqNo continue after the
        ' existing student, at 2 and 3, replacing their class numbers 1 and 2.
        Assert.Equal("1,5A,1,Ann,1;1,,2,Bob,2;1,,3,Cat,3", Rows("SELECT SSID, StudClass, StudRegNo, StudName, SeqNo FROM STUDLIST WHERE ClassType = 'S' AND StudLevel = 'P5_TG' ORDER BY SeqNo", 5))
    End Sub
End Class
