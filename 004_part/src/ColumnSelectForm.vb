''' <summary>
''' The column chooser of the settings dialogs: one tick per list column, Form Page 1, Form Page 2
''' and Date Scanned, then Q1 to the last key question. OK leaves the ticks in Answers.IsSkipped
''' (0 to 2 for the first three, i + 2 for Qi), which the dialog copies into Answers.IsMarked.
''' </summary>
Public Class ColumnSelectForm
    Inherits Form

    Private ReadOnly ColumnList As New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True}

    Public Sub New()
        Dim okButton As New Button With {.Text = "OK", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
        Text = "Select Columns To Display"
        StartPosition = FormStartPosition.CenterParent
        Controls.Add(ColumnList)
        Controls.Add(okButton)
        AcceptButton = okButton
        ' Before the first choice every column is shown.
        If Answers.IsSkipped Is Nothing OrElse Answers.IsSkipped.Length < Questions.Pages + 3 Then
            Answers.IsSkipped = Enumerable.Repeat(True, Questions.Pages + 3).ToArray()
        End If
        For i As Integer = 0 To Questions.Pages + 2
            ColumnList.Items.Add(If(i < 3, {"Form Page 1", "Form Page 2", "Date Scanned"}(i), "Q" & (i - 2)), Answers.IsSkipped(i))
        Next
    End Sub

    Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
        If DialogResult = DialogResult.OK Then
            For i As Integer = 0 To ColumnList.Items.Count - 1
                Answers.IsSkipped(i) = ColumnList.GetItemChecked(i)
            Next
        End If
        MyBase.OnFormClosed(e)
    End Sub
End Class
