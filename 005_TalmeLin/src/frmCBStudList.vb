''' <summary>
''' Student print selection for "S" classes: the caller fills dgvClass (0 class, 1 band, 3 student);
''' OK adds "class~band~student" of the ticked rows (column 2) to oSELECT and keeps the print
''' format in the INI as frmSELECT does.
''' </summary>
Public Class frmCBStudList
    Inherits Form
    Friend WithEvents rbtNormal, rbtFast As RadioButton
    Friend WithEvents dgvClass As DataGridView
    Friend WithEvents btnSELECTALL, blnUNCHECKALL, btnOK, btnCANCEL As Button
    ''' <summary>
    ''' ptyOK becomes True only when OK closes the form with at least one entry in oSELECT, so after
    ''' the dialog the caller reads OK to tell a confirmed selection from Cancel.
    ''' </summary>
    Dim ptyOK As Boolean = False

    Public Property OK() As Boolean
        Get
            Return ptyOK
        End Get
        Set(ByVal Value As Boolean)
            ptyOK = Value
        End Set
    End Property

    Public Sub New()
        Dim grp As New GroupBox With {.Text = "Choose One", .Bounds = New Rectangle(3, 0, 354, 66)}
        rbtNormal = New RadioButton With {.Text = "Export To Excel", .Bounds = New Rectangle(9, 18, 200, 20)}
        rbtFast = New RadioButton With {.Text = "Print Format", .Bounds = New Rectangle(9, 40, 200, 20)}
        grp.Controls.AddRange({rbtNormal, rbtFast})
        ' With AllowUserToAddRows off, the grid has no blank new-row line, so the loops below
        ' visit only the rows the caller added.
        dgvClass = New DataGridView With {.Bounds = New Rectangle(3, 70, 354, 295), .AllowUserToAddRows = False, .RowHeadersVisible = False}
        dgvClass.Columns.Add("colClass", "Class(s) Name")
        dgvClass.Columns.Add("colBand", "Band(s) Name")
        dgvClass.Columns.Add(New DataGridViewCheckBoxColumn With {.Name = "colSelect", .HeaderText = " ", .Width = 30})
        dgvClass.Columns.Add("colStudNo", "Student No.")
        ' Columns 0, 1 and 3 are read-only, so the check box in column 2 is the only cell the user
        ' can change.
        For Each C As Integer In {0, 1, 3}
            dgvClass.Columns(C).ReadOnly = True
        Next
        btnSELECTALL = New Button With {.Text = "Select All", .Bounds = New Rectangle(3, 370, 80, 25)}
        blnUNCHECKALL = New Button With {.Text = "Uncheck All", .Bounds = New Rectangle(85, 370, 90, 25)}
        btnOK = New Button With {.Text = "OK", .Bounds = New Rectangle(197, 370, 80, 25)}
        btnCANCEL = New Button With {.Text = "Cancel", .Bounds = New Rectangle(277, 370, 80, 25)}
        Controls.AddRange({grp, dgvClass, btnSELECTALL, blnUNCHECKALL, btnOK, btnCANCEL})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.ControlBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.Manual
        Me.BackColor = Color.LemonChiffon
        Me.ClientSize = New Size(360, 400)
    End Sub

    ''' <summary>
    ''' Joins class, band and student number with "~". For example, "1A", "B2" and "123" give
    ''' "1A~B2~123". Load and OK build the key the same way, so ticks can be found again.
    ''' </summary>
    Private Function RowKey(ByVal R As DataGridViewRow) As String
        Return R.Cells(0).Value & "~" & R.Cells(1).Value & "~" & R.Cells(3).Value
    End Function

    Private Sub frmCBStudList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any non-empty INI value selects print format, as in frmSELECT.
        rbtFast.Checked = (TempSelPrint <> "")
        rbtNormal.Checked = Not rbtFast.Checked
        ' TempoSELECT must already hold a Collection here. Contains looks up the keys that btnOK
        ' stored, so rows from the last OK in this Print are ticked again.
        For Each R As DataGridViewRow In dgvClass.Rows
            If TempoSELECT.Contains(RowKey(R)) Then R.Cells(2).Value = True
        Next
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        PlusLog("+TORRERO8:D: frmCBStudList: btnOK_Click~")
        ' EndEdit commits a check box that is still being edited. Without it, the last click might
        ' not yet be in the cell's Value.
        dgvClass.EndEdit()
        ' A new collection on each OK, so it holds only the rows ticked this time.
        TempoSELECT = New Collection
        For Each R As DataGridViewRow In dgvClass.Rows
            ' A cell that was never ticked holds no value, which compares as False, so its row is
            ' skipped.
            If R.Cells(2).Value = True Then
                oSELECT.Add(RowKey(R))
                ' The row key is also the collection key. Two rows with the same class, band and
                ' student would add one key twice, and Collection.Add raises an error on that.
                TempoSELECT.Add(RowKey(R), RowKey(R))
            End If
        Next
        If oSELECT.Count > 0 Then
            ' The print format is written only for reports "I" and "IM": "P" for print format,
            ' empty for Excel. Load reads it back through TempSelPrint.
            If TempReport = "I" Then WriteToINI("REPORT", "Indv", IIf(rbtFast.Checked, "P", ""))
            If TempReport = "IM" Then WriteToINI("REPORT", "IndvImg", IIf(rbtFast.Checked, "P", ""))
            ptyOK = True
            Me.Close()
        Else
            ' With nothing selected, the form stays open and ptyOK keeps its value.
            MsgBox("Student Selection Not Found !!", MsgBoxStyle.Information, msgtitle)
            A_log("TORRERO8:D:  frmCBStudList: btnOK: Student Selection Not Found !!")
        End If
    End Sub

    Private Sub btnCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCANCEL.Click
        ptyOK = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Both buttons share this handler. The sender decides whether every box is ticked or cleared.
    ''' </summary>
    Private Sub btnSELECTALL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSELECTALL.Click, blnUNCHECKALL.Click
        For Each R As DataGridViewRow In dgvClass.Rows
            R.Cells(2).Value = (sender Is btnSELECTALL)
        Next
    End Sub

End Class
