''' <summary>
''' Print selection for "S" classes: the caller lists the classes ("CLASS x") in chkCSELECT and the
''' bands in chkBSELECT; OK fills CSELECT, BSELECT and SelCBPrint (C, B or CB).
''' </summary>
Public Class frmClassBandList
    Inherits Form
    Friend WithEvents rbtClass, rbtBand, rbtClassBand As RadioButton
    Friend WithEvents chkCSELECT, chkBSELECT As CheckedListBox
    Friend WithEvents btnOK, btnCANCEL As Button
    ''' <summary>
    ''' Set to True only by OK, so the caller can tell a confirmed choice from Cancel.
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
        Dim grp As New GroupBox With {.Text = "Choose One", .Bounds = New Rectangle(3, 0, 354, 88)}
        ' By Class starts checked. In Load, a SelCBPrint of "B" or "CB" moves the choice, while
        ' "C" or any other value leaves By Class.
        rbtClass = New RadioButton With {.Text = "By Class", .Bounds = New Rectangle(9, 18, 200, 20), .Checked = True}
        rbtBand = New RadioButton With {.Text = "By Band", .Bounds = New Rectangle(9, 40, 200, 20)}
        rbtClassBand = New RadioButton With {.Text = "By Class And Band", .Bounds = New Rectangle(9, 62, 200, 20)}
        grp.Controls.AddRange({rbtClass, rbtBand, rbtClassBand})
        ' CheckOnClick makes one click toggle an item, and IntegralHeight False keeps the list at
        ' the height set here.
        chkCSELECT = New CheckedListBox With {.CheckOnClick = True, .IntegralHeight = False, .Bounds = New Rectangle(3, 112, 175, 250)}
        chkBSELECT = New CheckedListBox With {.CheckOnClick = True, .IntegralHeight = False, .Bounds = New Rectangle(182, 112, 175, 250)}
        btnOK = New Button With {.Text = "OK", .Bounds = New Rectangle(197, 368, 80, 25)}
        btnCANCEL = New Button With {.Text = "Cancel", .Bounds = New Rectangle(277, 368, 80, 25)}
        Controls.AddRange({grp, New Label With {.Text = "Class (s) :", .Bounds = New Rectangle(3, 92, 175, 18)}, _
                           New Label With {.Text = "Band (s) :", .Bounds = New Rectangle(182, 92, 175, 18)}, _
                           chkCSELECT, chkBSELECT, btnOK, btnCANCEL})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.ControlBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.Manual
        Me.BackColor = Color.LemonChiffon
        Me.ClientSize = New Size(360, 400)
    End Sub

    Private Sub frmClassBandList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'tick again what was chosen before in this Print
        rbtBand.Checked = (SelCBPrint = "B")
        rbtClassBand.Checked = (SelCBPrint = "CB")
        ' Items are trimmed before the lookup to match the trimmed keys btnOK stores. TempCSELECT
        ' and TempBSELECT must already be collections.
        For I As Integer = 0 To chkCSELECT.Items.Count - 1
            If TempCSELECT.Contains(CStr(chkCSELECT.Items(I)).Trim) Then chkCSELECT.SetItemChecked(I, True)
        Next
        For I As Integer = 0 To chkBSELECT.Items.Count - 1
            If TempBSELECT.Contains(CStr(chkBSELECT.Items(I)).Trim) Then chkBSELECT.SetItemChecked(I, True)
        Next
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        PlusLog("+TORRERO8:D: frmClassBandList: btnOK_Click~")
        ' Replaced on each OK, so only this pass's ticks are restored next time.
        TempCSELECT = New Collection
        TempBSELECT = New Collection
        For Each X As Object In chkCSELECT.CheckedItems
            ' CSELECT is added to here, never cleared. Items that trim to the same text would add
            ' one key twice to TempCSELECT and raise an error.
            CSELECT.Add(CStr(X).Trim)
            TempCSELECT.Add(CStr(X).Trim, CStr(X).Trim)
        Next
        For Each X As Object In chkBSELECT.CheckedItems
            ' "Blank Band" stands for the students without a band
            BSELECT.Add(IIf(CStr(X) = "Blank Band", "", CStr(X).Trim))
            ' TempBSELECT keeps the label itself. A ticked "Blank Band" therefore adds "" to
            ' BSELECT but "Blank Band" here, so Load can tick it again.
            TempBSELECT.Add(CStr(X).Trim, CStr(X).Trim)
        Next
        ' The three buttons share one group box, so exactly one is checked and SelCBPrint gets C,
        ' B or CB.
        If rbtClass.Checked Then SelCBPrint = "C"
        If rbtBand.Checked Then SelCBPrint = "B"
        If rbtClassBand.Checked Then SelCBPrint = "CB"
        ' Unlike frmCBStudList, OK closes even with nothing ticked.
        ptyOK = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel leaves CSELECT, BSELECT, SelCBPrint and the Temp collections as they were.
    ''' </summary>
    Private Sub btnCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCANCEL.Click
        ptyOK = False
        Me.Close()
    End Sub

End Class
