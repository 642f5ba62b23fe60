''' <summary>
''' Shows an error dialog whose only action is closing it, with focus put on the Close button each
''' time it is activated and the form disposed once it has closed.
''' </summary>
Public Class ScanErrorForm2

    Private Sub frmError_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        CloseButton.Focus()
        Me.Refresh()
    End Sub

    Private Sub frmError_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    Private Sub btnCLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    Private Sub lblCAPTION_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CaptionLabel.Click

    End Sub
End Class
