' Shows a local report in a ReportViewer, filled from the PTitle and PIndividual tables of
' rptSchDataSet and opened in print layout at full-page zoom. After loading the data, the form
' searches the viewer's controls for the export drop-down and hides that menu's second entry each
' time it opens.
Imports Microsoft.Reporting.WinForms

Public Class frmIndividualQ120

    Private Sub frmIndividualQ120_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    Private Sub frmIndividualQ120_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Lets the report show images that come from outside the report itself.
        ReportViewer1.LocalReport.EnableExternalImages = True

        ' Both tables the report binds must be filled before RefreshReport, or the report renders
        ' with no data.
        Me.PTitleTableAdapter.Fill(Me.rptSchDataSet.PTitle)
        Me.PIndividualTableAdapter.Fill(Me.rptSchDataSet.PIndividual)

        ReportViewer1.SetDisplayMode(DisplayMode.PrintLayout)
        ReportViewer1.ZoomMode = ZoomMode.FullPage
        CustomizeRV(ReportViewer1)
        ReportViewer1.RefreshReport()
    End Sub

    ''' <summary>
    ''' Recurses so that a ToolStrip is found at any depth of the viewer's control tree; the cast
    ''' throws if the item named "export" is not a drop-down button.
    ''' </summary>
    Private Sub CustomizeRV(ByVal ctrl As Control)
        For Each c As Control In ctrl.Controls
            If TypeOf c Is ToolStrip Then
                Dim ts As ToolStrip = CType(c, ToolStrip)
                For i As Integer = 0 To ts.Items.Count - 1 Step 1
                    If ts.Items(i).Name = "export" Then
                        Dim btn As ToolStripDropDownButton = CType(ts.Items(i), ToolStripDropDownButton)
                        AddHandler btn.DropDownOpening, AddressOf disableButton
                    End If
                Next
            End If
            If c.HasChildren Then
                CustomizeRV(c)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Runs on every opening of the menu and needs at least two entries there, because index 1 is
    ''' the second.
    ''' </summary>
    Private Sub disableButton(ByVal sender As Object, ByVal e As EventArgs)
        Dim tsddb As ToolStripDropDownButton = CType(sender, ToolStripDropDownButton)
        tsddb.DropDownItems(1).Visible = False

    End Sub

End Class
