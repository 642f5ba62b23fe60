' Dialog for the document-archive login settings kept in docArchive.config. On load it reads the
' stored user and password, decrypts them with objSecData and fills the boxes. OK validates the
' entries, saves them encrypted and saves the disable flag to the config and to
' MainModule.Settings. Test Connection checks the typed values against the service. The fields
' carry state between these handlers: m_Workspace is read at load and checked on OK, and callers
' read IsCancelled and NewPassword once the form has closed.
Imports DMClsLibrary
Imports DMClsLibrary.modGlobal
Public Class ArchiveSettingsForm
    ''' <summary>
    ''' Set to True by Cancel or by a failed save, and reset to False on load and at the start of
    ''' OK.
    ''' </summary>
    Private m_IsCancelled As Boolean
    Private m_UserId As String
    Private m_NewPassword As String
    ''' <summary>
    ''' Workspace value read at load; on OK the school ID is written as Workspace only when this was
    ''' blank.
    ''' </summary>
    Private m_Workspace As String


    Public ReadOnly Property IsCancelled() As Boolean
        Get
            Return m_IsCancelled
        End Get
    End Property
    Public ReadOnly Property NewPassword() As String
        Get
            Return m_NewPassword
        End Get
    End Property
    Public Property UserId() As String
        Get
            Return m_UserId
        End Get
        Set(ByVal Value As String)
            m_UserId = Value
        End Set
    End Property

    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles MyBase.Load
        Try
            ' The config must be loaded before any GetAppCfg read; secDecrypt uses the same
            ' objSecData that secEncrypt uses on OK, so saved credentials read back as typed.
            LoadAppCfg("docArchive.config")
            m_Workspace = GetAppCfg("Workspace")
            SchoolIdBox.Text = MainModule.Settings.SchoolId
            UserIdBox.Text = secDecrypt(GetAppCfg("ArcUser"), objSecData)
            NewPasswordBox.Text = secDecrypt(GetAppCfg("ArcPwd"), objSecData)

            m_IsCancelled = False
            m_UserId = UserIdBox.Text.Trim
            m_NewPassword = NewPasswordBox.Text.Trim
            ' A value that Convert.ToBoolean cannot parse throws here, and the catch then skips
            ' setting focus.
            DisableArchiveCheckBox.Checked = Convert.ToBoolean(GetAppCfg("ArcDisable"))
            UserIdBox.Focus()

        Catch ex As Exception
            LogMessage("frmArchiveSettings: Load: exerror:")
            LogMessage("", ex, True)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles CancelButton.Click
        m_IsCancelled = True
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles OkButton.Click
        Dim nuPwd As String
        Dim bChangePwd As Boolean
        m_IsCancelled = False
        m_UserId = UserIdBox.Text.Trim
        m_NewPassword = NewPasswordBox.Text.Trim
        nuPwd = RetypePasswordBox.Text.Trim
        bChangePwd = False

        ' When archiving is disabled, validation is skipped and bChangePwd stays False, so the
        ' stored user and password are kept and only the disable flag is written.
        If m_IsCancelled = False And DisableArchiveCheckBox.Checked = False Then
            If m_UserId.Length = 0 Then
                MessageBox.Show("User ID Cannot Be Blank")
                Exit Sub
            End If
            If m_NewPassword.Length = 0 Then
                MessageBox.Show("New Password Cannot Be Blank")
                Exit Sub
            End If
            If nuPwd.Length = 0 Then
                MessageBox.Show("Retype Password Cannot Be Blank")
                Exit Sub
            End If
            ' Both values are trimmed first and then compared case-sensitively, so "Abc" and "abc
            ' " do not match.
            If nuPwd <> m_NewPassword Then
                MessageBox.Show("Retype Password not the same with New Password.")
                Exit Sub
            End If
            bChangePwd = True
        End If

        Try
            If bChangePwd = True Then
                If m_Workspace.Trim = "" Then
                    SetAppCfg("Workspace", SchoolIdBox.Text.Trim)
                End If
                SetAppCfg("ArcUser", secEncrypt(m_UserId, objSecData))
                SetAppCfg("ArcPwd", secEncrypt(m_NewPassword, objSecData))
            End If
            ' The in-memory setting changes before the config write, so if SetAppCfg throws,
            ' MainModule.Settings already holds the new flag.
            MainModule.Settings.ArchiveDisabled = DisableArchiveCheckBox.Checked
            SetAppCfg("ArcDisable", DisableArchiveCheckBox.Checked.ToString)
            If bChangePwd = True Then
                MessageBox.Show("User password changed successfully.")
            End If

            ' This is reached only if saving succeeded. An exception is logged and shown, the
            ' dialog stays open and is treated as cancelled unless Change succeeds later.
            Me.Close()
        Catch ex As Exception
            m_IsCancelled = True
            MessageBox.Show("Error! " & ex.Message)
            LogMessage("frmArchiveSettings: btnOK_Click: exerror:")
            LogMessage("", ex, True)
        End Try
    End Sub

    Private Sub btnTestConn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles TestConnectionButton.Click
        Dim sMsg As String
        sMsg = ""
        Try
            ' The config is reloaded to read BaseUrl; the test uses the typed values and not the
            ' saved ones, so it can pass before OK is pressed.
            LoadAppCfg("docArchive.config")
            Dim clsDoc As New clsDocArchive("")
            Dim sUrl As String
            sUrl = GetAppCfg("BaseUrl") & "/user?format=json"
            sMsg = clsDoc.TestConnection(sUrl, UserIdBox.Text.Trim, NewPasswordBox.Text.Trim)
            ' An empty or whitespace result counts as success; any other text is the failure
            ' detail, which goes only to the support log while the user sees a generic message.
            If sMsg.Trim = "" Then
                MessageBox.Show("Test connection successful.", "Test Connection")
            Else
                MessageBox.Show("Test connection failed.", "Test Connection")
                WriteSupportLog("Archive setting.." & "Test Connection: " & sMsg)
            End If
        Catch ex As Exception
            MessageBox.Show("Error! " & ex.Message)
            LogMessage("frmArchiveSettings: btnTestConn_Click: exerror:")
            LogMessage("", ex, True)
        End Try
    End Sub

    Private Sub cbxArchive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles DisableArchiveCheckBox.CheckedChanged
        Try
            ' Checking the box disables every credential box and the test button, but OK stays
            ' enabled so the flag itself can still be saved.
            If DisableArchiveCheckBox.Checked = True Then
                SchoolIdBox.Enabled = False
                UserIdBox.Enabled = False
                NewPasswordBox.Enabled = False
                RetypePasswordBox.Enabled = False
                TestConnectionButton.Enabled = False
            Else
                SchoolIdBox.Enabled = True
                UserIdBox.Enabled = True
                NewPasswordBox.Enabled = True
                RetypePasswordBox.Enabled = True
                TestConnectionButton.Enabled = True
            End If
        Catch ex As Exception
            LogMessage("frmArchiveSettings: cbxArchive_CheckedChanged: exerror:")
            LogMessage("", ex, True)
        End Try

    End Sub
End Class
