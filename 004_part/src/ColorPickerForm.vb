''' <summary>
''' The colour picker the settings dialogs and the main window open: it starts on pColor.Color,
''' and IsAccepted tells whether the user closed it with OK.
''' </summary>
Public Class ColorPickerForm
    Public ReadOnly pColor As New ColorDialog
    Public IsAccepted As Boolean

    Public Sub ShowDialog()
        IsAccepted = (pColor.ShowDialog() = DialogResult.OK)
    End Sub
End Class
