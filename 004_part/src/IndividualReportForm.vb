Public Class IndividualReportForm

    Private blnOK_Click As Boolean

    ''' <summary>
    ''' True once OK has been clicked, even if no row was checked and the form stayed open. Load
    ''' and Cancel reset it to False.
    ''' </summary>
    Public ReadOnly Property Confirmed()
        Get
            Return blnOK_Click
        End Get
    End Property

    Private Sub frmIndivRpt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LogMessage("FIR~")

        blnOK_Click = False
    End Sub

    Private Sub ClearAll()
        Dim li As Integer
        '//// ===============================================
        '//// DESCRIPTION: to clear all selection
        '//// ===============================================
        For li = 0 To StudentListView.Items.Count - 1
            StudentListView.Items(li).Checked = False
        Next
    End Sub

    Private Sub SelectAll()
        Dim li As Integer
        '//// ===============================================
        '//// DESCRIPTION: to select all selection on student
        '//// ===============================================
        For li = 0 To StudentListView.Items.Count - 1
            StudentListView.Items(li).Checked = True
        Next
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        Dim li As Integer

        Dim IsChk_L As Boolean

        '//// ===============================================
        '//// DESCRIPTION: add selected student into global.
        '//// attribute
        '//// ===============================================
        blnOK_Click = True

        For li = 0 To StudentListView.Items.Count - 1
            If StudentListView.Items(li).Checked = True Then
                ' Takes the second column of each checked row, so every row needs at least two
                ' columns. Rows are appended to ActiveClasses in list order.
                ActiveClasses.Add((StudentListView.Items(li).SubItems(1).Text))
                IsChk_L = True
            End If
        Next

        ' With nothing checked the form stays open, but Confirmed is already True.
        If IsChk_L = False Then
            MessageBox.Show("You have not select any students yet")
            Exit Sub
        End If

        ' Hide rather than Close keeps the instance alive, so the caller can still read Confirmed.
        Me.Hide()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click

        LogMessage("FIR: btnCancel~")
        ' Resets blnOK_Click, so Confirmed is False after Cancel whatever an earlier OK set.
        blnOK_Click = False
        Me.Hide()
    End Sub

    Private Sub btnSelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllButton.Click
        LogMessage("FIR: btnSelAll~ ")
        Call SelectAll()
    End Sub

    Private Sub btnClrAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearAllButton.Click
        LogMessage("FIR: btnClrAll~")
        Call ClearAll()
    End Sub

End Class
