Imports System.Collections.Generic
Imports System.Linq
Imports System.Reflection
Imports System.Windows.Forms

' Exam sessions, answer keys, their weightage, schemes and sections, through the main window
' behind the licence check. Keys are scanned off sheets put into the scanner stand-in's hopper. The
' tests' sessions are in the year 2092 (SSID 92x), or this year where the form numbers them itself.
<Collection("Program")>
Public Class AnswerKeyTests
    Implements IDisposable

    ''' <summary>
    ''' Folder the scanner reads sheets from. Sheet writes each record into it as name plus ".txt",
    ''' so the path is used with its closing separator as given. The constructor empties it before
    ''' every test.
    ''' </summary>
    Private Shared ReadOnly Hopper As String = ProgramFixture.Hopper
    ''' <summary>
    ''' Text of the settings file as it stood when this instance was built. Dispose writes it back,
    ''' so settings a test changes through the program do not carry over to the next test.
    ''' </summary>
    Private ReadOnly Ini As String = File.ReadAllText(Settings.IniPath)
    ''' <summary>
    ''' Scanner model in effect before the test. Module10KeyOfAnotherFormIsRejected switches it to
    ''' the import model, and Dispose puts this value back.
    ''' </summary>
    Private ReadOnly Model As String = Settings.ScannerModel
    ''' <summary>
    ''' Text of each message box and scan error form shown during Click, in the order they appeared.
    ''' Tests read it with Single when exactly one message is expected, or by index when the order
    ''' matters.
    ''' </summary>
    Private ReadOnly Said As New List(Of String)
    ''' <summary>
    ''' Button caption message boxes are answered with. A button captioned OK also matches, so boxes
    ''' with only OK still close when a test sets Reply to "Yes" or "No".
    ''' </summary>
    Private Reply As String = "OK"
    ''' <summary>
    ''' Exception raised while a shown form was being answered. It is kept here because the callback
    ''' runs inside the form's own display, and Click rethrows it once the action returns.
    ''' </summary>
    Private Failure As Exception
    ''' <summary>
    ''' Window from the latest Start. It stays Nothing if Start throws, which is why Dispose checks
    ''' it before closing.
    ''' </summary>
    Private Main As MainForm

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this clean-up runs before every test. It
    ''' clears the rows the tests create, all schemes, and any sheets left in the hopper.
    ''' </summary>
    Public Sub New()
        For Each table In {"TSESSION", "ANSWERKEY", "STUDCLASS", "STUDLIST"}
            ' Table names are fixed literals here; each of the four tables has a Yr column, and
            ' the tests' own data sits in year 2092.
            MainDb.Execute("DELETE FROM " & table & " WHERE Yr = 2092")
        Next
        ' These rows are filed under the current year or under 2091, so the year-2092 delete above
        ' does not reach them. Examples are the survey session and the B1234 sessions of module
        ' 11.
        MainDb.Execute("DELETE FROM TSESSION WHERE Subject = 'AKT Survey' OR Description = 'B1234'")
        ' The whole scheme table is cleared because
        ' Paper2SchemeGivesTheScannedKeyItsSectionsAndWeightage reads SCHEME without a filter and
        ' expects one row.
        MainDb.Execute("DELETE FROM SCHEME")
        ' CreateDirectory does nothing when the folder exists. Deleting its files afterwards stops
        ' a sheet left by an earlier test from being scanned into this one.
        Directory.CreateDirectory(Hopper)
        For Each f In Directory.GetFiles(Hopper) : File.Delete(f) : Next
    End Sub

    ''' <summary>
    ''' Runs after every test, even a failing one, and undoes what the test changed outside the
    ''' tables cleared by the constructor.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Main IsNot Nothing Then Main.Close()
        ' Drops the program's default MainForm instance, so the next Start builds a new window
        ' instead of reusing this one.
        Global.My.MyProject.Forms.MainForm = Nothing
        File.WriteAllText(Settings.IniPath, Ini)
        Settings.ScannerModel = Model
        ' ClickingASessionShowsItsFormType inserts this form type, and the constructor does not
        ' clear FORMTYPE.
        MainDb.Execute("DELETE FROM FORMTYPE WHERE Description = 'AKT Sheet'")
        ' Tests also start modules 1, 10, 11 and 12. When the module left in Settings is not 2,
        ' the program is started in module 2 and its window closed, so the next test begins from
        ' module 2. This runs after the settings file has been written back.
        If Settings.ModuleCode <> "2" Then Start("2").Close()
    End Sub

    ' Answers the answer key form by opening its section setup with section scores on, and the section form with steps.
    Private Shared Sub Sections(f As Form, steps As Action(Of AnswerKeySectionForm))
        ' The callback is called once for each form shown. The answer key form comes first, and
        ' the section form is then shown from inside SectionScoreButton's click and handled by
        ' this branch.
        If TypeOf f Is AnswerKeySectionForm Then
            steps(CType(f, AnswerKeySectionForm))
        Else
            Dim k = CType(f, AnswerKeyForm)
            ' Section scores are turned on before the section button is clicked. The section
            ' form's steps run before PerformClick returns, and only after that is the key form
            ' closed.
            k.SectionScoreCheck.Checked = True
            k.SectionScoreButton.PerformClick()
            k.CloseButton.PerformClick()
        End If
    End Sub

    ' The program behind the licence check for a module, as Main sets it up, and its main window.
    Private Function Start(pModule As String, Optional pYear As String = "2092", Optional pMaxQn As String = Nothing) As MainForm
        ' The year and module are fixed before the window exists. ProgramFixture.Start receives
        ' the module and the optional maximum question count, which module 12 tests pass as "200".
        ProgramFixture.Start(pModule, pMaxQn)
        Main = ProgramFixture.MainWindow()
        ' The year is picked only when the list offers it. With no 2092 session stored, the list
        ' lacks it and the window keeps the year it chose itself.
        If Main.cboYEAR.Items.Contains(pYear) Then Main.cboYEAR.SelectedItem = pYear
        Return Main
    End Function

    ' A sheet in the scanner's hopper whose record holds the answers after the first pStart columns.
    Private Shared Sub Sheet(name As String, pStart As Integer, answers As String)
        ' The record is pStart spaces followed by one character per question, and a space is an
        ' unshaded answer. For example, Sheet("key", 51, "ABCDA") writes 56 characters with the
        ' answers in columns 52 to 56. Tests use 51 for module 1 session keys, 46 for scheme keys,
        ' 70 for module 2 class keys and 57 for module 10.
        File.WriteAllText(Hopper & name & ".txt", Space(pStart) & answers)
    End Sub

    ' Runs a toolbar button or drop-down menu item of the main window; each form it shows is answered
    ' as given, message boxes with Reply and the scanned key's error form with Close (their text kept).
    Private Sub Click(name As String, answer As Action(Of Form))
        ' Watch's result is disposed at End Using, so forms are answered only while the action
        ' runs. The Failure check below comes after the watch has ended.
        Using Watch(Sub(f)
                        Try
                            ' The message box form is matched by its type name, as a string.
                            If f.GetType().Name = "MessageBoxForm" Then
                                Said.Add(MessageText(f))
                                ' Ampersands are dropped because they mark access keys in
                                ' captions. If no button matches, First throws, and the catch
                                ' below records it and disposes the box.
                                f.Controls.OfType(Of Button).First(Function(b) {Reply, "OK"}.Contains(b.Text.Replace("&", ""))).PerformClick()
                            ElseIf TypeOf f Is ScanErrorForm2 Then
                                ' The error form's text is kept before closing, so tests can check
                                ' why a scanned sheet was rejected.
                                Said.Add(CType(f, ScanErrorForm2).MessageBox.Text)
                                CType(f, ScanErrorForm2).CloseButton.PerformClick()
                            ElseIf f IsNot Main Then
                                answer(f)
                            End If
                        Catch ex As Exception
                            ' Disposing the form ends its modal display, so the click that opened
                            ' it returns and Click can rethrow the exception. Without this the
                            ' test would wait on an open dialog.
                            Failure = ex
                            f.Dispose()
                        End Try
                    End Sub)
            ' A name that is not a toolbar button is searched among the drop-down menu items of
            ' all toolbar buttons. First throws if the name matches neither.
            Dim button = Main.tbrMAIN.Buttons.Cast(Of ToolBarButton).FirstOrDefault(Function(b) b.Name = name)
            If button IsNot Nothing Then
                ClickToolbar(Main, name)
            Else
                Main.tbrMAIN.Buttons.Cast(Of ToolBarButton).Where(Function(b) b.DropDownMenu IsNot Nothing).SelectMany(Function(b) b.DropDownMenu.MenuItems.Cast(Of MenuItem)).First(Function(m) m.Name = name).PerformClick()
            End If
        End Using
        ' The exception is raised here, on the test's own path, so xUnit reports it as the test's
        ' failure.
        If Failure IsNot Nothing Then Throw Failure
    End Sub

    Private Shared Sub Pick(box As ComboBox, text As String)
        ' IndexOf gives -1 for text not in the list, and SelectedIndex -1 leaves the box with
        ' nothing selected. A misspelt item therefore shows up as a refused save, not as an
        ' exception here.
        box.SelectedIndex = box.Items.IndexOf(text)
    End Sub

    <Fact>
    Public Sub SessionButtonCreatesASessionInTSession()
        ' This test files its session under the current year. Those rows are cleared first, since
        ' the constructor clears only year 2092 and the survey subject.
        MainDb.Execute("DELETE FROM TSESSION WHERE Yr = " & Today.Year)
        MainDb.Execute("DELETE FROM STUDCLASS WHERE Yr = " & Today.Year)
        Start("1")
        ' Under a regional format with the Buddhist year, the session is still filed under this year.
        InThaiFormat(Sub()
                         Click("Session", Sub(f)
                                              Dim s = CType(f, SurveySessionForm)
                                              s.NewButton.PerformClick()
                                              s.DescriptionTextBox.Text = "AKT Survey" : s.MaxQnTextBox.Text = "5"
                                              s.SaveButton.PerformClick()
                                              s.CloseButton.PerformClick()
                                          End Sub)
                     End Sub)
        ' SSID is read first because the stored session name embeds it padded to three digits. For
        ' SSID 7 the expected row is N, the year, 5 and "007-AKT Survey".
        Dim ssid = Rows("SELECT SSID FROM TSESSION WHERE Subject = 'AKT Survey'")
        Assert.Equal($"N {Today.Year} 5 {CInt(ssid):000}-AKT Survey", Rows("SELECT ClassType, Yr, MaxQNs, SessionName FROM TSESSION WHERE Subject = 'AKT Survey'"))
        ' The session's new year is offered at once.
        Assert.Contains(CStr(Today.Year), Main.cboYEAR.Items.Cast(Of String))
    End Sub

    <Fact>
    Public Sub SessionWithoutDescriptionOrQuestionsIsRefused()
        ' Neither description nor question count is filled in before saving.
        Start("1")
        Click("Session", Sub(f)
                             Dim s = CType(f, SurveySessionForm)
                             s.NewButton.PerformClick()
                             s.SaveButton.PerformClick()
                             s.CloseButton.PerformClick()
                         End Sub)
        ' Both problems are checked against the same single message, so they are reported together
        ' in one box rather than one after the other.
        Assert.Contains("- Session Description Not Specified", Said.Single())
        Assert.Contains("Must Be Greater Than Zero", Said.Single())
        ' An empty result means the refused session left no row.
        Assert.Equal("", Rows("SELECT SSID FROM TSESSION WHERE Subject = ''"))
    End Sub

    <Fact>
    Public Sub SameProjectOfTheUserIsRefused()
        Start("11")
        Click("Session", Sub(f)
                             ' Module 11 opens a different session form from module 1, with
                             ' project number and location fields.
                             Dim s = CType(f, SessionForm3)
                             ' The second location differs from the first only in letter case, yet
                             ' it is refused as the same project of the same user.
                             For Each place In {"Hall A", "hall a"}
                                 s.NewButton.PerformClick()
                                 s.ProjectNoTextBox.Text = "1234" : s.LocationTextBox.Text = place
                                 s.SaveButton.PerformClick()
                             Next
                             s.CloseButton.PerformClick()
                         End Sub)
        Assert.Contains("-UserID (admin), Project Number (B1234), Description (hall a) Exist In Database.", Said.Single())
        ' One row remains. The project number is stored with a B in front ("1234" becomes "B1234")
        ' and the location in capitals ("Hall A" becomes "HALL A").
        Assert.Equal("admin HALL A", Rows("SELECT UserID, Location FROM TSESSION WHERE Description = 'B1234'"))
    End Sub

    ' Clicking a session in the list shows its form type (STPAppsNum - FormOrder - Description).
    <Fact>
    Public Sub ClickingASessionShowsItsFormType()
        ' Values follow FORMTYPE's column order. The session below points at it through STPAppsNum
        ' 3 and FormOrder 2, which gives the expected "3 - 2 - AKT Sheet".
        MainDb.Execute("INSERT INTO FORMTYPE VALUES (3, 'AKT Sheet', '', 2)")
        MainDb.Execute("INSERT INTO TSESSION (SSID,Yr,Description,Location,UserID,DateStarted,MaxQNs,ResponseType,STPAppsNum,FormOrder) VALUES (921,2092,'B1234','HALL A','admin',#1/2/2092#,20,2,3,2)")
        Dim shown = ""
        Start("11")
        Click("Session", Sub(f)
                             Dim s = CType(f, SessionForm3)
                             ' The item is focused and the left-button mouse-up is raised on the
                             ' list, with the click point at 0,0, since nothing here puts the
                             ' pointer over the item itself. OnMouseUp is protected, so it is
                             ' reached through reflection.
                             s.SessionList.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "921").Focused = True
                             GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(s.SessionList, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
                             ' Read before closing, while the form still shows the loaded session.
                             shown = s.FormTypeComboBox.Text
                             s.CloseButton.PerformClick()
                         End Sub)
        Assert.Equal("3 - 2 - AKT Sheet", shown)
    End Sub

    ' A new session saved, then opened and saved again, under a regional format that writes the day first and the
    ' Buddhist year starts today, in this year.
    <Fact>
    Public Sub ANewSessionStartsTodayWhateverTheRegionalFormat()
        Start("11")
        InThaiFormat(Sub()
                         Click("Session", Sub(f)
                                              Dim s = CType(f, SessionForm3)
                                              s.NewButton.PerformClick()
                                              s.ProjectNoTextBox.Text = "1234" : s.LocationTextBox.Text = "Hall A"
                                              s.SaveButton.PerformClick()
                                              ' The session just saved is found by its project
                                              ' column, which holds "B1234". Raising mouse-up on
                                              ' it reopens it for the second save under the same
                                              ' format.
                                              s.SessionList.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = "B1234").Focused = True
                                              GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(s.SessionList, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
                                              s.SaveButton.PerformClick()
                                              s.CloseButton.PerformClick()
                                          End Sub)
                     End Sub)
        ' Only the date part is compared, so the time of day stored with DateStarted does not
        ' matter. CDate reads the text after InThaiFormat has returned.
        Assert.Equal(Today, CDate(Rows("SELECT DateStarted FROM TSESSION WHERE Description = 'B1234'")).Date)
        ' Yr is compared as text against the Gregorian year, not the Buddhist one the format would
        ' show.
        Assert.Equal(CStr(Today.Year), Rows("SELECT Yr FROM TSESSION WHERE Description = 'B1234'"))
    End Sub

    ' Picking a year in the year list (filled once a session is saved) lists only that year's sessions.
    <Fact>
    Public Sub PickingAYearListsOnlyItsSessions()
        ' Two sessions with the same description, one in 2092 and one in 2091. The 2091 row is
        ' removed by the constructor's B1234 delete, not by the year delete.
        For Each s In {"921,2092,'HALL A'", "922,2091,'HALL B'"}
            MainDb.Execute("INSERT INTO TSESSION (SSID,Yr,Location,Description,UserID,DateStarted,MaxQNs,ResponseType,STPAppsNum,FormOrder) VALUES (" & s & ",'B1234','admin',#1/2/2092#,20,2,3,2)")
        Next
        Dim listed = ""
        Start("11")
        Click("Session", Sub(f)
                             Dim s = CType(f, SessionForm3)
                             s.SessionList.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "921").Focused = True
                             GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(s.SessionList, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
                             s.SaveButton.PerformClick()
                             ' Items are converted with CStr before comparing, so year entries of
                             ' any type are matched by their text.
                             s.YearListBox.SelectedIndex = s.YearListBox.Items.Cast(Of Object).ToList().FindIndex(Function(y) CStr(y) = "2092")
                             ' Mouse-up is raised on the year list in the same way as on the
                             ' session list, and it is this event that refilters the sessions.
                             GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(s.YearListBox, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
                             ' The SSIDs left in the list, joined with commas. Only 921 belongs to
                             ' 2092.
                             listed = String.Join(",", s.SessionList.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                             s.CloseButton.PerformClick()
                         End Sub)
        Assert.Equal("921", listed)
    End Sub

    <Fact>
    Public Sub ScannedSessionKeyAndItsWeightageAreSavedAndReadBack()
        ' Module 1 names its tree node SESSION/ followed by SessionName, so the session only needs
        ' these four columns for the node to exist.
        MainDb.Execute("INSERT INTO TSESSION (SSID,Yr,ClassType,SessionName) VALUES (921,2092,'N','921-Physics')")
        Start("1")
        Main.tvwMAIN.SelectedNode = Node(Main.tvwMAIN, "SESSION/921-Physics")
        Sheet("key", 51, "ABCDA")
        Click("mnuSESSANSKEY", Sub(f)
                                   Dim k = CType(f, ScanAnsKeyForm)
                                   k.ScanButton.PerformClick()
                                   k.SaveButton.PerformClick()
                                   k.CloseButton.PerformClick()
                               End Sub)
        ' Reloads the saved key into Questions, so the assertions below read what was stored, not
        ' what the form held.
        ScanControl.dBAssignAnsKey()
        Assert.Equal(" Answer Key Saved.", Said.Single())
        ' Pages is the question count. Label index 0 is skipped because the answers start at index
        ' 1. Average is 5 here: five questions at a correct score of 1 each.
        Assert.Equal((5, "ABCDA", 5.0!), (CInt(Questions.Pages), String.Concat(Questions.LabelList.Skip(1).Take(5)), Questions.Average))

        Dim total = ""
        Click("mnuEDITWEIGHTAGE", Sub(f)
                                      Dim k = CType(f, ScanAnsKeyForm)
                                      ' Questions 1 to 2 get a correct score of 3. The maximum
                                      ' becomes 3+3 for those two plus 1+1+1 for questions 3 to 5,
                                      ' which gives the 9 asserted below.
                                      k.FromQuestionBox.Text = "1" : k.ToQuestionBox.Text = "2" : k.CorrectScoreBox.Text = "3"
                                      k.SetCorrectButton.PerformClick()
                                      total = k.MaxScoreLabel.Text
                                      k.BasePercentBox.Text = "80"
                                      k.SaveButton.PerformClick()
                                      k.CloseButton.PerformClick()
                                  End Sub)
        ' Read back again after the weightage save. ScoreA(2) is question 2's correct score of 3,
        ' and Average now holds the total of 9.
        ScanControl.dBAssignAnsKey()
        Assert.Equal("Max Score : 9", total)
        Assert.Equal((5, 9.0!, 3.0!), (CInt(Questions.Pages), Questions.Average, Questions.ScoreA(2)))
        Assert.Equal("80", Rows("SELECT BasePercent FROM TSESSION WHERE SSID = 921"))
    End Sub

    <Fact>
    Public Sub RescannedSessionKeyKeepsTheScannedAnswerWhenSet()
        MainDb.Execute("INSERT INTO TSESSION (SSID,Yr,ClassType,SessionName) VALUES (920,2092,'N','920-Physics')")
        ' Two answers of A are already stored for this session before the rescan.
        MainDb.Execute("INSERT INTO ANSWERKEY (SSID,ClassType,Yr,QuestionNo,Answer,CorrectScore,WrongScore,MultipleScore,BlankScore) VALUES (920,'N',2092,1,'A',1,0,0,0), (920,'N',2092,2,'A',1,0,0,0)")
        Start("1")
        Main.tvwMAIN.SelectedNode = Node(Main.tvwMAIN, "SESSION/920-Physics")
        Sheet("key", 51, "BC")
        Click("mnuSESSANSKEY", Sub(f)
                                   Dim k = CType(f, ScanAnsKeyForm)
                                   k.ScanButton.PerformClick()
                                   k.SetAnswerButton.PerformClick()
                                   k.SaveButton.PerformClick()
                                   k.CloseButton.PerformClick()
                               End Sub)
        ' The scanned B and C replace the stored A answers. The expected strings separate rows
        ' with ";" and columns with a space.
        Assert.Equal("1 B;2 C", Rows("SELECT QuestionNo, Answer FROM ANSWERKEY WHERE SSID = 920 ORDER BY QuestionNo"))
    End Sub

    <Fact>
    Public Sub SessionKeyWithAGapOrABlankAnswerIsRefused()
        MainDb.Execute("INSERT INTO TSESSION (SSID,Yr,ClassType,SessionName) VALUES (922,2092,'N','922-Physics')")
        ' With another session's key stored, closing asks before saving the changes (answered No).
        MainDb.Execute("INSERT INTO ANSWERKEY (SSID,ClassType,Yr,QuestionNo,Answer) VALUES (928,'N',2092,1,'A')")
        Start("1")
        Main.tvwMAIN.SelectedNode = Node(Main.tvwMAIN, "SESSION/922-Physics")
        ' Two sheets are put in the hopper. One has a space in column 3, an unshaded question 3,
        ' and is rejected. The other supplies the five answers counted in listed.
        Sheet("a", 51, "AB DA")
        Sheet("b", 51, "ABCDA")
        ' Both the answer-blank notice and the unsaved-changes question are answered through
        ' Reply. "No" discards the changes, and the notice closes through its OK button.
        Reply = "No"
        Dim listed = 0
        Click("mnuSESSANSKEY", Sub(f)
                                   Dim k = CType(f, ScanAnsKeyForm)
                                   k.ScanButton.PerformClick()
                                   listed = k.AnswerKeyList.Items.Count
                                   ' A single space counts as a blank answer and is refused by
                                   ' SetAnswer.
                                   k.AnswerBox.Text = " "
                                   k.SetAnswerButton.PerformClick()
                                   k.CloseButton.PerformClick()
                               End Sub)
        ' The messages are read by position: the rejected sheet, then the blank answer, then the
        ' question asked on close.
        Assert.StartsWith("#Question 3 Is Blank. ()" & vbCrLf & vbCrLf & "Form Rejected !!!", Said(0))
        Assert.Equal(5, listed)
        Assert.Equal("Answer Cannot Be Blank !!!", Said(1))
        Assert.StartsWith("There Are Changes Made To The Answer Key", Said(2))
        ' Nothing is stored for 922 because closing was answered No.
        Assert.Equal("", Rows("SELECT QuestionNo FROM ANSWERKEY WHERE SSID = 922"))
    End Sub

    <Fact>
    Public Sub LevelKeyIsSavedForEachCheckedClassAndReadBack()
        ' Two classes of level 8 in 2092. Values follow STUDCLASS's column order, with type C.
        MainDb.Execute("INSERT INTO STUDCLASS VALUES (2092,'8','A','C'), (2092,'8','B','C')")
        Start("2")
        Main.tvwMAIN.SelectedNode = Node(Main.tvwMAIN, "Level 8")
        Sheet("key", 70, "ABCD")
        Click("AnswerKey", Sub(f)
                               Dim k = CType(f, AnswerKeyForm)
                               Pick(k.SubjectComboBox, "001 - Subject 1") : Pick(k.TestComboBox, "001 - Test 1")
                               ' Every entry of the checked list is ticked, and the save creates
                               ' one session per class, as the row check below shows.
                               For i = 0 To k.SectionCheckedList.Items.Count - 1 : k.SectionCheckedList.SetItemChecked(i, True) : Next
                               k.ScanButton.PerformClick()
                               k.SaveButton.PerformClick()
                               k.CloseButton.PerformClick()
                           End Sub)
        ' Both classes get a session with subject 1 and test 1, one row each.
        Assert.Equal("A 1 1;B 1 1", Rows("SELECT StudClass, Subject, Test FROM TSESSION WHERE Yr = 2092 ORDER BY StudClass"))
        Dim ssid = Rows("SELECT SSID FROM TSESSION WHERE Yr = 2092 AND StudClass = 'B'")
        ' The year is cleared and picked again so the change is seen afresh, and the tree then
        ' holds the sessions just saved.
        Main.cboYEAR.SelectedItem = Nothing : Main.cboYEAR.SelectedItem = "2092"
        ' The node path embeds the class B session's SSID padded to three digits, as in 921 or
        ' 007.
        Main.tvwMAIN.SelectedNode = Node(Main.tvwMAIN, $"Level 8/Class-B/{CInt(ssid):000}-Subject 1-Test 1")
        Assert.Equal((4, "ABCD"), (CInt(Questions.Pages), String.Concat(Questions.LabelList.Skip(1).Take(4))))
    End Sub

    <Fact>
    Public Sub ClassKeyIsRefusedForATakenTitleOrABlankAnswerUnlessBypassed()
        MainDb.Execute("INSERT INTO STUDCLASS VALUES (2092,'8','A','C'), (2092,'8','B','C')")
        ' Class B already holds a subject 1, test 1 session, so the same title is refused there.
        ' Class A has none yet.
        MainDb.Execute("INSERT INTO TSESSION (SSID,Yr,ClassType,StudLevel,StudClass,Subject,Test) VALUES (926,2092,'C','8','B','1','1')")
        Start("2")
        For Each place In {"Level 8/Class-B", "Level 8/Class-A"}
            Main.tvwMAIN.SelectedNode = Node(Main.tvwMAIN, place)
            ' The sheet leaves question 3 unshaded. Class B is refused for its title, and class A
            ' first for the blank question.
            Sheet("a", 70, "AB D")
            Click("AnswerKey", Sub(f)
                                   Dim k = CType(f, AnswerKeyForm)
                                   Pick(k.SubjectComboBox, "001 - Subject 1") : Pick(k.TestComboBox, "001 - Test 1")
                                   k.ScanButton.PerformClick()
                                   If place.EndsWith("A") Then
                                       ' With the option checked, the same sheet is put in the
                                       ' hopper again and scanned. This time it is accepted with
                                       ' question 3 stored blank.
                                       k.OptionCheck.Checked = True
                                       Sheet("a", 70, "AB D")
                                       k.ScanButton.PerformClick()
                                   End If
                                   k.CloseButton.PerformClick()
                               End Sub)
        Next
        Assert.EndsWith("Test Title Have Already Exist !!!", Said(0))
        Assert.Contains("- Question 3 Not Shaded", Said(1))
        ' Two messages only: the accepted rescan shows none.
        Assert.Equal(2, Said.Count)
        Dim ssid = Rows("SELECT SSID FROM TSESSION WHERE Yr = 2092 AND StudClass = 'A'")
        ' Question 3 is stored with an empty answer, which shows as "3 " between the other rows.
        Assert.Equal("1 A;2 B;3 ;4 D", Rows($"SELECT QuestionNo, Answer FROM ANSWERKEY WHERE SSID = {ssid} AND StudClass = 'A' ORDER BY QuestionNo"))
    End Sub

    ' A key scanned again for a class's session replaces the old key and removes the old key's image.
    <Fact>
    Public Sub RescannedClassKeyRemovesTheOldKeysImage()
        Dim image = Path.Combine(Path.GetTempPath(), "akt-old-key.jpg")
        ' An empty file is enough, since only its existence is checked. Its path is stored in the
        ' key's FormPg1 column.
        File.WriteAllText(image, "")
        MainDb.Execute("INSERT INTO STUDCLASS VALUES (2092,'8','A','C')")
        MainDb.Execute("INSERT INTO TSESSION (SSID,Yr,ClassType,StudLevel,StudClass,Subject,Test) VALUES (927,2092,'C','8','A','1','1')")
        MainDb.Execute($"INSERT INTO ANSWERKEY (SSID,ClassType,Yr,StudLevel,StudClass,QuestionNo,Answer,CorrectScore,WrongScore,MultipleScore,BlankScore,FormPg1) VALUES (927,'C',2092,'8','A',1,'A',1,0,0,0,'{image}')")
        Start("2")
        Main.tvwMAIN.SelectedNode = Node(Main.tvwMAIN, "Level 8/Class-A/927-Subject 1-Test 1")
        Sheet("key", 70, "ABCD")
        ' "Yes" answers the question raised when a key already exists and is scanned again.
        Reply = "Yes"
        Click("AnswerKey", Sub(f)
                               CType(f, AnswerKeyForm).ScanButton.PerformClick()
                               CType(f, AnswerKeyForm).CloseButton.PerformClick()
                           End Sub)
        Assert.Equal("1 A;2 B;3 C;4 D", Rows("SELECT QuestionNo, Answer FROM ANSWERKEY WHERE SSID = 927 ORDER BY QuestionNo"))
        Assert.False(File.Exists(image))
    End Sub

    <Fact>
    Public Sub EnhancedVirtualKeyIsSavedWithItsClassAndBandMapping()
        ' An enhanced virtual session of type S at level 8. Its students, listed in STUDLIST, come
        ' from classes A and B.
        MainDb.Execute("INSERT INTO TSESSION (SSID,Yr,ClassType,StudLevel,VirtualClassName) VALUES (923,2092,'S','8','EV')")
        MainDb.Execute("INSERT INTO STUDLIST (Yr,SSID,ClassType,StudLevel,StudClass) VALUES (2092,923,'S','8','A'), (2092,923,'S','8','B')")
        Start("2")
        Main.tvwMAIN.SelectedNode = Node(Main.tvwMAIN, "Enhanced Virtual/Level 8/923-EV")
        Sheet("key", 70, "ABC")
        Click("AnswerKey", Sub(f)
                               ' This session type opens its own answer key form, with subject and
                               ' test lists like the class form.
                               Dim k = CType(f, AnswerKeyForm4)
                               Pick(k.SubjectComboBox, "001 - Subject 1") : Pick(k.TestComboBox, "001 - Test 1")
                               k.ScanButton.PerformClick()
                               k.CloseButton.PerformClick()
                           End Sub)
        Assert.Equal("1 A;2 B;3 C", Rows("SELECT QuestionNo, Answer FROM ANSWERKEY WHERE SSID = 923 AND ClassType = 'S' AND StudLevel = '8' ORDER BY QuestionNo"))
        ' Besides subject 1 and test 1, the session reads back as CLASS A and CLASS B in C1 and C2
        ' and BAND 1 in B1. This follows the two classes of its student list.
        Assert.Equal("1 1 CLASS A CLASS B BAND 1", Rows("SELECT Subject, Test, C1, C2, B1 FROM TSESSION WHERE SSID = 923"))
    End Sub

    ' Question 3, set to " b " after the scan, is stored as B.
    <Fact>
    Public Sub Module10KeyIsSavedAsScannedWithItsPassMark()
        ' Module 10 sessions need the description, run number, exam date and pass mark columns.
        ' The pass mark starts at 0.
        MainDb.Execute("INSERT INTO TSESSION (SSID,Yr,ClassType,SessionName,Description,RunNo,ExamDate,PassMark) VALUES (924,2092,'N','924-Lab','Lab','1','1/1/2092',0)")
        Start("10")
        Main.tvwMAIN.SelectedNode = Node(Main.tvwMAIN, "SESSION/924-Lab")
        Sheet("key", 57, "ABC")
        Dim label = ""
        Click("AnswerKey", Sub(f)
                               Dim k = CType(f, AnswerKeyForm2)
                               label = k.SessionLabel.Text
                               k.ScanButton.PerformClick()
                               k.FromQuestionComboBox.Text = "3" : k.ToQuestionComboBox.Text = "3" : k.AnswerTextBox.Text = " b "
                               k.SetAnswerButton.PerformClick()
                               ' The pass mark is changed after the answers so the save writes
                               ' both together.
                               k.PassMarkTextBox.Text = "4"
                               k.SaveButton.PerformClick()
                               k.CloseButton.PerformClick()
                           End Sub)
        Assert.Equal("924-Lab", label)
        ' Each question is stored with a correct score of 2, and question 3 holds B from the
        ' trimmed, capitalised " b ".
        Assert.Equal("1 A 2;2 B 2;3 B 2", Rows("SELECT QuestionNo, Answer, CorrectScore FROM ANSWERKEY WHERE SSID = 924 ORDER BY QuestionNo"))
        Assert.Equal("4", Rows("SELECT PassMark FROM TSESSION WHERE SSID = 924"))
    End Sub

    ' An imported key sheet of another form (its barcode is not FormFilename) is rejected, not saved.
    <Fact>
    Public Sub Module10KeyOfAnotherFormIsRejected()
        MainDb.Execute("INSERT INTO TSESSION (SSID,Yr,ClassType,SessionName,Description,RunNo,ExamDate,PassMark) VALUES (917,2092,'N','917-Lab','Lab','1','1/1/2092',4)")
        Start("10")
        Main.tvwMAIN.SelectedNode = Node(Main.tvwMAIN, "SESSION/917-Lab")
        ' Scanning now reads from the import folder: a picture file plus a marks file of the same
        ' name in its marks subfolder. Dispose puts the scanner model back.
        Settings.ScannerModel = "Document - Import"
        Directory.CreateDirectory(Settings.ImportPath & "/marks")
        ' A blank 20 by 20 picture is enough to stand for the scanned key page. Backslashes are
        ' turned into forward slashes in its path before saving.
        Using b As New Drawing.Bitmap(20, 20) : b.Save(Settings.ImportPath.Replace("\", "/") & "/key.jpg", Drawing.Imaging.ImageFormat.Jpeg) : End Using
        ' The marks record has fields separated by semicolons, ending in "Form2", the form the
        ' sheet claims to be.
        File.WriteAllText(Settings.ImportPath & "/marks/key.txt", "1234567;A;A;B;C;Form2")
        Click("AnswerKey", Sub(f)
                               CType(f, AnswerKeyForm2).ScanButton.PerformClick()
                               CType(f, AnswerKeyForm2).CloseButton.PerformClick()
                           End Sub)
        Assert.Contains(Said, Function(m) m.Contains("is not the correct form scanned."))
        Assert.Equal("", Rows("SELECT QuestionNo FROM ANSWERKEY WHERE SSID = 917"))
    End Sub

    ' A stored key shows its Multiple and Blank marks in their own boxes and keeps them when saved again.
    <Fact>
    Public Sub Module10KeyKeepsItsMultipleAndBlankMarks()
        MainDb.Execute("INSERT INTO TSESSION (SSID,Yr,ClassType,SessionName,Description,RunNo,ExamDate,PassMark) VALUES (918,2092,'N','918-Lab','Lab','1','1/1/2092',4)")
        ' The stored key has a multiple score of 1 and a blank score of 0.5, distinct from its
        ' correct score of 2.
        MainDb.Execute("INSERT INTO ANSWERKEY (SSID,ClassType,Yr,QuestionNo,Answer,CorrectScore,WrongScore,MultipleScore,BlankScore) VALUES (918,'N',2092,1,'A',2,0,1,0.5)")
        Start("10")
        Main.tvwMAIN.SelectedNode = Node(Main.tvwMAIN, "SESSION/918-Lab")
        Dim shown = ""
        Click("AnswerKey", Sub(f)
                               Dim k = CType(f, AnswerKeyForm2)
                               shown = k.MultipleTextBox.Text & " " & k.BlankTextBox.Text
                               k.SaveButton.PerformClick()
                               k.CloseButton.PerformClick()
                           End Sub)
        ' The boxes show two decimals, while the stored values read back without trailing zeros.
        Assert.Equal("1.00 0.50", shown)
        Assert.Equal("1 0.5", Rows("SELECT MultipleScore, BlankScore FROM ANSWERKEY WHERE SSID = 918"))
    End Sub

    <Fact>
    Public Sub Module12KeyIsSavedForTheSelectedCourseAndItsPaper()
        ' Keys of SSID 929 are cleared whatever their year, since the check below selects by SSID
        ' alone.
        MainDb.Execute("DELETE FROM ANSWERKEY WHERE SSID = 929")
        MainDb.Execute("INSERT INTO TSESSION (SSID,Yr,ClassType,CourseType,CourseTitle,CourseDate,Examiner,PaperNo) VALUES (929,2092,'N','B','Welding','01-01-2092','',0)")
        ' Module 12 is started with a maximum of 200 questions.
        Start("12", pMaxQn:="200")
        Main.tvwMAIN.SelectedNode = Node(Main.tvwMAIN, "Basic/929-Welding-01-01-2092")
        ' The paper number sits in column 41, after 40 spaces. The answers follow 30 spaces later,
        ' in columns 72 to 74. This first sheet claims paper 1.
        File.WriteAllText(Hopper & "key.txt", Space(40) & "1" & Space(30) & "ABC")
        Click("AnswerKey", Sub(f)
                               Dim k = CType(f, AnswerKeyForm3)
                               ' Paper 2 is picked, so the first scan, of a paper 1 sheet, is
                               ' refused. The rewritten sheet claims paper 2 and is accepted.
                               Pick(k.PaperCombo, "Paper 2")
                               k.ScanButton.PerformClick()
                               File.WriteAllText(Hopper & "key.txt", Space(40) & "2" & Space(30) & "ABC")
                               k.ScanButton.PerformClick()
                               k.CloseButton.PerformClick()
                           End Sub)
        Assert.Contains("- Paper Number (1) Not Tally With Selection", Said.Single())
        Assert.Equal("1 A;2 B;3 C", Rows("SELECT QuestionNo, Answer FROM ANSWERKEY WHERE SSID = 929 ORDER BY QuestionNo"))
        ' The session takes the paper number of the accepted key.
        Assert.Equal("2", Rows("SELECT PaperNo FROM TSESSION WHERE SSID = 929"))
    End Sub

    <Fact>
    Public Sub Module12KeyShowsTheSumOfItsCorrectScoresAsMaximum()
        MainDb.Execute("INSERT INTO TSESSION (SSID,Yr,ClassType,CourseType,CourseTitle,CourseDate,Examiner,PaperNo) VALUES (919,2092,'N','B','Fitting','01-01-2092','',0)")
        ' Correct scores of 2 and 1, so the form's maximum is their sum, 3.
        MainDb.Execute("INSERT INTO ANSWERKEY (SSID,ClassType,Yr,QuestionNo,Answer,CorrectScore,WrongScore,MultipleScore,BlankScore) VALUES (919,'N',2092,1,'A',2,0,0,0), (919,'N',2092,2,'B',1,0,0,0)")
        Start("12", pMaxQn:="200")
        Main.tvwMAIN.SelectedNode = Node(Main.tvwMAIN, "Basic/919-Fitting-01-01-2092")
        Dim label = ""
        Click("AnswerKey", Sub(f)
                               label = CType(f, AnswerKeyForm3).MaxScoreLabel.Text
                               CType(f, AnswerKeyForm3).CloseButton.PerformClick()
                           End Sub)
        Assert.Equal("Maximum Score : 3", label)
    End Sub

    <Fact>
    Public Sub Paper2SchemeGivesTheScannedKeyItsSectionsAndWeightage()
        MainDb.Execute("INSERT INTO TSESSION (SSID,Yr,ClassType,SessionName) VALUES (925,2092,'N','925-Science')")
        Start("1")
        Main.tvwMAIN.SelectedNode = Node(Main.tvwMAIN, "SESSION/925-Science")
        Click("mnuSchemeSectPaper2", Sub(f)
                                         ' The default scheme is filled in and confirmed. The row
                                         ' asserted below is what OK stores as scheme A.
                                         CType(f, AnswerKeySectionForm2).DefaultButton.PerformClick()
                                         CType(f, AnswerKeySectionForm2).OkButton.PerformClick()
                                     End Sub)
        ' Scheme A ends section 1 at question 5 and section 6 at question 35, and weights sections
        ' 3 and 6 at 2.
        Assert.Equal("A 5 2 35 2", Rows("SELECT SchemeCD, S1QNTo, S3Wtg, S6QNTo, S6Wtg FROM SCHEME"))
        ' 46 spaces and then 35 answers, "ABCDE" followed by thirty A's, covering every question
        ' the scheme spans.
        Sheet("key", 46, "ABCDE".PadRight(35, "A"c))
        ' Any question asked during the scheme scan is answered No, and notices still close
        ' through OK.
        Reply = "No"
        Click("mnuAnswerKeysScheme", Sub(f)
                                         Dim k = CType(f, AnswerKeySchemeForm)
                                         k.Paper2RadioButton.PerformClick()
                                         k.ScanButton.PerformClick()
                                         k.SaveButton.PerformClick()
                                         k.CloseButton.PerformClick()
                                     End Sub)
        ' Sampled questions show the sections and weights of scheme A. Questions 1 and 6 score 1,
        ' in sections 1 and 2. Questions 11 and 35 score 2, in sections 3 and 6.
        Assert.Equal("1 1 1;6 2 1;11 3 2;35 6 2", Rows("SELECT QuestionNo, SECID, CorrectScore FROM ANSWERKEY WHERE SSID = 925 AND QuestionNo IN (1, 6, 11, 35) ORDER BY QuestionNo"))
        Assert.Equal("A", Rows("SELECT Scheme FROM TSESSION WHERE SSID = 925"))
        ' Reloads the session's properties, so the form opened next reads the stored scheme
        ' instead of what it held before.
        ScanControl.AssignSessionProperties()
        Dim paper2 = False
        Click("mnuAnswerKeysScheme", Sub(f)
                                         paper2 = CType(f, AnswerKeySchemeForm).Paper2RadioButton.Checked
                                         CType(f, AnswerKeySchemeForm).CloseButton.PerformClick()
                                     End Sub)
        Assert.True(paper2)
    End Sub

    <Fact>
    Public Sub SectionsOfAClassKeyAreSavedWithIt()
        MainDb.Execute("INSERT INTO STUDCLASS VALUES (2092,'8','A','C')")
        MainDb.Execute("INSERT INTO TSESSION (SSID,Yr,ClassType,StudLevel,StudClass,Subject,Test) VALUES (927,2092,'C','8','A','1','1')")
        ' A four-question key of all A answers, each scoring 1, already exists for the class A
        ' session.
        For q = 1 To 4
            MainDb.Execute($"INSERT INTO ANSWERKEY (SSID,ClassType,Yr,StudLevel,StudClass,QuestionNo,Answer,CorrectScore,WrongScore,MultipleScore,BlankScore) VALUES (927,'C',2092,'8','A',{q},'A',1,0,0,0)")
        Next
        Start("2")
        Main.tvwMAIN.SelectedNode = Node(Main.tvwMAIN, "Level 8/Class-A/927-Subject 1-Test 1")
        Click("AnswerKey", Sub(f) Sections(f, Sub(s)
                                                  ' Two sections are created, and they get numbers 1
                                                  ' and 2 in the order they were saved.
                                                  For Each name In {"Part A", "Part B"}
                                                      s.NewButton.PerformClick() : s.SectionNameTextBox.Text = name : s.SaveButton.PerformClick()
                                                  Next
                                                  ' Each entry is a first question, a last question
                                                  ' and a section number. OK is pressed once after the
                                                  ' 3 to 3 range, while question 4 has no section yet,
                                                  ' and is refused with the message asserted below.
                                                  ' After question 4 is given section 2, the final OK
                                                  ' is accepted.
                                                  For Each range In {"1 2 1", "3 3 2", "4 4 2"}
                                                      Dim v = range.Split(" "c)
                                                      s.FromQuestionCombo.Text = v(0) : s.ToQuestionCombo.Text = v(1) : s.SectionNoCombo.Text = v(2)
                                                      s.SetAnswerButton.PerformClick()
                                                      If v(0) = "3" Then s.OkButton.PerformClick()
                                                  Next
                                                  s.OkButton.PerformClick()
                                              End Sub))
        Assert.Equal("No Section Found for Question(s) 4", Said.Single())
        Assert.Equal("1 1 Part A;2 1 Part A;3 2 Part B;4 2 Part B", Rows("SELECT QuestionNo, SECID, SECName FROM ANSWERKEY WHERE SSID = 927 ORDER BY QuestionNo"))
        ' The session keeps section numbers and names as lists closed by "|". Here they are "1|2|"
        ' and "Part A|Part B|", joined by the column space.
        Assert.Equal("1|2| Part A|Part B|", Rows("SELECT SECID, SECName FROM TSESSION WHERE SSID = 927"))
        ' Keys entries 1 to 4 hold each question's section number. Index 0 is skipped, as with
        ' LabelList.
        Assert.Equal("1 1 2 2", String.Join(" ", Questions.Keys.Skip(1).Take(4)))
    End Sub

    ' Deleting the last section of a class key clears its own session's sections, not those of
    ' another class's session with the same number.
    <Fact>
    Public Sub DeletingTheLastSectionKeepsAnotherClassesSections()
        MainDb.Execute("INSERT INTO STUDCLASS VALUES (2092,'8','A','C')")
        ' Both rows share SSID 927 and differ only by class. Only class B's row has sections
        ' stored.
        MainDb.Execute("INSERT INTO TSESSION (SSID,Yr,ClassType,StudLevel,StudClass,Subject,Test,SECID,SECName) VALUES (927,2092,'C','8','A','1','1','',''), (927,2092,'C','8','B','1','1','1|','Part B|')")
        MainDb.Execute("INSERT INTO ANSWERKEY (SSID,ClassType,Yr,StudLevel,StudClass,QuestionNo,Answer,CorrectScore,WrongScore,MultipleScore,BlankScore) VALUES (927,'C',2092,'8','A',1,'A',1,0,0,0)")
        Start("2")
        Main.tvwMAIN.SelectedNode = Node(Main.tvwMAIN, "Level 8/Class-A/927-Subject 1-Test 1")
        ' "Yes" confirms the deletion when the section form asks.
        Reply = "Yes"
        Click("AnswerKey", Sub(f) Sections(f, Sub(s)
                                                  s.NewButton.PerformClick() : s.SectionNameTextBox.Text = "Part A" : s.SaveButton.PerformClick()
                                                  s.DeleteButton.PerformClick()
                                                  s.OkButton.PerformClick()
                                              End Sub))
        ' The second message, after the question that confirmed the deletion.
        Assert.Equal("Sections Deleted.", Said(1))
        ' Class B's session row still holds its section, so the delete was limited to class A's
        ' row.
        Assert.Equal("1| Part B|", Rows("SELECT SECID, SECName FROM TSESSION WHERE SSID = 927 AND StudClass = 'B'"))
    End Sub
End Class
