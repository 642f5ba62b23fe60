' Shows a local report over the PIndividual table of rptSchDataSet with external images enabled,
' and hides one entry of the viewer's export menu. Load fills the table, sets print layout at page
' width, lets CustomizeRV hook the export button anywhere in the viewer's control tree, then
' renders the report.
Imports ADODB
Imports Microsoft.Reporting.WinForms

Public Class frmIndividualImage

    Private Sub frmIndividualImage_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub frmIndividualImage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PlusLog("+TORRERO8:D: frmIndividualImage:  Load ~")

        ' Lets the report pull images from outside its definition, and it must be set before
        ' RefreshReport renders the report.
        ReportViewer1.LocalReport.EnableExternalImages = True
        Me.PIndividualTableAdapter.Fill(Me.rptSchDataSet.PIndividual)

        ReportViewer1.SetDisplayMode(DisplayMode.PrintLayout)
        ReportViewer1.ZoomMode = ZoomMode.PageWidth
        CustomizeRV(ReportViewer1)
        ReportViewer1.RefreshReport()
        PlusLog("+TORRERO8:D: frmIndividualImage: Load x")

    End Sub

    Private Sub CustomizeRV(ByVal ctrl As Control)
        For Each subCtrl As Control In ctrl.Controls
            If TypeOf subCtrl Is ToolStrip Then
                Dim rptToolStrip As ToolStrip
                rptToolStrip = DirectCast(subCtrl, ToolStrip)
                For i = 0 To rptToolStrip.Items.Count - 1
                    ' DirectCast throws if the item named export is not a drop-down button.
                    If rptToolStrip.Items(i).Name = "export" Then
                        Dim rptSaveButton As ToolStripDropDownButton
                        rptSaveButton = DirectCast(rptToolStrip.Items(i), ToolStripDropDownButton)
                        '''toolStripItem DDB.Event/delegate DropDownOpening/ handler disableButton
                        AddHandler rptSaveButton.DropDownOpening, AddressOf disableButton
                    End If
                Next
            End If
            If subCtrl.HasChildren Then
                'call itself until no children can be found
                CustomizeRV(subCtrl)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fires on every opening of the export menu, and hiding index 1 each time keeps the second
    ''' entry out of view.
    ''' </summary>
    Private Sub disableButton(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim MySender As ToolStripDropDownButton
        MySender = DirectCast(sender, ToolStripDropDownButton)
        MySender.DropDownItems(1).Visible = False
    End Sub

End Class
