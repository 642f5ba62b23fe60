' Handles the answer-key form's lifecycle and its Scan and Save buttons. Load applies the font
' tier and layout, fills the combo boxes and answer list, and sets IsFirstRun to False; Save sets
' it back to True. Scan checks the subject, test and class choices against existing answer keys or
' sessions and asks before overwriting. ScanNow runs only when every check passes. In a virtual
' class, Save writes the listed answers for each checked section, replacing stored rows or
' creating a new SSID and session entry. Closing the form quits ScanManager and drops the scanner
' and writer references.
Imports ADODB
Imports ScanToolsPlusLink

Partial Public Class AnswerKeyForm
    Inherits System.Windows.Forms.Form

#Region "Form Methods"
    Private Sub frmAnsKey_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            ' A new scanning manager is created on every load and licensed with the configured
            ' product key; the closed handler releases it.
            scanController2 = New ScanningManagerClass
            ScanManager.License = Settings.ProductKey

            ' Records which class the form opened for, joining type, subject code, level, suffix
            ' and title with underscores.
            LogMessage("A~ " & ClassInfo.ClassType & "_" & ClassInfo.SubjectCode & "_L" & ClassInfo.LevelCode & "_" & ClassInfo.StdSuffix & "_" & ClassInfo.Title)

            SecondComboBox.DropDownStyle = ComboBoxStyle.DropDownList
            FirstComboBox.DropDownStyle = ComboBoxStyle.DropDownList

            ' The value read from Settings.Retries chooses one of four font tiers below.
            fontTier = Settings.Retries

            ' The tiers are 101 to 139, 140 to 154, 155 and up, and anything under 101. For
            ' example, 150 falls in the second tier, so the three header labels get 10 pt and most
            ' other captions 9 pt. AnswerListView stays at 12 pt in every tier.
            If fontTier >= 101 And fontTier < 140 Then 'Laptop View
                AnswerListView.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold)

                FourthLabel.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold)
                TestLabel.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold)
                SubjectLabel.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold)

                OptionCheck.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Bold)
                NameLabel.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold)

                AnswerLabel.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Bold)
                WrongLabel.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Bold)
                MLabel.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Bold)
                BLabel.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Bold)
                SectionScoreCheck.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Bold)

                ViewScanButton.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold)

            ElseIf fontTier >= 140 And fontTier < 155 Then
                ' Only this tier and the next set InstructionLabel, ScoreLabel and CheckLabel; in
                ' other tiers they keep their designer fonts.
                AnswerListView.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold)

                FourthLabel.Font = New System.Drawing.Font("Calibri", 10.0!, System.Drawing.FontStyle.Bold)
                TestLabel.Font = New System.Drawing.Font("Calibri", 10.0!, System.Drawing.FontStyle.Bold)
                SubjectLabel.Font = New System.Drawing.Font("Calibri", 10.0!, System.Drawing.FontStyle.Bold)

                OptionCheck.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold)
                InstructionLabel.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold)
                NameLabel.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold)

                AnswerLabel.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold)
                WrongLabel.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold)
                MLabel.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold)
                BLabel.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold)

                SectionScoreCheck.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold)
                ScoreLabel.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold)
                CheckLabel.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold)

                ViewScanButton.Font = New System.Drawing.Font("Calibri", 8.0!, System.Drawing.FontStyle.Bold)

            ElseIf fontTier >= 155 Then
                ' This is the only tier that also resizes SectionScoreButton.
                AnswerListView.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold)

                FourthLabel.Font = New System.Drawing.Font("Calibri", 8.0!, System.Drawing.FontStyle.Bold)
                TestLabel.Font = New System.Drawing.Font("Calibri", 8.0!, System.Drawing.FontStyle.Bold)
                SubjectLabel.Font = New System.Drawing.Font("Calibri", 8.0!, System.Drawing.FontStyle.Bold)

                OptionCheck.Font = New System.Drawing.Font("Calibri", 7.0!, System.Drawing.FontStyle.Bold)
                InstructionLabel.Font = New System.Drawing.Font("Calibri", 8.0!, System.Drawing.FontStyle.Bold)
                NameLabel.Font = New System.Drawing.Font("Calibri", 7.0!, System.Drawing.FontStyle.Bold)

                AnswerLabel.Font = New System.Drawing.Font("Calibri", 8.0!, System.Drawing.FontStyle.Bold)
                WrongLabel.Font = New System.Drawing.Font("Calibri", 8.0!, System.Drawing.FontStyle.Bold)
                MLabel.Font = New System.Drawing.Font("Calibri", 8.0!, System.Drawing.FontStyle.Bold)
                BLabel.Font = New System.Drawing.Font("Calibri", 8.0!, System.Drawing.FontStyle.Bold)

                SectionScoreCheck.Font = New System.Drawing.Font("Calibri", 7.0!, System.Drawing.FontStyle.Bold)
                ScoreLabel.Font = New System.Drawing.Font("Calibri", 8.0!, System.Drawing.FontStyle.Bold)
                SectionScoreButton.Font = New System.Drawing.Font("Calibri", 8.0!, System.Drawing.FontStyle.Bold)
                CheckLabel.Font = New System.Drawing.Font("Calibri", 8.0!, System.Drawing.FontStyle.Bold)

                ViewScanButton.Font = New System.Drawing.Font("Calibri", 7.0!, System.Drawing.FontStyle.Bold)
            Else
                AnswerListView.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold)

                FourthLabel.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold)
                TestLabel.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold)
                SubjectLabel.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold)

                OptionCheck.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold)
                NameLabel.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold)

                AnswerLabel.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold)
                WrongLabel.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold)
                MLabel.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold)
                BLabel.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold)

                SectionScoreCheck.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold)
                ViewScanButton.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Bold)
            End If

            ' The caption gains the question set's title only when one is present.
            If Questions.Title <> "" Then Text = Text & "   ( " & _
                "Timestamp : " & Questions.Title & " )"

            ThirdLabel.Text = ClassInfo.ClassSuffix

            ' A virtual class replaces the suffix caption with the level. It also moves the answer
            ' list right of the section checklist to make room for it.
            If ClassInfo.Flag = SourceType.VirtualClass Then
                ThirdLabel.Text = Settings.SchoolLevelPrefix & " " & ClassInfo.LevelCode

                With AnswerListView
                    ' The list starts 10 pixels past the checklist's width. Columns 1 to 5 become
                    ' 76 pixels each (380 in total), and column 0 keeps its designer width.
                    .Left = SectionCheckedList.Width + 10
                    .Width = 505

                    For nColIndex As Short = 1 To 5
                        .Columns(nColIndex).Width = 76
                    Next
                End With

                SectionCheckedList.Visible = True
            End If

            ' The section-score controls always start unchecked and hidden, whatever the designer
            ' set.
            SectionScoreCheck.Checked = False
            SectionScoreButton.Visible = False
            ScoreLabel.Visible = False
            SectionGroup.Visible = False

            Me.Height = 646

            baseLeft = 65
            baseTop = 120

            ' The combo lists are filled before the answer list is loaded. IsFirstRun is cleared
            ' only after both loads finish.
            Call LoadCBList()

            Call LoadLVAnsKey()

            IsFirstRun = False

            If Settings.AnsKeyEditFlag = True Then NameTextBox.Enabled = True : SetAnswerButton.Enabled = True _
                Else If AnswerListView.Items.Count > 0 Then NameTextBox.Enabled = True : SetAnswerButton.Enabled = True Else NameTextBox.Enabled = True : SetAnswerButton.Enabled = True

            ' The raw scan text box is shown only when batch debugging is turned on.
            If Settings.BatchDebug = True Then ScanTextBox.Visible = True Else ScanTextBox.Visible = False

            ' Scanner model names are compared after trimming, so padded setting values still
            ' match. Only these two models get the View Scan button.
            If Settings.ScannerModel.Trim = "Document - Scan" Or Settings.ScannerModel.Trim = "Document - Import" Then
                ViewScanButton.Visible = True
                ViewScanButton.Enabled = True
                If EnablePdf = "True" Then ViewScanButton.Text = "View Scan" Else ViewScanButton.Text = "View Scan"
            Else
                ViewScanButton.Visible = False
                ViewScanButton.Enabled = False
                ViewScanButton.Text = "View Scan"
            End If

        Catch ex As Exception
            ' Any failure here is logged and swallowed, so the form still opens with the setup
            ' steps after the failing line left undone.
            LogMessage("-@- frmAnsKey_Load: EXERROR: ")
            LogMessage("", ex, True)
        End Try

    End Sub

    ''' <summary>
    ''' Quits the scan manager and clears the scanner and writer references before disposing the
    ''' form.
    ''' </summary>
    Private Sub frmAnsKey_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ScanManager.Quit()
        scanController2 = Nothing
        scanController = Nothing
        answerKeyWriter = Nothing
        MyBase.Dispose()
    End Sub

    Private Sub cboSUBJECT_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubjectComboBox.SelectedIndexChanged
        ' Classes are repopulated only once both the subject and test combos have text. The test
        ' handler below applies the same rule from the other side.
        If TestComboBox.Text.Trim <> "" Then
            Call PopulateClasses()
        End If
    End Sub

    Private Sub cboTEST_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestComboBox.SelectedIndexChanged
        If SubjectComboBox.Text.Trim <> "" Then
            Call PopulateClasses()
        End If
    End Sub
