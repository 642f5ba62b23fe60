''' <summary>
''' Collects a new password for the logged-in user and submits it through
''' UserAuthentication.FuncResetPassword after checking it against a retyped copy. The ID always
''' comes from MainModule.LoginName, not from the text box. After the form closes, callers read
''' WasCancelled and NewPassword. Load resets both so values from an earlier showing do not carry
''' over.
''' </summary>
Public Class ChangePasswordForm
    Private m_WasCancelled As Boolean
    Private m_UserId As String
    Private m_NewPassword As String

    Public ReadOnly Property WasCancelled() As Boolean
        Get
            Return m_WasCancelled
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

    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.UserIdBox.Text = MainModule.LoginName
        ' Any UserId a caller set before showing the form is cleared here.
        Me.m_WasCancelled = False
        Me.m_UserId = ""       'User Name
        Me.m_NewPassword = ""
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        Me.m_WasCancelled = True
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        Me.m_WasCancelled = False
        ' Appending "" turns a Nothing login name into an empty string, so Trim does not fail. The
        ' box is then refreshed to show the ID actually submitted.
        Me.m_UserId = (MainModule.LoginName & "").Trim
        Me.UserIdBox.Text = Me.m_UserId
        Me.m_NewPassword = Me.NewPasswordBox.Text.Trim
        Dim retypePassword As String = Me.RetypePasswordBox.Text.Trim
        Dim isValid As Boolean = False
        Dim utilityOBJ As New UserAuthentication
        If Not Me.m_WasCancelled Then
            ' Checks stop at the first failure and leave the form open for correction. Both values
            ' are trimmed first, so " abc" and "abc" count as equal, while "abc" and "abd" fail
            ' the final comparison.
            If Me.m_UserId.Length = 0 Then
                MessageBox.Show("User ID Cannot Be Blank")
                Return
            ElseIf Me.m_NewPassword.Length = 0 Then
                MessageBox.Show("New Password Cannot Be Blank")
                Return
            ElseIf retypePassword.Length = 0 Then
                MessageBox.Show("Retype Password Cannot Be Blank")
                Return
            ElseIf retypePassword <> Me.m_NewPassword Then
                MessageBox.Show("Retype Password not the same with New Password.")
                Return
            Else
                isValid = True
            End If
        End If


        If isValid = True Then
            ' Only a True result closes the form. A failure keeps the form open for another try.
            If CBool(utilityOBJ.FuncResetPassword(Me.m_UserId, Me.m_NewPassword)) Then
                MessageBox.Show("The password is changed successfully. Please exit application and login again.")
                Me.Close()
            Else
                MessageBox.Show("The password change is failed.")
            End If
        End If

    End Sub
End Class
