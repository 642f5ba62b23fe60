' Exports the main form's list view as tab-separated text to a .dif file in the data folder, one
' line per list item, replacing any earlier file of that name. A status form shows progress while
' rows are written, and a message box reports the path at the end.
Imports System.IO

Public Class SurveyExporter

  Sub New()

  End Sub

  Public Sub ExportData()

    Dim busyForm As New StatusForm
    Dim objWriter As System.IO.StreamWriter
    Dim currRow As String = ""

    'create dif file instance
    objWriter = File.CreateText(Settings.DataFolder & ClassInfo.ClassSuffix & ".dif")

    With busyForm
      .MessageLabel.Text = "Exporting Survey Data, Please Wait .... " 'initializing label
      .Show()
      .Refresh()
    End With

    Dim itms As ListView.ListViewItemCollection = My.Forms.MainForm.lvwMAIN.Items
    For i As Integer = 0 To itms.Count - 1
      'add barcode for each row, Barcode is first column
      busyForm.MessageLabel.Text = "Exporting Survey Data, Please Wait .... Q" & i
      busyForm.MessageLabel.Refresh()

      'initialize currRow
      currRow = ""
      ' With ClassInfo.Priority of 2, a row holds sub-items 1, 4 and 5, each followed by a tab,
      ' the last one included.
      currRow = currRow & itms(i).SubItems(1).Text & vbTab
      For j As Short = 1 To ClassInfo.Priority
        currRow = currRow & itms(i).SubItems(j + 3).Text & vbTab
      Next

      objWriter.WriteLine(currRow)
    Next

    itms = Nothing

    ' The writer is closed before the message box, so every row is in the file by the time its
    ' path is shown.
    Call objWriter.Close()
    busyForm.Close()
    busyForm = Nothing
    objWriter = Nothing

    MessageBox.Show("All Data Within This Session Was Exported To" & vbCrLf & vbCrLf & Settings.DataFolder & ClassInfo.ClassSuffix & ".dif", "Data Export", MessageBoxButtons.OK, MessageBoxIcon.Information)

  End Sub
End Class
