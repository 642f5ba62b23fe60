Imports System.IO

Partial Public Class AnswerKeyForm
    Inherits System.Windows.Forms.Form

    ' ****************************************************************************
    ' * Sub Name: AssignAnsKey()
    ' * Purpose: Load the answer key of a session and class
    ' *
    ' * Parameters: pSSID, pClass
    ' *
    ' ****************************************************************************
    Public Sub AssignAnsKey(pSSID As Integer, pClass As String)
        Dim lRst As New ADODB.Recordset
        Dim strSQL As String
        Dim i As Int16


        Try
            ' Quotes in text values are doubled so the value stays inside its SQL string literal;
            ' numeric values are put in as they are.
            strSQL = "SELECT * FROM ANSWERKEY WHERE Yr = " & Val(MainModule.ClassInfo.Year) & " AND ClassType = '" & Replace(MainModule.ClassInfo.ClassType, "'", "''") & "' AND SSID = " & pSSID & " AND StudLevel = '" & Replace(MainModule.ClassInfo.StudLevel, "'", "''") & "' AND StudClass = '" & Replace(pClass, "'", "''") & "' ORDER BY QuestionNo"

            ' Every slot up to MaxQuestionsPerForm is reset first, so a key with fewer questions
            ' than the last one loaded does not keep old answers or scores.
            With MainModule.Questions
                For i = 1 To MainModule.Settings.MaxQuestionsPerForm
                    .Ids(i) = 0
                    .ScoreA(i) = 0.0!
                    .ScoreB(i) = 0.0!
                    .ScoreC(i) = 0.0!
                    .ScoreD(i) = 0.0!

                    .LabelList(i) = ""
                    .Keys(i) = ""
                    .Notes(i) = ""
                Next

                .Remark = ""
                .Pages = 0
                .Columns = 0
                .Average = 0.0!
                .Title = ""
                .IsActive = False

                If MainModule.RunQuery(lRst, strSQL) Then
                    Do While lRst.EOF <> True
                        ' QuestionNo is used directly as the array index, so it must lie between 1
                        ' and MaxQuestionsPerForm.
                        i = lRst.Fields("QuestionNo").Value

                        .Ids(i) = i
                        .LabelList(i) = ""

                        If Not IsDBNull(lRst.Fields("Answer").Value) Then .LabelList(i) = lRst.Fields("Answer").Value.Trim()
                        If Not IsDBNull(lRst.Fields("SECID").Value) Then .Keys(i) = lRst.Fields("SECID").Value.Trim()
                        If Not IsDBNull(lRst.Fields("SECName").Value) Then .Notes(i) = lRst.Fields("SECName").Value.Trim()

                        .ScoreA(i) = lRst.Fields("CorrectScore").Value
                        .ScoreB(i) = lRst.Fields("WrongScore").Value
                        .ScoreC(i) = lRst.Fields("MultipleScore").Value
                        .ScoreD(i) = lRst.Fields("BlankScore").Value

                        ' Only questions with an answer add to Average and Columns, so Average is
                        ' the highest possible score. For answers "A", "B" and "" with correct
                        ' scores 2, 2 and 1, Average is 4 and Columns is 2.
                        If .LabelList(i).Trim() <> "" Then
                            .Average += lRst.Fields("CorrectScore").Value
                            .Columns += 1
                        Else
                            ' IsActive becomes True as soon as any question in the key has a blank
                            ' answer.
                            .IsActive = True
                        End If

                        ' The title is taken from the first row only. It uses the time of loading
                        ' when that row has no scan date.
                        If .Title = "" Then
                            If IsDBNull(lRst.Fields("DateScanned").Value) = True Then
                                .Title = Format(Now, "dd/MM/yyyy HH:mm:ss")
                            Else
                                .Title = Format(lRst.Fields("DateScanned").Value, "dd/MM/yyyy HH:mm:ss")
                            End If
                        End If

                        lRst.MoveNext()
                    Loop
                End If

                ' Pages holds the row count. The screen lists entries 1 to Pages by position, so
                ' the questions are expected to be numbered 1 to that count.
                .Pages = lRst.RecordCount
                lRst.Close()
            End With

            lRst = Nothing
        Catch ex As Exception
            Call MainModule.LogMessage("-@- frmAnsKey:  AssignAnsKey: EXERROR ")
            Call MainModule.LogMessage("", ex, True)
        End Try
    End Sub

    ' ****************************************************************************
    ' * Sub Name: LoadClassAnsKey()
    ' * Purpose: Load class current answer key
    ' *
    ' ****************************************************************************
    Private Sub LoadClassAnsKey()
        Try
            If MainModule.Questions.Pages > 0 Then
                With AnswerListView.Items
                    Call .Clear()
                    ' Item i-1 in the list holds question i, because list items start at 0 and the
                    ' arrays start at 1.
                    For i As Int16 = 1 To MainModule.Questions.Pages
                        ' The item text is the section id, so SubItems(0) is that text and the
                        ' added columns start at SubItems(1): note, number, answer, then the four
                        ' scores.
                        .Add(MainModule.Questions.Keys(i))
                        With .Item(i - 1).SubItems
                            .Add(MainModule.Questions.Notes(i))
                            .Add(MainModule.Questions.Ids(i))
                            .Add(MainModule.Questions.LabelList(i))
                            .Add(Format(MainModule.Questions.ScoreA(i), "0.00"))
                            .Add(Format(MainModule.Questions.ScoreB(i), "0.00"))
                            .Add(Format(MainModule.Questions.ScoreC(i), "0.00"))
                            .Add(Format(MainModule.Questions.ScoreD(i), "0.00"))

                            SecondComboBox.Items.Add(i)
                            FirstComboBox.Items.Add(i)
                        End With
                    Next

                    .Item(0).Selected = True
                    .Item(0).Focused = True
                End With

                SecondComboBox.Text = 1
                FirstComboBox.Text = 1

                ' Highlight
                With AnswerListView.FocusedItem
                    ' SubItems(3) is the answer, and 4 to 7 are the correct, wrong, multiple and
                    ' blank scores.
                    NameTextBox.Text = .SubItems(3).Text
                    AnswerTextBox.Text = .SubItems(4).Text
                    WrongTextBox.Text = .SubItems(5).Text
                    MTextBox.Text = .SubItems(6).Text
                    BTextBox.Text = .SubItems(7).Text
                End With

                CheckLabel.Text = "Maximum Score : " & MainModule.Questions.Average
                OptionCheck.Checked = MainModule.Questions.IsActive

                If AnswerListView.Items.Count > 0 Then
                    ' Sections Summary
                    SectionGroup.Visible = True
                    Me.Height = SectionGroup.Bottom + SectionGroup.Height + 20

                    Dim pNoOfSections As Integer = 0
                    ' Each combo and label text starts with its number. Val of the first three
                    ' characters reads it, so "7 - x" gives 7.
                    pNoOfSections = MainModule.ScanControl.GetTotSection(Val(Microsoft.VisualBasic.Left(ThirdLabel.Text, 3)), Val(MainModule.ClassInfo.Year), MainModule.ClassInfo.StudLevel, MainModule.ClassInfo.StudClass, Val(Microsoft.VisualBasic.Mid(SubjectComboBox.Text, 1, 3)), Val(Microsoft.VisualBasic.Mid(TestComboBox.Text, 1, 3)), MainModule.ClassInfo.ClassType)
                    ScoreLabel.Text = "Total Section : " & pNoOfSections

                    ' baseLeft and baseTop hold the widths to restore for the section id and name
                    ' columns. A width of 0 hides these columns when the session has no sections.
                    If pNoOfSections > 0 Then
                        AnswerListView.Columns(0).Width = baseLeft
                        AnswerListView.Columns(1).Width = baseTop
                        SectionScoreCheck.Checked = True
                    Else
                        SectionScoreCheck.Checked = False
                        AnswerListView.Columns(0).Width = 0
                        AnswerListView.Columns(1).Width = 0
                    End If
                Else
                    ' Sections Summary
                    SectionGroup.Visible = False
                    Me.Height = 646

                    AnswerListView.Columns(0).Width = 0
                    AnswerListView.Columns(1).Width = 0
                End If
            End If

        Catch ex As Exception
            Call MainModule.LogMessage("-@- frmAnsKey:  LoadClassAnsKey(): EXERROR ")
            Call MainModule.LogMessage("", ex, True)
        End Try
    End Sub


    ' ****************************************************************************
    ' * Sub Name: LoadSectionNoAndName()
    ' *
    ' ****************************************************************************
    Private Sub LoadSectionNoAndName()
        Dim lRst As New ADODB.Recordset
        Dim strSQL As String = ""
        Dim strSectionId() As String
        Dim strSectionName() As String
        Dim pSubject As Int16 = Val(Microsoft.VisualBasic.Left(SubjectComboBox.Text, 3))
        Dim pTest As Int16 = Val(Microsoft.VisualBasic.Left(TestComboBox.Text, 3))
        Dim pCtr As Int16
        Dim pSSID As Integer


        Try
            pSSID = Val(Microsoft.VisualBasic.Left(ThirdLabel.Text, 3))

            With ScanListView.Items
                Call .Clear()

                Me.currentSession = New ListViewColumnSorter
                Me.ScanListView.ListViewItemSorter = Me.currentSession

                ' Class type "C" filters by class, subject and test. "S" filters by level only,
                ' and any other type by session only.
                If MainModule.ClassInfo.ClassType = "C" Then
                    strSQL = "SELECT * FROM TSESSION WHERE Yr = " & Val(MainModule.ClassInfo.Year) & " AND ClassType = '" & Replace(MainModule.ClassInfo.ClassType, "'", "''") & "' AND StudLevel = '" & Replace(MainModule.ClassInfo.StudLevel, "'", "''") & "' AND SSID = " & pSSID & " AND StudClass = '" & Replace(MainModule.ClassInfo.StudClass, "'", "''") & "' AND Subject = '" & pSubject & "' AND Test = '" & pTest & "' "
                ElseIf MainModule.ClassInfo.ClassType = "S" Then
                    strSQL = "SELECT * FROM TSESSION WHERE Yr = " & Val(MainModule.ClassInfo.Year) & " AND ClassType = '" & Replace(MainModule.ClassInfo.ClassType, "'", "''") & "' AND StudLevel = '" & Replace(MainModule.ClassInfo.StudLevel, "'", "''") & "' AND SSID = " & pSSID
                Else
                    strSQL = "SELECT * FROM TSESSION WHERE Yr = " & Val(MainModule.ClassInfo.Year) & " AND ClassType = '" & Replace(MainModule.ClassInfo.ClassType, "'", "''") & "' AND SSID = " & pSSID
                End If

                ' Every branch that does not stop the loop must call MoveNext, or the loop never
                ' ends.
                If MainModule.RunQuery(lRst, strSQL) Then
                    Do While lRst.EOF <> True
                        If IsDBNull(lRst.Fields("SECID").Value) Then
                            Call lRst.MoveNext()
                        Else
                            If lRst.Fields("SECID").Value <> "" Then
                                ' SECID and SECName are lists split on "|".
                                strSectionId = Split(lRst.Fields("SECID").Value, "|", -1, CompareMethod.Text)

                                If IsDBNull(lRst.Fields("SECName").Value) = False Then
                                    If lRst.Fields("SECName").Value <> "" Then
                                        strSectionName = Split(lRst.Fields("SECName").Value, "|", -1, CompareMethod.Text)

                                        ' Stopping at Length - 2 skips the last part, which is
                                        ' empty when the text ends in "|". "1|2|" gives two
                                        ' sections. SECName must have at least as many parts as
                                        ' SECID.
                                        For pCtr = 0 To strSectionId.Length - 2
                                            .Add(strSectionId(pCtr))
                                            ' Items are reached by pCtr, which lines up only
                                            ' because the list was cleared before this loop.
                                            With .Item(pCtr).SubItems
                                                .Add(strSectionName(pCtr))
                                            End With
                                        Next

                                        If .Count > 0 Then
                                            Me.currentSession.SortColumn = 0
                                            ' Set the sort order to ascending by default.
                                            Me.currentSession.Order = SortOrder.Ascending
                                            ' Perform the sort with these new sort options.
                                            Call Me.ScanListView.Sort()

                                            .Item(0).Selected = True
                                            .Item(0).Focused = True
                                        End If

                                        ' Only the first row that has both a section id and a
                                        ' section name is used.
                                        Exit Do
                                    Else
                                        Call lRst.MoveNext()
                                    End If
                                Else
                                    Call lRst.MoveNext()
                                End If
                            Else
                                Call lRst.MoveNext()
                            End If
                        End If
                    Loop
                End If
            End With

            lRst.Close()
            lRst = Nothing
        Catch ex As Exception
            Call MainModule.LogMessage("-@- frmAnsKey:  LoadSectionNoAndName(): EXERROR ")
            Call MainModule.LogMessage("", ex, True)
        End Try


    End Sub


    ' ****************************************************************************
    ' * Sub Name: LoadAssignedSections()
    ' * Purpose: List of sections assigned on the answer key
    ' *
    ' ****************************************************************************
    Private Sub LoadAssignedSections()
        Try
            With ResultListView.Items
                Call .Clear()

                ' Each row pairs a question number (SubItems(2)) with its section id (the item
                ' text).
                For i As Int16 = 0 To AnswerListView.Items.Count - 1
                    .Add(AnswerListView.Items(i).SubItems(2).Text)
                    .Item(i).SubItems.Add(AnswerListView.Items(i).Text)
                Next
            End With

        Catch ex As Exception
            Call MainModule.LogMessage("-@- frmAnsKey:  LoadAssignedSections(): EXERROR ")
            Call MainModule.LogMessage("", ex, True)
        End Try
    End Sub


    ' ****************************************************************************
    ' * Sub Name: lvwANSKEY_MouseDoubleClick()
    ' * Purpose: Show the scanned image of the answer key.
    ' *
    ' * Parameters: sender, e
    ' *
    ' ****************************************************************************
    Private Sub lvwANSKEY_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles AnswerListView.MouseDoubleClick
        Dim pTempOMRFolderPath As String = MainModule.Settings.ImageFolder
        Dim pTempFolderPath As String = MainModule.ClassInfo.TempFolder
        Dim fInfo As FileInfo

        Try
            ' Image Name
            If MainModule.Questions.Remark.Trim() <> "" Then
                fInfo = New FileInfo(MainModule.Questions.Remark.Trim())
                If Not fInfo Is Nothing Then
                    ' ImageFolder, TempFolder and FileNames are shared settings. They are pointed
                    ' at the key image only while the viewer is open, and the Finally block puts
                    ' them back.
                    MainModule.Settings.ImageFolder = MainModule.EnsureTrailingSlash(fInfo.DirectoryName)
                    MainModule.ClassInfo.TempFolder = ""
                    MainModule.ClassInfo.FileNames(0) = fInfo.Name
                    MainModule.ClassInfo.FileNames(1) = ""

                    AppForms.Forms.ImageViewer.ShowDialog(Me)
                End If
            Else
                Call MessageBox.Show("Image file path is blank.")
                Call MainModule.LogMessage("Image file path is blank.")
            End If
        Catch ex As Exception
            Call MessageBox.Show(ex.Message)
            Call MainModule.LogMessage("-@- lvwA_MouseDoubleClick", ex, True)
        Finally
            ' The viewer is disposed and cleared even when no image was shown or an error
            ' occurred.
            AppForms.Forms.ImageViewer.Dispose()
            AppForms.Forms.ImageViewer = Nothing

            MainModule.Settings.ImageFolder = pTempOMRFolderPath
            MainModule.ClassInfo.TempFolder = pTempFolderPath
            MainModule.ClassInfo.FileNames(0) = ""
            MainModule.ClassInfo.FileNames(1) = ""
        End Try

    End Sub


    ' ****************************************************************************
    ' * Sub Name: btnViewScan_Click()
    ' *
    ' * Parameters: sender, e
    ' *
    ' ****************************************************************************
    Private Sub btnViewScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewScanButton.Click
        Dim fInfo As FileInfo
        Dim pTempFolderPath As String

        Try
            ' Only the "Document - Scan" and "Document - Import" models open a folder; any other
            ' model does nothing. Errors are only logged.
            If MainModule.Settings.ScannerModel.Trim = "Document - Scan" Then
                fInfo = New FileInfo(MainModule.Settings.ScanFilePath)
                ' The folder is "<FormName>_files" next to the scan file. With ScanFilePath
                ' "C:\Scan\a.pdf" and FormName "Key", this opens "C:\Scan\Key_files\".
                pTempFolderPath = MainModule.EnsureTrailingSlash(fInfo.DirectoryName) & MainModule.Settings.FormName.Trim() & "_files\"
                Call System.Diagnostics.Process.Start("explorer.exe", pTempFolderPath)
            ElseIf MainModule.Settings.ScannerModel.Trim = "Document - Import" Then
                Call System.Diagnostics.Process.Start("explorer.exe", MainModule.Settings.ImportPath)
            End If
        Catch ex As Exception
            Call MainModule.LogMessage("-@- btnViewScan~ ", ex, True)
        End Try

    End Sub

End Class
