Imports System.IO

''' <summary>
''' Form for setting up one session's answer key. It loads the key and the class/band mappings from
''' the database into a ListView and two grids, and lets the user edit answers and weights per
''' question range. A new key can come from a file import, a document scan or the scanning manager's
''' events. On close, everything is written back to ANSWERKEY and TSESSION. The shared IsFirstRun
''' flag marks unsaved edits: handlers set it to True, and the close path saves only when it is
''' True.
''' </summary>
Public Class AnswerKeyForm4
    ''' <summary>
    ''' Sorter attached to SectionListView in LoadSectionNoAndName so that the section list can be
    ''' sorted ascending by section id.
    ''' </summary>
    Private itemComparer As ListViewColumnSorter
    Private Const cblnCHECKED As Boolean = True
    Private Const cblnUNCHECKED As Boolean = False
    Private bFORMLOADING As Boolean = False
    ''' <summary>
    ''' Does the scanner initialisation and the blocking Scan call on the hardware scanner path of
    ''' ScanNow.
    ''' </summary>
    Private vflVALIDATE As ScannerConfigMapper = New ScannerConfigMapper
    ''' <summary>
    ''' Parses the OMR record that the XPrint event hands over and validates it as an answer key.
    ''' </summary>
    Private acsAnsKey As OmrFormProcessor = New OmrFormProcessor
    ''' <summary>
    ''' Declared WithEvents so that XPrint, OnDocComplete and SessionComplete reach this form. It is
    ''' created in Load and released in FormClosed.
    ''' </summary>
    Private WithEvents myScanningManager As ScanToolsPlusLink.ScanningManager
    ''' <summary>
    ''' ClassInfo.ClassSuffix split on "_"; only the first element is used, to build strSTATE.
    ''' </summary>
    Private strFIELDS() As String
    Private strSESSIONLEVEL As String
    ''' <summary>
    ''' First "_" field split on "-". Element 0 is the session id used when saving and deleting,
    ''' e.g. a suffix "12-A_X" gives strFIELDS(0) "12-A" and strSTATE(0) "12".
    ''' </summary>
    Private strSTATE() As String
    Private intSSID As Short
    Private intSCHOOLYEAR As Short
    Private strSTUDLEVEL As String
    Private strSTUDCLASS As String
    ''' <summary>
    ''' Designer widths of the section id and section name columns, kept so they can be restored
    ''' after being set to 0 to hide sections.
    ''' </summary>
    Private myMaxWidth As Short
    Private mySSIDWidth As Short
    ''' <summary>
    ''' Import/scan processor, created fresh for each import or document scan in ScanNow.
    ''' </summary>
    Private WithEvents strdioIMPORT As OmrProcessor

    ''' <summary>
    ''' Closing the form ends the scanning manager session before the references are dropped, so the
    ''' link isn't left running after the form goes away.
    ''' </summary>
    Private Sub frmSAnsKey_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Kill ScanToolsPlus Link connection
        myScanningManager.Quit()
        myScanningManager = Nothing
        vflVALIDATE = Nothing
        acsAnsKey = Nothing
        ' Then dispose this form
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Load order matters: the class grid is filled before the band grid (bands appear only when
    ''' classes exist), and both are filled before LoadSLVAnsKey maps the stored names into them.
    ''' IsFirstRun is then cleared so that loading is not treated as an edit.
    ''' </summary>
    Private Sub frmSAnsKey_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intScreen As Integer = Settings.Retries
        myScanningManager = New ScanToolsPlusLink.ScanningManager
        ' Set application licensee name and key
        myScanningManager.License = Settings.ProductKey

        LogMessage("EA~ >>Year:" & ClassInfo.SubjectCode & " L:" & ClassInfo.LevelCode & " " & ClassInfo.ClassSuffix)
        FromQuestionComboBox.DropDownStyle = ComboBoxStyle.DropDownList
        ToQuestionComboBox.DropDownStyle = ComboBoxStyle.DropDownList

        ' Questions.Subject collects validation errors from a scan. It is cleared here so that
        ' errors from an earlier form don't cause the next scan to be rejected.
        Questions.Subject = ""

        ' Reads the Title already held in Questions at load time, before LoadSLVAnsKey refills
        ' Questions.
        If Questions.Title <> "" Then Me.Text = Me.Text & "   ( Timestamp : " & Questions.Title & " )"

        SessionLabel.Text = ClassInfo.ClassSuffix

        ' The session id is taken from the first "_" field and its first "-" part; see strSTATE.
        strFIELDS = SessionLabel.Text.Trim.Split("_"c)
        strSTATE = strFIELDS(0).Split("-"c)
        strSESSIONLEVEL = ClassInfo.LevelCode
        SectionScoreCheckBox.Checked = False
        SectionScoreButton.Visible = False
        SectionLabel.Visible = False
        SectionGroup.Visible = False
        ' 635 is the collapsed form height used while the section group is hidden.
        Me.Height = 635
        ' Captured before LoadSLVAnsKey can zero these widths, so the real widths can be restored
        ' later.
        myMaxWidth = AnswerKeyListView.Columns(0).Width
        mySSIDWidth = AnswerKeyListView.Columns(1).Width
        PopulateClasses1(sender, e)

        PopulateBand(sender, e)

        LoadCBList()
        LoadSLVAnsKey()
        ' Loading sets grid values that fire change handlers. Clearing the flag here means the
        ' form starts with no pending changes, and the band renumbering in
        ' dgvBand_CellValueChanged stays off until the user interacts.
        IsFirstRun = False

        If Settings.BatchDebug = True Then CsvLineTextBox.Visible = True Else CsvLineTextBox.Visible = False
        ' Picks the View Scan font size from Settings.Retries: 101 to 139 gives 9pt, 140 to 154
        ' gives 8pt, 155 and above gives 7pt, and anything below 101 gives 11pt.
        If intScreen >= 101 And intScreen < 140 Then ' For 13 Inches Wide Screen
            ViewScanButton.Font = New Font("Calibri", 9, FontStyle.Bold)
        ElseIf intScreen >= 140 And intScreen < 155 Then ' For 14 Inches Wide Screen
            ViewScanButton.Font = New Font("Calibri", 8, FontStyle.Bold)
        ElseIf intScreen >= 155 Then ' For 15 and 16 Inches Wide Screen
            ViewScanButton.Font = New Font("Calibri", 7, FontStyle.Bold)
        Else
            ViewScanButton.Font = New Font("Calibri", 11, FontStyle.Bold)
        End If

        ' The View Scan button only makes sense in the two document modes, where ScanNow leaves
        ' files in a folder that btnViewScan_Click can open.
        If (Settings.ScannerModel.Trim = "Document - Scan") Or (Settings.ScannerModel.Trim = "Document - Import") Then

            ViewScanButton.Visible = True
            ViewScanButton.Enabled = True

            If EnablePdf = "True" Then
                ViewScanButton.Text = "View Scan"
            Else
                ViewScanButton.Text = "View Scan"
            End If
        Else
            ViewScanButton.Visible = False
            ViewScanButton.Enabled = False
            ViewScanButton.Text = "View Scan"
        End If

        If Settings.AnsKeyEditFlag = True Then
            AnswerTextBox.Enabled = True
            SetAnswerButton.Enabled = True
        Else
            If AnswerKeyListView.Items.Count > 0 Then
                AnswerTextBox.Enabled = True
                SetAnswerButton.Enabled = True
            Else
                AnswerTextBox.Enabled = True
                SetAnswerButton.Enabled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fills the form from the database in two stages. First it reads the TSESSION row for this
    ''' year/SSID/level into the subject and test combos and the class and band grids. Then it has
    ''' Questions filled from ANSWERKEY and rebuilds the answer list, the question range combos, the
    ''' input boxes and the section display from Questions.
    ''' </summary>
    Private Sub LoadSLVAnsKey()
        Dim strFieldName As String
        Dim rs As New ADODB.Recordset
        Dim strSQL As String

        strSQL = "SELECT * FROM TSESSION WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = 'S'" & " AND SSID = " & ClassInfo.SSID & " AND StudLevel = '" & ClassInfo.LevelCode & "' "
        If RunQuery(rs, strSQL) Then
            While rs.EOF = False

                If rs.Fields("Subject").Value.ToString <> "" Then
                    ' Shows the code as three digits plus its description, e.g. subject 7 becomes
                    ' "007 - " followed by the name. Later code reads the first three characters
                    ' back with Val.
                    SubjectComboBox.Text = Format(Val(rs.Fields("Subject").Value), "000") _
                    & " - " & ScanControl.CodeName(1, CInt(rs.Fields("Subject").Value))
                End If
                If rs.Fields("Test").Value.ToString <> "" Then
                    TestComboBox.Text = Format(Val(rs.Fields("Test").Value), "000") _
                    & " - " & ScanControl.CodeName(2, CInt(rs.Fields("Test").Value))
                End If

                ' For each class row, searches slots C1 to C20 for a stored class name equal to
                ' the row's name. The slot number becomes the mapping: in the document modes slot
                ' 3 shows as Chr(3 + 64) = "C", otherwise as "3".
                For intROW As Short = 0 To ClassDataGrid.Rows.Count - 1
                    For s As Short = 1 To 20
                        strFieldName = ""
                        strFieldName = "C" & s
                        If rs.Fields(strFieldName).Value.ToString <> "" Then
                            If ClassDataGrid.Item(0, intROW).Value = rs.Fields(strFieldName).Value.ToString Then
                                If Settings.ScannerModel.Trim = "Document - Import" Or Settings.ScannerModel.Trim = "Document - Scanner" Then
                                    ClassDataGrid.Item(1, intROW).Value = Chr(s + 64).ToString
                                Else
                                    ClassDataGrid.Item(1, intROW).Value = s.ToString
                                End If
                            End If
                        End If
                    Next
                Next
                ' FOR TSESSION BAND
                For intROW As Short = 0 To BandDataGrid.Rows.Count - 1
                    strFieldName = ""
                    strFieldName = "B" & CInt(intROW + 1)
                    If rs.Fields(strFieldName).Value.ToString <> "" Then
                        If BandDataGrid.Item(0, intROW).Value.ToString <> rs.Fields(strFieldName).Value Then
                            BandDataGrid.Item(0, intROW).Value = rs.Fields(strFieldName).Value
                            BandDataGrid.Item(1, intROW).Value = CInt(intROW + 1)
                        End If
                    Else
                        BandDataGrid.Item(0, intROW).Value = ""
                        BandDataGrid.Item(1, intROW).Value = ""
                    End If
                Next
                ' END DISPLAY FOR TSESSION BAND

                rs.MoveNext()
            End While
        End If

        rs.Close()
        rs = Nothing
        ' Fills Questions from ANSWERKEY. The list below is built only from that result.
        ScanControl.dBAssignAnsKey()
        If Questions.Pages > 0 Then
            ' Column layout of AnswerKeyListView, relied on by every other method: 0 section id, 1
            ' section name, 2 question number, 3 answer, 4 correct weight, 5 wrong, 6 multiple, 7
            ' blank.
            With AnswerKeyListView.Items
                .Clear()

                For s As Short = 1 To Questions.Pages
                    .Add(Questions.Keys(s))
                    With .Item(s - 1).SubItems
                        .Add(Questions.Notes(s))
                        .Add(CStr(Questions.Ids(s)))
                        .Add(Questions.LabelList(s))
                        .Add(Format(Questions.ScoreA(s), "0.00"))
                        .Add(Format(Questions.ScoreB(s), "0.00"))
                        .Add(Format(Questions.ScoreC(s), "0.00"))
                        .Add(Format(Questions.ScoreD(s), "0.00"))
                    End With
                    ' Both range combos hold list positions 1..Pages. The Set buttons use them as
                    ' 1-based indexes into the list (item i-1).
                    FromQuestionComboBox.Items.Add(s)
                    ToQuestionComboBox.Items.Add(s)
                Next
            End With
            If AnswerKeyListView.Items.Count > 0 Then
                AnswerKeyListView.Items.Item(0).Selected = True
                AnswerKeyListView.Items.Item(0).Focused = True
            End If
            FromQuestionComboBox.Text = 1
            ToQuestionComboBox.Text = 1

            With AnswerKeyListView.FocusedItem
                AnswerTextBox.Text = .SubItems(3).Text
                CorrectTextBox.Text = .SubItems(4).Text
                WrongTextBox.Text = .SubItems(5).Text
                MultipleTextBox.Text = .SubItems(6).Text
                BlankTextBox.Text = .SubItems(7).Text
            End With

            MaxScoreLabel.Text = "Maximum Score : " & Questions.Average
            BypassBlankCheckBox.Checked = Questions.IsActive
            If AnswerKeyListView.Items.Count > 0 Then
                SectionGroup.Visible = True
                ' Expanded height reaches below the section group plus a 20-pixel margin.
                Me.Height = SectionGroup.Bottom + SectionGroup.Height + 20
                Dim tot As Integer = 0
                ' The first argument is Val of the first three characters of SessionLabel, e.g.
                ' "012-A_X" gives 12. Subject and test come from the first three characters of
                ' each combo.
                tot = ScanControl.GetTotSection(CShort(Val(Strings.Left(SessionLabel.Text, 3))), CShort(Val(ClassInfo.SubjectCode)), ClassInfo.LevelCode, ClassInfo.StdSuffix, CShort(Val(Mid(SubjectComboBox.Text, 1, 3))), CShort(Val(Mid(TestComboBox.Text, 1, 3))), ClassInfo.ClassType)
                SectionLabel.Text = "Total Section : " & tot
                ' With stored sections, the section columns get their saved widths back and the
                ' section lists are loaded. Setting the checkbox to False below fires
                ' chkSectionScore_CheckedChanged.
                If tot > 0 Then
                    AnswerKeyListView.Columns(0).Width = myMaxWidth
                    AnswerKeyListView.Columns(1).Width = mySSIDWidth
                    SectionScoreCheckBox.Checked = True
                    LoadSectionNoAndName()
                    If SectionListView.Items.Count > 0 Then
                        LoadAssignedSections()
                    End If
                Else
                    SectionScoreCheckBox.Checked = False
                    AnswerKeyListView.Columns(0).Width = 0
                    AnswerKeyListView.Columns(1).Width = 0
                End If
            Else
                SectionGroup.Visible = False
                Me.Height = 635
                AnswerKeyListView.Columns(0).Width = 0
                AnswerKeyListView.Columns(1).Width = 0
            End If
        End If

        ' When the session has no stored key, each band row falls back to "BAND n" mapped to n, so
        ' a fresh setup starts with eight consecutive bands.
        If AnswerKeyListView.Items.Count = 0 Then
            If ClassDataGrid.Rows.Count > 0 Then
                For i As Short = 0 To BandDataGrid.Rows.Count - 1
                    BandDataGrid.Item(0, i).Value = "BAND " & (i + 1).ToString

                    BandDataGrid.Item(1, i).Value = (i + 1).ToString
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the session's ANSWERKEY rows into the Questions arrays, indexed by QuestionNo. It
    ''' first resets slots 1..MaxQuestionsPerForm and the totals. Then per row it copies answer,
    ''' section id/name and the four weights. Average sums correct weights of answered questions,
    ''' Columns counts them, and IsActive turns True if any answer is blank. Example: answers "A",
    ''' "", "C" with correct weights 1, 1, 2 give Average 3, Columns 2, IsActive True.
    ''' </summary>
    Private Sub dBAssignAnsKey()
        Dim rs As New ADODB.Recordset
        Dim xIn As Short
        Dim strSQL As String

        ' ORDER BY QuestionNo makes the first row, whose DateScanned sets Title, the
        ' lowest-numbered question.
        strSQL = "SELECT * FROM ANSWERKEY WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = 'S'" & " AND SSID = " & ClassInfo.SSID & " AND StudLevel = '" & strSESSIONLEVEL & "' ORDER BY QuestionNo"

        With Questions
            For xIn = 1 To Settings.MaxQuestionsPerForm
                .Ids(xIn) = 0
                .ScoreA(xIn) = 0
                .ScoreB(xIn) = 0
                .ScoreC(xIn) = 0
                .ScoreD(xIn) = 0
                .LabelList(xIn) = ""
                .Keys(xIn) = ""
                .Notes(xIn) = ""
            Next xIn

            .Pages = 0
            .Columns = 0
            .Average = 0
            .Title = ""
            .IsActive = False
            .Remark = ""
            If RunQuery(rs, strSQL) Then
                Dim k As Integer = 1
                While rs.EOF = False
                    ' Scan Image file which without any data is only scanned once
                    ' which is only valid for page 1
                    If k = 1 And rs.Fields("FormPg1").Value.ToString.Trim <> "" Then
                        .Remark = rs.Fields("FormPg1").Value.ToString
                        k = k + 1
                    End If

                    ' QuestionNo is used directly as an array index, so stored question numbers
                    ' must lie within 1..MaxQuestionsPerForm.
                    xIn = CShort(rs.Fields("QuestionNo").Value)
                    .Ids(xIn) = xIn
                    .LabelList(xIn) = ""
                    If Not IsDBNull(rs.Fields("Answer").Value) Then
                        .LabelList(xIn) = Trim(rs.Fields("Answer").Value)
                    End If
                    If Not IsDBNull(rs.Fields("SECID").Value) Then
                        .Keys(xIn) = Trim(rs.Fields("SECID").Value)
                    End If
                    If Not IsDBNull(rs.Fields("SECName").Value) Then
                        .Notes(xIn) = Trim(rs.Fields("SECName").Value)
                    End If
                    .ScoreA(xIn) = rs.Fields("CorrectScore").Value
                    .ScoreB(xIn) = rs.Fields("WrongScore").Value
                    .ScoreC(xIn) = rs.Fields("MultipleScore").Value
                    .ScoreD(xIn) = rs.Fields("BlankScore").Value
                    If .LabelList(xIn).Trim <> "" Then
                        .Average = .Average + rs.Fields("CorrectScore").Value
                        .Columns = .Columns + 1
                    Else
                        .IsActive = True
                    End If
                    If .Title = "" Then
                        If IsDBNull(rs.Fields("DateScanned").Value) Then
                            ' If the stored date is NULL, the current time is shown instead, in
                            ' the same dd/MM/yyyy HH:mm:ss form.
                            .Title = Format(Now, "dd/MM/yyyy HH:mm:ss")
                        Else
                            .Title = Format(rs.Fields("DateScanned").Value, "dd/MM/yyyy HH:mm:ss")
                        End If
                    End If
                    rs.MoveNext()
                End While
            End If
            ' Pages is the recordset's row count, not the highest question number.
            .Pages = rs.RecordCount

            rs.Close()
            rs = Nothing

        End With
    End Sub

    ''' <summary>
    ''' Adds one class row per distinct StudClass for this year/level/SSID, shown as "CLASS " plus
    ''' the class. It then gives each row a default mapping by position: "A", "B", ... in the
    ''' document modes, "1", "2", ... otherwise.
    ''' </summary>
    Private Sub PopulateClasses1(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim rs As New ADODB.Recordset
        Dim strSQL As String

        strSQL = "SELECT DISTINCT StudClass FROM STUDLIST WHERE Yr = " & ClassInfo.SubjectCode & " AND StudLevel = '" & ClassInfo.LevelCode & "' AND ClassType ='S'" _
        & " AND SSID = " & ClassInfo.SSID

        If RunQuery(rs, strSQL) Then
            LogMessage("+ frmSAnskey: PopulateClasses1: Year: " & ClassInfo.SubjectCode & "  Level:  " & ClassInfo.LevelCode & " SSID: " & ClassInfo.SSID)
            Dim rowIndex As Integer
            While Not rs.EOF
                rowIndex = ClassDataGrid.Rows.Add
                ClassDataGrid.Rows(rowIndex).Cells(0).Value = "CLASS " & rs.Fields("StudClass").Value
                ' In the document modes the mapping cell becomes a combo of the letters A to T
                ' (Chr(65) to Chr(84)), matching the 20 C slots in TSESSION.
                If Settings.ScannerModel.Trim = "Document - Import" Or Settings.ScannerModel.Trim = "Document - Scanner" Then
                    Dim cmb As DataGridViewComboBoxCell = New DataGridViewComboBoxCell
                    For i As Integer = 0 To 19
                        cmb.Items.Add(Chr(i + 65).ToString)
                    Next
                    ClassDataGrid.Item(1, rowIndex) = cmb
                End If
                rs.MoveNext()
            End While

            rs.Close()

            ' Default mapping by row position, e.g. the third row gets "C" or "3". LoadSLVAnsKey
            ' may overwrite it from stored data.
            For i As Short = 0 To ClassDataGrid.Rows.Count - 1
                If Settings.ScannerModel.Trim = "Document - Import" Or Settings.ScannerModel.Trim = "Document - Scanner" Then
                    ClassDataGrid.Item(1, i).Value = Chr(i + 65).ToString
                Else
                    ClassDataGrid.Item(1, i).Value = (i + 1).ToString
                End If
            Next
        End If
        rs = Nothing
    End Sub

    ''' <summary>
    ''' Creates the fixed eight band rows "BAND 1" to "BAND 8", mapped 1 to 8, but only when the
    ''' class grid has rows.
    ''' </summary>
    Private Sub PopulateBand(ByVal sender As Object, ByVal e As System.EventArgs)
        If ClassDataGrid.Rows.Count > 0 Then
            Dim rowIndex As Integer
            For i As Short = 1 To 8
                rowIndex = BandDataGrid.Rows.Add
                BandDataGrid.Rows(rowIndex).Cells(0).Value = "BAND " & i
            Next
            For i As Short = 0 To BandDataGrid.Rows.Count - 1
                BandDataGrid.Item(1, i).Value = (i + 1).ToString
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns True when RunQuery finds any ANSWERKEY row for this year and level with the SSID
    ''' taken from strSTATE(0).
    ''' </summary>
    Private Function AnsKeyFound(ByVal pCLASS As String) As Boolean
        Dim rs As New ADODB.Recordset
        Dim strSQL As String

        AnsKeyFound = False

        Dim indexClass As Integer = CInt(strSTATE(0))
        strSQL = "SELECT SSID FROM ANSWERKEY WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND StudLevel = '" & ClassInfo.LevelCode & "'" _
        & " AND ClassType = 'S' AND SSID = " & CStr(indexClass)
        If RunQuery(rs, strSQL) Then AnsKeyFound = True

        rs.Close()
        rs = Nothing

    End Function

    ''' <summary>
    ''' Same check as AnsKeyFound, but keyed by ClassInfo.SSID.
    ''' </summary>
    Private Function AnsKeyExist() As Boolean
        Dim rs As New ADODB.Recordset
        Dim strSQL As String

        AnsKeyExist = False

        strSQL = "SELECT * FROM ANSWERKEY WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND StudLevel = '" & ClassInfo.LevelCode & "'" _
        & " AND ClassType = 'S' AND SSID = " & ClassInfo.SSID
        If RunQuery(rs, strSQL) Then AnsKeyExist = True

        rs.Close()
        rs = Nothing

    End Function

    ''' <summary>
    ''' Writes cblnCHECKED into column 0 and each row's 1-based position into column 2.
    ''' </summary>
    Private Sub btnCHECKEDALL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAllButton.Click
        ' check all class
        For c As Short = 0 To ClassDataGrid.Rows.Count - 1
            ClassDataGrid.Item(0, c).Value = cblnCHECKED
            ClassDataGrid.Item(2, c).Value = (c + 1).ToString
        Next
    End Sub

    Private Sub btnUNCHECKEDALL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UncheckAllButton.Click
        For c As Short = 0 To ClassDataGrid.Rows.Count - 1
            ClassDataGrid.Item(0, c).Value = cblnUNCHECKED
            ClassDataGrid.Item(2, c).Value = ""
        Next
    End Sub

    ''' <summary>
    ''' Remembers the mapping value before the user changes it, so dgvClass_CellMouseLeave can
    ''' restore it if the new choice duplicates another row. Any click marks the form as changed.
    ''' </summary>
    Private Sub dgvClass_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles ClassDataGrid.CellMouseClick
        If e.ColumnIndex = 1 And e.RowIndex >= 0 Then
            ClassMapTextBox.Text = ""
            Dim box As DataGridViewComboBoxCell = Me.ClassDataGrid.Item(e.ColumnIndex, e.RowIndex)
            ClassMapTextBox.Text = box.Value
        End If
        IsFirstRun = True
    End Sub

    ''' <summary>
    ''' Mappings must be unique. If the value just chosen equals another row's mapping, the user is
    ''' warned and the cell is put back to the value saved on click.
    ''' </summary>
    Private Sub dgvClass_CellMouseLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ClassDataGrid.CellMouseLeave
        If e.ColumnIndex = 1 And e.RowIndex >= 0 Then
            Dim box As DataGridViewComboBoxCell = Me.ClassDataGrid.Item(e.ColumnIndex, e.RowIndex)
            If box.Value <> "" Then
                For x As Short = 0 To ClassDataGrid.Rows.Count - 1
                    If x <> e.RowIndex Then
                        If box.Value = ClassDataGrid.Item(1, x).Value Then
                            MessageBox.Show("Class Mapping " & box.Value & " Have Already Exist !!", "Answer Key Setup", _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            LogMessage("MB:-Class Mapping " & box.Value & " Have Already Exist !!")
                            box.Value = ClassMapTextBox.Text
                            ClassDataGrid.RefreshEdit()
                        End If
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' A combo cell only counts as changed when it is committed. Committing on every dirty change
    ''' makes the new value visible at once to the leave check and to validation.
    ''' </summary>
    Private Sub dgvClass_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClassDataGrid.CurrentCellDirtyStateChanged
        If ClassDataGrid.IsCurrentCellDirty = True Then
            ClassDataGrid.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' Same immediate commit for the band grid, so dgvBand_CellValueChanged runs as soon as a name
    ''' is edited.
    ''' </summary>
    Private Sub dgvBand_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BandDataGrid.CurrentCellDirtyStateChanged
        If BandDataGrid.IsCurrentCellDirty = True Then
            BandDataGrid.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' Saves the band mapping before editing for the duplicate check in dgvBand_CellMouseLeave.
    ''' </summary>
    Private Sub dgvBand_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles BandDataGrid.CellMouseClick
        If e.ColumnIndex = 1 And e.RowIndex >= 0 Then
            BandMapTextBox.Text = ""
            Dim box As DataGridViewComboBoxCell = Me.BandDataGrid.Item(e.ColumnIndex, e.RowIndex)
            BandMapTextBox.Text = box.Value
        End If
        IsFirstRun = True
    End Sub

    ''' <summary>
    ''' Rejects a band mapping already used by another row and restores the value saved on click.
    ''' </summary>
    Private Sub dgvBand_CellMouseLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles BandDataGrid.CellMouseLeave
        If e.ColumnIndex = 1 And e.RowIndex >= 0 Then
            Dim box As DataGridViewComboBoxCell = Me.BandDataGrid.Item(e.ColumnIndex, e.RowIndex)
            If box.Value <> "" Then
                For x As Short = 0 To BandDataGrid.Rows.Count - 1
                    If x <> e.RowIndex Then
                        If box.Value = BandDataGrid.Item(1, x).Value And box.Value <> "" Then
                            MessageBox.Show("Band Mapping " & box.Value & " Have Already Exist !!", "Answer Key Setup", _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            LogMessage("MB:-Band Mapping " & box.Value & " Have Already Exist !!")
                            box.Value = BandMapTextBox.Text
                            BandDataGrid.RefreshEdit()
                        End If
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' After any edit to a band name, once the user has interacted (IsFirstRun True), renumbers all
    ''' mappings consecutively and skips empty names. Example: names "BAND 1", "", "X" get mappings
    ''' "1", "", "2". Apostrophes are stripped from names. That write fires this handler again, and
    ''' the second pass finds nothing to strip.
    ''' </summary>
    Private Sub dgvBand_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles BandDataGrid.CellValueChanged
        If e.ColumnIndex = 0 Then
            If IsFirstRun = True Then
                Dim c As Integer = 0
                For i As Short = 0 To BandDataGrid.Rows.Count - 1
                    If BandDataGrid.Item(0, i).Value = "" Then
                        BandDataGrid.Item(1, i).Value = ""
                    Else
                        If InStr(CStr(BandDataGrid.Item(0, i).Value), "'", CompareMethod.Text) <> 0 Then
                            BandDataGrid.Item(0, i).Value = Replace(CStr(BandDataGrid.Item(0, i).Value), "'", "")
                        End If
                        BandDataGrid.Item(1, i).Value = (c + 1).ToString
                        BandDataGrid.Item(1, i).ReadOnly = False
                        c = c + 1
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the typed answer to every question from the From combo to the To combo, then focuses
    ''' the To question. Finally it recalculates the maximum score (the sum of correct weights of
    ''' answered questions) and ticks the bypass-blank box if any answer is empty.
    ''' </summary>
    Private Sub btnSETANS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetAnswerButton.Click
        ' Save the Answer Key entered from user input
        Dim bblANSINCHEK As Boolean = False
        Dim intIDX As Integer = 0
        Dim intMaxScore As Single = 0
        Dim checkANS As New ExamDatabase4

        If AnswerKeyListView.FocusedItem IsNot Nothing Then LogMessage("SetA~. kn  " & AnswerKeyListView.Items.Item(AnswerKeyListView.FocusedItem.Index).SubItems(2).Text)

        With AnswerKeyListView.Items
            If .Count > 0 Then
                ' Only an answer accepted by ExamDatabase4.ValidAnswer is written. The refocus and
                ' score recalculation below run either way.
                If checkANS.ValidAnswer(AnswerTextBox.Text) Then
                    ' The combo values are 1-based question positions, so question i is list item
                    ' i-1. Example: From 3 to 5 changes items 2, 3 and 4.
                    For i As Short = CShort(Val(FromQuestionComboBox.Text)) To CShort(Val(ToQuestionComboBox.Text))
                        With .Item(i - 1).SubItems
                            LogMessage("Mod kn : " & CStr(i) & " PA: " & .Item(3).Text & " CA: " & AnswerTextBox.Text)
                            .Item(3).Text = UCase(Trim(AnswerTextBox.Text))
                            ' A non-blank answer resets the weights to correct 1.00 and wrong,
                            ' multiple and blank 0.00. A blank answer zeroes all four, so the
                            ' question adds nothing to the score.
                            If .Item(3).Text.Trim <> "" Then
                                .Item(4).Text = "1.00"
                                .Item(5).Text = "0.00"
                                .Item(6).Text = "0.00"
                                .Item(7).Text = "0.00"
                            Else
                                For x As Short = 4 To 7
                                    If .Item(3).Text.Trim = "" Then
                                        .Item(x).Text = "0.00"
                                    End If
                                Next
                                MessageBox.Show("If you set the blank answer, the answer key weightage will not affect for that question.", "Answer Key Setup", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                LogMessage("MB:-:btnSETA: If you set the blank A, A key weightage will not affect for that kn.")
                            End If
                        End With
                    Next

                    IsFirstRun = True

                End If
                intIDX = CInt(Val(ToQuestionComboBox.Text) - 1)
                .Item(intIDX).Selected = True
                .Item(intIDX).Focused = True
                With AnswerKeyListView.FocusedItem.SubItems
                    AnswerTextBox.Text = .Item(3).Text
                    CorrectTextBox.Text = .Item(4).Text
                    WrongTextBox.Text = .Item(5).Text
                    MultipleTextBox.Text = .Item(6).Text
                    BlankTextBox.Text = .Item(7).Text

                End With

            End If

            ' Example: three questions with answers and correct weights 1.00, 2.00, 1.00, plus one
            ' blank question, give "Maximum Score : 4" and the bypass box ticked.
            For i As Short = 0 To .Count - 1
                If .Item(i).SubItems(3).Text <> "" Then
                    intMaxScore = intMaxScore + Val(.Item(i).SubItems(4).Text)
                Else
                    bblANSINCHEK = True
                End If
            Next
            MaxScoreLabel.Text = "Maximum Score : " & intMaxScore
            BypassBlankCheckBox.Checked = bblANSINCHEK
        End With
    End Sub

    ''' <summary>
    ''' Applies the correct weight to the selected range. The maximum score here sums every
    ''' non-empty correct cell, including questions with a blank answer, which hold 0.00.
    ''' </summary>
    Private Sub btnSETC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetCorrectButton.Click
        Dim intMaxScore As Single = 0
        LogMessage("btnSETC~")
        SetValue(CorrectTextBox, 4)
        For i As Short = 0 To AnswerKeyListView.Items.Count - 1
            If AnswerKeyListView.Items(i).SubItems(4).Text.Trim <> "" Then
                intMaxScore = intMaxScore + Val(AnswerKeyListView.Items(i).SubItems(4).Text)
            End If
        Next
        MaxScoreLabel.Text = "Maximum Score : " & intMaxScore
    End Sub

    ''' <summary>
    ''' While the "treat as wrong" boxes are ticked, the blank and multiple text boxes mirror the
    ''' wrong box (see txtWRONG_TextChanged), so the wrong value is also written to those columns.
    ''' </summary>
    Private Sub btnSETW_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetWrongButton.Click
        ' Save the Weightage for Wrong
        LogMessage("btnSETW~")
        SetValue(WrongTextBox, 5)

        If TreatBlankCheckBox.Checked Then
            SetValue(BlankTextBox, 7)
        End If

        If TreatMultipleCheckBox.Checked Then
            SetValue(MultipleTextBox, 6)
        End If

    End Sub

    Private Sub btnSETM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetMultipleButton.Click
        ' Save the Weightage for Multiple
        LogMessage("btnSETM~")
        SetValue(MultipleTextBox, 6)
    End Sub

    Private Sub btnSETB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetBlankButton.Click
        ' Save the Weightage for Blank
        LogMessage("btnSETB~")
        SetValue(BlankTextBox, 7)

    End Sub

    ''' <summary>
    ''' Writes the text box value, formatted to two decimals, into column pITEMNO for each question
    ''' in the From..To range. The text box is normalised the same way. Example: "1.5" becomes
    ''' "1.50", and a non-numeric entry becomes "0.00" through Val.
    ''' </summary>
    Private Sub SetValue(ByVal pTEXTBOX As TextBox, ByVal pITEMNO As Short)
        With AnswerKeyListView.Items
            If .Count > 0 Then
                For i As Short = CShort(Val(FromQuestionComboBox.Text)) To CShort(Val(ToQuestionComboBox.Text))
                    If .Item(i - 1).SubItems(pITEMNO).Text.Trim <> "" Then
                        LogMessage("Mod kn: " & i & " Pre val: " & .Item(i - 1).SubItems(pITEMNO).Text & " Cur val: " & pTEXTBOX.Text)
                        .Item(i - 1).SubItems(pITEMNO).Text = Format(Val(pTEXTBOX.Text), "0.00")
                        pTEXTBOX.Text = Format(Val(pTEXTBOX.Text), "0.00")
                    Else
                        For x As Short = 2 To 4
                            LogMessage("Mod kn:- " & i & " Pre val: " & .Item(i - 1).SubItems(pITEMNO).Text & " Cur val: " & pTEXTBOX.Text)
                            .Item(i - 1).SubItems(x).Text = "0"
                        Next
                    End If
                Next

                ' Marks the key as changed so the close handler saves it.
                IsFirstRun = True

            End If
        End With
    End Sub

    ''' <summary>
    ''' Ticked: the blank weight follows the wrong weight and can't be edited. Unticked: the box is
    ''' editable again and shows the focused question's stored blank weight.
    ''' </summary>
    Private Sub chkBLANK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreatBlankCheckBox.Click
        If TreatBlankCheckBox.Checked Then
            BlankTextBox.Enabled = False
            BlankTextBox.Text = WrongTextBox.Text
            SetBlankButton.Enabled = False
            BlankLabel.Enabled = False
        Else
            BlankTextBox.Enabled = True
            SetBlankButton.Enabled = True
            BlankLabel.Enabled = True
            If AnswerKeyListView.Items.Count > 0 Then
                BlankTextBox.Text = AnswerKeyListView.FocusedItem.SubItems(7).Text
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same as chkBLANK_Click, for the multiple-mark weight and column 6.
    ''' </summary>
    Private Sub chkMULTIPLE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreatMultipleCheckBox.Click
        If TreatMultipleCheckBox.Checked Then
            MultipleTextBox.Enabled = False
            MultipleTextBox.Text = WrongTextBox.Text
            SetMultipleButton.Enabled = False
            MultipleLabel.Enabled = False
        Else
            MultipleTextBox.Enabled = True
            SetMultipleButton.Enabled = True
            MultipleLabel.Enabled = True
            If AnswerKeyListView.Items.Count > 0 Then
                MultipleTextBox.Text = AnswerKeyListView.FocusedItem.SubItems(6).Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the locked blank and multiple boxes equal to the wrong weight as it is typed.
    ''' </summary>
    Private Sub txtWRONG_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles WrongTextBox.TextChanged
        If TreatMultipleCheckBox.Checked Then
            MultipleTextBox.Text = WrongTextBox.Text
        End If
        If TreatBlankCheckBox.Checked Then
            BlankTextBox.Text = WrongTextBox.Text
        End If
    End Sub

    Private Sub lvwANSKEY_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles AnswerKeyListView.MouseClick
        RefreshInputBox()
    End Sub

    Private Sub lvwANSKEY_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles AnswerKeyListView.KeyDown
        RefreshInputBox()
    End Sub

    Private Sub lvwANSKEY_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles AnswerKeyListView.KeyUp
        RefreshInputBox()
    End Sub

    ''' <summary>
    ''' Loads the focused question into the input boxes and sets both range combos to its question
    ''' number, so the next Set applies to that question alone. While a "treat as wrong" box is
    ''' ticked, its field shows the wrong weight instead of the stored value.
    ''' </summary>
    Private Sub RefreshInputBox()
        With AnswerKeyListView
            If .Items.Count > 0 Then
                With .FocusedItem
                    FromQuestionComboBox.Text = .SubItems(2).Text
                    ToQuestionComboBox.Text = .SubItems(2).Text
                    AnswerTextBox.Text = .SubItems(3).Text
                    CorrectTextBox.Text = .SubItems(4).Text
                    WrongTextBox.Text = .SubItems(5).Text
                    MultipleTextBox.Text = .SubItems(6).Text
                    BlankTextBox.Text = .SubItems(7).Text
                    If TreatBlankCheckBox.Checked = True Then
                        BlankTextBox.Text = WrongTextBox.Text
                    Else
                        BlankTextBox.Text = .SubItems(7).Text
                    End If

                    If TreatMultipleCheckBox.Checked = True Then
                        MultipleTextBox.Text = WrongTextBox.Text
                    Else
                        MultipleTextBox.Text = .SubItems(6).Text
                    End If

                End With

            End If

        End With
    End Sub

    ''' <summary>
    ''' Enables or disables the controls that must not be used during a scan. ScanNow and the
    ''' session-complete event turn them back on.
    ''' </summary>
    Private Sub SetButton(ByVal pOnOff As Boolean)
        ScanButton.Enabled = pOnOff
        SaveButton.Enabled = pOnOff
        CloseButton.Enabled = pOnOff
        SectionScoreCheckBox.Enabled = pOnOff
    End Sub

    ''' <summary>
    ''' Before scanning, if answer keys already exist for the class rows, the user is asked whether
    ''' to replace them. Answering No stops the scan.
    ''' </summary>
    Private Sub btnSCAN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScanButton.Click
        Dim blSCAN As Boolean = True
        Dim blASEXIST As Boolean = False
        Dim strCLASSLIST As String = ""
        ' The PDF conversion runs before anything else whenever EnablePdf is "True".
        If EnablePdf = "True" Then
            Dim frmPDFCapture As New PdfConverter
            frmPDFCapture.PDF_FILE()
        End If

        ' CHECK ANSWER KEY FILL OUT IN EACH CLASS
        ' EVEN ARE SAME SUBJECT AND TEST
        If ClassInfo.Flag = 9 AndAlso ClassInfo.ClassType = "S" _
        AndAlso SessionLabel.Text.Trim <> "" Then
            For iRow As Short = 0 To ClassDataGrid.Rows.Count - 1
                If AnsKeyFound(Mid(ClassDataGrid.Item(0, iRow).Value, 7).Trim) Then
                    blASEXIST = True
                    If strCLASSLIST <> "" Then
                        strCLASSLIST = strCLASSLIST & ClassDataGrid.Item(0, iRow).Value & ","
                    Else
                        strCLASSLIST = ClassDataGrid.Item(0, iRow).Value & ","
                    End If
                End If
            Next
            If strCLASSLIST <> "" Then
                ' Drops the trailing comma, e.g. "CLASS A,CLASS B," becomes "CLASS A,CLASS B".
                strCLASSLIST = Strings.Left(strCLASSLIST.Trim, Len(strCLASSLIST) - 1)
            End If
            If blASEXIST = True Then
                LogMessage("MB:-L: " & Settings.SchoolLevelPrefix & " " & ClassInfo.LevelCode _
                & ".   S" & SubjectComboBox.Text & ".  T" & TestComboBox.Text & _
                ". A Have Already Exist In The Following Classes " & strCLASSLIST & ".    " _
                & "Proceed To Replace Them?")
                If MsgBox("Level : " & Settings.SchoolLevelPrefix & " " & ClassInfo.LevelCode & vbCrLf & "Subject :" & SubjectComboBox.Text _
                & vbCrLf & "Test : " & TestComboBox.Text & vbCrLf & vbCrLf _
                & "Answer Key Have Already Exist In The Following Classes" & vbCrLf _
                & "( " & strCLASSLIST & " )" & vbCrLf & vbCrLf & "Proceed To Replace Them?", _
                MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then
                    LogMessage("MB:->>No")
                    blSCAN = False
                Else
                    LogMessage("MB:->>Yes")
                End If

            End If
        End If
        ' Lets the closed message box repaint away before the scan takes over the UI thread.
        Application.DoEvents()

        If blSCAN Then ScanNow()

    End Sub

    ''' <summary>
    ''' Captures a new answer key in one of three ways, chosen by Settings.ScannerModel: file
    ''' import, document scan, or the scanning manager. The two document paths share a sequence:
    ''' clear the output folder, run the processor, validate the output file, read its CSV line,
    ''' build and validate the key, move the image into ImageFolder\AnswerKey\, then call the
    ''' doc-complete handler to show the result.
    ''' </summary>
    Private Sub ScanNow()
        ' File extensions of the scanning manager's output files, deleted before a new scan so
        ' leftover results can't be read as the new key.
        Dim sLOCALPATH() As String = {".dat", ".ndx", ".tif"}
        Dim xscanFormAns As New OmrFormProcessor
        Dim xBACODE As Integer = 0
        Dim xSTUDENTBARCODE As Integer = 0
        Try
            If Settings.ScannerModel.Trim = "Document - Import" Then
                If Settings.ImportPath.Trim <> "" Then

                    strdioIMPORT = New OmrProcessor

                    strdioIMPORT._isImportSkipped = False

                    CloseButton.Enabled = False
                    ScanButton.Enabled = False
                    Cursor.Current = Cursors.WaitCursor

                    ' delete file before scan
                    If Not Settings.BatchDebug And Directory.Exists(EnsureTrailingSlash(Settings.OutputPath)) Then
                        Dim allFiles() As String = Directory.GetFiles(EnsureTrailingSlash(Settings.OutputPath))
                        For Each f As String In allFiles
                            If File.Exists(f) Then File.Delete(f)
                        Next
                    End If

                    If strdioIMPORT.ImportFormData(Settings.ImportPath) Then
                        Dim rsok As String = ""
                        ' An empty result means the output file passed. "001" and any other result
                        ' lead to different messages below.
                        rsok = strdioIMPORT.fileValidation(Settings.OutputPath & "\" & Settings.ReportLanguage)
                        If rsok.Trim = "" Then
                            Me.CsvLineTextBox.Text = strdioIMPORT.readCSVFile(Settings.OutputPath & "\" & Settings.ReportLanguage)
                            'If passes validation on step 1, reset the image path value
                            Questions.Remark = ""
                            ClassInfo.ExtraKeys(0) = ""
                            ClassInfo.ExtraKeys(1) = ""
                            If Me.CsvLineTextBox.Text.Trim <> "" Then

                                MessageBox.Show("Form import processed successfully.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                LogMessage("MB:-ScanNow: Form imported successfully.")
                                Dim strvar As String = ""

                                ' Positions of the "answers" and "Barcode" fields in the
                                ' ';'-separated header line. They tell the key parser and the data
                                ' validation where to read.
                                xBACODE = strdioIMPORT.getStartPositionByHeader(strdioIMPORT.csvHeaderLine, "answers", ";")
                                xSTUDENTBARCODE = strdioIMPORT.getStartPositionByHeader(strdioIMPORT.csvHeaderLine, "Barcode", ";")
                                xscanFormAns.InitAnswerKey()
                                xscanFormAns.AssignOMRAnsKey(Me.CsvLineTextBox.Text.Trim, xBACODE, xSTUDENTBARCODE, ";")

                                rsok = strdioIMPORT.fileDataValidation(Me.CsvLineTextBox.Text.Trim, xBACODE, xSTUDENTBARCODE, ";"c)

                                ' Data-validation results other than "" and "001" are appended to
                                ' Questions.Subject. A non-empty Subject makes
                                ' mySCMgr_OnDocComplete reject the form.
                                If rsok <> "" And rsok <> "001" Then
                                    Questions.Subject = Questions.Subject & "Answer key " & strvar & " is " & rsok.ToLower & " " & vbNewLine

                                End If
                                ' The key's content is checked only when no data-validation error
                                ' was recorded.
                                If Questions.Subject = "" Then
                                    Questions.Subject = xscanFormAns.ValidateAnsKeyS(Me)
                                End If

                                If Me.CsvLineTextBox.Text.Trim.Split(";"c).Length > 0 Then
                                    Dim a As String
                                    ' The first ';' field of the CSV line is the image file path.
                                    a = Me.CsvLineTextBox.Text.Trim.Split(";"c)(0).ToString.Trim
                                    Directory.CreateDirectory(EnsureTrailingSlash(Settings.ImageFolder) & "AnswerKey\")

                                    Dim fi As FileInfo = New FileInfo(a)
                                    ' Make a new image name for answer key
                                    strvar = fi.Name

                                    Settings.ImagePath = EnsureTrailingSlash(fi.DirectoryName)

                                    ' Builds a new image name for the answer key. The copy below
                                    ' reads the file from its original folder under that new name,
                                    ' copies it into the AnswerKey folder (overwriting any file
                                    ' there) and deletes the source.
                                    strvar = xscanFormAns.RenameImageFName(strvar.Replace(fi.Extension, ""), fi.Extension)

                                    Questions.Remark = EnsureTrailingSlash(Settings.ImageFolder) & "AnswerKey\" & strvar & fi.Extension
                                    fi = New System.IO.FileInfo(EnsureTrailingSlash(Settings.ImagePath) & strvar & fi.Extension)
                                    fi.CopyTo(Questions.Remark, True)
                                    File.Delete(EnsureTrailingSlash(Settings.ImagePath) & strvar & fi.Extension)
                                    ' ExtraKeys(0) keeps the image file name; Questions.Remark
                                    ' keeps the full path, which WriteAnsKey saves as FormPg1.
                                    ClassInfo.ExtraKeys(0) = strvar & fi.Extension
                                    fi = Nothing
                                End If
                                ' Calls the doc-complete handler directly to reuse its display
                                ' logic; that handler does not use its argument.
                                mySCMgr_OnDocComplete(Nothing)

                                IsFirstRun = True
                            Else
                                MessageBox.Show("Form import completed with no form captured..", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                LogMessage("MB:- ScanNow: Form import completed with no form captured..")
                            End If

                        Else
                            If rsok.Trim = "001" Then
                                MessageBox.Show("Form import completed with no file output.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                LogMessage("MB:-Form import completed with no file output.")
                            Else
                                MessageBox.Show("Form import completed with no form captured.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                LogMessage("MB:-Form import completed with no form captured.")
                            End If

                        End If

                    Else
                        MessageBox.Show("Form import processed with error.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        LogMessage("MB:-Form import processed with error.")
                    End If
                    SetButton(True)
                    Cursor.Current = Cursors.Default
                Else
                    MessageBox.Show("The form import path is blank. Please set it at Scanner Configuration.", "Answer Key Setup", _
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    LogMessage("MB:-The form import path is blank. Please set it at Scanner Configuration.")
                End If
            ElseIf Settings.ScannerModel.Trim = "Document - Scan" Then
                If Settings.ScanOutputPath.Trim <> "" Then
                    strdioIMPORT = New OmrProcessor
                    strdioIMPORT.isScanSkipped = False
                    CloseButton.Enabled = False
                    ScanButton.Enabled = False
                    Cursor.Current = Cursors.WaitCursor
                    ' delete file before scan
                    If Not Settings.BatchDebug And Directory.Exists(EnsureTrailingSlash(Settings.ScanOutputPath)) Then
                        Dim allFiles() As String = Directory.GetFiles(EnsureTrailingSlash(Settings.ScanOutputPath))
                        For Each f As String In allFiles
                            If File.Exists(f) Then File.Delete(f)
                        Next
                    End If

                    If strdioIMPORT.ScanFormData(Settings.ScanOutputPath) Then

                        Dim rsok As String = ""
                        ' Document scan mode: output and validation are read from ScanOutputPath
                        ' combined with BackupPath.
                        rsok = strdioIMPORT.fileValidation(Settings.ScanOutputPath & "\" & Settings.BackupPath)
                        If rsok.Trim = "" Then
                            Me.CsvLineTextBox.Text = strdioIMPORT.readCSVFile(Settings.ScanOutputPath & "\" & Settings.BackupPath)

                            'If passes validation on step 1, reset the image path value
                            Questions.Remark = ""
                            ClassInfo.ExtraKeys(0) = ""
                            ClassInfo.ExtraKeys(1) = ""
                            If Me.CsvLineTextBox.Text.Trim <> "" Then
                                MessageBox.Show("Form scan processed successfully.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                LogMessage("MB:- Form scan processed successfully.")
                                Dim strvar As String = ""

                                xBACODE = strdioIMPORT.getStartPositionByHeader(strdioIMPORT.csvHeaderLine, "answers", ";")
                                xSTUDENTBARCODE = strdioIMPORT.getStartPositionByHeader(strdioIMPORT.csvHeaderLine, "Barcode", ";")
                                xscanFormAns.InitAnswerKey()
                                xscanFormAns.AssignOMRAnsKey(Me.CsvLineTextBox.Text.Trim, xBACODE, xSTUDENTBARCODE, ";")

                                rsok = strdioIMPORT.fileDataValidation(Me.CsvLineTextBox.Text.Trim, xBACODE, xSTUDENTBARCODE, ";"c)
                                Dim strFILE As String
                                Dim fi As FileInfo

                                If rsok <> "" And rsok <> "001" Then
                                    Questions.Subject = Questions.Subject & "Answer key " & strvar & " is " & rsok.ToLower & " " & vbNewLine
                                End If
                                If Questions.Subject = "" Then
                                    Questions.Subject = xscanFormAns.ValidateAnsKeyS(Me)
                                End If

                                If Me.CsvLineTextBox.Text.Trim.Split(";"c).Length > 0 Then
                                    ' In this mode the image lies in a "<FormName>_files" folder
                                    ' next to Settings.ScanFilePath, and the CSV's first field is
                                    ' a name inside that folder.
                                    Dim fiScan As FileInfo = New FileInfo(Settings.ScanFilePath)
                                    strFILE = EnsureTrailingSlash(fiScan.DirectoryName) & Settings.FormName.Trim & "_files\"

                                    Directory.CreateDirectory(EnsureTrailingSlash(Settings.ImageFolder) & "AnswerKey\")

                                    strFILE = strFILE & Me.CsvLineTextBox.Text.Trim.Split(";"c)(0).ToString.Trim

                                    fi = New FileInfo(strFILE)
                                    ' Make a new image name for answer key
                                    strvar = fi.Name
                                    Settings.ImagePath = EnsureTrailingSlash(fi.DirectoryName)
                                    strvar = xscanFormAns.RenameImageFName(strvar.Replace(fi.Extension, ""), fi.Extension)

                                    Questions.Remark = EnsureTrailingSlash(Settings.ImageFolder) & "AnswerKey\" & strvar & fi.Extension
                                    fi = New FileInfo(EnsureTrailingSlash(Settings.ImagePath) & strvar & fi.Extension)
                                    fi.CopyTo(Questions.Remark, True)
                                    File.Delete(EnsureTrailingSlash(Settings.ImagePath) & strvar & fi.Extension)
                                    ClassInfo.ExtraKeys(0) = strvar & fi.Extension
                                    strvar = fi.Name

                                    fi = Nothing
                                End If

                                ' Points LogPath2 at the answer key image folder.
                                Settings.LogPath2 = EnsureTrailingSlash(Settings.ImageFolder) & "AnswerKey\"
                                mySCMgr_OnDocComplete(Nothing)
                                IsFirstRun = True
                            Else
                                MessageBox.Show("Form scan completed with no form captured.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                LogMessage("MB:- Form scan completed with no form captured.")
                            End If

                        Else
                            If rsok.Trim = "001" Then
                                MessageBox.Show("Form scan completed with no file output.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                LogMessage("MB:-Form scan completed with no file output.")
                            Else
                                MessageBox.Show("Form scan completed with no form captured.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                LogMessage("MB:- Form scan completed with no form captured.")
                            End If

                            WriteSupportLog("File validation.." & rsok)
                            LogMessage(" File validation.." & rsok)
                        End If

                    Else
                        MessageBox.Show("Form scan processed with error.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        LogMessage("MB:-Form scan processed with error.")
                    End If

                    SetButton(True)
                    Cursor.Current = Cursors.Default
                Else
                    MessageBox.Show("The form output path is blank. Please set it at Scanner Configuration.", "Answer Key Setup", _
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    LogMessage("MB:-The form output path is blank. Please set it at Scanner Configuration.")
                End If

            Else

                ' Hardware scanner path: a new session object and this window's handle are given
                ' to the scanning manager, and results arrive through the XPrint, OnDocComplete
                ' and SessionComplete events.
                CurrentSession = New ScanToolsPlusLink.SessionInfoClass

                ' Set the window to receive the device commands
                myScanningManager.SetClientWindowHandle(CInt(Me.Handle))
                SetButton(False)

                ' Set the level of error which can appear
                myScanningManager.SetKernelErrorMode(0)

                With Settings
                    ' Get a number for this application
                    .AppNumber = ReadIni("STPLink83", "STPAppNum")

                    ' Initialise the scanning process
                    vflVALIDATE.ScanInitialise(myScanningManager, CurrentSession)

                    ' Delete previously saved files
                    For ix As Short = 0 To 2
                        ' Deletes AppNumber.dat, .ndx and .tif from DataFilesPath.
                        If File.Exists(.DataFilesPath & .AppNumber & sLOCALPATH(ix)) Then File.Delete(.DataFilesPath & .AppNumber & sLOCALPATH(ix))
                    Next

                    If Directory.Exists(.ImagePath) Then
                        Dim allFiles() As String = Directory.GetFiles(.ImagePath)
                        For Each f As String In allFiles
                            If File.Exists(f) Then File.Delete(f)
                        Next
                    End If
                End With

                ' Start the scan process - this method blocks until the scan has completed
                If vflVALIDATE.Scan(myScanningManager) = 1 Then SetButton(True)
            End If
            Return
        Catch objException As Exception
            ' Any exception in any mode is reported, logged and re-enables the buttons. The
            ' Finally block restores the cursor on every path.
            MessageBox.Show("Scan Error" & vbNewLine & Err.Description, "Scan Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            LogMessage("-@- MB:-A Error" & Err.Description, objException, True)
            WriteSupportLog("-@- Answer Key Error" & vbNewLine & Err.Description & vbNewLine & objException.Message)
            SetButton(True)
            Return
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when RunQuery finds a TSESSION row of type 'S' for the given year, level,
    ''' subject and test.
    ''' </summary>
    Private Function SSessionExist(ByVal pYear As Short, ByVal pStudLevel As String, ByVal pStudClass As String, ByVal pSubject As Short, ByVal pTest As Short) As Boolean
        Dim rs As New ADODB.Recordset
        Dim strSQL As String

        SSessionExist = False
        strSQL = "SELECT Yr,StudLevel,StudClass,Subject,Test,ClassType FROM TSESSION WHERE Yr = " & pYear & " AND StudLevel = '" & pStudLevel _
        & "' AND Subject = '" & pSubject & "' AND Test = '" & pTest & "' AND ClassType = 'S'"
        If RunQuery(rs, strSQL) Then
            SSessionExist = True
        End If

        rs.Close()
        rs = Nothing
    End Function

    ''' <summary>
    ''' Saves and closes. When the form is in mode Flag 9 with pending changes and a non-empty key,
    ''' the mappings are validated first. A validation failure keeps the form open. Otherwise the
    ''' mappings are saved, the session's ANSWERKEY rows are replaced and the section lists are
    ''' stored. Any exception keeps the form open and reports that the key was not saved.
    ''' </summary>
    Private Sub btnCLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Dim intSSID As Integer = 0
        Dim strERROR As String = ""
        Dim strSECTIONID As String = ""
        Dim strSECTIONNAME As String = ""
        Try
            ' Section ids and names go to TSESSION as '|'-terminated lists, e.g. sections 1 and 2
            ' become "1|2|". LoadSectionNoAndName splits them back.
            If SectionScoreCheckBox.Checked Then
                For i As Short = 0 To SectionListView.Items.Count - 1
                    If SectionListView.Items(i).Text.Trim <> "" Then
                        strSECTIONID = strSECTIONID & SectionListView.Items(i).Text & "|"
                        If SectionListView.Items(i).SubItems(1).Text.Trim <> "" Then
                            strSECTIONNAME = strSECTIONNAME & SectionListView.Items(i).SubItems(1).Text & "|"
                        End If
                    End If
                Next
            End If
            If ClassInfo.Flag = 9 AndAlso IsFirstRun Then
                If AnswerKeyListView.Items.Count > 0 Then
                    intSSID = CInt(Val(strSTATE(0)))
                    If intSSID > 0 Then
                        strERROR = ValidCalssBandMapping()
                        If strERROR = "" Then
                            SaveClassBandMapping()
                            ' The stored key image is deleted only when the scan recorded no
                            ' validation errors.
                            If Questions.Subject.Trim = "" Then
                                Dim dIMAGE As New OmrFormProcessor
                                dIMAGE.DeleteAnsKeyImage(intSSID, "S", ClassInfo.LevelCode, "")
                            End If
                            ' overwritten the current SSID in answerkey
                            MainDb.Execute("DELETE FROM ANSWERKEY WHERE SSID = " & intSSID & " AND Yr = " & Val(ClassInfo.SubjectCode) & " AND StudLevel = '" & ClassInfo.LevelCode & "' AND ClassType = 'S'")

                            WriteAnsKey(AnswerKeyListView, intSSID, False)

                            MainDb.Execute("UPDATE TSESSION Set SECID = '" & Replace(strSECTIONID, "'", "''") & "', SECName = '" & Replace(strSECTIONNAME, "'", "''") _
                            & "' WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = 'S'" & " AND SSID = " & intSSID & " AND STUDLEVEL = '" & ClassInfo.LevelCode & "'")

                        Else
                            MessageBox.Show(strERROR, "Answer Key Setup", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                            LogMessage("MB:-ASetup >> " & strERROR)
                            Exit Sub
                        End If
                    End If
                Else
                    ' An empty list counts as no change, so nothing is saved and the log below
                    ' reports "No".
                    IsFirstRun = False
                End If
            End If

            LogMessage("EA Closed>>" & ClassInfo.SubjectCode & " " & ClassInfo.LevelCode _
                    & " " & ClassInfo.ClassSuffix & ". Any Changes>>" & If(IsFirstRun, "Yes", "No"))
            Me.Close()
        Catch ex As Exception
            LogMessage("-@- frmSAnsKey closed", ex, True)
            WriteSupportLog("-@- frmSAnsKey closeC, " & ex.Message & ".." & ex.StackTrace.ToString)
            MessageBox.Show("Answer key could not be saved." & vbNewLine & ex.Message, "Answer Key Setup", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    ''' <summary>
    ''' Returns "" when every class and band row has both a name and a mapping, or neither.
    ''' Otherwise it returns one line per failing grid. Example: a band named "X" with an empty
    ''' mapping adds the band message.
    ''' </summary>
    Public Function ValidCalssBandMapping() As String
        'SEE IF ANSWER KEY COMPLETED
        Dim clsname, clsMap As String
        Dim bndname, bndMap As String
        Dim clsBln, bndBln As Boolean
        ValidCalssBandMapping = ""
        clsname = "" : clsMap = "" : bndname = "" : bndMap = ""
        clsBln = True : bndBln = True
        ' CHECK CLASS CODE

        For r As Short = 0 To ClassDataGrid.Rows.Count - 1
            clsname = ClassDataGrid.Item(0, r).Value
            clsMap = ClassDataGrid.Item(1, r).Value
            If (clsname <> "" And clsMap = "") Or (clsname = "" And clsMap <> "") Then
                clsBln = False
            End If
        Next
        If clsBln = False Then
            ValidCalssBandMapping = ValidCalssBandMapping & "Class Name or Class Mapping Is Missing !!!" & vbNewLine
        End If

        For n As Short = 0 To BandDataGrid.Rows.Count - 1
            bndname = BandDataGrid.Item(0, n).Value
            bndMap = BandDataGrid.Item(1, n).Value
            If (bndname <> "" And bndMap = "") Or (bndname = "" And bndMap <> "") Then
                bndBln = False
            End If
        Next
        If bndBln = False Then
            ValidCalssBandMapping = ValidCalssBandMapping & "Band Name or Band Mapping Is Missing !!!" & vbNewLine
        End If
    End Function

    ''' <summary>
    ''' Writes the subject and test codes and the mappings to this session's TSESSION rows. All
    ''' slots are cleared first, then each band name is written to B&lt;mapping&gt; and each class
    ''' name to C&lt;mapping&gt;. Clearing first means a slot freed by a changed mapping doesn't
    ''' keep its old name.
    ''' </summary>
    Public Sub SaveClassBandMapping()
        Dim classname, BandMap As String
        Dim bindname, ClassMap As String
        Dim inSUBJ As Short = 0
        Dim inTEST As Short = 0
        classname = "" : BandMap = ""
        bindname = "" : ClassMap = ""
        If SubjectComboBox.Text.Trim <> "" And TestComboBox.Text.Trim <> "" Then
            ' Codes are the first three characters of the combo text, e.g. "007 - ..." gives 7. If
            ' either combo is blank, both stay 0.
            inSUBJ = CShort(Val(Strings.Left(SubjectComboBox.Text, 3)))
            inTEST = CShort(Val(Strings.Left(TestComboBox.Text, 3)))
        End If
        LogMessage("+ frmSAnskey: SaveClassBandMapping: set subject: " & inSUBJ & "   Test:  " & inTEST)
        MainDb.Execute("UPDATE TSESSION Set Subject = '" & inSUBJ & "' , Test = '" & inTEST _
        & "' WHERE ClassType = '" & ClassInfo.ClassType & "' AND SSID = " & strSTATE(0) _
        & " AND STUDLEVEL = '" & ClassInfo.LevelCode & "'")

        Dim BN, BM As String
        BN = "" : BM = ""
        ' clear the class mapping
        For i As Short = 1 To 20
            ' There are only eight band columns, so B is cleared for i below 9 and only the C
            ' columns above that.
            If i < 9 Then
                MainDb.Execute("UPDATE TSESSION Set B" & CStr(i) & " = '" & BN & "', C" & CStr(i) _
                & " = '" & BM & "' WHERE ClassType = '" & ClassInfo.ClassType & "' AND SSID = " & strSTATE(0) _
                & " AND STUDLEVEL = '" & ClassInfo.LevelCode & "'")
            Else
                MainDb.Execute("UPDATE TSESSION Set C" & CStr(i) _
                        & " = '" & BM & "' WHERE ClassType = '" & ClassInfo.ClassType & "' AND SSID = " & strSTATE(0) _
                        & " AND STUDLEVEL = '" & ClassInfo.LevelCode & "'")
            End If
        Next

        For n As Short = 0 To BandDataGrid.Rows.Count - 1
            bindname = BandDataGrid.Item(0, n).Value
            ClassMap = BandDataGrid.Item(1, n).Value
            If strSTATE(0) > 0 Then
                ' The band mapping picks the column, e.g. mapping "3" writes the name to B3. Rows
                ' with empty names write nothing.
                If bindname <> "" Then MainDb.Execute("UPDATE TSESSION Set B" & ClassMap & " = '" & Replace(bindname, "'", "''") & "' WHERE ClassType = '" & ClassInfo.ClassType & "' AND SSID = " & strSTATE(0) & " AND STUDLEVEL = '" & ClassInfo.LevelCode & "'")

            End If
        Next

        For i As Short = 0 To ClassDataGrid.Rows.Count - 1
            classname = ClassDataGrid.Item(0, i).Value
            BandMap = ClassDataGrid.Item(1, i).Value
            If Settings.ScannerModel.Trim = "Document - Import" Or Settings.ScannerModel.Trim = "Document - Scanner" Then
                ' Letter mappings are turned back into slot numbers, e.g. "C" gives 67 - 64 = 3,
                ' so the class is written to C3, the inverse of LoadSLVAnsKey.
                BandMap = (Asc(ClassDataGrid.Item(1, i).Value) - 64).ToString ' Asc("A") = 65 - 64 (From A to Z)
            Else
                BandMap = ClassDataGrid.Item(1, i).Value.ToString
            End If
            If strSTATE(0) > 0 Then
                MainDb.Execute("UPDATE TSESSION Set C" & BandMap & " = '" & Replace(classname, "'", "''") & "' WHERE ClassType = '" & ClassInfo.ClassType & "' AND SSID = " & strSTATE(0) & " AND STUDLEVEL = '" & ClassInfo.LevelCode & "'")

            End If
        Next
    End Sub

    ''' <summary>
    ''' Inserts one ANSWERKEY row per list item under pSSID. It takes section id/name, question
    ''' number, answer and the four weights from columns 0 to 7. All rows get the same DateScanned,
    ''' and FormPg1 gets the key image path from Questions.Remark.
    ''' </summary>
    Public Sub WriteAnsKey(ByVal pLVW As ListView, ByVal pSSID As Integer, ByVal pPrompt As Boolean)
        ' Maintain the Answer Key details in ANSWERKEY
        Dim ans As String
        Dim inNO As Short
        Dim Cor As Single
        Dim wr As Single
        Dim bl As Single
        Dim mul As Single

        Dim dtDateScanned As DateTime = Now
        Dim secNo As String
        Dim sname As String
        Dim strForm1 As String = ""

        If ClassInfo.ExtraKeys.Length > 0 Then strForm1 = Questions.Remark

        With pLVW.Items
            For i As Short = 0 To .Count - 1
                ans = ""
                ' Val turns an empty section id into "0", so questions without a section are
                ' stored with SECID "0".
                secNo = Val(.Item(i).Text)
                sname = .Item(i).SubItems(1).Text
                inNO = .Item(i).SubItems(2).Text
                ans = .Item(i).SubItems(3).Text
                ' The weight cells hold text like "1.00" and are converted to Single on
                ' assignment.
                Cor = .Item(i).SubItems(4).Text
                wr = .Item(i).SubItems(5).Text
                mul = .Item(i).SubItems(6).Text
                bl = .Item(i).SubItems(7).Text
                ' The date is built with the invariant culture as #MM/dd/yyyy HH:mm:ss#, so the
                ' literal has the same form whatever the machine's regional settings. Text values
                ' have apostrophes doubled so they stay inside the SQL quotes.
                MainDb.Execute("INSERT INTO ANSWERKEY (SECID,SECName,SSID,ClassType,Yr,StudLevel,QuestionNo,Answer,CorrectScore,WrongScore,MultipleScore,BlankScore,DateScanned,FormPg1)" _
                    & " VALUES ('" & secNo _
                    & "','" & Replace(sname, "'", "''") _
                    & "'," & pSSID _
                    & ",'" & ClassInfo.ClassType _
                    & "'," & Val(ClassInfo.SubjectCode) _
                    & ",'" & ClassInfo.LevelCode _
                    & "'," & inNO _
                    & ",'" & Replace(ans, "'", "''") _
                    & "'," & Cor _
                    & "," & wr _
                    & "," & mul _
                    & "," & bl _
                    & ",#" & dtDateScanned.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) _
                    & "#,'" & Replace(strForm1, "'", "''") _
                    & "')")

            Next
        End With

    End Sub

    ''' <summary>
    ''' Returns the highest SSID for this year, level and class, or 0 when MAX returns NULL because
    ''' no row matches.
    ''' </summary>
    Private Function MaxUsedSSID(ByVal pCLASS As String) As Long
        Dim rs As New ADODB.Recordset

        MaxUsedSSID = 0

        RunQuery(rs, "SELECT MAX(SSID) FROM TSESSION WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND StudLevel = '" & ClassInfo.LevelCode _
        & "' AND StudClass = '" & pCLASS & "' AND ClassType = 'S'")
        If Not IsDBNull(rs.Fields(0).Value) Then
            MaxUsedSSID = rs.Fields(0).Value
        End If

        rs.Close()
        rs = Nothing
    End Function

    ''' <summary>
    ''' Inserts a TSESSION row only if an identical one isn't already there, so calling it twice
    ''' with the same values leaves one row.
    ''' </summary>
    Public Sub SaveSSEntry(ByVal pYEAR As String, ByVal pSSID As Integer, ByVal pLEVEL As String, ByVal pCLASS As String, ByVal pSUBJECT As Short, ByVal pTEST As Short)
        Dim rs As New ADODB.Recordset

        If Not RunQuery(rs, "SELECT Yr,SSID,StudLevel,StudClass,Subject,Test,ClassType FROM TSESSION WHERE Yr = " & Val(pYEAR) _
        & " AND ClassType = 'S' AND SSID = " & pSSID _
        & " AND StudLevel = '" & pLEVEL _
        & "' AND StudClass = '" & pCLASS _
        & "' AND Subject = '" & pSUBJECT _
        & "' AND Test = '" & pTEST _
        & "' ") Then
            MainDb.Execute("INSERT INTO TSESSION (SSID,Yr,StudLevel,StudClass,Subject,Test,ClassType) VALUES (" _
            & pSSID & "," & Val(pYEAR) _
                                            & ",'" & pLEVEL _
                                            & "','" & pCLASS _
                                            & "'," & pSUBJECT _
                                            & "," & pTEST _
                                            & ",'" & "S" & "')")
        End If

        rs.Close()
        rs = Nothing
    End Sub

    Private Sub mySCMgr_OnSheetAtPrintHead(ByVal oSHEET As ScanToolsPlusLink.SheetOutput) Handles myScanningManager.OnSheetAtPrintHead
    End Sub

    Private Sub mySCMGR_XPrint(ByVal ScanEventArgs As ScanToolsPlusLink.ScanEventArgs) Handles myScanningManager.XPrint

        Try
            ' Assign OMR and barcode Information
            acsAnsKey.AssignOMRAnsKey(ScanEventArgs.Document.DataRecordInNCSFormat, 70)

            ' Validate Answer Key
            Questions.Subject = acsAnsKey.ValidateAnsKeyS(Me)

            ' Clear the printhead
            ScanEventArgs.Sheet.PrintString = ""

        Catch objException As Exception
            Dim st As StackTrace = New StackTrace(True)
            st = New StackTrace(objException, True)
            LogMessage("-@- mySCMgr_XPrint, ", objException, True)
            ' Frame 0 of the exception's stack trace gives the line where the failure occurred.
            WriteSupportLog("-@- frmSAnsKey_mySCMgr XPrint, " & objException.Message & " Line: " & st.GetFrame(0).GetFileLineNumber.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the result of a scan or import. With errors in Questions.Subject, the error dialog is
    ''' shown and the pending-change flag is cleared so nothing is saved. Otherwise the list and
    ''' range combos are rebuilt from Questions (1..Rows), section data is cleared, the maximum
    ''' score is recalculated and the key is marked for saving. ScanNow also calls this directly
    ''' with Nothing.
    ''' </summary>
    Private Sub mySCMgr_OnDocComplete(ByVal oDOC As ScanToolsPlusLink.DocOutput) Handles myScanningManager.OnDocComplete

        Dim sngMaxScore As Single = 0

        Try
            If Questions.Subject.Trim <> "" Then
                Dim frmMessage As New ScanErrorForm2
                frmMessage.MessageBox.Text = vbNewLine & "Scanned Answer Key Has The Following Errors :- " & vbNewLine & vbNewLine _
                & Questions.Subject & vbNewLine & "Form Rejected !!!"
                frmMessage.ShowDialog()
                frmMessage.Close()
                IsFirstRun = False

            Else
                FromQuestionComboBox.Items.Clear()
                ToQuestionComboBox.Items.Clear()
                With AnswerKeyListView.Items
                    .Clear()
                    For s As Short = 1 To Questions.Rows
                        ' A fresh key has no sections, so the section id and name cells start
                        ' empty and the section columns are hidden below.
                        .Add("")
                        With .Item(.Count - 1).SubItems
                            .Add("")
                            .Add(CStr(Questions.Ids(s)))
                            .Add(Questions.LabelList(s))
                            .Add(Format(Questions.ScoreA(s), "0.00"))
                            .Add(Format(Questions.ScoreB(s), "0.00"))
                            .Add(Format(Questions.ScoreC(s), "0.00"))
                            .Add(Format(Questions.ScoreD(s), "0.00"))
                        End With

                        ' Unlike LoadSLVAnsKey, the range combos here list the question numbers
                        ' from Questions.Ids.
                        FromQuestionComboBox.Items.Add(Questions.Ids(s))
                        ToQuestionComboBox.Items.Add(Questions.Ids(s))
                    Next

                    For i As Short = 0 To AnswerKeyListView.Items.Count - 1
                        If AnswerKeyListView.Items(i).SubItems(4).Text.Trim <> "" Then
                            sngMaxScore = sngMaxScore + Val(AnswerKeyListView.Items(i).SubItems(4).Text)
                        End If
                    Next

                    MaxScoreLabel.Text = "Maximum Score : " & sngMaxScore
                    .Item(0).Selected = True
                    .Item(0).Focused = True
                    If AnswerKeyListView.Items.Count > 0 Then
                        SectionGroup.Visible = True
                        Me.Height = SectionGroup.Bottom + SectionGroup.Height + 20
                        ' Section scoring is switched off for a newly scanned key because its
                        ' section assignment was just cleared.
                        SectionScoreCheckBox.Checked = False
                        IsTimed = False
                    Else
                        SectionGroup.Visible = False
                        Me.Height = 635
                    End If
                    AnswerKeyListView.Columns(0).Width = 0
                    AnswerKeyListView.Columns(1).Width = 0
                End With

                RefreshInputBox()
                SectionListView.Items.Clear()
                QuestionSectionListView.Items.Clear()
                IsFirstRun = True

            End If
            Me.Focus()
            Me.Refresh()
            Application.DoEvents()

        Catch objException As Exception
            Dim st As StackTrace = New StackTrace(True)
            st = New StackTrace(objException, True)
            LogMessage("-@- frmSAnsKey_mySCMgr_OnDocComplete, ", objException, True)
            WriteSupportLog("-@- frmSAnsKey_mySCMgr OnDocComplete, " & objException.Message & " Line: " & st.GetFrame(0).GetFileLineNumber.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' End of a scanning manager session: after a 200 ms pause the buttons are re-enabled and the
    ''' session object is released.
    ''' </summary>
    Private Sub mySCMgr_SessionComplete(ByVal ScanEventArgs As ScanToolsPlusLink.ScanEventArgs) Handles myScanningManager.SessionComplete

        Try
            Sleep(200)
            SetButton(True)
            CurrentSession = Nothing
        Catch objException As Exception
            Dim st As StackTrace = New StackTrace(True)
            st = New StackTrace(objException, True)
            LogMessage("-@- frmSAnsKey_mySCMgr_SessionComplete, ", objException, True)
            WriteSupportLog("-@- frmSAnsKey_mySCMgr_SessionComplete, " & objException.Message & " Line: " & st.GetFrame(0).GetFileLineNumber.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Fills the subject and test combos from CODES. Each row's CodeType (1 or 2) picks combo
    ''' CodeType-1, and entries read "NNN - Description", e.g. CodeNo 7 gives "007 - ...". Each
    ''' combo starts with an empty entry.
    ''' </summary>
    Private Sub LoadCBList()
        ' Load the Subject and Test combo boxes
        ' from the CODES table
        Dim rs As New ADODB.Recordset

        ' Declared As Object, so .items below is resolved at run time.
        Dim alcbos() As Object = {SubjectComboBox, TestComboBox}

        If RunQuery(rs, "SELECT * FROM CODES ORDER BY Description") Then
            For i As Short = 0 To 1
                alcbos(i).items.Clear()
            Next
            alcbos(0).items.Add("")
            alcbos(1).items.Add("")

            Do Until rs.EOF
                alcbos(rs.Fields("CodeType").Value - 1).items.Add(Format(rs.Fields("CodeNo").Value, "000") & " - " & rs.Fields("Description").Value)
                rs.MoveNext()
            Loop

        End If

        rs.Close()
        rs = Nothing

    End Sub

    ''' <summary>
    ''' Changing the subject counts as an edit only when a test is also chosen.
    ''' cboTEST_SelectedIndexChanged does the reverse.
    ''' </summary>
    Private Sub cboSUBJECT_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubjectComboBox.SelectedIndexChanged
        'Subject has been changed, so we are capturing/editing an Answer Key
        If TestComboBox.Text.Trim <> "" Then
            IsFirstRun = True
        End If
    End Sub

    Private Sub cboTEST_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestComboBox.SelectedIndexChanged
        'Test has been changed, so we are capturing/editing an Answer Key
        If SubjectComboBox.Text.Trim <> "" Then
            IsFirstRun = True
        End If
    End Sub

    ''' <summary>
    ''' Ticking shows the section controls when the key has questions. Unticking, if any question
    ''' has a section name, asks whether to delete the section setup. Yes wipes the setup in the
    ''' database and reloads. No ticks the box again, which re-enters this handler on the ticked
    ''' path. With no sections the controls are just hidden.
    ''' </summary>
    Private Sub chkSectionScore_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SectionScoreCheckBox.CheckedChanged
        If SectionScoreCheckBox.Checked Then
            If AnswerKeyListView.Items.Count > 0 Then
                SectionScoreButton.Visible = True
                SectionLabel.Visible = True
            End If
        Else
            Dim chk As String = ""
            ' The returned total is not used here.
            Call ScanControl.GetTotSection(CShort(Val(Strings.Left(SessionLabel.Text, 3))), CShort(Val(ClassInfo.SubjectCode)), ClassInfo.LevelCode, ClassInfo.StdSuffix, CShort(Val(Mid(SubjectComboBox.Text, 1, 3))), CShort(Val(Mid(TestComboBox.Text, 1, 3))), ClassInfo.ClassType)
            For i As Short = 0 To AnswerKeyListView.Items.Count - 1
                If AnswerKeyListView.Items(i).SubItems(1).Text <> "" Then
                    chk = "Y"
                    Exit For
                End If
            Next
            If chk = "Y" Then
                LogMessage("MB:-Delete A Section Setting :  >> Are You Sure You Want To Delete The Current A's Section Setting ? ")
                If MessageBox.Show("Are You Sure You Want To Delete The Current Answer Key's Section Setting ?", "Delete Answer Key Section Setting", _
                     MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, _
                     CType(0, MessageBoxOptions), False) = Windows.Forms.DialogResult.Yes Then

                    LogMessage("MB:->>Y")
                    ' ClearTSecData calls UpdatelvwANSKEY, which unticks this box again. By then
                    ' the section names are empty, so that nested call only hides the controls.
                    ClearTSecData()
                    LoadSLVAnsKey()
                    SectionListView.Items.Clear()
                    QuestionSectionListView.Items.Clear()
                    Exit Sub
                Else
                    LogMessage("MB:->>N")
                    SectionScoreCheckBox.Checked = True
                    Exit Sub
                End If
            Else
                SectionScoreButton.Visible = False
                SectionLabel.Visible = False
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Blanks SECID and SECName for this session in TSESSION and, question by question, in
    ''' ANSWERKEY, then clears sections from the list. The SSID is Val of the first three characters
    ''' of SessionLabel, e.g. "012-A_X" gives 12.
    ''' </summary>
    Private Sub ClearTSecData()
        Dim tSub As Short = CShort(Val(Strings.Left(SubjectComboBox.Text, 3)))
        Dim tTest As Short = CShort(Val(Strings.Left(TestComboBox.Text, 3)))
        Dim strSECTIONID As String = ""
        Dim strSECTIONNAME As String = ""
        Dim secNo As String
        Dim SSID As Integer = CInt(Val(Strings.Left(SessionLabel.Text, 3)))

        If ClassInfo.ClassType = "S" Then
            MainDb.Execute("UPDATE TSESSION Set SECID = '" & strSECTIONID & "', SECName = '" & strSECTIONNAME _
            & "' WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND StudLevel = '" & ClassInfo.LevelCode & _
            "' AND ClassType = '" & ClassInfo.ClassType & "' AND SSID = " & SSID & " AND STUDLEVEL = '" & ClassInfo.LevelCode & "'")
            With AnswerKeyListView.Items
                For i As Short = 0 To .Count - 1
                    ' Despite the variable name, this holds the question number from column 2,
                    ' which picks the ANSWERKEY row.
                    secNo = .Item(i).SubItems(2).Text
                    MainDb.Execute("UPDATE ANSWERKEY Set SECID = '" & strSECTIONID & "', SECName = '" & strSECTIONNAME _
                    & "' WHERE ClassType = '" & ClassInfo.ClassType & "' AND SSID = " & SSID & " AND Yr = " & Val(ClassInfo.SubjectCode) & " AND StudLevel = '" & ClassInfo.LevelCode & "' AND QuestionNo = " & secNo)
                Next
            End With
        End If
        UpdatelvwANSKEY()
        SectionLabel.Text = "Total Section : 0"
        SectionLabel.Visible = False
        SectionScoreButton.Visible = False
    End Sub

    ''' <summary>
    ''' Empties every question's section id and name, hides the section columns and unticks section
    ''' scoring. Unticking fires chkSectionScore_CheckedChanged.
    ''' </summary>
    Private Sub UpdatelvwANSKEY()
        Dim strSECTIONID As String = ""
        Dim strSECTIONNAME As String = ""

        With AnswerKeyListView.Items
            For i As Short = 0 To .Count - 1
                .Item(i).Text = strSECTIONID
                .Item(i).SubItems(1).Text = strSECTIONNAME
            Next
        End With

        AnswerKeyListView.Columns(0).Width = 0
        AnswerKeyListView.Columns(1).Width = 0
        SectionScoreCheckBox.Checked = False
        SectionLabel.Text = "Total Section : 0"
    End Sub

    ''' <summary>
    ''' Same replace-and-save as the close handler, but without mapping validation, image cleanup or
    ''' the TSESSION section update.
    ''' </summary>
    Private Sub SaveScannedAnswerKey()
        Dim intSSID As Integer = 0
        If ClassInfo.Flag = 9 AndAlso IsFirstRun Then
            If AnswerKeyListView.Items.Count > 0 Then
                intSSID = CInt(Val(strSTATE(0)))
                If intSSID > 0 Then
                    SaveClassBandMapping()
                    MainDb.Execute("DELETE FROM ANSWERKEY WHERE SSID = " & intSSID & " AND Yr = " & Val(ClassInfo.SubjectCode) & " AND StudLevel = '" & ClassInfo.LevelCode & "' AND ClassType = 'S'")
                    WriteAnsKey(AnswerKeyListView, intSSID, False)
                End If
            Else
                IsFirstRun = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the default AnswerKeySectionForm instance modally with cleared inputs. CallerNameLabel
    ''' is set to "frmSAnsKey" and SessionLabel is passed on. It does nothing when the key has no
    ''' questions.
    ''' </summary>
    Private Sub btnSectionScore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SectionScoreButton.Click
        ' Open the answer key section setting form
        Dim tfrmAnswerKeySetting As New AnswerKeySectionForm
        Dim value As AnswerKeySectionForm
        If AnswerKeyListView.Items.Count > 0 Then
            IsTimed = False
            value = My.Forms.AnswerKeySectionForm
            value.CallerNameLabel.Text = "frmSAnsKey"
            value.SessionLabel.Text = SessionLabel.Text
            value.TotalSectionLabel.Text = "Total Section : 0"
            value.SectionNoTextBox.Text = ""
            value.SectionNameTextBox.Text = ""
            value.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Fills SectionListView from the first TSESSION row with non-empty SECID and SECName, then
    ''' sorts ascending and selects the first section. The WHERE clause depends on the class type:
    ''' 'C' also filters by class, subject and test, 'S' by level, and other types by year and SSID
    ''' only.
    ''' </summary>
    Private Sub LoadSectionNoAndName()
        ' Load all section no and section name to the section listview
        Dim rs As New ADODB.Recordset
        Dim intSUBJECT As Short = CShort(Val(Strings.Left(SubjectComboBox.Text, 3)))
        Dim intTEST As Short = CShort(Val(Strings.Left(TestComboBox.Text, 3)))
        Dim strSQL As String = ""
        Dim strSECTIONID() As String
        Dim strSECTIONNAME() As String
        Dim intSSID As Integer = CInt(Val(Strings.Left(SessionLabel.Text, 3)))

        With SectionListView.Items
            .Clear()
            ' Lvw Sort Subitem
            itemComparer = New ListViewColumnSorter
            SectionListView.ListViewItemSorter = itemComparer
            If ClassInfo.ClassType = "C" Then
                strSQL = "SELECT * FROM TSESSION WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = '" & ClassInfo.ClassType & "' AND StudLevel = '" & ClassInfo.LevelCode & "' AND SSID = " & intSSID & " AND StudClass = '" & ClassInfo.StdSuffix & "' AND Subject = '" & intSUBJECT & "'  AND Test = '" & intTEST & "' "
            ElseIf ClassInfo.ClassType = "S" Then
                strSQL = "SELECT * FROM TSESSION WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = '" & ClassInfo.ClassType & "' AND StudLevel = '" & ClassInfo.LevelCode & "' AND SSID = " & intSSID
            Else
                strSQL = "SELECT * FROM TSESSION WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = '" & ClassInfo.ClassType & "' AND SSID = " & intSSID
            End If

            If RunQuery(rs, strSQL) Then
                Do Until rs.EOF
                    If Not IsDBNull(rs.Fields("SECID").Value) Then
                        If rs.Fields("SECID").Value <> "" Then  ' FOR EACH RECORDS
                            strSECTIONID = Split(CStr(rs.Fields("SECID").Value), "|", -1, CompareMethod.Text)
                            If Not IsDBNull(rs.Fields("SECName").Value) Then
                                If rs.Fields("SECName").Value <> "" Then
                                    strSECTIONNAME = Split(CStr(rs.Fields("SECName").Value), "|", -1, CompareMethod.Text)
                                    ' The stored lists end with '|', so Split leaves an empty last
                                    ' element that is skipped. Example: "1|2|" gives {"1","2",""}
                                    ' and adds sections 1 and 2.
                                    For i As Short = 0 To strSECTIONID.Length - 2
                                        .Add(strSECTIONID(i))
                                        .Item(i).SubItems.Add(strSECTIONNAME(i))
                                    Next
                                    If .Count > 0 Then
                                        itemComparer.SortColumn = 0
                                        itemComparer.Order = SortOrder.Ascending
                                        SectionListView.Sort()
                                        .Item(0).Selected = True
                                        .Item(0).Focused = True
                                    End If
                                    ' Only the first usable row is loaded.
                                    Exit Do
                                End If
                            End If
                        End If
                        rs.MoveNext()
                    Else
                        rs.MoveNext()
                    End If
                Loop

            End If
        End With

        rs.Close()
        rs = Nothing
    End Sub

    ''' <summary>
    ''' One row per question: its number and the section id it is assigned to.
    ''' </summary>
    Private Sub LoadAssignedSections()
        With QuestionSectionListView.Items
            .Clear()
            For i As Short = 0 To AnswerKeyListView.Items.Count - 1
                .Add(AnswerKeyListView.Items(i).SubItems(2).Text)
                .Item(i).SubItems.Add(AnswerKeyListView.Items(i).Text)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Shows the stored key image in PageViewerForm. For the duration of the dialog, ImageFolder,
    ''' ClassInfo.Year and ExtraKeys are pointed at the image. The Finally block restores them and
    ''' disposes the viewer's default instance, even if the viewer throws.
    ''' </summary>
    Private Sub lvwANSKEY_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles AnswerKeyListView.MouseDoubleClick
        Dim tmpPagebarcodePath As String = Settings.ImageFolder
        Dim tmpClassHEADERS As String = ClassInfo.Year
        Try
            If Questions.Remark.Trim <> "" Then
                Dim fi As FileInfo = New FileInfo(Questions.Remark.Trim)
                If Not fi Is Nothing Then
                    Settings.ImageFolder = EnsureTrailingSlash(fi.DirectoryName)
                    ClassInfo.Year = ""
                    ClassInfo.ExtraKeys(0) = fi.Name
                    ClassInfo.ExtraKeys(1) = ""
                    My.Forms.PageViewerForm.ShowDialog(Me)
                End If
            Else
                MessageBox.Show("Image file path is blank.")
                LogMessage("MB:-Image file path is blank.")
            End If
        Catch ex As Exception
            LogMessage("MB:- and ex:-Error in lvwANSKEY_MouseDoubleClick()  :  ", ex, True)
            MessageBox.Show(ex.Message)
        Finally
            My.Forms.PageViewerForm.Dispose()
            My.Forms.PageViewerForm = Nothing
            Settings.ImageFolder = tmpPagebarcodePath
            ClassInfo.Year = tmpClassHEADERS
            ClassInfo.ExtraKeys(0) = ""
            ClassInfo.ExtraKeys(1) = ""
        End Try

    End Sub

    Private Sub btnViewScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewScanButton.Click
        Try
            If Settings.ScannerModel.Trim = "Document - Scan" Then
                Dim fi As FileInfo = New FileInfo(Settings.ScanFilePath)
                Dim strFOLDER As String
                strFOLDER = EnsureTrailingSlash(fi.DirectoryName) & Settings.FormName.Trim & "_files\"
                ' The folder is quoted so paths with spaces stay one argument, and the trailing
                ' backslash is trimmed so it doesn't sit right before the closing quote.
                Process.Start("explorer.exe", """" & strFOLDER.TrimEnd("\"c) & """")
            ElseIf Settings.ScannerModel.Trim = "Document - Import" Then
                Process.Start("explorer.exe", """" & Settings.ImportPath.TrimEnd("\"c) & """")
            End If
        Catch ex As Exception
            LogMessage("btnViewScan~ ", ex, True)
        End Try
    End Sub

End Class
