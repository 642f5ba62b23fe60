Imports System.Collections.Generic
Imports System.Linq
Imports System.Net
Imports System.Reflection
Imports System.Windows.Forms
Imports ADODB
Imports DMClsLibrary

' The administration jobs: login and passwords, program settings, archive settings, about,
' database initialisation, form registration, code maintenance, class list conversion settings,
' scanner configuration and diagnose, logs. The dialogs are shown as the main window's menus show them.
<Collection("Program")>
Public Class AdminTests
    Implements IDisposable

    ' The tests change the settings file; each leaves it as it found it.
    Private ReadOnly Ini As String = File.ReadAllText(Settings.IniPath)

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test and disposes it afterwards, so
    ''' writing back the text the Ini field read at construction undoes every WriteIni,
    ''' SetAppCfg-free settings change and dialog save a test made, even when its assertions failed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        File.WriteAllText(Settings.IniPath, Ini)
    End Sub

    ' Answers a message box with its default button (Yes, OK), keeping its text, and accepts a colour
    ' dialog (kept as "Color") with the colour it opened with.
    Private Shared Sub Answer(f As Form, said As List(Of String))
        ' A form whose type is named MessageBoxForm counts as a message box: its text is recorded
        ' first, then its AcceptButton is clicked, the default button the tests rely on (Yes for
        ' confirmations, OK otherwise), so a confirmation always lets the operation go ahead.
        If f.GetType().Name = "MessageBoxForm" Then
            said.Add(MessageText(f))
            CType(f.AcceptButton, Button).PerformClick()
        ElseIf f.Text = "Color" Then
            said.Add(f.Text)
            ' The OK button of the colour dialog may sit on the form itself or inside one of its
            ' direct child containers, so both levels are searched; First throws if no button
            ' reads OK. Accepting unchanged means the picked colour is the one the dialog opened
            ' with.
            f.Controls.Cast(Of Control)().SelectMany(Function(c) c.Controls.OfType(Of Button)()).Concat(f.Controls.OfType(Of Button)()).First(Function(b) b.Text = "OK").PerformClick()
        End If
    End Sub

    ' Shows the dialog as the main window does; act works it, then it is closed. Returns what the
    ' message boxes said.
    Private Shared Function Run(dialog As Form, act As Action(Of Form)) As List(Of String)
        ' said keeps the message texts in the order the boxes appeared. failure holds an exception
        ' thrown by act so it can be raised only after the dialog has been shown and closed.
        Dim said As New List(Of String)
        Dim failure As Exception = Nothing
        Using Watch(Sub(f)
                        ' Any other form that appears while the dialog is up, such as a message
                        ' box or colour dialog, is answered and left to close by its own button.
                        If f IsNot dialog Then
                            Answer(f, said)
                            Return
                        End If
                        ' The exception is kept instead of propagating from the callback, so the
                        ' dialog is still closed below and the failure is raised later, wrapped
                        ' with the dialog's name.
                        Try
                            act(f)
                        Catch ex As Exception
                            failure = ex
                        End Try
                        ' act may already have closed the dialog, for example through a successful
                        ' OK, so Close is called only if it is still showing; a refused OK leaves
                        ' it visible and it is closed here.
                        If f.Visible Then f.Close()
                    End Sub)
            ' Leaving the Using block disposes what Watch returned, so this callback applies only
            ' while this one dialog is shown.
            ShowFormModal(dialog)
        End Using
        ' Wrapping with dialog.Name shows which dialog failed, while the inner exception keeps the
        ' original assertion message.
        If failure IsNot Nothing Then Throw New Exception("in " & dialog.Name, failure)
        Return said
    End Function

    Private Shared Sub Click(f As Form, name As String)
        ' Part finds the control by name; the cast throws if that control is not a Button.
        CType(Part(f, name), Button).PerformClick()
    End Sub

    ''' <summary>
    ''' Runs a single-value query and returns the first field of the first row; COUNT(*) gives 0 for
    ''' an empty table, never no row.
    ''' </summary>
    Private Shared Function Count(sql As String) As Integer
        Dim rs As New Recordset
        RunQuery(rs, sql)
        Count = CInt(rs.Fields(0).Value)
        rs.Close()
    End Function

    ' The login dialog's entries go to UserAuthentication as Main passes them; the password is
    ' changed for the logged-in user.
    <Fact>
    Public Sub LogInAndChangePassword()
        ' The padded user id checks that login.UserId, the value the form hands on, is one
        ' FuncLoginValid accepts, just as Main passes it on.
        Dim login As New LoginForm
        Run(login, Sub(f)
                       login.UserIdTextBox.Text = " admin "
                       login.PasswordTextBox.Text = "admin"
                       login.OkButton.PerformClick()
                   End Sub)
        Assert.False(login.Cancelled)
        Assert.True((New UserAuthentication).FuncLoginValid(login.UserId, login.Password))

        ' ChangePasswordForm works on the user named by LoginName. The Finally block restores
        ' admin's password as HashPassword("admin", "admin") so later tests can still log in.
        LoginName = login.UserId
        Try
            Dim change As New ChangePasswordForm
            ' The first OK is refused because "new" and "New" differ only in case, so the
            ' comparison is case-sensitive; the second OK, with matching entries, changes the
            ' password. Each attempt adds one message to said.
            Dim said = Run(change, Sub(f)
                                       change.NewPasswordBox.Text = "new"
                                       change.RetypePasswordBox.Text = "New"
                                       change.OkButton.PerformClick()
                                       change.RetypePasswordBox.Text = "new"
                                       change.OkButton.PerformClick()
                                   End Sub)
            Assert.Equal({"Retype Password not the same with New Password.", "The password is changed successfully. Please exit application and login again."}, said)
            Assert.True((New UserAuthentication).FuncLoginValid("admin", "new"))
            ' The stored column must not equal the typed password, so the password is kept in
            ' hashed form, not as typed.
            Assert.NotEqual("new", Rows("SELECT Password FROM TUser WHERE UserID = 'admin'"))
        Finally
            MainDb.Execute("UPDATE TUser SET [Password] = '" & UserAuthentication.HashPassword("admin", "admin") & "' WHERE UserID = 'admin'")
        End Try
    End Sub

    ' The password dialog opens the class list conversion settings for the support password only.
    <Theory>
    <InlineData("0407", True)>
    <InlineData("0408", False)>
    Public Sub PasswordDialogOpensTheConversionSettings(password As String, opens As Boolean)
        ' The password is typed and Next pressed; afterwards any visible TgParamForm counts as
        ' opened. It is closed here so it does not remain for the following tests.
        Run(New PasswordForm, Sub(f)
                                  Part(f, "PasswordTextBox").Text = password
                                  Click(f, "NextButton")
                              End Sub)
        Dim opened = Application.OpenForms.OfType(Of TgParamForm)().Where(Function(f) f.Visible).ToList()
        opened.ForEach(Sub(f) f.Close())
        Assert.Equal(opens, opened.Any())
    End Sub

    ' That password is the settings file's, not one built into the program.
    <Fact>
    Public Sub PasswordDialogTakesThePasswordOfTheSettingsFile()
        ' Setting SupportPassword to 5150 shows the dialog reads the settings file: the old value
        ' 0407 must now fail and 5150 must open the conversion settings. The Finally block puts
        ' 0407 back.
        WriteIni("MAIN", "SupportPassword", "5150")
        Try
            PasswordDialogOpensTheConversionSettings("0407", False)
            PasswordDialogOpensTheConversionSettings("5150", True)
        Finally
            WriteIni("MAIN", "SupportPassword", "0407")
        End Try
    End Sub

    ' Each module family's settings dialog (the main window's menus open SettingsForm for the class
    ' module and 8, 2 for 10, 3 for 11, 4 for 12, 5 for 1) names its OK button and writes what is typed
    ' into the settings file on OK.
    <Theory>
    <InlineData("SettingsForm", "LevelPrefixBox", "SchoolLevelPrefix", "OkButton")>
    <InlineData("SettingsForm2", "LevelPrefixBox", "SchoolLevelPrefix", "OkButton")>
    <InlineData("SettingsForm3", "LevelPrefixBox", "SchoolLevelPrefix", "OkButton")>
    <InlineData("SettingsForm4", "PassPercentBox", "PassPercent", "OkButton")>
    <InlineData("SettingsForm5", "txtAppsTitle", "ApplicationID", "_btnOK")>
    Public Sub SettingsDialogWritesTheSettingsFile(dialog As String, box As String, key As String, ok As String)
        ' The dialog is built from its type name in the program's assembly; a misspelt name makes
        ' GetType return Nothing and CreateInstance throw. PassPercent lives in the STE section,
        ' every other key in MAIN, hence the If on the key.
        Run(CType(Activator.CreateInstance(GetType(MainForm).Assembly.GetType(dialog)), Form),
            Sub(f)
                Assert.NotEqual("", Part(f, ok).Text)
                Part(f, box).Text = "42"
                Click(f, ok)
            End Sub)
        Assert.Equal("42", ReadIni(If(key = "PassPercent", "STE", "MAIN"), key))
        Assert.True(IsFirstRun)
    End Sub

    <Fact>
    Public Sub SettingsRefuseAHighestQuartileBelowTheLowest()
        ' A highest quartile of 0.2 below a lowest of 0.5 is refused: the dialog must stay visible
        ' after OK, and neither the quartile nor the level prefix typed with it may reach the
        ' settings file, which keeps its LowestQuartile of 0.27.
        Dim settingsDialog As New SettingsForm
        Dim said = Run(settingsDialog, Sub(f)
                                           settingsDialog.HighestQuartileBox.Text = "0.2"
                                           settingsDialog.LowestQuartileBox.Text = "0.5"
                                           settingsDialog.LevelPrefixBox.Text = "Refused"
                                           settingsDialog.OkButton.PerformClick()
                                           Assert.True(f.Visible)
                                       End Sub)
        Assert.Equal({"Highest Quartile must higher than Lowest Quartile!"}, said)
        Assert.Equal("0.27", ReadIni("MAIN", "LowestQuartile"))
        Assert.NotEqual("Refused", ReadIni("MAIN", "SchoolLevelPrefix"))
    End Sub

    ' The colour picked for the panel goes to the main window's tree, dark colours with white text,
    ' and Save Scheme keeps the colours in the settings file.
    <Fact>
    Public Sub PickedColoursGoToTheMainWindowAndTheScheme()
        ' Setting the button's BackColor to Navy before the click makes the colour dialog open on
        ' Navy; Answer accepts it unchanged, so Navy is the picked colour and "Color" is the only
        ' thing said. The scheme is split on "|" and field 1 holds the panel colour's name.
        Dim settingsDialog As New SettingsForm
        Dim said = Run(settingsDialog, Sub(f)
                                           settingsDialog.ColorPanelButton.BackColor = Drawing.Color.Navy
                                           settingsDialog.ColorPanelButton.PerformClick()
                                           settingsDialog.ColorSaveButton.PerformClick()
                                           settingsDialog.OkButton.PerformClick()
                                       End Sub)
        Assert.Equal({"Color"}, said)
        ' Navy counts as a dark colour, so the tree's text must turn White.
        Assert.Equal(Drawing.Color.Navy, Global.My.MyProject.Forms.MainForm.tvwMAIN.BackColor)
        Assert.Equal(Drawing.Color.White, Global.My.MyProject.Forms.MainForm.tvwMAIN.ForeColor)
        Assert.Equal("Navy", ReadIni("MAIN", "ColorScheme").Split("|"c)(1))
    End Sub

    ' The background colour picked in the settings goes to the main window on OK, and the dialog
    ' opens on it again.
    <Theory>
    <InlineData("SettingsForm", "ColorBackgroundButton")>
    <InlineData("SettingsForm2", "BackgroundColorButton")>
    <InlineData("SettingsForm3", "BackgroundColorButton")>
    Public Sub PickedBackgroundGoesToTheMainWindow(dialog As String, button As String)
        Dim shown As Drawing.Color
        ' The main window is reset to WhiteSmoke first, so a Navy left by an earlier run cannot
        ' satisfy the assertion on its own.
        Global.My.MyProject.Forms.MainForm.BackColor = Drawing.Color.WhiteSmoke
        Run(CType(Activator.CreateInstance(GetType(MainForm).Assembly.GetType(dialog)), Form),
            Sub(f)
                Part(f, button).BackColor = Drawing.Color.Navy
                Click(f, "OkButton")
            End Sub)
        Assert.Equal(Drawing.Color.Navy, Global.My.MyProject.Forms.MainForm.BackColor)
        ' A fresh instance of the same dialog is opened to read the button's colour, showing the
        ' choice was kept, not just held by the first instance; Run closes it afterwards.
        Run(CType(Activator.CreateInstance(GetType(MainForm).Assembly.GetType(dialog)), Form), Sub(f) shown = Part(f, button).BackColor)
        Assert.Equal(Drawing.Color.Navy, shown)
    End Sub

    ' The column chooser lists the form pages, the scan date and each question; a cleared tick hides it.
    <Fact>
    Public Sub ColumnChooserKeepsTheTicks()
        ' Two pages give the entries Form Page 1 and Form Page 2; IsSkipped is cleared so its
        ' final value can only come from the chooser.
        Questions.Pages = 2
        Answers.IsSkipped = Nothing
        ' This outer Watch handles the ColumnSelectForm; Run's own callback passes that form to
        ' Answer, which ignores it because it is neither a message box nor "Color".
        Using Watch(Sub(f)
                        If TypeOf f Is ColumnSelectForm Then
                            Dim list = f.Controls.OfType(Of CheckedListBox)().Single()
                            Assert.Equal({"Form Page 1", "Form Page 2", "Date Scanned", "Q1", "Q2"}, list.Items.Cast(Of String)())
                            ' Item 3 is Q1; the expected IsSkipped mirrors the ticks one for one,
                            ' so index 3 is its only False.
                            list.SetItemChecked(3, False)
                            CType(f.AcceptButton, Button).PerformClick()
                        End If
                    End Sub)
            Dim settingsDialog As New SettingsForm2
            Run(settingsDialog, Sub(f) settingsDialog.ColumnSelectButton.PerformClick())
        End Using
        Assert.Equal({True, True, True, False, True}, Answers.IsSkipped)
    End Sub

    ' The archive credentials are kept encrypted in docArchive.config; the connection test logs
    ' in at the configured address, here the archive service's stand-in (stubs/archive-service) on a free port.
    <Fact>
    Public Sub ArchiveSettingsKeepTheCredentialsAndTestTheConnection()
        ' The config is copied over the program's one, so the test starts from the shipped
        ' settings.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "docArchive.config"), ProgramFixture.Folder & "docArchive.config", True)
        ' Port 0 lets the operating system choose a free port; the listener is stopped before the
        ' service binds that port, and the address is written to BaseUrl, which Start reads back.
        Dim free As New Sockets.TcpListener(IPAddress.Loopback, 0)
        free.Start()
        LoadAppCfg("docArchive.config")
        SetAppCfg("BaseUrl", "http://localhost:" & CType(free.LocalEndpoint, IPEndPoint).Port & "/archive")
        free.Stop()
        ' Start returns the HttpListener; closing it in the Finally block makes GetContext throw,
        ' which ends the service's loop.
        Dim service = ArchiveService.Start(GetAppCfg("BaseUrl"))
        Dim archive As New ArchiveSettingsForm
        Dim said As List(Of String)
        Try
            ' The order gives four messages: a failed test with the wrong password, a successful
            ' one with the right password, an OK refused while Retype Password is blank, and an OK
            ' that saves once it matches.
            said = Run(archive, Sub(f)
                                    archive.UserIdBox.Text = "archive"
                                    archive.NewPasswordBox.Text = "wrong"
                                    archive.TestConnectionButton.PerformClick()
                                    archive.NewPasswordBox.Text = "archive"
                                    archive.TestConnectionButton.PerformClick()
                                    archive.OkButton.PerformClick()
                                    archive.RetypePasswordBox.Text = "archive"
                                    archive.OkButton.PerformClick()
                                End Sub)
        Finally
            service.Close()
        End Try
        Assert.Equal({"Test connection failed.", "Test connection successful.", "Retype Password Cannot Be Blank", "User password changed successfully."}, said)
        ' The failed test leaves the server's 401 error as the last line of support.log.
        Assert.Contains("Test Connection: The remote server returned an error: (401)", File.ReadAllLines(ProgramFixture.Folder & "support.log").Last())
        ' The config is reloaded from disk to see what OK wrote: ArcUser is not stored as typed,
        ' but secDecrypt with objSecData turns it back into "archive", and saving clears
        ' ArcDisable.
        LoadAppCfg("docArchive.config")
        Assert.NotEqual("archive", GetAppCfg("ArcUser"))
        Assert.Equal("archive", secDecrypt(GetAppCfg("ArcUser"), objSecData))
        Assert.Equal("False", GetAppCfg("ArcDisable"))
    End Sub

    ' The about box names the module and the licensee; the STA one the application.
    <Fact>
    Public Sub AboutShowsTheModuleAndTheLicensee()
        ' The licensee is set before the form is built, as AboutForm reads it then; its title is
        ' the module name and title joined by a line feed.
        Settings.InstitutionName = "Example School"
        Dim about As New AboutForm
        Run(about, Sub(f)
                       Assert.Equal(Settings.ModuleName & vbLf & Settings.ModuleTitle, about.TitleLabel.Text)
                       Assert.Equal("Example School", about.SchoolLabel.Text)
                       about.OkButton.PerformClick()
                   End Sub)
        Dim about2 As New AboutForm2
        Run(about2, Sub(f) Assert.Equal(Settings.AppTitle, about2.TitleLabel.Text))
    End Sub

    ' Initialising the database empties, once confirmed, the tables of the module family's routine
    ' (sessions always, students and classes for the class module) and the main window.
    <Theory>
    <InlineData("InitialiseDB", 0, 0)>
    <InlineData("InitialiseDBNEASEI", 0, 1)>
    <InlineData("InitialiseDBSCAF", 1, 1)>
    Public Sub InitialiseDatabaseEmptiesTheTables(routine As String, students As Integer, classes As Integer)
        ' One class, one student in it and session 90 give each routine something to delete. The
        ' expected counts come from InlineData: InitialiseDB empties students and classes,
        ' InitialiseDBNEASEI keeps the class only, InitialiseDBSCAF keeps both.
        MainDb.Execute("DELETE FROM STUDLIST")
        MainDb.Execute("DELETE FROM STUDCLASS")
        MainDb.Execute("INSERT INTO STUDCLASS (Yr, StudLevel, StudClass, ClassType) VALUES (2026, '1', '1A', 'C')")
        MainDb.Execute("INSERT INTO STUDLIST (Yr, StudClass, StudRegNo) VALUES (2026, '1A', '1')")
        MainDb.Execute("INSERT INTO TSESSION (SSID, Yr) VALUES (90, 2026)")
        Dim main = Global.My.MyProject.Forms.MainForm
        main.Show()
        Dim said As New List(Of String)
        Try
            ' Answer confirms the deletion with Yes and records the closing message. The routine
            ' is public, so GetMethod finds it; an exception inside it arrives wrapped by Invoke.
            Using Watch(Sub(f) Answer(f, said))
                GetType(MainForm).GetMethod(routine).Invoke(main, Nothing)
            End Using
            Assert.Equal(0, main.lvwMAIN.Items.Count)
        Finally
            ' Closing the main window in Finally keeps it from staying shown for later tests.
            main.Close()
        End Try
        Assert.Equal("All Data Deleted.", said.Last())
        Assert.Equal(0, Count("SELECT COUNT(*) FROM TSESSION"))
        Assert.Equal(students, Count("SELECT COUNT(*) FROM STUDLIST"))
        Assert.Equal(classes, Count("SELECT COUNT(*) FROM STUDCLASS"))
    End Sub

    ' A form is registered, listed and deleted again.
    <Fact>
    Public Sub FormRegistrationAddsAndDeletesAForm()
        ' The list is read between Save and Delete, when it must hold the existing form 1 and the
        ' new form 7; the delete confirmation is answered Yes by Answer.
        Dim registration As New FormRegistration
        Dim listed As String = ""
        Dim said = Run(registration, Sub(f)
                                         registration.NewButton.PerformClick()
                                         registration.FormNoTextBox.Text = "7"
                                         registration.DescriptionTextBox.Text = "Survey Sheet"
                                         registration.SaveButton.PerformClick()
                                         listed = String.Join(",", registration.FormListView.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & " " & i.SubItems(1).Text))
                                         registration.FormNoTextBox.Text = "7"
                                         registration.DescriptionTextBox.Text = "Survey Sheet"
                                         registration.DeleteButton.PerformClick()
                                     End Sub)
        Assert.Equal("1 Answer Sheet,7 Survey Sheet", listed)
        Assert.Equal({"Delete Form (7-Survey Sheet) ?" & vbNewLine & "Do You Want To Proceed ?", "Form (7-Survey Sheet) Deleted."}, said)
        Assert.Equal(0, Count("SELECT COUNT(*) FROM FORMTYPE WHERE STPAppsNum = 7"))
    End Sub

    <Fact>
    Public Sub FormRegistrationKeepsAFormASessionUses()
        ' Session 91 uses form 1, so deleting that form is refused. The session is removed before
        ' the assertions, so a failed assertion cannot leave it behind.
        MainDb.Execute("INSERT INTO TSESSION (SSID, Yr, STPAppsNum) VALUES (91, 2026, 1)")
        Dim registration As New FormRegistration
        Dim said = Run(registration, Sub(f)
                                         registration.FormNoTextBox.Text = "1"
                                         registration.DescriptionTextBox.Text = "Answer Sheet"
                                         registration.DeleteButton.PerformClick()
                                     End Sub)
        MainDb.Execute("DELETE FROM TSESSION WHERE SSID = 91")
        Assert.Equal({"Form Is Currently In Used, Deletion Is Not Allowed !!!"}, said)
        Assert.Equal(1, Count("SELECT COUNT(*) FROM FORMTYPE WHERE STPAppsNum = 1"))
    End Sub

    ' Picking the default form and then another one, as clicks in the list do, and saving that one
    ' keeps the default where it was.
    <Fact>
    Public Sub FormRegistrationKeepsTheDefaultWhenAnotherFormIsSaved()
        ' Form 7 is added without the default mark, so form 1 starts as the only default.
        MainDb.Execute("INSERT INTO FORMTYPE VALUES (7, 'Survey Sheet', '', 2)")
        Dim registration As New FormRegistration
        Dim pick = Sub(number As String)
                       registration.FormListView.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = number).Focused = True
                       ' OnMouseUp is protected, so it is raised through reflection with a left
                       ' click on the focused item, reaching the list's click handling as a real
                       ' click would.
                       GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(registration.FormListView, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
                   End Sub
        Try
            Run(registration, Sub(f)
                                  pick("1")
                                  pick("7")
                                  registration.SaveButton.PerformClick()
                              End Sub)
            ' Form 1 must keep its "*" and form 7 must stay unmarked, although form 1 was the
            ' earlier pick.
            Assert.Equal("1 *;7 ", Rows("SELECT STPAppsNum, SetAsDefault FROM FORMTYPE ORDER BY STPAppsNum"))
        Finally
            MainDb.Execute("DELETE FROM FORMTYPE WHERE STPAppsNum = 7")
            MainDb.Execute("UPDATE FORMTYPE SET SetAsDefault = '*' WHERE STPAppsNum = 1")
        End Try
    End Sub

    ' A new subject code takes the next number; it keeps its row when renamed to another code's
    ' description, and can be deleted while no session uses it.
    <Fact>
    Public Sub CodeMaintenanceAddsAndDeletesASubject()
        ' Subject code 1 already exists, so New offers 002. The row is then renamed to "Subject
        ' 1", which is refused, and finally deleted after Answer confirms.
        Dim codes As New CodeMaintenanceForm
        Dim number As String = ""
        Dim said = Run(codes, Sub(f)
                                  codes.NewButton.PerformClick()
                                  number = codes.CodeValueLabel.Text
                                  codes.DescriptionBox.Text = "Science"
                                  codes.SaveButton.PerformClick()
                                  Assert.Equal(1, Count("SELECT COUNT(*) FROM CODES WHERE CodeType = 1 AND CodeNo = 2 AND Description = 'Science' AND Editable = 'Y'"))
                                  ' Picking the row in the list, as a click does.
                                  codes.CodesListView.Items.Cast(Of ListViewItem)().Single(Function(i) i.SubItems(1).Text = "Science").Focused = True
                                  ' The label is set as a click on the row would set it, so Save
                                  ' and Delete work on code 2.
                                  codes.CodeValueLabel.Text = "002"
                                  ' Renamed to another code's description, it is refused and kept.
                                  codes.DescriptionBox.Text = "Subject 1"
                                  codes.SaveButton.PerformClick()
                                  Assert.Equal(1, Count("SELECT COUNT(*) FROM CODES WHERE CodeType = 1 AND CodeNo = 2 AND Description = 'Science'"))
                                  codes.DescriptionBox.Text = "Science"
                                  codes.DeleteButton.PerformClick()
                              End Sub)
        Assert.Equal("002", number)
        Assert.Equal({" Subject Name Exist In Database !!!", "Are You Sure You Want To Delete Code ( Science) ?"}, said)
        Assert.Equal(0, Count("SELECT COUNT(*) FROM CODES WHERE Description = 'Science'"))
    End Sub

    <Theory>
    <InlineData("SUBJECT 1", "Y", " Subject Name Exist In Database !!!")>
    <InlineData("Art", "N", "Code : Subject 1" & vbCrLf & vbCrLf & "This Standard Code Cannot Be Modified !!!")>
    Public Sub CodeMaintenanceRefusesDuplicatesAndStandardCodes(description As String, editable As String, refusal As String)
        ' Case 1: with code 1 editable, a new code named "SUBJECT 1" is refused as a duplicate of
        ' "Subject 1", so the name check ignores case. Case 2: with Editable N and no New, Save
        ' works on standard code 1 and is refused. Either way CodeType 1 keeps one row, and
        ' Editable is put back to Y.
        MainDb.Execute("UPDATE CODES SET Editable = '" & editable & "' WHERE CodeType = 1 AND CodeNo = 1")
        Dim codes As New CodeMaintenanceForm
        Dim said = Run(codes, Sub(f)
                                  If editable = "Y" Then codes.NewButton.PerformClick()
                                  codes.DescriptionBox.Text = description
                                  codes.SaveButton.PerformClick()
                              End Sub)
        MainDb.Execute("UPDATE CODES SET Editable = 'Y' WHERE CodeType = 1 AND CodeNo = 1")
        Assert.Equal({refusal}, said)
        Assert.Equal(1, Count("SELECT COUNT(*) FROM CODES WHERE CodeType = 1"))
    End Sub

    ' The first code of an empty list is saved, as number 001.
    <Fact>
    Public Sub CodeMaintenanceSavesTheFirstCodeOfAnEmptyList()
        ' With CodeType 2 empty, New must still yield number 1. The Finally block restores the
        ' single row 'Test 1'.
        MainDb.Execute("DELETE FROM CODES WHERE CodeType = 2")
        Dim codes As New CodeMaintenanceForm
        Try
            Run(codes, Sub(f)
                           codes.TestRadio.Checked = True
                           codes.NewButton.PerformClick()
                           codes.DescriptionBox.Text = "Quiz"
                           codes.SaveButton.PerformClick()
                       End Sub)
            Assert.Equal(1, Count("SELECT COUNT(*) FROM CODES WHERE CodeType = 2 AND CodeNo = 1 AND Description = 'Quiz'"))
        Finally
            MainDb.Execute("DELETE FROM CODES WHERE CodeType = 2")
            MainDb.Execute("INSERT INTO CODES VALUES (2, 1, 'Test 1', 'Y')")
        End Try
    End Sub

    ' The class list columns are kept in the user settings, saved only when the names differ.
    <Fact>
    Public Sub ConversionSettingsAreSavedWhenTheColumnsDiffer()
        ' The current values are copied first and written back and saved in the Finally block, as
        ' the test changes the persisted user settings.
        Dim names = {"Num", "Name", "NRIC", "Subclass", "Mainclass", "Num_F2", "Name_F2", "NRIC_F2", "Subclass_F2", "Mainclass_F2"}
        Dim kept = names.Select(Function(n) Global.My.MySettings.Default(n)).ToArray()
        Dim conversion As New TgParamForm
        Try
            Dim said = Run(conversion, Sub(f)
                                           ' "RegNo" and "regno" differ only in case, yet the
                                           ' first save is refused as a repeat, so the check
                                           ' ignores case; then each box gets its own control
                                           ' name, all different, and the second save succeeds.
                                           conversion.NumTextBox.Text = "RegNo"
                                           conversion.NameTextBox.Text = "regno"
                                           conversion.SaveChangesButton.PerformClick()
                                           For Each box In {conversion.NumTextBox, conversion.NameTextBox, conversion.NricTextBox, conversion.SubClassTextBox, conversion.MainClassTextBox,
                                                            conversion.NumF2TextBox, conversion.NameF2TextBox, conversion.NricF2TextBox, conversion.SubClassF2TextBox, conversion.MainClassF2TextBox}
                                               box.Text = box.Name
                                           Next
                                           conversion.SaveChangesButton.PerformClick()
                                       End Sub)
            Assert.Equal({"File Type 1: Reg.No/S.No. value--RegNo repeated.Unable to save ", "Saved changes"}, said)
            ' Reload reads the persisted values, proving the save reached storage, not only
            ' memory.
            Global.My.MySettings.Default.Reload()
            Assert.Equal(conversion.NumTextBox.Name, Global.My.MySettings.Default.Num)
            Assert.Equal(conversion.MainClassF2TextBox.Name, Global.My.MySettings.Default.Mainclass_F2)
        Finally
            For i = 0 To names.Length - 1
                Global.My.MySettings.Default(names(i)) = kept(i)
            Next
            Global.My.MySettings.Default.Save()
        End Try
    End Sub

    ' The scanner configuration goes to [SCANNER]; the diagnose configures the scanner from it.
    ' Modules 8 and 10 list the form types.
    <Fact>
    Public Sub ScannerConfigurationAndDiagnose()
        ' Model iNSIGHT 20 forces port TWAIN and locks the port box; switching to
        ' iNSIGHT_4/OPSCAN4_4U unlocks it so COM2 can be chosen. OK writes model, port and
        ' TransportPrinter 1 to the SCANNER section.
        Dim scanner As New ScannerConfigForm
        Run(scanner, Sub(f)
                         scanner.ModelComboBox.Text = "iNSIGHT 20"
                         Assert.Equal("TWAIN", scanner.PortComboBox.Text)
                         Assert.False(scanner.PortComboBox.Enabled)
                         scanner.ModelComboBox.Text = "iNSIGHT_4/OPSCAN4_4U"
                         scanner.PortComboBox.Text = "COM2"
                         scanner.OkButton.PerformClick()
                     End Sub)
        Assert.Equal("iNSIGHT_4/OPSCAN4_4U", ReadIni("SCANNER", "Model"))
        Assert.Equal("COM2", ReadIni("SCANNER", "Port"))
        Assert.Equal("1", ReadIni("SCANNER", "TransportPrinter"))

        Dim shown As New List(Of String)
        ' Recording every form shown lets the test require that the diagnose raises no message box
        ' while it configures the scanner from the saved section.
        Using Watch(Sub(f) shown.Add(f.GetType().Name))
            Call (New ScannerConfigMapper).ScannerDiagnose()
        End Using
        Assert.DoesNotContain("MessageBoxForm", shown)
        Assert.Equal(CInt(ScanToolsPlusLink.L_SCANNERMODEL_ENUM.L_SCANNER_MODEL_OPSCAN4), ScannerHardware.Model)
        Assert.Equal(0, ScannerHardware.DisableTransportPrinter)
        Assert.Equal("Z1.StxAppDef", CurrentSession.Application)

        ' Modules 8 and 10 offer the forms in MR/Form beside the program.
        Dim saved = ReadIni("MAIN", "Module")
        ' Restarting as module 10 makes the dialog list the form types; the saved module is
        ' restored in Finally.
        ProgramFixture.Start("10")
        Try
            Dim forms As New ScannerConfigForm
            Run(forms, Sub(f) Assert.Contains("Form1", forms.FormTypeComboBox.Items.Cast(Of String)))
        Finally
            ProgramFixture.Start(saved)
        End Try
    End Sub

    ' An entry logged encrypted reads back in clear through DecryptLogFile.
    <Fact>
    Public Sub EncryptedLogEntriesDecrypt()
        ' Throwing and catching gives a real exception; the third argument of LogMessage asks for
        ' an encrypted entry, so its message must not appear in the raw log.
        Try
            Throw New InvalidOperationException("disk full")
        Catch ex As Exception
            LogMessage("Saving failed", ex, True)
        End Try
        Assert.DoesNotContain("disk full", File.ReadAllText(AqLogPath))
        ' DecryptLogFile writes a clear copy and returns its path; the copy is deleted once read.
        ' The last line ends with "E:-" and the exception message.
        Dim clear = DecryptLogFile(AqLogPath)
        Dim lines = File.ReadAllLines(clear)
        File.Delete(clear)
        Assert.Contains("Saving failed", lines.Last())
        Assert.EndsWith("E:-disk full", lines.Last())
    End Sub

    ' The support file, encrypted line by line, is applied at start and then removed.
    <Fact>
    Public Sub SupportFileIsAppliedAtStart()
        Dim kept = Global.My.MySettings.Default.EnablePDF
        ' Each plain line is passed through Encrypt, matching the support file's line-by-line
        ' format: one user setting, one settings file key and one file to delete.
        File.WriteAllText(ProgramFixture.Folder & "obsolete.txt", "")
        File.WriteAllLines(ProgramFixture.Folder & "PremiumSupport.txt",
                           {"[Internal]", "Count=1", "1=EnablePDF@Y", "[External]", "Count=1", "1=MAIN@SchoolClassPrefix@Form",
                            "[Deletefiles]", "Count=1", "1=obsolete.txt"}.Select(AddressOf Encrypt))
        ' The database is closed so that Initialise runs the whole start, which reads the support
        ' file, applies each section and removes both files. EnablePDF is restored and saved
        ' afterwards.
        MainDb.Close()
        Try
            Assert.True(ProgramFixture.Initialise())
            Assert.Equal("Y", EnablePdf)
        Finally
            Global.My.MySettings.Default.EnablePDF = kept
            Global.My.MySettings.Default.Save()
        End Try
        Assert.Equal("Form", ReadIni("MAIN", "SchoolClassPrefix"))
        Assert.False(File.Exists(ProgramFixture.Folder & "obsolete.txt"))
        Assert.False(File.Exists(ProgramFixture.Folder & "PremiumSupport.txt"))
    End Sub

    ' The start refuses settings that name a missing scanner application folder.
    <Fact>
    Public Sub ValidateSettingsRefusesAMissingFolder()
        ' AppPath is pointed at a folder that does not exist and restored in Finally; exactly one
        ' message must appear, naming the missing path.
        Dim kept = Settings.AppPath
        Settings.AppPath = ProgramFixture.Folder & "missing\"
        Dim said As New List(Of String)
        Try
            Using Watch(Sub(f) Answer(f, said))
                Assert.False(ValidateSettings())
            End Using
        Finally
            Settings.AppPath = kept
        End Try
        Assert.Contains("ScanTools Plus Application Path Not Found.", said.Single())
    End Sub
End Class
