''' <summary>
''' Error dialog whose Tag decides its role: when Tag is "Scan Forms", Continue clears and Stop sets
''' MainModule.ExamDetails.StopScan before closing; otherwise both buttons only close the form.
''' </summary>
Public Class ErrorForm

    Private Sub frmError_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Checked on every activation, so the Stop button is hidden whenever the dialog is not
        ' shown during a scan.
        If Me.Tag <> "Scan Forms" Then
            StopButton.Visible = False
        End If
    End Sub

    Private Sub cmdERROR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContinueButton.Click
        If Me.Tag = "Scan Forms" Then
            'resume scan
            MainModule.ExamDetails.StopScan = False
        End If
        Me.Close()
        MyBase.Dispose()
    End Sub

    Private Sub cmdStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles StopButton.Click
        If Me.Tag = "Scan Forms" Then
            'stop scan
            MainModule.ExamDetails.StopScan = True

        End If

        Me.Close()
        MyBase.Dispose()
    End Sub

End Class
