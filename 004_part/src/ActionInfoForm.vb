''' <summary>
''' Dialog form that does nothing on load and closes itself when its close button is clicked.
''' </summary>
Public Class ActionInfoForm

    Private Sub frmActionInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub
End Class
