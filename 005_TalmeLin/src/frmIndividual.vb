' Shows a local report in a ReportViewer, filled from the PTitle and PIndividual tables of
' RptSchDataSet, and hides one entry of the viewer's export menu. On load the tables are filled,
' the viewer is set to print layout at page width, CustomizeRV walks the viewer's control tree to
' hook the export button, and the report is rendered last.
Imports ADODB
Imports Microsoft.Reporting.WinForms

Public Class frmIndividual

    ''' <summary>
    ''' Disposing on close means a closed instance cannot be shown again, so each display needs a
    ''' new form.
    ''' </summary>
    Private Sub frmIndividual_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()

    End Sub

    Private Sub frmIndividual_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PlusLog("+TORRERO8:D: frmIndividual_Load:~~~~~~~~~~~~~")
        Me.PTitleTableAdapter.Fill(Me.RptSchDataSet.PTitle)
        Me.PIndividualTableAdapter.Fill(Me.RptSchDataSet.PIndividual)

        PTitleTableAdapter.Fill(RptSchDataSet.PTitle)
        PIndividualTableAdapter.Fill(RptSchDataSet.PIndividual)

        ReportViewer1.SetDisplayMode(DisplayMode.PrintLayout)
        ReportViewer1.ZoomMode = ZoomMode.PageWidth
        CustomizeRV(ReportViewer1)
        ' The data tables are filled before this call, so the report renders with the current
        ' rows.
        ReportViewer1.RefreshReport()

        PlusLog("+TORRERO8:D: frmIndividual_Load:x")
    End Sub

    Private Sub CustomizeRV(ByVal ctrl As Control)
        PlusLog("+TORRERO8:D: frmIndividual: CustomizeRV~")

        ' Depth-first walk of every nested control, and each ToolStrip found has its items checked
        ' by name.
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
            If subCtrl.HasChildren Then
                'call itself until no children can be found
                CustomizeRV(subCtrl)
            End If
        Next

        PlusLog("+TORRERO8:D: frmIndividual: CustomizeRV:x")
    End Sub

    ''' <summary>
    ''' Runs each time the export menu opens, so the entry at index 1 is hidden again before the
    ''' menu is shown; a menu with fewer than two entries would throw here.
    ''' </summary>
    Private Sub disableButton(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim MySender As ToolStripDropDownButton
        MySender = DirectCast(sender, ToolStripDropDownButton)
        MySender.DropDownItems(1).Visible = False
    End Sub

End Class
