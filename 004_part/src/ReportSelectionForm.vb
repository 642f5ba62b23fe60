''' <summary>
''' Asks the user to choose between the class detail option (value 0) and the chart option (value
''' 1). Load preselects class detail, and OK stores the choice and closes the form. Callers then
''' read SelectedOption, which stays 0 if neither button was checked.
''' </summary>
Public Class ReportSelectionForm

    Dim intSelOption As Integer

    Private Sub frmRptSelect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ClassDetailRadioButton.Checked = True
        ChartRadioButton.Checked = False
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        If ClassDetailRadioButton.Checked = True Then
            intSelOption = 0
        ElseIf ChartRadioButton.Checked = True Then
            intSelOption = 1
        End If
        Me.Close()
        MyBase.Dispose()
    End Sub

    Public ReadOnly Property SelectedOption() As Integer
        Get
            Return intSelOption
        End Get
    End Property

End Class
