' Follows the same flow as frmIndividualImage: allow external images, fill PIndividual of
' rptSchDataSet, switch to print layout at page width, hook the export menu through CustomizeRV,
' then render. Unlike the other two forms, nothing here is logged.
Imports ADODB
Imports Microsoft.Reporting.WinForms

Public Class frmIndividualImageQ120

    ''' <summary>
    ''' Disposed on close, so a new instance is needed for each display.
    ''' </summary>
    Private Sub frmIndividualImageQ120_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()

    End Sub

    Private Sub frmIndividualImageQ120_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ReportViewer1.LocalReport.EnableExternalImages = True
        Me.PIndividualTableAdapter.Fill(Me.rptSchDataSet.PIndividual)

        ReportViewer1.SetDisplayMode(DisplayMode.PrintLayout)
        ReportViewer1.ZoomMode = ZoomMode.PageWidth
        CustomizeRV(ReportViewer1)
        ReportViewer1.RefreshReport()
    End Sub

    Private Sub CustomizeRV(ByVal ctrl As Control)
        For Each subCtrl As Control In ctrl.Controls
            If TypeOf subCtrl Is ToolStrip Then
                Dim rptToolStrip As ToolStrip
                rptToolStrip = DirectCast(subCtrl, ToolStrip)
                For i = 0 To rptToolStrip.Items.Count - 1
                    If rptToolStrip.Items(i).Name = "export" Then
                        Dim rptSaveButton As ToolStripDropDownButton
                        rptSaveButton = DirectCast(rptToolStrip.Items(i), ToolStripDropDownButton)
                        '''toolStripItem DDB.Event/delegate DropDownOpening/ handler disableButton
                        AddHandler rptSaveButton.DropDownOpening, AddressOf disableButton
                    End If
                Next
            End If
            ' The recursion reaches toolbars nested at any depth inside the viewer.
            If subCtrl.HasChildren Then
                'call itself until no children can be found
                CustomizeRV(subCtrl)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Hides the export menu's second entry at each opening; a menu with fewer than two entries
    ''' would make DropDownItems(1) throw.
    ''' </summary>
    Private Sub disableButton(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim MySender As ToolStripDropDownButton
        MySender = DirectCast(sender, ToolStripDropDownButton)
        MySender.DropDownItems(1).Visible = False
    End Sub
End Class
