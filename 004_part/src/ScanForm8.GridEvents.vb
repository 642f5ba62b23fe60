' Validates and normalises hand edits in ScanGrid. Column 1 holds a class, column 2 a band, column
' 3 a student number, column 4 the student name looked up from them, and columns above 4 the
' answers. When an edit ends, the value is checked: a rejected value is put back to StatusText
' with a message, and an accepted one is rewritten into its stored form, the name cell is
' refreshed and ValidateListItemClicked's result is shown in PageTextBox. IsPaused, set by Escape
' and cleared by Return in the key handler, lets one edit skip all checks. After that,
' StudentNoRefresh revalidates every row whose column 1 equals Filter, which moves currentRow and
' StatusText through dgv_select_row1.
Imports TalmeLin
Imports System.Math


Partial Public Class ScanForm8
    Inherits Form

    ''' <summary>
    ''' Each rejection restores StatusText and exits early, so only accepted, blank or paused edits
    ''' reach StudentNoRefresh and the focus call at the end.
    ''' </summary>
    Private Sub DGVScan_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ScanGrid.CellEndEdit
        Try
            ' col is the column index of the edited cell, and every branch below is chosen by it.
            Dim col As Integer = ScanGrid.CurrentCellAddress.X

            If IsPaused = False Then
                If col > 4 Then ''''''''''''''''''''''''''''' answer
                    ' An empty answer becomes a single space, because Asc below would raise an
                    ' error on an empty string.
                    If ScanGrid.CurrentCell.Value = "" Then ScanGrid.CurrentCell.Value = " "
                    ' When TimeoutSeconds is 5 only letters A to E are accepted, and when it is 4
                    ' only digits 1 to 4. Any other value accepts every answer, and a space or "*"
                    ' passes in every case.
                    If TimeoutSeconds = 5 Then
                        ' Lowercase a to e (codes 97 to 101) are uppercased first, so "c" (99) is
                        ' stored as "C" and then passes the 65 to 69 test.
                        If Asc(ScanGrid.CurrentCell.Value) >= 97 And Asc(ScanGrid.CurrentCell.Value) <= 101 Then ScanGrid.CurrentCell.Value = ScanGrid.CurrentCell.Value.ToString.ToUpper
                        ' Asc reads only the first character of the trimmed value: "D" is 68 and
                        ' is kept, while "F" is 70 and is reverted.
                        If ScanGrid.CurrentCell.Value <> " " AndAlso ScanGrid.CurrentCell.Value <> "*" AndAlso Not (Asc(ScanGrid.CurrentCell.Value.TRIM) >= 65 And Asc(ScanGrid.CurrentCell.Value.TRIM) <= 69) Then
                            ScanGrid.CurrentCell.Value = StatusText
                            MsgBox("Invalid Response! Please enter a valid response based on your form. ")
                            LogMessage("MB:-ListEdit :Please enter a valid response based on your form !")
                            Exit Sub
                        End If
                    ElseIf TimeoutSeconds = 4 Then
                        If ScanGrid.CurrentCell.Value <> " " AndAlso ScanGrid.CurrentCell.Value <> "*" AndAlso Not (Asc(ScanGrid.CurrentCell.Value.TRIM) >= 49 And Asc(ScanGrid.CurrentCell.Value.TRIM) <= 52) Then
                            ScanGrid.CurrentCell.Value = StatusText
                            ' The question number shown is the column index minus 3, so an edit in
                            ' column 5 reports question 2.
                            MsgBox("Invalid Response!" + "Please enter a valid response based on your form. Student Name:  " & ScanGrid.Item(2, ScanGrid.CurrentCellAddress.Y).Value & "   Question: " & (ScanGrid.CurrentCellAddress.X - 3) & "  reverted.")
                            LogMessage("MB:-ListEdit : " + "Invalid Response!" + "Please enter a valid response based on your form. Student Name:  " & " ")
                            Exit Sub
                        End If
                    End If
                ElseIf col = 1 Then
                    ' A class must be exactly one character that is not a space, or the old value
                    ' comes back.
                    If ScanGrid.CurrentCell.Value = "" Or ScanGrid.CurrentCell.Value = " " Or Len(ScanGrid.CurrentCell.Value) > 1 Then
                        ScanGrid.CurrentCell.Value = StatusText
                        MsgBox("Invalid Class ")
                        Exit Sub
                    End If

                    ' Letters a to u (97 to 117) are uppercased, and the check below then accepts
                    ' only codes 65 to 85, A to U.
                    If Asc(ScanGrid.CurrentCell.Value) >= 97 And Asc(ScanGrid.CurrentCell.Value) <= 117 Then ScanGrid.CurrentCell.Value = ScanGrid.CurrentCell.Value.trim.ToUpper

                    If Not ((Asc(ScanGrid.CurrentCell.Value) >= 65 And Asc(ScanGrid.CurrentCell.Value) <= 85)) Then
                        ScanGrid.CurrentCell.Value = StatusText
                        MsgBox("Please enter a valid response based on the Class shaded! Expect One letter: A to T ", MsgBoxStyle.Exclamation)
                        LogMessage("MB:-tb_ListEdit_LostFocus: " + "Please enter a valid response based on the Class shaded! Expect One letter: A to T ")
                        Exit Sub
                    End If


                    ' GetClassNameByAlpha turns the letter into a class name. An empty result
                    ' rejects the letter; otherwise the cell stores the full name rather than the
                    ' letter.
                    If GetClassNameByAlpha(ScanGrid.CurrentCell.Value) = "" Then
                        ScanGrid.CurrentCell.Value = StatusText
                        MsgBox("Class cannot be blank and must be within the valid class name", MsgBoxStyle.Exclamation)
                        LogMessage("MB:-tb_ListEdit_LostFocus: " + "Class cannot be blank and must be within the valid class name")
                        Exit Sub
                    Else
                        ScanGrid.CurrentCell.Value = GetClassNameByAlpha(ScanGrid.CurrentCell.Value)
                    End If

                    ' ClassInfo.ClassName follows the edit so that name lookups and the student
                    ' number check use the new class.
                    ClassInfo.ClassName = ScanGrid.CurrentCell.Value

                    ' The name in column 4 is looked up again from the row's student number under
                    ' the new class.
                    currentRow.Cells(4).Value = ScanControl.StudentName(currentRow.Cells(3).Value, ExamDetails.BatchText, ClassInfo.ClassName)

                ElseIf col = 2 Then
                    ' A blank or a space passes; anything else must start with a digit 1 to 9 (49
                    ' to 57).
                    If ScanGrid.CurrentCell.Value <> "" AndAlso ScanGrid.CurrentCell.Value <> " " AndAlso Not (Asc(ScanGrid.CurrentCell.Value.TRIM) >= 49 And Asc(ScanGrid.CurrentCell.Value.TRIM) <= 57) Then
                        ScanGrid.CurrentCell.Value = StatusText
                        MsgBox("Please enter a valid response based on the Band shaded! Expect One digit: 1 to 8", MsgBoxStyle.Exclamation)
                        LogMessage("MB:-tb_ListEdit_LostFocus: " + "Please enter a valid response based on the Band shaded! Expect One digit: 1 to 8")
                        Exit Sub
                    End If

                    ' For example "3" becomes "Band 3". A blank becomes "Band ", which is not a
                    ' single space, so it still goes on to the validation below.
                    ScanGrid.CurrentCell.Value = "Band " & ScanGrid.CurrentCell.Value.TRIM
                End If


                ' A space or "*" is kept as entered and the cell turned pink; any other value
                ' turns the cell white and the row is revalidated.
                If ScanGrid.CurrentCell.Value <> " " And ScanGrid.CurrentCell.Value <> "*" Then
                    ScanGrid.CurrentCell.Style.BackColor = Color.White


                    If col = 3 Then ' Student No
                        ' The three checks run in order, and the first that matches reverts the
                        ' number and stops.
                        If IsBlank(ScanGrid.CurrentCell.Value) Then
                            ScanGrid.CurrentCell.Value = StatusText
                            MsgBox("Student No. Cannot be blank.", MsgBoxStyle.Exclamation)
                            LogMessage("MB:-tb_ListEdit_LostFocus: " + "Student No. Cannot be blank.")
                            Exit Sub
                        ElseIf ContainsSpacePlain(ScanGrid.CurrentCell.Value) Then
                            ScanGrid.CurrentCell.Value = StatusText
                            MsgBox("Student No. has blank.", MsgBoxStyle.Exclamation)
                            LogMessage("MB:-tb_ListEdit_LostFocus: " + "Student No. has blank.")
                            Exit Sub
                        ElseIf ContainsStarChar(ScanGrid.CurrentCell.Value) Then
                            ScanGrid.CurrentCell.Value = StatusText
                            MsgBox("Student No. has Multiple.", MsgBoxStyle.Exclamation)
                            LogMessage("MB:-tb_ListEdit_LostFocus: " + "Student No. has Multiple.")
                            Exit Sub
                        Else
                            ' An empty Subtitle means the row is valid; any other text is
                            ' shown in PageTextBox on pink.
                            ExamDetails.Subtitle = ValidateListItemClicked(ClassInfo.ClassName, ScanGrid.CurrentCell.Value, True, False)

                            ' The name is looked up with the newly entered number, before
                            ' PageTextBox shows the validation result.
                            currentRow.Cells(4).Value = ScanControl.StudentName(ScanGrid.CurrentCell.Value, ExamDetails.BatchText, ClassInfo.ClassName)
                            PageTextBox.Text = ExamDetails.Subtitle

                            If ExamDetails.Subtitle = "" Then
                                PageTextBox.BackColor = Color.White
                            Else
                                PageTextBox.BackColor = Color.Pink
                            End If

                            PageTextBox.Refresh()

                            If ExamDetails.Subtitle = "" Then
                                ScanGrid.CurrentCell.Style.BackColor = Color.White
                            End If


                        End If
                    ElseIf col = 1 Then ' class
                        If IsBlank(ScanGrid.CurrentCell.Value) Then
                            MsgBox("Class Cannot be blank.", MsgBoxStyle.Exclamation)
                            Exit Sub
                        Else
                            ' Identity columns pass True, False as the two flags, while answer
                            ' columns pass False, True.
                            ExamDetails.Subtitle = ValidateListItemClicked(currentRow.Cells(1).Value, currentRow.Cells(3).Value, True, False)

                            currentRow.Cells(4).Value = ScanControl.StudentName(currentRow.Cells(3).Value, ExamDetails.BatchText, ClassInfo.ClassName)
                            PageTextBox.Text = ExamDetails.Subtitle

                            If ExamDetails.Subtitle = "" Then
                                PageTextBox.BackColor = Color.White
                            Else
                                PageTextBox.BackColor = Color.Pink
                            End If

                            PageTextBox.Refresh()
                        End If

                    ElseIf col = 2 Then
                        ExamDetails.Subtitle = ValidateListItemClicked(currentRow.Cells(1).Value, currentRow.Cells(3).Value, True, False)

                        PageTextBox.Text = ExamDetails.Subtitle

                        If ExamDetails.Subtitle = "" Then
                            PageTextBox.BackColor = Color.White
                        Else
                            PageTextBox.BackColor = Color.Pink
                        End If

                        PageTextBox.Refresh()
                    Else
                        ' Reached for answer columns and also for columns 0 and 4 when their value
                        ' is not a space or "*".
                        ExamDetails.Subtitle = ValidateListItemClicked(currentRow.Cells(1).Value, currentRow.Cells(3).Value, False, True)

                        PageTextBox.Text = ExamDetails.Subtitle

                        If ExamDetails.Subtitle = "" Then
                            PageTextBox.BackColor = Color.White
                        Else
                            PageTextBox.BackColor = Color.Pink
                        End If

                        PageTextBox.Refresh()
                    End If


                Else
                    ' Pink marks a blank or "*" value; an emptied answer arrives here as the space
                    ' set above.
                    Me.ScanGrid.CurrentCell.Style.BackColor = Color.Pink
                End If
            Else

                ' An Escape press skips checks for this one edit; clearing the flag means the next
                ' edit is validated again.
                IsPaused = False
            End If

            ' This revalidates the rows matching Filter and leaves currentRow and StatusText
            ' pointing at the last row that matched.
            StudentNoRefresh(Filter)
            ScanGrid.Focus()
        Catch ex As Exception
            LogMessage("-@- frmSScanPro: DGVScan_CellEndEdit: ExERROR:")
            LogMessage("", ex, True)
        End Try
    End Sub

    Private Sub DGVScan_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ScanGrid.MouseClick
        DGV_Select_Row()
    End Sub

    Private Sub DGVScan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ScanGrid.KeyPress
        Try
            Select Case e.KeyChar
                ' Return clears the pause and Escape sets it; Handled stops the grid from acting
                ' on either key itself.
                Case Chr(Keys.Return)
                    IsPaused = False
                    e.Handled = True
                Case Chr(Keys.Escape)
                    IsPaused = True
                    e.Handled = True
            End Select
        Catch ex As Exception
            LogMessage("-@- frmSScanPro: DGVScan_Keypress: EXERROR")
            LogMessage("", ex, True)
        End Try
    End Sub

    Private Sub DGVScan_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ScanGrid.KeyUp
        ' trigger when using arrows up and down
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.PageUp Or e.KeyCode = Keys.PageDown Or e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right Then
            ' KeyUp fires after the grid has moved its current cell, so DGV_Select_Row sees the
            ' cell reached by the key.
            DGV_Select_Row()
        End If
    End Sub

    Private Sub StudentNoRefresh(ByVal strStudentNo As String)
        Dim iLoop As Integer
        ' A VB array bound of Rows.Count gives Rows.Count + 1 slots, enough even when every row
        ' matches.
        Dim iAryRow(ScanGrid.Rows.Count) As Integer
        Dim iAryEle As Integer = 0

        For iLoop = 0 To ScanGrid.Rows.Count - 1
            ' The match is against column 1, the class column, compared with the passed string.
            If strStudentNo = ScanGrid.Item(1, iLoop).Value Then
                ' Slots start at zero, so += stores the row index. With matches in rows 1 and 3
                ' the array begins {1, 3} and iAryEle ends at 2.
                iAryRow(iAryEle) += iLoop
                iAryEle += 1
            End If
        Next

        For iLoop = 0 To iAryEle - 1
            ' Each call replaces currentRow, so only the last matching row remains in it
            ' afterwards.
            dgv_select_row1(iAryRow(iLoop))
        Next

    End Sub
    Private Sub dgv_select_row1(ByVal cc As Integer)
        Try
            currentRow = ScanGrid.Rows(cc)
            ' StatusText comes from the grid's current cell, not from row cc, and is the value
            ' DGVScan_CellEndEdit restores on a rejection.
            StatusText = ScanGrid.CurrentCell.Value

            ' The returned text is discarded; the call runs with both flags True for its effect on
            ' the row.
            ValidateListItemClicked(currentRow.Cells(1).Value, currentRow.Cells(3).Value, True, True)

        Catch ex As Exception
            LogMessage("MB:-@- frmScanPro: dgv_select_row1: :ex Error: ")
            LogMessage("", ex, True)
        End Try
    End Sub
End Class
