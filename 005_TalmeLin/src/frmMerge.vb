Imports System.Windows.Forms
Imports ADODB
Imports Microsoft.Reporting.WinForms

Public Class frmMerge
    Private _adoCONN As ADODB.Connection
    ''' <summary>
    ''' Backing field for OK. It starts False and only btnOK_Click sets it True, so closing the form
    ''' any other way reports False.
    ''' </summary>
    Private ptyOK As Boolean = False
    ''' <summary>
    ''' Callers read this after the form has closed to tell whether the user confirmed with OK or
    ''' cancelled.
    ''' </summary>
    Public Property OK() As Boolean
        Get
            OK = ptyOK
        End Get
        Set(ByVal Value As Boolean)
            ptyOK = Value
        End Set
    End Property

    Private Sub frmMerge_Load(ByVal sender As Object, ByVal e As EventArgs) _
            Handles MyBase.Load

        ' Font sizes step down as sp rises. Below 101 the largest sizes apply, and each higher
        ' band drops every size by one point. For example, sp = 150 falls in the 140–154 band:
        ' buttons get 6 pt Arial Black and the list gets 9 pt Courier New.
        If sp >= 101 And sp < 140 Then
            Label2.Font = New Font("Courier New", 9)
            btnSELECTALL.Font = New Font("Arial Black", 7, FontStyle.Bold)
            chkLBCLASSLIST.Font = New Font("Courier New", 10)
            btnCLEAR.Font = New Font("Arial Black", 7, FontStyle.Bold)
            btnCLEAR.Font = New Font("Arial Black", 7, FontStyle.Bold)
            btnOK.Font = New Font("Arial Black", 7, FontStyle.Bold)
            btnCLOSE.Font = New Font("Arial Black", 7, FontStyle.Bold)


        ElseIf sp >= 140 And sp < 155 Then
            Label2.Font = New Font("Courier New", 8)
            btnSELECTALL.Font = New Font("Arial Black", 6, FontStyle.Bold)
            chkLBCLASSLIST.Font = New Font("Courier New", 9)
            btnCLEAR.Font = New Font("Arial Black", 6, FontStyle.Bold)
            btnCLEAR.Font = New Font("Arial Black", 6, FontStyle.Bold)
            btnOK.Font = New Font("Arial Black", 6, FontStyle.Bold)
            btnCLOSE.Font = New Font("Arial Black", 6, FontStyle.Bold)

        ElseIf sp >= 155 Then
            Label2.Font = New Font("Courier New", 7)
            btnSELECTALL.Font = New Font("Arial Black", 5, FontStyle.Bold)
            chkLBCLASSLIST.Font = New Font("Courier New", 8)
            btnCLEAR.Font = New Font("Arial Black", 5, FontStyle.Bold)
            btnCLEAR.Font = New Font("Arial Black", 5, FontStyle.Bold)
            btnOK.Font = New Font("Arial Black", 5, FontStyle.Bold)
            btnCLOSE.Font = New Font("Arial Black", 5, FontStyle.Bold)

        Else
            Label2.Font = New Font("Courier New", 10)
            btnSELECTALL.Font = New Font("Arial Black", 9, FontStyle.Bold)
            chkLBCLASSLIST.Font = New Font("Courier New", 11)
            btnCLEAR.Font = New Font("Arial Black", 9, FontStyle.Bold)
            btnCLEAR.Font = New Font("Arial Black", 9, FontStyle.Bold)
            btnOK.Font = New Font("Arial Black", 9, FontStyle.Bold)
            btnCLOSE.Font = New Font("Arial Black", 9, FontStyle.Bold)
        End If

    End Sub

    Private Sub frmMerge_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) _
                Handles Me.FormClosed
        ' Disposing on close means each showing of the dialog needs a new frmMerge instance.
        Call Me.Dispose()

    End Sub
    Private Sub btnSELECTALL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles btnSELECTALL.Click
        ' Select All and Clear share SelectAll and differ only in the check state they pass.
        Call SelectAll(True)

    End Sub

    Private Sub btnCLEAR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles btnCLEAR.Click
        Call SelectAll(False)

    End Sub

    Private Sub btnCLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles btnCLOSE.Click
        ' Explicitly marks a cancel before closing, whatever state OK was in before.
        ptyOK = False
        Call Me.Close()

    End Sub

    Private Sub SelectAll(ByVal pSELECT As Boolean)
        Call PlusLog("+TORRERO8:D: frmMerge: SelectAll~")

        With chkLBCLASSLIST
            ' Applies the same check state to every list item. On an empty list the loop body
            ' never runs.
            For i As Int16 = 0 To .Items.Count - 1
                .SetItemChecked(i, pSELECT)
            Next
        End With
        ' Returns focus to txtCLASSNAME after the bulk change.
        txtCLASSNAME.Focus()
        Call PlusLog("+TORRERO8:D: frmMerge: SelectAll:x")

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles btnOK.Click
        Call PlusLog("+TORRERO8:D: frmMerge: btnOK_Click~")

        With chkLBCLASSLIST
            ' Walks the items in list order and hands each checked item's trimmed text to
            ' CSELECT.Add. If nothing is checked, nothing is added, yet OK still becomes True
            ' below.
            For i As Integer = 0 To .Items.Count - 1
                If .GetItemChecked(i) Then
                    CSELECT.Add(chkLBCLASSLIST.Items(i).Trim, Nothing, Nothing, Nothing)
                End If
            Next
        End With
        Call PlusLog("+TORRERO8:D: frmMerge: btnOK_Click:x")

        ' Set before Close so the result is already in place when the caller regains control.
        ptyOK = True
        Call Me.Close()

    End Sub

End Class