#End Region

#Region "Button Click Event"
    Private Sub btnSCAN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScanButton.Click

        Dim bScan As Boolean = True
        Dim bExist As Boolean = False
        Dim sExistClass As String = ""
        Dim nYear As Short = 0
        Dim nClass As Short = 0
        Dim nChksAnsKey As Short = 0

        Try

            ' When PDF output is enabled, a PdfConverter is built and PDF_FILE is called before
            ' any of the checks below.
            If EnablePdf = "True" Then
                Dim StoreName As New PdfConverter
                StoreName.PDF_FILE()
            End If

            ' Val reads the leading three characters as a number. For a combo text like "012 -
            ' Math" this gives 12, while Mid(text, 7) elsewhere takes "Math".
            nYear = Val(Strings.Left(SubjectComboBox.Text, 3))
            nClass = Val(Strings.Left(TestComboBox.Text, 3))

            ' Each class source has its own check, and every failure clears bScan. For Database
            ' and VirtualClass the checks run only when ClassType is "C"; other class types scan
            ' without checks.
            If ClassInfo.Flag = SourceType.Database Then
                If ClassInfo.ClassType = "C" Then
                    If SubjectComboBox.Text.Trim <> "" And TestComboBox.Text.Trim <> "" Then
                        ' If no session exists yet for this subject, level, suffix, year and
                        ' class, the label previews the SSID the scan will get.
                        If SSessionExist(Val(ClassInfo.SubjectCode), ClassInfo.LevelCode, ClassInfo.StdSuffix, Val(Mid(SubjectComboBox.Text, 1, 3)), Val(Mid(TestComboBox.Text, 1, 3))) = False Then
                            ' For example, with LastUsedSSID 41 the label reads "042-" followed by
                            ' the subject and test names. Both combos are then disabled so that
                            ' selection stays fixed.
                            ThirdLabel.Text = Format(ScanControl.LastUsedSSID + 1, "000") & "-" & _
                                Mid(SubjectComboBox.Text, 7).Trim & "-" & Mid(TestComboBox.Text, 7).Trim
                            SubjectComboBox.Enabled = False : TestComboBox.Enabled = False
                        Else
                            ' An existing session blocks the scan; its SSID is looked up and shown
                            ' with the level, subject and test.
                            MessageBox.Show("SSID : " & Format(ScanControl.GetSSID(nYear, nClass, ClassInfo.StdSuffix), "000") & _
                                            vbCrLf & "Level : " & Settings.SchoolLevelPrefix & " " & ClassInfo.LevelCode & _
                                            vbCrLf & "Subject :" & SubjectComboBox.Text & _
                                            vbCrLf & "Test : " & TestComboBox.Text & vbCrLf & vbCrLf & "Test Title Have Already Exist !!!")

                            LogMessage(IIf(ClassInfo.LevelCode = "V", " VC :", "SC :") & "SSID: " & Format(ScanControl.GetSSID(nYear, nClass, ClassInfo.StdSuffix), "000") & _
                                    ". L: " & Settings.SchoolLevelPrefix & " " & ClassInfo.LevelCode & ". Subj :" & SubjectComboBox.Text & _
                                    ". T: " & TestComboBox.Text & ". Test Title Have Already Exist !!!")

                            bScan = False
                        End If
                    Else
                        MessageBox.Show("Subject and Test Not Choosen !!!", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                        LogMessage(IIf(ClassInfo.LevelCode = "V", "VC", "SC ") & "Subject and Test Not Choosen !!!")

                        bScan = False
                    End If
                End If
            ElseIf ClassInfo.Flag = SourceType.VirtualClass Then
                If ClassInfo.ClassType = "C" Then
                    If SubjectComboBox.Text.Trim <> "" And TestComboBox.Text.Trim <> "" Then
                        ' Re-enables both combos, which the Database branch may have disabled.
                        SubjectComboBox.Enabled = True : TestComboBox.Enabled = True
                        ' Counts the checked sections and collects those that already have an
                        ' answer key for this year and class. Each section name is taken from
                        ' character 7 of the list item.
                        For index As Short = 0 To SectionCheckedList.Items.Count - 1
                            If SectionCheckedList.GetItemChecked(index) = True Then
                                nChksAnsKey += 1
                                If AnsKeyFound(nYear, nClass, Mid(SectionCheckedList.Items(index), 7).Trim) Then
                                    bExist = True
                                    sExistClass += (SectionCheckedList.Items(index) & ",")
                                End If
                            End If
                        Next

                        ' Drops the trailing comma left by the loop, so "A,B," becomes "A,B".
                        If sExistClass <> "" Then sExistClass = Strings.Left(sExistClass.Trim, Len(sExistClass) - 1)

                        ' At least one section must be checked. If any checked section already has
                        ' a key, the user must confirm replacing it or the scan is cancelled.
                        If nChksAnsKey > 0 Then
                            If bExist = True Then
                                If MsgBox("Level : " & Settings.SchoolLevelPrefix & " " & ClassInfo.LevelCode & vbCrLf & _
                                        "Subject :" & SubjectComboBox.Text & vbCrLf & _
                                        "Test : " & TestComboBox.Text & vbCrLf & vbCrLf & _
                                        "Answer Key Have Already Exist In The Following Classes" & vbCrLf & "( " & sExistClass & " )" & vbCrLf & vbCrLf & "Proceed To Replace Them?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then
                                    LogMessage(IIf(ClassInfo.LevelCode = "V", "VC", "SC ") & _
                                            " L" & Settings.SchoolLevelPrefix & " " & ClassInfo.LevelCode & ". Subj:" & SubjectComboBox.Text & _
                                            ". T:" & TestComboBox.Text & ". A have Already Exist In The Following Classes")
                                    bScan = False
                                End If
                            End If
                        Else
                            MessageBox.Show("One or More Class Must Be Checked !!!", "Answer Key Setup", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

                            LogMessage(IIf(ClassInfo.LevelCode = "V", "VC", "SC") & "One or More Class Must Be Checked !!!")

                            bScan = False
                        End If
                    Else
                        MessageBox.Show("Subj and Test Not Choosen !!!", "ANSWERKEY Setup", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

                        LogMessage(IIf(ClassInfo.LevelCode = "V", "VirtualClass", "std_CLass ") & " Subject and Test Not Choosen !!!")

                        bScan = False
                    End If
                End If
            Else
                ' For any other source, an existing answer key needs explicit Yes before scanning.
                ' The user's answer is logged either way.
                If ScanControl.AnsKeyExist = True Then
                    LogMessage(Format(Now, "dd_MM_yyyy hh:mm:ss") & "  MB:-" & IIf(ClassInfo.LevelCode = "V", "VC", "SC") & " A Exist In Database. Do You Want To Overwrite ?", False)

                    If MessageBox.Show("Answer Key Exist In Database." & vbCrLf & vbCrLf & "Do You Want To Overwrite ?", "Answer Key Setup", MessageBoxButtons.YesNo, _
                                            MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, 0, False) = Windows.Forms.DialogResult.No Then
                        LogMessage("MB:->>No")
                        bScan = False
                    Else
                        LogMessage("MB:->>Yes")
                    End If
                End If
            End If

            ' Lets pending window messages, such as repainting after a closed dialog, be processed
            ' before the scan starts.
            Application.DoEvents()

            If bScan = True Then ScanNow()

        Catch ex As Exception
            LogMessage("-@- frmAnsKey: btnSCAN_Click: EXERROR: ")
            LogMessage("", ex, True)
        End Try

    End Sub

    ''' <summary>
    ''' Only a virtual class writes here. Other sources just set IsFirstRun and show the saved
    ''' message.
    ''' </summary>
    Private Sub btnSAVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Dim AnsKey As String = ""
        Dim nLastcntr As Integer = 0
        ' Year and class come from the first three characters of each combo, as in the Scan
        ' handler.
        Dim nYear As Short = Val(Strings.Left(SubjectComboBox.Text, 3))
        Dim nClass As Short = Val(Strings.Left(TestComboBox.Text, 3))

        Try
            If ClassInfo.Flag = SourceType.VirtualClass Then
                ' Each checked section is saved separately, using the section name from character
                ' 7 of its list item.
                For index As Short = 0 To SectionCheckedList.Items.Count - 1
                    If SectionCheckedList.GetItemChecked(index) = True Then
                        AnsKey = Mid(SectionCheckedList.Items(index), 7).Trim
                        ' The section's current SSID is fetched first, so an existing key is
                        ' rewritten under the same number.
                        nLastcntr = ScanControl.GetSSID(nYear, nClass, AnsKey)
                        If AnsKeyFound(nYear, nClass, AnsKey) Then
                            ' Old rows are deleted before WriteAnsKey runs, so the rewritten key
                            ' does not mix with the previous answers.
                            Dim DeleteCmd As New ADODB.Command
                            DeleteCmd.ActiveConnection = MainDb
                            DeleteCmd.CommandText = "DELETE FROM ANSWERKEY WHERE SSID = ? AND Yr = ? AND StudLevel = ? AND StudClass = ? AND ClassType = 'C'"
                            ' ADO binds these parameters by position, so the append order must
                            ' match the placeholders: SSID, Yr, StudLevel, StudClass. Yr takes the
                            ' numeric value of the subject code.
                            DeleteCmd.Parameters.Append(DeleteCmd.CreateParameter("SSID", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, nLastcntr))
                            DeleteCmd.Parameters.Append(DeleteCmd.CreateParameter("Yr", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, Val(ClassInfo.SubjectCode)))
                            DeleteCmd.Parameters.Append(DeleteCmd.CreateParameter("StudLevel", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 255, ClassInfo.LevelCode))
                            DeleteCmd.Parameters.Append(DeleteCmd.CreateParameter("StudClass", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 255, AnsKey))
                            DeleteCmd.Execute()
                            WriteAnsKey(AnswerListView, nLastcntr, AnsKey, False)
                        Else
                            ' A section without a key gets the next SSID after its highest used
                            ' one, for example 7 becomes 8. Its session entry is saved after the
                            ' answers.
                            nLastcntr = MaxUsedSSID(AnsKey) + 1

                            WriteAnsKey(AnswerListView, nLastcntr, AnsKey, False)

                            SaveSSEntry(ClassInfo.SubjectCode, nLastcntr, ClassInfo.LevelCode, AnsKey, nYear, nClass)
                        End If
                    End If
                Next
                IsFirstRun = True
            Else
                IsFirstRun = True
            End If

            ' The confirmation appears for every source, including ones where nothing was written
            ' above.
            MessageBox.Show(" Answer Key Saved.", "Answer Key Setup", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

            LogMessage(IIf(ClassInfo.LevelCode = "V", "VC", "SC") & " A Saved.")
        Catch ex As Exception
            ' Errors are only logged. The success message is skipped, and sections processed
            ' before the failure stay written.
            LogMessage("-@- frmAnsKey: btnSAVE_Click: EXERROR: ")
            LogMessage("", ex, True)
        End Try

    End Sub
#End Region

End Class
