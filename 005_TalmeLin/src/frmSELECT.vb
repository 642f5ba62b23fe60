' Shows a checked list for picking students and a choice of normal or fast print mode, then passes
' the picks back through shared module-level state. On load, the form restores the last checked
' set from TempoSELECT and the mode from TempSelPrint. Pressing OK appends each checked, trimmed
' item to oSELECT, rebuilds TempoSELECT from the same items, and records the mode in the INI
' REPORT section. After the form closes, the caller reads OK to learn whether the selection was
' accepted.
Imports Microsoft.VisualBasic.Collection

Imports System.Windows.Forms

Public Class frmSELECT
    ''' <summary>
    ''' Starts False and becomes True only on a successful OK, so Cancel or closing the window
    ''' reports no selection.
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

    ''' <summary>
    ''' Frees the form once it closes, so each showing needs a new instance.
    ''' </summary>
    Private Sub frmSelection_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Replaced on every OK press, so the remembered selection is exactly what was checked this
        ' time, even when the count check below then rejects it.
        TempoSELECT = New Collection

        PlusLog("+TORRERO8:D: frmstudlist: btnOK_Click~")

        Try
            With chkLBSELECT
                For X As Integer = 0 To .Items.Count - 1
                    If .GetItemChecked(X) Then
                        oSELECT.Add(chkLBSELECT.Items(X).Trim)
                        'TempSelect collection is used to repopulate the old selection when open again the same report or prepare to run another report
                        TempoSELECT.Add(chkLBSELECT.Items(X).Trim)
                    End If
                Next
            End With

            If oSELECT.Count > 0 Then

                ' The mode is stored under key Indv for report type "I" or IndvImg for "IM", as
                ' empty for normal or "P" for fast. Other TempReport values write nothing. For
                ' example, TempReport "IM" with Fast checked stores IndvImg=P.
                If rbtNormal.Checked = True Then
                    If TempReport = "I" Then
                        WriteToINI("REPORT", "Indv", "")
                    End If
                    If TempReport = "IM" Then
                        WriteToINI("REPORT", "IndvImg", "")
                    End If
                End If
                If rbtFast.Checked Then
                    If TempReport = "I" Then
                        WriteToINI("REPORT", "Indv", "P")
                    End If
                    If TempReport = "IM" Then
                        WriteToINI("REPORT", "IndvImg", "P")
                    End If
                End If
                ptyOK = True
                Me.Close()

            Else
                MsgBox("Student Selection Not Found !!", MsgBoxStyle.Information, msgtitle)
                A_log("TORRERO8:D:  frmstudlist: btnOK: Student Selection Not Found !!")
            End If
            PlusLog("+TORRERO8:D: frmstudlist: btnOK_Click:x")

        Catch ex As Exception
            Log(ex.Message + ".." + ex.StackTrace.ToString)
            A_log("TORRERO8:D:  frmstudlist: btnOK: ")
            A_log("", ex, True)
            ' Rethrows with only the message, so the caller sees the text but not the original
            ' stack, which is logged just above.
            Throw New Exception(ex.Message)
        End Try
    End Sub

    Private Sub btnCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCANCEL.Click
        ptyOK = False
        Me.Close()
    End Sub

    Private Sub btnSELECTALL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSELECTALL.Click
        PlusLog("+TORRERO8:D: frmstudlist: btnSELECTALL_Click~")

        With chkLBSELECT
            ' The Short counter limits this loop to 32767 items.
            For Y As Short = 0 To .Items.Count - 1
                .SetItemChecked(Y, True)
            Next Y
        End With

        PlusLog("+TORRERO8:D: frmstudlist: btnSELECTALL_Click:x")
    End Sub

    Private Sub blnUNCHECKALL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles blnUNCHECKALL.Click
        PlusLog("+TORRERO8:D: frmstudlist:  blnUNCHECKALL_Click ~")

        With chkLBSELECT
            For Y As Short = 0 To .Items.Count - 1
                .SetItemChecked(Y, False)
            Next Y
        End With

        PlusLog("+TORRERO8:D: frmstudlist:  blnUNCHECKALL_Click:x")
    End Sub

    Private Sub frmSELECT_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PlusLog("+TORRERO8:D: frmstudlist: frmSELECT_Load~")

        ' Any non-empty TempSelPrint preselects Fast, and an empty one selects Normal.
        If TempSelPrint <> "" Then
            rbtNormal.Checked = False
            rbtFast.Checked = True
        Else
            rbtNormal.Checked = True
        End If

        SetOldStudSelection()

        PlusLog("+TORRERO8:D: frmstudlist: frmSELECT_Load:x")
    End Sub

    Private Sub SetOldStudSelection()
        PlusLog("+TORRERO8:D: frmstudlist: SetOldStudSelection~")

        If TempoSELECT.Count > 0 Then
            With chkLBSELECT
                For I As Integer = 1 To TempoSELECT.Count
                    For X As Integer = 0 To .Items.Count - 1
                        If .Items(X).Trim = TempoSELECT.Item(I).trim Then
                            .SetItemChecked(X, True)
                        End If
                    Next
                Next
            End With
        End If

        PlusLog("+TORRERO8:D: frmstudlist: SetOldStudSelection:x")
    End Sub

    ''' <summary>
    ''' This handler and the next keep exactly one of the pair checked. Setting one side fires the
    ''' other handler, which finds the states already consistent and changes nothing further.
    ''' </summary>
    Private Sub rbtNormal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtNormal.CheckedChanged
        If rbtNormal.Checked Then
            rbtFast.Checked = False
        Else
            rbtFast.Checked = True
        End If
    End Sub

    Private Sub rbtFast_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtFast.CheckedChanged
        If rbtFast.Checked Then
            rbtNormal.Checked = False
        Else
            rbtNormal.Checked = True
        End If
    End Sub

End Class
