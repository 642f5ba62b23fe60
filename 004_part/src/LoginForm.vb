''' <summary>
''' Collects a user ID and password and reports the outcome through Cancelled, UserId and Password,
''' which a caller reads after the form closes. OK trims both text boxes, keeps the form open while
''' either value is blank, and closes otherwise. Cancel closes with Cancelled set. FormClosed then
''' treats any close without both values stored as cancelled. A second set of handlers maps buttons
''' and text boxes by their position in the Buttons and TextBoxes lists.
''' </summary>
Public Class LoginForm

    Friend WithEvents Buttons As System.Collections.ArrayList
    Friend WithEvents TextBoxes As System.Collections.ArrayList
    Friend WithEvents Labels As System.Collections.ArrayList

    Private blnCancelled As Boolean
    Private strUID As String
    Private strPassword As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public ReadOnly Property Cancelled() As Boolean
        Get
            Cancelled = blnCancelled
        End Get
    End Property

    Public ReadOnly Property Password() As String
        Get
            Password = strPassword
        End Get
    End Property

    Public Property UserId() As String
        Get
            UserId = strUID
        End Get
        Set(ByVal Value As String)
            strUID = Value
        End Set
    End Property

    Private Sub cmd_Click(ByVal Index As Integer, ByVal sender As Object, ByVal e As System.EventArgs)

        ' Index 1 in Buttons means cancel. Any other index, including -1 for a sender not in the
        ' list, checks the stored values before closing.
        blnCancelled = (Index = 1)

        If blnCancelled = False Then
            'validate user id
            If strUID.Length = 0 Then
                MessageBox.Show("User ID Cannot Be Blank")
                Exit Sub
            End If

            If strPassword.Length = 0 Then
                MessageBox.Show("Password Cannot Be Blank")
                Exit Sub
            End If
        End If
        Me.Close()
    End Sub

    Private Sub cmd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' IndexOf returns -1 when the sender is not in Buttons, and that is handled as a
        ' non-cancel click.
        cmd_Click(CShort(Buttons.IndexOf(sender)), sender, e)
    End Sub

    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        blnCancelled = False
        ' Load runs when the form is shown, so a UserId set through the property before then is
        ' replaced by an empty string.
        strUID = ""
        strPassword = ""

    End Sub

    Private Sub txt_TextChanged(ByVal Index As Integer, ByVal sender As Object, ByVal e As System.EventArgs)

        ' The Created check is late-bound on Object, and it skips text changes raised before the
        ' box exists.
        If Not sender.Created Then
            Exit Sub
        End If

        Select Case Index
            Case 0
                ' Position 0 feeds the user ID and position 1 the password. Values are stored
                ' untrimmed, unlike on OK.
                strUID = TextBoxes(Index).Text
            Case 1
                strPassword = TextBoxes(Index).Text
        End Select
    End Sub

    Private Sub txt0_Change(ByVal sender As System.Object, ByVal e As System.EventArgs)
        txt_TextChanged(CShort(TextBoxes.IndexOf(sender)), sender, e)
    End Sub
    Private Sub txt1_Change(ByVal sender As System.Object, ByVal e As System.EventArgs)
        txt_TextChanged(CShort(TextBoxes.IndexOf(sender)), sender, e)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click

        blnCancelled = True
        Me.Close()


    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click

        blnCancelled = False
        ' Trimming makes an all-space entry count as blank.
        strUID = UserIdTextBox.Text.Trim
        strPassword = PasswordTextBox.Text.Trim

        If blnCancelled = False Then 'check userid and password
            'validate user id
            If strUID.Length = 0 Then
                MessageBox.Show("User ID Cannot Be Blank")
                Exit Sub
            End If

            'validate blank password
            If strPassword.Length = 0 Then
                MessageBox.Show("Password Cannot Be Blank")
                Exit Sub
            End If
        End If

        Me.Close()
    End Sub

    Private Sub txt_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PasswordTextBox.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            ' Pressing Enter in the password box runs the same checks as clicking OK.
            Call btnOK_Click(sender, e)
        End If
    End Sub

    Private Sub frmLogin_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' A close without a stored user ID and password, such as from the title bar, is reported as cancelled.
        If strUID = "" OrElse strPassword = "" Then
            blnCancelled = True
        End If
    End Sub


End Class
