' Status window that shows its close button when opened modally and disposes itself once closed.
Imports System.Windows.Forms

Public Class frmStatus

    Private Sub frmStatus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Modal Then btnCLOSE.Visible = True ' Shown if run as modal
    End Sub

    Private Sub frmStatus_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Forms shown with ShowDialog are not disposed on close, so this also releases a modal
        ' instance, which cannot be reopened afterwards.
        MyBase.Dispose()
    End Sub

    Private Sub btnCLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCLOSE.Click
        Me.Close()
    End Sub
End Class
