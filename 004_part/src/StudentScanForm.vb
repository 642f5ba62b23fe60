' Runs a scanning session for student answer forms and saves the accepted forms to the database.
' On load it builds class and band lookup grids from TSESSION. The Scan button checks each class
' roster for repeated register or NRIC numbers, then ScanNow captures forms in one of two ways:
' the scanning manager raises XPrint, OnDocComplete and SessionComplete events, or an OmrProcessor
' writes a CSV whose lines ScanNow feeds one by one through AssignOMRBuffer, ValidateDoc and a
' direct call to mySCMgr_OnDocComplete. Every step shares the global ExamDetails record:
' AssignOMRBuffer fills it, ValidateDoc writes a reject reason into Subtitle, and OnDocComplete
' either adds a ScanListView row or counts a rejection. The column order set by LoadLVHeader must
' match the SubItems indexes that SaveRecord, DeleteRecord, SessionComplete and the double-click
' viewer read.
Option Strict Off
Option Explicit On

Imports ScanToolsPlusLink
Imports System.Runtime.InteropServices
Imports System.ComponentModel

''' <summary>
''' Manager events and the CSV loop both report each form through mySCMgr_OnDocComplete, so rows are
''' added and counted in one place.
''' </summary>
Public Class StudentScanForm
    Const mvHasScanner = True
    Const mvHasNoScanner = False

    Public _hardwareConfig As ScanToolsPlusLink.HardwareConfig
    ''' <summary>
    ''' Drives hardware scanning in ScanNow: ScanInitialise and then Scan are each given mySCMgr.
    ''' </summary>
    Dim oTEMP As New ScannerConfigMapper
    ''' <summary>
    ''' Shared by the event handlers: XPrint resets it, OnDocComplete hands it the page record, and
    ''' SessionComplete uses it to rename images. ScanNow uses its own local processor instead.
    ''' </summary>
    Dim buffer As New OmrFormProcessor
    ''' <summary>
    ''' Created in the Load handler and shut down with Quit in FormClosed. ScanNow also calls the
    ''' OnDocComplete handler directly, passing Nothing.
    ''' </summary>
    Private WithEvents mySCMgr As ScanToolsPlusLink.ScanningManager

    Dim rejectFNAME() As String
    Dim rejectFPATHNAME() As String
    Dim rejectCNAME() As String
    Dim lastdocID As Short
    Dim lastQID As Short
    Dim wsID As String
    Dim imageFNAME As String
    ''' <summary>
    ''' A new instance is created for every import or file-scan run in ScanNow, so flags such as the
    ''' skip flags start fresh each time.
    ''' </summary>
    Private WithEvents bvImport As OmrProcessor
    ''' <summary>
    ''' Running total of files counted by getTotalFiles over every run on this form. The rejected
    ''' label is set to this total minus the accepted count. DeleteRecord declares a local of the
    ''' same name, which hides this field.
    ''' </summary>
    Dim iCNT As Integer
    ''' <summary>
    ''' Set from the SCANNER/TransportPrinter INI value "1". Only when it is true does XPrint build
    ''' a print line and assign it to the sheet.
    ''' </summary>
    Dim hasRejForm As Boolean

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a '...' SQL literal; Nothing becomes
    ''' an empty string. For example, O'Neil becomes O''Neil.
    ''' </summary>
    Private Shared Function SqlQuote(value As String) As String
        Return If(value, "").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Prepares per-session state before any scan: it sizes the shared arrays, creates and licenses
    ''' the scanning manager, picks the student-number type, sets the skip option and builds the
    ''' list columns and lookup grids.
    ''' </summary>
    Private Sub frmSScan_Load(sender As Object, e As EventArgs) _
    Handles MyBase.Load

        ' Widens the form to fit both views side by side, plus 30 pixels for borders.
        Me.Width = ClassGridView.Width + ScanListView.Width + 30
        Dim studnoType As String = ""

        ' Subjects is used with indexes 1 to MaxQuestionsPerForm, so the upper bound equals the
        ' question count and index 0 goes unused. Teachers uses indexes 1 and 2 for the two page
        ' image names.
        ReDim ExamDetails.Subjects(Settings.MaxQuestionsPerForm)
        ReDim ExamDetails.Teachers(2)

        IsFirstRun = False

        mySCMgr = New ScanToolsPlusLink.ScanningManager

        ' The license must be set before ScanNow uses the manager.
        mySCMgr.License = Settings.ProductKey

        SessionInfoLabel.Text = ClassInfo.ClassSuffix

        rejectFNAME = Split(SessionInfoLabel.Text.Trim, "_", -1, CompareMethod.Text)
        rejectCNAME = Split(rejectFNAME(0), "-", -1, CompareMethod.Text)
        rejectFPATHNAME = Split(rejectFNAME(0), " ", -1, CompareMethod.Text)

        ' A Batch of "-" turns off the student-number type choice. Any other Batch starts at index
        ' 0, which the stored type may then change.
        If ClassInfo.Batch = "-" Then
            Me.KeyComboBox.Enabled = False
        Else
            Me.KeyComboBox.SelectedIndex = 0

            'check db
            If ClassInfo.Seq > 0 Then

                Dim ret_idx As Integer
                ' With Seq above 0 the type is read from the first row of MainForm' list,
                ' which must then have a row.
                ret_idx = ScanControl.setColIdxOffSet(130)
                studnoType = My.Forms.MainForm.lvwMAIN.Items(0).SubItems(ret_idx).Text.Trim

            Else
                ' With Seq at 0 or below, the type comes from settings rather than from MainForm's
                ' list.
                studnoType = Settings.DefaultStudNoType
            End If

            ' Maps "R", "I" and "N" to indexes 0, 1 and 2. Any other value keeps the index 0 set
            ' above.
            If studnoType = "R" Then
                Me.KeyComboBox.SelectedIndex = 0

            ElseIf studnoType = "I" Then
                Me.KeyComboBox.SelectedIndex = 1

            ElseIf studnoType = "N" Then
                Me.KeyComboBox.SelectedIndex = 2

            End If

            ' Only the first character of the combo text is used as the type.
            ' cboKEY_SelectedValueChanged keeps this value in step with later changes.
            ExamDetails.BatchText = Strings.Left(KeyComboBox.Text, 1)

        End If

        ' The skip-student-number option starts off and disabled. Only ClassType "V" changes it:
        ' an empty Batch makes it available, and Batch "-" forces it checked and locked.
        Me.SkipStudentNoLabel.ForeColor = Color.DarkGray
        Me.SkipStudentNoCheckBox.Enabled = False

        If ClassInfo.ClassType = "V" Then

            If ClassInfo.Batch = "" Then
                Me.SkipStudentNoLabel.ForeColor = Color.DimGray
                Me.SkipStudentNoCheckBox.Enabled = True
            ElseIf ClassInfo.Batch = "-" Then
                Me.SkipStudentNoLabel.ForeColor = Color.DarkGray
                Me.SkipStudentNoCheckBox.Enabled = False
                Me.SkipStudentNoCheckBox.Checked = True
            End If

        End If

        ' The columns must exist before any row is added. LoadCBMap fills the grids that
        ' GetClassName and GetBandName search when forms are validated.
        Call LoadLVHeader()
        Call LoadCBMap()

        iCNT = 0

        ' The view-scan button only makes sense in the two document modes, where images sit in a
        ' folder that Explorer can open.
        If Settings.ScannerModel.Trim = "Document - Scan" Or Settings.ScannerModel.Trim = "Document - Import" Then
            ViewScanButton.Visible = True
            ViewScanButton.Enabled = True
        Else
            ViewScanButton.Visible = False
            ViewScanButton.Enabled = False
        End If

        ' When checked, ValidateDoc skips the "Is Not Shaded" check for each question.
        BlankCheckBox.Checked = Settings.DefaultBypassBlank

        If ReadIni("SCANNER", "TransportPrinter") = "1" Then
            hasRejForm = True
        Else
            hasRejForm = False
        End If

        Call LogMessage("Enh FS~ " + ClassInfo.ClassType + "_" + ClassInfo.SubjectCode + "_L" + ClassInfo.LevelCode + "_" + ClassInfo.ClassSuffix + _
                  "  studnoType> " + studnoType)

    End Sub

    ''' <summary>
    ''' Reads the TSESSION rows for this year, SSID and level. Each non-empty C1..C20 column becomes
    ''' a ClassGridView row of (text, number), and each non-empty B1..B8 column becomes a
    ''' BandGridView row. The number in column 1 is the code a scanned form shades, so a C3 value of
    ''' "CLASS 1A" adds the row ("CLASS 1A", 3).
    ''' </summary>
    Private Sub LoadCBMap()

        Dim strClass As String
        Dim rsTSession As ADODB.Recordset
        Dim strSQL As String
        Dim i As Short
        Dim R1 As Integer, R2 As Integer

        rsTSession = New ADODB.Recordset
        strSQL = "SELECT * FROM TSESSION " & _
                 "WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = 'S' " & _
                 "AND SSID = " & ClassInfo.SSID & " AND StudLevel = '" & SqlQuote(ClassInfo.LevelCode) & "' "

        Call LogMessage("+ frmSScan: LoadCBMap: Year: " + ClassInfo.SubjectCode + "  Level:  " + ClassInfo.LevelCode + " SSID: " + CStr(ClassInfo.SSID))

        If RunQuery(rsTSession, strSQL) Then

            Do Until rsTSession.EOF
                For i = 1 To 20
                    strClass = ""
                    strClass = "C" & CStr(i)
                    ' An empty or Null field gives "" from ToString and is skipped, so the grid
                    ' row numbers need not be consecutive.
                    If rsTSession.Fields(strClass).Value.ToString <> "" Then
                        R1 = ClassGridView.Rows.Add()
                        ClassGridView.Rows(R1).Cells(0).Value = rsTSession.Fields(strClass).Value
                        ClassGridView.Rows(R1).Cells(1).Value = i
                    End If
                Next i

                For i = 0 To 7
                    strClass = ""
                    strClass = "B" & CStr(i + 1)
                    If rsTSession.Fields(strClass).Value.ToString <> "" Then
                        R2 = BandGridView.Rows.Add()
                        BandGridView.Rows(R2).Cells(0).Value = rsTSession.Fields(strClass).Value
                        ' The loop runs from 0, so i + 1 stores band numbers 1 to 8, matching the
                        ' B1..B8 column names.
                        BandGridView.Rows(R2).Cells(1).Value = i + 1
                    End If
                Next i

                rsTSession.MoveNext()

            Loop

        End If

        rsTSession.Close()
        rsTSession = Nothing

    End Sub

    ''' <summary>
    ''' Shuts down the scanning manager and drops the helper objects when the form closes.
    ''' </summary>
    Private Sub frmSScan_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        mySCMgr.Quit()
        mySCMgr = Nothing
        oTEMP = Nothing
        buffer = Nothing
        MyBase.Dispose()

    End Sub

    ''' <summary>
    ''' Keeps ExamDetails.BatchText equal to the first character of the chosen type. ValidateDoc,
    ''' OnDocComplete and the image renaming all read it.
    ''' </summary>
    Private Sub cboKEY_SelectedValueChanged(sender As Object, e As EventArgs) Handles KeyComboBox.SelectedValueChanged
        ExamDetails.BatchText = Strings.Left(KeyComboBox.Text, 1)
    End Sub

    ''' <summary>
    ''' Lets a click on the label toggle the checkbox, but only while the checkbox is enabled.
    ''' </summary>
    Private Sub lblSKIPSTUDNOTYPE_Click(sender As Object, e As EventArgs) Handles SkipStudentNoLabel.Click

        With Me.SkipStudentNoCheckBox
            If .Enabled = True Then
                If .CheckState = CheckState.Checked Then
                    .Checked = False
                Else
                    .Checked = True
                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' Before scanning, checks every mapped class's STUDLIST rows for repeated values. Register
    ''' numbers and NRIC numbers both go into the one colAllStudReg collection, so a value that
    ''' shows up twice in either field, or in both fields, is counted as a duplicate once. Then it
    ''' asks whether to proceed and calls ScanNow.
    ''' </summary>
    Private Sub btnSCAN_Click(sender As Object, e As EventArgs) Handles ScanButton.Click
        Dim strClass As String = ""
        Dim rsStudList As ADODB.Recordset
        Dim strSQL As String = ""
        Dim colAllStudReg As New Collection
        Dim colDupStudReg As Collection
        Dim colDupStudNric As Collection

        Dim bContinue As Boolean
        Dim dupCName As String

        Dim i As Short
        Dim j As Short
        Dim no_students As Integer
        Dim stud_col As String = ""
        'Validate student information if there any duplicated/inconsistence value

        Const mxREC = 25

        rsStudList = New ADODB.Recordset
        colDupStudReg = New Collection
        colDupStudNric = New Collection
        bContinue = True
        dupCName = ""
        no_students = 0

        Call LogMessage("Enh FS~")

        ' Once scanning starts, the skip option is locked. If skip is checked, the type combo is
        ' emptied and disabled, so BatchText stays as it was.
        SkipStudentNoLabel.ForeColor = Color.DarkGray
        If SkipStudentNoCheckBox.Checked = True Then
            KeyComboBox.Items.Clear()
            KeyComboBox.Enabled = False
        End If

        SkipStudentNoCheckBox.Enabled = False

        For i = 0 To ClassGridView.Rows.Count - 1
            ' The collections are cleared for each class, so duplicates are only found within one
            ' class and never across classes.
            colDupStudReg.Clear()
            colDupStudNric.Clear()
            colAllStudReg.Clear()
            strClass = CStr(ClassGridView.Item(0, i).Value)
            ' Drops the first six characters of the grid text to get the class name that STUDLIST
            ' stores; "CLASS 1A" gives "1A".
            stud_col = Mid(CStr(ClassGridView.Item(0, i).Value), 7, Len(strClass)).Trim

            With ClassInfo

                strSQL = "SELECT * FROM STUDLIST " & _
                                     "WHERE Yr = " & Val(.SubjectCode) & " AND SSID = " & .SSID & " " & _
                                     "AND ClassType = 'S' AND StudClass = '" & SqlQuote(stud_col) & "' AND StudLevel = '" & SqlQuote(.LevelCode) & "' " & _
                                     "ORDER BY StudRegNo"
            End With

            If RunQuery(rsStudList, strSQL) = True Then
                Do While rsStudList.EOF = False
                    If ScanControl.FoundDuplicate(colAllStudReg, CStr(rsStudList.Fields("StudRegNo").Value)) = False Then
                        colAllStudReg.Add(rsStudList.Fields("StudRegNo").Value)
                    Else

                        If ScanControl.FoundDuplicate(colDupStudReg, CStr(rsStudList.Fields("StudRegNo").Value)) = False Then
                            colDupStudReg.Add(rsStudList.Fields("StudRegNo").Value)
                        End If
                    End If

                    If ScanControl.FoundDuplicate(colAllStudReg, CStr(rsStudList.Fields("StudNRIC").Value)) = False Then
                        colAllStudReg.Add(rsStudList.Fields("StudNRIC").Value)
                    Else
                        If ScanControl.FoundDuplicate(colDupStudNric, CStr(rsStudList.Fields("StudNRIC").Value)) = False Then
                            colDupStudNric.Add(rsStudList.Fields("StudNRIC").Value)
                        End If
                    End If

                    rsStudList.MoveNext()
                Loop
                rsStudList.Close()

                ' A class header line is added once for each class that has any duplicate, before
                ' its values are listed.
                If colDupStudReg.Count > 0 Or colDupStudNric.Count > 0 Then
                    no_students = no_students + 1
                    If no_students <= mxREC Then
                        dupCName = dupCName + "- Class Name : " + stud_col + vbCrLf
                    End If
                End If

                If colDupStudReg.Count > 0 Then
                    For j = 1 To colDupStudReg.Count
                        no_students = no_students + 1
                        If no_students <= mxREC Then
                            dupCName += "- Register No. : " & colDupStudReg.Item(j) & vbCrLf
                        End If
                    Next
                End If

                If colDupStudNric.Count > 0 Then
                    For j = 1 To colDupStudNric.Count
                        no_students = no_students + 1
                        If no_students <= mxREC Then
                            dupCName += "- NRIC No. : " & colDupStudNric.Item(j) & vbCrLf
                        End If
                    Next
                End If
            End If
        Next i

        ' The message is logged first and then shown. Answering No cancels the scan; Yes goes on
        ' despite the duplicates.
        If dupCName.Trim <> "" Then

            Call LogMessage(Format(Now(), "dd_MM_yyyy hh:mm:ss") + "  MB:-" & "The current Class that you have selected to scan has inconsistent or duplicated student particulars." + vbCrLf + _
                dupCName + vbCrLf + _
                "Suggest you proceed to amend the error in the Student List section first." + vbCrLf + _
                "However you may still proceed to scan from here, but the report may not be consistent." + vbCrLf + _
                "Do You Want To Proceed ?", False)

            If _
                MsgBox("The current Class that you have selected to scan has inconsistent or duplicated student particulars." + vbCrLf + vbCrLf + _
                dupCName + vbCrLf + _
                "Suggest you proceed to amend the error in the Student List section first." + vbCrLf + _
                "However you may still proceed to scan from here, but the report may not be consistent." + vbCrLf + _
                "Do You Want To Proceed ?", _
                MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Nothing) = MsgBoxResult.No Then

                Call LogMessage("MB:->>NO")
                ' Leaves a hint on MainForm and cancels the scan.
                My.Forms.MainForm.StatusLabel.Text = "Select <Student List> menu to correct the student particulars now."
                bContinue = False
            Else
                Call LogMessage("MB:->>Yes")
            End If

        End If

        If bContinue = True Then
            ScanNow()
        End If

    End Sub

    Private Sub btnDELETE_Click(sender As Object, e As EventArgs) Handles DeleteButton.Click
        Call LogMessage("btnDELETE~")
        DeleteRecord()
    End Sub

    Private Sub btnSAVE_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Call LogMessage("btnSAVE~")
        SaveRecord()
    End Sub

    ''' <summary>
    ''' Writes every row of ScanListView to SCANFORM and then clears the list. For each row it joins
    ''' the answers into a pipe-separated string, deletes the stored images of any earlier record
    ''' for the student, moves this row's page images from the temp folder to the image folder,
    ''' deletes the old SCANFORM row and inserts a new one. This makes each save a replacement.
    ''' </summary>
    Private Sub SaveRecord()

        Dim sqlSTR As String = ""
        Dim sqlSHEET As String = ""
        Dim strCLASS As String = ""
        Dim strBand As String = ""

        Dim strRegNo As String = ""
        Dim formNo As String = ""

        Dim strSTUDTYPE As String = ""
        Dim qCOL As Integer = 0
        Dim i As Integer = 0
        Dim pg As Short

        Dim dateScanned As String

        Dim pgFNAME(2) As String

        strSTUDTYPE = Strings.Left(KeyComboBox.Text, 1)

        With Me.ScanListView.Items

            If .Count > 0 Then

                For i = 0 To .Count - 1
                    sqlSHEET = ""

                    strCLASS = .Item(i).Text
                    ' The Class column holds the full grid text, so the name starts at character
                    ' 7, the same as in btnSCAN_Click.
                    strCLASS = Mid(.Item(i).Text, 7, Len(strCLASS)).Trim
                    strBand = .Item(i).SubItems(1).Text
                    strRegNo = .Item(i).SubItems(2).Text
                    formNo = .Item(i).SubItems(4).Text    'for current implementation which program should customised it.

                    ' The last column holds "HH:mm:ss dd/MM/yyyy" from OnDocComplete. Characters
                    ' 10 onward are the date, passed to FormatDateText, and the first 8 are the
                    ' time, so the stored value is the date followed by the time.
                    dateScanned = FormatDateText(Mid(.Item(i).SubItems(ScanListView.Columns.Count - 1).Text, 10).Trim) + " " + Strings.Left(.Item(i).SubItems(ScanListView.Columns.Count - 1).Text, 8).Trim

                    ' qCOL + 2 walks SubItems 5 to MaxQuestionsPerForm + 4, the question columns
                    ' after Class, Band, Student No., Student Name and Form No. Blank answers
                    ' become a space. With three questions answered A, blank and C, the result is
                    ' "A| |C" once the trailing pipe is removed below.
                    For qCOL = 3 To Settings.MaxQuestionsPerForm + 2
                        If .Item(i).SubItems(qCOL + 2).Text.Trim = "" Then
                            sqlSHEET = sqlSHEET & " " & "|"
                        Else
                            sqlSHEET = sqlSHEET & .Item(i).SubItems(qCOL + 2).Text & "|"
                        End If
                    Next qCOL
                    sqlSHEET = Strings.Left(sqlSHEET, Len(sqlSHEET) - 1)

                    ' qCOL is reused here as the column offset for the page-image columns, which
                    ' sit at this offset plus 1 and plus 2.
                    qCOL = ScanControl.setColIdxOffSet(124)

                    ' The old images are deleted before the new ones are moved. If the order were
                    ' reversed and the file names were the same, the newly moved files would be
                    ' deleted.
                    DeleteImages(strRegNo)

                    For pg = 1 To 2
                        pgFNAME(pg) = ""
                        If .Item(i).SubItems(pg + qCOL).Text.Trim <> "" Then
                            pgFNAME(pg) = .Item(i).SubItems(pg + qCOL).Text
                        End If

                        ' Called even when the name is empty; MoveImageFileToStoreFolder then does
                        ' nothing.
                        MoveImageFileToStoreFolder(pgFNAME(pg))
                    Next

                    ' Deletes any earlier SCANFORM row for the same year, level, class, SSID and
                    ' student, so the insert below replaces it instead of adding a second row.
                    MainDb.Execute("DELETE FROM SCANFORM " & _
                                          "WHERE Yr = " & Val(ClassInfo.SubjectCode) & " " & _
                                          "AND ClassType = 'S' AND StudLevel = '" & SqlQuote(ClassInfo.LevelCode) & "' " & _
                                          "AND StudClass = '" & SqlQuote(strCLASS) & "' AND SSID = " & ClassInfo.SSID & " " & _
                                          "AND StudentNo = '" & SqlQuote(strRegNo) & "'")

                    ' Yr, SSID and FormNo go in as numbers through Val. The date goes in with #
                    ' delimiters as a date literal, and RecSourceRef is always empty.
                    sqlSTR = "INSERT INTO SCANFORM " & _
          "(Yr,SSID,StudentNo,StudLevel,StudClass,StudentNoType,ClassType,Responses,FormPg1,FormPg2,FormNo,RecSourceRef,DateScanned,StudBand) VALUES (" & _
                             Val(ClassInfo.SubjectCode) & "," & _
                             Val(ClassInfo.SSID) & ",'" & _
                             SqlQuote(strRegNo) & "','" & _
                             SqlQuote(ClassInfo.LevelCode) & "','" & _
                             SqlQuote(strCLASS) & "','" & _
                             SqlQuote(strSTUDTYPE) & "','" & _
                             SqlQuote(ClassInfo.ClassType) & "','" & _
                             SqlQuote(sqlSHEET) & "','" & _
                             SqlQuote(pgFNAME(1)) & "','" & _
                             SqlQuote(pgFNAME(2)) & "'," & _
                             Val(formNo) & ",'',#" & _
                             dateScanned & "#,'" & _
                             SqlQuote(strBand) & "')"

                    MainDb.Execute(sqlSTR)
                Next i

                ' The list is cleared only after every row has been written. IsFirstRun is then
                ' marked so the close log reports changes, and the type combo is unlocked because
                ' no rows remain.
                .Clear()

                IsFirstRun = True
                KeyComboBox.Enabled = True

            End If

        End With
    End Sub

    ''' <summary>
    ''' Moves one page image from TempFolder to ImageFolder by copying with overwrite and then
    ''' deleting the temp copy. A name with a dot after its first character is used as it is;
    ''' otherwise ".jpg" is added. A missing temp file or an empty name does nothing.
    ''' </summary>
    Private Sub MoveImageFileToStoreFolder(pFNAME As String)

        With Settings
            If pFNAME.Trim <> "" Then
                If pFNAME.Trim.IndexOf(".") > 0 Then
                    If IO.File.Exists(.TempFolder & pFNAME & "") = True Then
                        IO.File.Copy(.TempFolder & pFNAME & "", .ImageFolder & pFNAME & "", True)
                        IO.File.Delete(.TempFolder & pFNAME & "")
                    End If

                Else
                    If IO.File.Exists(.TempFolder & pFNAME & ".jpg") = True Then
                        IO.File.Copy(.TempFolder & pFNAME & ".jpg", .ImageFolder & pFNAME & ".jpg", True)
                        IO.File.Delete(.TempFolder & pFNAME & ".jpg")
                    End If

                End If

            End If
        End With

    End Sub

    ''' <summary>
    ''' Deletes the image files named in FormPg1 and FormPg2 of the stored SCANFORM rows for one
    ''' student, using the same extension rule as MoveImageFileToStoreFolder. The class filter here
    ''' is ClassInfo.StdSuffix rather than a name taken from the list row.
    ''' </summary>
    Private Sub DeleteImages(pSTUDNO As String)

        Dim temprs1 As New ADODB.Recordset

        If RunQuery(temprs1, "SELECT * FROM SCANFORM " & _
                         "WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND StudLevel = '" & SqlQuote(ClassInfo.LevelCode) & "' " & _
                         "AND StudClass = '" & SqlQuote(ClassInfo.StdSuffix) & "' AND SSID = " & ClassInfo.SSID & " " & _
                         "AND StudentNo = '" & SqlQuote(pSTUDNO) & "'") Then

            Do Until temprs1.EOF

                If temprs1.Fields("FormPg1").Value <> "" Then
                    If temprs1.Fields("FormPg1").Value.ToString.Trim.IndexOf(".") > 0 Then
                        If IO.File.Exists(Settings.ImageFolder & temprs1.Fields("FormPg1").Value & "") = True Then
                            IO.File.Delete(Settings.ImageFolder & temprs1.Fields("FormPg1").Value & "")
                        End If

                    Else
                        If IO.File.Exists(Settings.ImageFolder & temprs1.Fields("FormPg1").Value & ".jpg") = True Then
                            IO.File.Delete(Settings.ImageFolder & temprs1.Fields("FormPg1").Value & ".jpg")
                        End If

                    End If
                End If

                If temprs1.Fields("FormPg2").Value <> "" Then

                    If temprs1.Fields("FormPg2").Value.ToString.Trim.IndexOf(".") > 0 Then

                        If IO.File.Exists(Settings.ImageFolder & temprs1.Fields("FormPg2").Value & "") = True Then
                            IO.File.Delete(Settings.ImageFolder & temprs1.Fields("FormPg2").Value & "")
                        End If

                    Else
                        If IO.File.Exists(Settings.ImageFolder & temprs1.Fields("FormPg2").Value & ".jpg") = True Then
                            IO.File.Delete(Settings.ImageFolder & temprs1.Fields("FormPg2").Value & ".jpg")
                        End If
                    End If

                End If

                temprs1.MoveNext()
            Loop

            temprs1.Close()

        End If

        temprs1 = Nothing

    End Sub

    ''' <summary>
    ''' Rows not yet saved are written before the form closes, so closing never discards scanned
    ''' forms. The log reports "Yes" if anything was saved during the session.
    ''' </summary>
    Private Sub btnCLOSE_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        If Me.ScanListView.Items.Count > 0 Then
            SaveRecord()
            IsFirstRun = True
        End If
        Call LogMessage("btnCLOSE~: changes >> " + _
            If(IsFirstRun = True, "Yes", "No"))
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds the column layout that every SubItems index in this form relies on. Columns 0 to 4
    ''' are Class, Band, Student No., Student Name and a zero-width Form No.; after them come one
    ''' column per question, then Form Page 1, Form Page 2 and Date Scanned. That makes
    ''' MaxQuestionsPerForm + 8 columns in all.
    ''' </summary>
    Private Sub LoadLVHeader()

        Dim dblColWidth As Short
        Dim cName() As String
        Dim intCNT As Short

        ReDim cName(1)
        cName(0) = "Form Page 1"
        cName(1) = "Form Page 2"

        dblColWidth = 35

        With Me.ScanListView.Columns
            .Clear()
            .Add("Class", 85, HorizontalAlignment.Left)
            .Add("Band", 60, HorizontalAlignment.Left)
            .Add("Student No.", 90, HorizontalAlignment.Left)
            .Add("Student Name", 200, HorizontalAlignment.Left)
            .Add("Form No.", 0, HorizontalAlignment.Left)
            ' Every question up to MaxQuestionsPerForm gets a column, but only those up to
            ' Questions.Pages are visible. With 100 possible questions and 60 pages, Q61 to Q100
            ' exist with width 0, so the row layout never depends on Pages.
            For intCNT = 0 To Settings.MaxQuestionsPerForm - 1
                If intCNT + 1 > 99 Then
                    dblColWidth = 40
                End If
                If intCNT + 1 <= Questions.Pages Then
                    .Add("Q" & CStr(intCNT + 1), dblColWidth, HorizontalAlignment.Center)
                Else
                    .Add("Q" & CStr(intCNT + 1), 0, HorizontalAlignment.Center)
                End If
            Next intCNT

            .Add(cName(0), 124, HorizontalAlignment.Center)
            .Add(cName(1), 124, HorizontalAlignment.Center)
            .Add("Date Scanned", 162, HorizontalAlignment.Center)

        End With

    End Sub

    ''' <summary>
    ''' After confirmation, deletes the temp image files of each selected row and then removes those
    ''' rows. The files must be deleted first because their names are only held in the row text.
    ''' </summary>
    Private Sub DeleteRecord()

        Dim colIdx1 As Integer
        Dim colIdx2 As Integer
        Dim iCNT As Integer
        Dim pgCol As Short
        Dim iCol As Short
        Dim item As ListViewItem

        Dim listIt As ListView.SelectedListViewItemCollection

        With Me.ScanListView

            If .Items.Count > 0 Then

                If .SelectedItems.Count > 0 Then

                    Call LogMessage(Format(Now(), "dd_MM_yyyy hh:mm:ss") + "  MB:-" & "frmSScan:DeleteRecord: Are You Sure You Want To Delete The Selected Record(s) ?", False)

                    If MessageBox.Show("Are You Sure You Want To Delete The Selected Record(s) ?", "Delete Record", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                        Call LogMessage("MB:->>Yes")

                        ' These give the first and last page-image columns; every column between
                        ' them is treated as a file name.
                        colIdx1 = ScanControl.setColIdxOffSet(125)
                        colIdx2 = ScanControl.setColIdxOffSet(126)
                        For iCNT = 0 To .Items.Count - 1
                            If .Items(iCNT).Selected = True Then
                                pgCol = CShort(colIdx1)
                                For iCol = pgCol To colIdx2
                                    If .Items(iCNT).SubItems(iCol).Text.Trim.Length > 0 Then
                                        If .Items(iCNT).SubItems(iCol).Text.Trim.IndexOf(".") > 0 Then
                                            If IO.File.Exists(Settings.TempFolder & .Items(iCNT).SubItems(iCol).Text.Trim) Then
                                                IO.File.Delete(Settings.TempFolder & .Items(iCNT).SubItems(iCol).Text.Trim)
                                            End If
                                        Else
                                            If IO.File.Exists(Settings.TempFolder & .Items(iCNT).SubItems(iCol).Text.Trim & ".jpg") Then
                                                IO.File.Delete(Settings.TempFolder & .Items(iCNT).SubItems(iCol).Text.Trim & ".jpg")
                                            End If
                                        End If

                                    End If

                                Next

                            End If
                        Next iCNT

                        listIt = .SelectedItems

                        For Each item In listIt
                            item.Remove()
                        Next

                        ' After the removal, the focused row is selected again. If the list is now
                        ' empty, the type combo is unlocked. The accepted count is reset to the
                        ' number of rows left.
                        If .Items.Count > 0 Then
                            If .FocusedItem IsNot Nothing Then .Items(.FocusedItem.Index).Selected = True
                        Else
                            Me.KeyComboBox.Enabled = True

                        End If
                        Me.AcceptedCountLabel.Text = CStr(.Items.Count)
                    End If
                Else
                    MsgBox("No Record(s) Selected !!!", MsgBoxStyle.Exclamation)
                    Call LogMessage("MB:-" & "DeleteRecord: No Record(s) Selected !!!")

                End If

            End If

        End With
    End Sub

    ''' <summary>
    ''' Turns the four action buttons on or off together. The type combo is only enabled while the
    ''' list is empty, so the student-number type cannot change once rows have been captured.
    ''' </summary>
    Private Sub SetButton(pSTATE As Boolean)

        Me.ScanButton.Enabled = pSTATE
        Me.SaveButton.Enabled = pSTATE
        Me.DeleteButton.Enabled = pSTATE
        Me.CloseButton.Enabled = pSTATE
        If Me.ScanListView.Items.Count > 0 Then
            Me.KeyComboBox.Enabled = False
        Else
            Me.KeyComboBox.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Starts a capture in one of three modes chosen by ScannerModel. "Document - Import" and
    ''' "Document - Scan" run an OmrProcessor that writes a CSV, then handle each CSV line here and
    ''' pass it to OnDocComplete. Any other model runs hardware scanning through oTEMP and mySCMgr,
    ''' and the manager's events then deliver the forms.
    ''' </summary>
    Private Sub ScanNow()

        ' The data-file extensions that are deleted for AppNumber before a hardware scan.
        Dim pFilter() As String = {".dat", ".ndx", ".tif"}
        Dim Puller = New OmrFormProcessor

        Dim csvLines() As String = Nothing
        Dim strFNAME As String = ""
        Dim intCNT As Integer = 0
        Dim ansStartPos As Integer = 0
        Dim barStartPos As Integer = 0

        Try
            If Settings.ScannerModel.Trim = "Document - Import" Then

                If Settings.ImportPath.Trim <> "" Then

                    bvImport = New OmrProcessor
                    bvImport._isImportSkipped = False

                    Me.CloseButton.Enabled = False
                    Me.ScanButton.Enabled = False

                    Cursor.Current = Cursors.WaitCursor

                    ' Unless BatchDebug is set, output left from an earlier run is deleted first
                    ' so the CSV read below only holds this run's forms.
                    If Settings.BatchDebug = False And IO.Directory.Exists(EnsureTrailingSlash(Settings.OutputPath)) Then
                        For Each StrFile As String In IO.Directory.GetFiles(EnsureTrailingSlash(Settings.OutputPath))
                            If IO.File.Exists(StrFile) Then
                                IO.File.Delete(StrFile)
                            End If
                        Next
                    End If

                    If bvImport.ImportFormData(Settings.ImportPath) Then

                        ' Adds the number of files in the import folder to the running total that
                        ' the rejected count is worked out from.
                        iCNT += Puller.getTotalFiles(Settings.ImportPath, "")
                        Dim resultStr As String = ""
                        ' An empty result means the output file passed. "001" means there was no
                        ' file output, and any other text is a failure, as the Else branch below
                        ' shows.
                        resultStr = bvImport.fileValidation(Settings.OutputPath & "\" & Settings.ReportLanguage)
                        If resultStr.Trim = "" Then

                            csvLines = bvImport.readCSVFileForms(Settings.OutputPath & "\" & Settings.ReportLanguage)
                            If csvLines.Length > 0 Then

                                MessageBox.Show("Form import processed successfully.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Call LogMessage("MB:-" & "Scannow: Form import processed successfully.")

                                Dim pgFName As String = ""
                                Dim prcFile As IO.FileInfo = Nothing
                                Dim tempStr As String = ""
                                Dim pgExt As String = ""

                                ' The header positions of the answers and Barcode columns are
                                ' passed to AssignOMRBuffer as its start and end, so the answers
                                ' are the fields from the answers column up to the Barcode column.
                                ansStartPos = bvImport.getStartPositionByHeader(bvImport.csvHeaderLine, "answers", ";")
                                barStartPos = bvImport.getStartPositionByHeader(bvImport.csvHeaderLine, "Barcode", ";")

                                While intCNT < csvLines.Length
                                    strFNAME = csvLines(intCNT)

                                    ' For each CSV line the processor buffer is reset, ExamDetails
                                    ' is filled from the line, and the line is then checked by
                                    ' both the data validation and ValidateDoc.
                                    Puller.InitOMRBuffer()
                                    AssignOMRBuffer(strFNAME.Trim, ansStartPos, barStartPos, ";")
                                    resultStr = bvImport.fileDataValidation(strFNAME, ansStartPos, barStartPos, ";"c)

                                    ' Only real failure text is added to Subtitle; "" and "001"
                                    ' add nothing. A non-empty Subtitle makes OnDocComplete reject
                                    ' the form.
                                    If resultStr <> "" And resultStr <> "001" Then
                                        ExamDetails.Subtitle &= "Form " & strFNAME.Trim.Split(";"c)(0).Trim & " is " & resultStr.ToLower() & " " & vbCrLf
                                    End If

                                    ' ValidateDoc runs only when the data validation found
                                    ' nothing, so a single form never collects both sets of
                                    ' reasons.
                                    If ExamDetails.Subtitle = "" Then
                                        ExamDetails.Subtitle = ValidateDoc()
                                    End If

                                    If strFNAME.Trim.Split(";"c).Length > 0 Then
                                        Try
                                            ' The first field is the image path. The file is
                                            ' renamed from the batch text and student number. Only
                                            ' accepted forms are moved into TempFolder, and only
                                            ' if no file of that name is already there. ImagePath
                                            ' then points at ImageFolder for accepted forms and
                                            ' stays at the source folder for rejected ones.
                                            prcFile = New IO.FileInfo(strFNAME.Trim.Split(";"c)(0).ToString.Trim)
                                            pgFName = prcFile.DirectoryName
                                            IO.Directory.CreateDirectory(EnsureTrailingSlash(Settings.ImageFolder))
                                            Settings.ImagePath = EnsureTrailingSlash(pgFName)
                                            tempStr = prcFile.Name
                                            pgExt = prcFile.Extension
                                            tempStr = Puller.RenameImageFName(tempStr.Replace(prcFile.Extension, ""), prcFile.Extension, ExamDetails.BatchText, ExamDetails.YearText).Trim

                                            If ExamDetails.Subtitle.Trim = "" Then
                                                If IO.File.Exists(EnsureTrailingSlash(Settings.TempFolder) + tempStr + pgExt) = False Then
                                                    prcFile = New IO.FileInfo(EnsureTrailingSlash(pgFName) + tempStr + pgExt)

                                                    prcFile.CopyTo(EnsureTrailingSlash(Settings.TempFolder) & tempStr & pgExt, True)

                                                    IO.File.Delete(EnsureTrailingSlash(pgFName) + tempStr + pgExt)

                                                End If

                                                Settings.ImagePath = EnsureTrailingSlash(Settings.ImageFolder)
                                            End If

                                        Catch ex As Exception
                                            Call WriteSupportLog("-@- Importing.." & ex.Message)
                                            Call LogMessage("-@- Importing..", ex, True)
                                            MessageBox.Show(ex.Message)
                                        Finally
                                            prcFile = Nothing
                                        End Try
                                    End If

                                    ' ClassName becomes the 1-based line number, which fills the
                                    ' Form No. column. Teachers(1) becomes the renamed image name
                                    ' for Form Page 1. Both replace what AssignOMRBuffer set.
                                    With ExamDetails
                                        .ClassName = (intCNT + 1).ToString
                                        .Teachers(1) = tempStr + pgExt
                                    End With

                                    ' Passing Nothing skips AssigOMRFormPage in the handler,
                                    ' because ExamDetails is already filled from the CSV line.
                                    mySCMgr_OnDocComplete(Nothing)

                                    tempStr = ""
                                    intCNT += 1
                                End While
                                ' The rejected count is the file total minus the accepted rows; 12
                                ' files with 9 accepted gives 3. This overwrites the counter that
                                ' OnDocComplete raised for each rejected form.
                                Me.RejectedCountLabel.Text = (iCNT - Val(Me.AcceptedCountLabel.Text.Trim)).ToString

                            Else

                                MessageBox.Show("Form import completed with no form captured.." & vbCrLf & "Current scan " & Puller.getTotalFiles(Settings.ImportPath, "").ToString + " forms rejected.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                Call LogMessage("MB:-" & "Scannow: Form import completed with no form captured.." & vbCrLf & "Current scan " & Puller.getTotalFiles(Settings.ImportPath, "").ToString + " forms rejected.")
                                Me.RejectedCountLabel.Text = (iCNT - Val(Me.AcceptedCountLabel.Text.Trim)).ToString
                            End If

                        Else
                            If resultStr.Trim = "001" Then
                                MessageBox.Show("Form import completed with no file output.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Call LogMessage("MB:-" & "Scannow: Form import completed with no file output.")
                            Else
                                MessageBox.Show("Form import completed with no form captured." & vbCrLf & "Current scan " & Puller.getTotalFiles(Settings.ImportPath, "").ToString + " forms rejected.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Call LogMessage("MB:-" & "Scannow: Form import completed with no form captured." & vbCrLf & "Current scan " & Puller.getTotalFiles(Settings.ImportPath, "").ToString + " forms rejected.")
                            End If
                            Me.RejectedCountLabel.Text = (iCNT - Val(Me.AcceptedCountLabel.Text.Trim)).ToString
                            Call WriteSupportLog("File validation.." & resultStr)
                            Call LogMessage("File validation.." & resultStr)
                        End If

                    Else
                        MessageBox.Show("Form import processed with error.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Call LogMessage("MB:-" & "Scannow: Form import processed with error.")
                    End If

                    ' Buttons are enabled again whatever the import result, since no manager event
                    ' follows in this mode.
                    SetButton(True)

                    Cursor.Current = Cursors.Default

                Else
                    MessageBox.Show("The form import path is blank. Please set it at Scanner Configuration.", _
                                                "Answer Key Setup", _
                                                MessageBoxButtons.OK, _
                                                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Call LogMessage("MB:-" & "Scannow: The form import path is blank. Please set it at Scanner Configuration.")
                End If

            ElseIf Settings.ScannerModel.Trim = "Document - Scan" Then

                ' Works like the import branch, but reads the processor output from ScanOutputPath
                ' and BackupPath. Images are in a folder next to ScanFilePath named after
                ' FormName, so a FormName of "Exam" gives "Exam_files\" in that folder.
                If Settings.ScanOutputPath.Trim <> "" Then

                    bvImport = New OmrProcessor
                    bvImport.isScanSkipped = False

                    Me.CloseButton.Enabled = False
                    Me.ScanButton.Enabled = False

                    Cursor.Current = Cursors.WaitCursor

                    If Settings.BatchDebug = False And IO.Directory.Exists(EnsureTrailingSlash(Settings.ScanOutputPath)) Then
                        For Each scanFile As String In IO.Directory.GetFiles(EnsureTrailingSlash(Settings.ScanOutputPath))
                            If IO.File.Exists(scanFile) Then
                                IO.File.Delete(scanFile)
                            End If
                        Next
                    End If

                    If bvImport.ScanFormData(Settings.ScanOutputPath) Then

                        Dim pFilePath As String = ""
                        Dim pgFName As String = ""
                        Dim tempStr As String = ""

                        tempStr = ""
                        tempStr = bvImport.fileValidation(Settings.ScanOutputPath & "\" & Settings.BackupPath)

                        Dim fi As New IO.FileInfo(Settings.ScanFilePath)

                        Dim pgFLDR As String = fi.DirectoryName
                        pgFName = EnsureTrailingSlash(pgFLDR) + Settings.FormName.Trim + "_files\"

                        If tempStr.Trim = "" Then

                            csvLines = bvImport.readCSVFileForms(Settings.ScanOutputPath & "\" & Settings.BackupPath)
                            If csvLines.Length > 0 Then

                                MessageBox.Show("Form scan processed successfully.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Call LogMessage("MB:-" & "Scannow: Form scan processed successfully.")

                                ' The file total counts the images in the form's _files folder,
                                ' not the output folder.
                                iCNT += Puller.getTotalFiles(pgFName, "")

                                pFilePath = ""
                                Dim prcFile As IO.FileInfo = Nothing
                                Dim imgFName As String = ""
                                Dim pgExt As String = ""

                                ansStartPos = bvImport.getStartPositionByHeader(bvImport.csvHeaderLine, "answers", ";")
                                barStartPos = bvImport.getStartPositionByHeader(bvImport.csvHeaderLine, "Barcode", ";")

                                While intCNT < csvLines.Length
                                    strFNAME = csvLines(intCNT)

                                    Puller.InitOMRBuffer()
                                    AssignOMRBuffer(strFNAME.Trim, ansStartPos, barStartPos, ";")
                                    tempStr = bvImport.fileDataValidation(strFNAME, ansStartPos, barStartPos, ";"c)

                                    If tempStr <> "" And tempStr <> "001" Then
                                        ExamDetails.Subtitle &= "Form " & strFNAME.Trim.Split(";"c)(0).Trim & " is " & tempStr.ToLower() & " " & vbCrLf
                                    End If
                                    If ExamDetails.Subtitle = "" Then
                                        ExamDetails.Subtitle = ValidateDoc()
                                    End If

                                    If strFNAME.Trim.Split(";"c).Length > 0 Then

                                        pFilePath = pgFName + strFNAME.Trim.Split(";"c)(0).ToString.Trim
                                        prcFile = New IO.FileInfo(pFilePath)

                                        IO.Directory.CreateDirectory(EnsureTrailingSlash(Settings.ImageFolder))
                                        Settings.ImagePath = EnsureTrailingSlash(pgFName)

                                        imgFName = prcFile.Name
                                        pgExt = prcFile.Extension
                                        imgFName = Puller.RenameImageFName(imgFName.Replace(prcFile.Extension, ""), prcFile.Extension, ExamDetails.BatchText, ExamDetails.YearText).Trim

                                        ' Accepted images are moved to TempFolder without checking
                                        ' whether a file of that name is already there, and
                                        ' ImagePath is pointed at TempFolder.
                                        If ExamDetails.Subtitle.Trim = "" Then
                                            prcFile = New IO.FileInfo(pgFName + imgFName + pgExt)

                                            prcFile.CopyTo(EnsureTrailingSlash(Settings.TempFolder) & imgFName & pgExt, True)
                                            IO.File.Delete(EnsureTrailingSlash(pgFName) + imgFName + pgExt)
                                            Settings.ImagePath = EnsureTrailingSlash(Settings.TempFolder)
                                        End If

                                        prcFile = Nothing

                                    End If

                                    Settings.LogPath2 = EnsureTrailingSlash(Settings.ImageFolder)

                                    With ExamDetails
                                        .ClassName = (intCNT + 1).ToString
                                        .Teachers(1) = imgFName + pgExt
                                    End With

                                    mySCMgr_OnDocComplete(Nothing)
                                    imgFName = ""
                                    intCNT += 1

                                End While

                                Me.RejectedCountLabel.Text = (iCNT - Val(Me.AcceptedCountLabel.Text.Trim)).ToString

                            Else
                                MessageBox.Show("Form scan completed with no form captured.." & vbCrLf & "Current scan " & Puller.getTotalFiles(pgFName, "").ToString + " forms rejected.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Call LogMessage("MB:-" & "Scannow: Form scan completed with no form captured..")
                                Me.RejectedCountLabel.Text = (iCNT - Val(Me.AcceptedCountLabel.Text.Trim)).ToString
                            End If

                        Else
                            If tempStr.Trim = "001" Then
                                MessageBox.Show("Form scan completed with no file output.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Call LogMessage("MB:-" & "Scannow: Form scan completed with no file output.")
                            Else
                                MessageBox.Show("Form scan completed with no form captured." & vbCrLf & "Current scan " & Puller.getTotalFiles(pgFName, "").ToString + " forms rejected.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Call LogMessage("MB:-" & "ScanNow: Form scan completed with no form captured.")
                            End If
                            Me.RejectedCountLabel.Text = (iCNT - Val(Me.AcceptedCountLabel.Text.Trim)).ToString
                            Call WriteSupportLog("File validation.." & tempStr)
                            Call LogMessage("Scannow: File validation.." & tempStr)
                        End If

                    Else
                        MessageBox.Show("Form scan processed with error.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Call LogMessage("MB:-" & "Scannow: Form scan processed with error.")
                    End If

                    SetButton(True)

                    Cursor.Current = Cursors.Default

                Else
                    MessageBox.Show("The form output path is blank. Please set it at Scanner Configuration.", _
                                                "Answer Key Setup", _
                                                MessageBoxButtons.OK, _
                                                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Call LogMessage("MB:-" & "Scannow: The form output path is blank. Please set it at Scanner Configuration.")
                End If

            Else

                ' Hardware mode: a fresh SessionInfo is made, the manager is tied to this window,
                ' and the buttons stay disabled until Scan returns 1 or SessionComplete enables
                ' them again.
                CurrentSession = New ScanToolsPlusLink.SessionInfo

                mySCMgr.SetClientWindowHandle(CInt(Me.Handle))

                SetButton(False)

                mySCMgr.SetKernelErrorMode(0)

                With Settings

                    ' The data files named after AppNumber and every file in ImagePath are deleted
                    ' before scanning, so the session starts with no leftover images or data.
                    .AppNumber = ReadIni("STPLink83", "STPAppNum")
                    Call oTEMP.ScanInitialise(mySCMgr, CurrentSession)

                    For extIdx As Short = 0 To 2
                        If IO.File.Exists(.DataFilesPath & .AppNumber & pFilter(extIdx)) Then
                            IO.File.Delete(.DataFilesPath & .AppNumber & pFilter(extIdx))
                        End If
                    Next extIdx

                    If IO.Directory.Exists(.ImagePath) Then
                        For Each respFile As String In IO.Directory.GetFiles(.ImagePath)
                            If IO.File.Exists(respFile) Then
                                IO.File.Delete(respFile)
                            End If
                        Next
                    End If

                    ' A return of 1 enables the buttons at once; any other result leaves that to
                    ' SessionComplete.
                    If oTEMP.Scan(mySCMgr) = 1 Then
                        SetButton(True)
                    End If

                End With

            End If
            ' Leaving here still runs the Finally block, which resets the cursor.
            Exit Sub

        Catch ex As Exception
            ' Any error in the three modes is shown and logged, and the buttons are enabled again
            ' so the user can retry.
            MessageBox.Show("Scan Error" & vbCrLf & Err.Description, "Scan Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Call LogMessage("MB:-" & "@- Scannow: Scan Error" & vbCrLf & Err.Description & " Scan Error ", ex, True)
            Call WriteSupportLog("-@- Scan Error" & vbCrLf & Err.Description & vbCrLf & ex.Message)
            SetButton(True)
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub mySCMgr_OnSheetAtPrintHead(oSHEET As ScanToolsPlusLink.SheetOutput) Handles mySCMgr.OnSheetAtPrintHead

    End Sub

    ''' <summary>
    ''' Handles each sheet as it passes the print head. It parses the fixed-position record into
    ''' ExamDetails, validates it and, when the transport printer is on, builds the text printed on
    ''' the sheet. Rejected sheets get an empty string.
    ''' </summary>
    Private Sub mySCMGR_XPrint(ScanEventArgs As ScanToolsPlusLink.ScanEventArgs) Handles mySCMgr.XPrint

        Dim totScore As Single = 0.0
        Dim percScore As String = ""
        Dim pnt2prnt As String = ""
        Dim clssFULLName As String = ""

        ' Processes pending window messages before this sheet's work begins.
        Application.DoEvents()

        Try
            Call WriteDebugLog("+ frmSScan:   mySCMgr_XPrint: ~")

            buffer.InitOMRBuffer()
            AssignOMRBuffer(ScanEventArgs.Document.DataRecordInNCSFormat)

            ' Subtitle is replaced here, not appended to, so each sheet's verdict stands on its
            ' own.
            ExamDetails.Subtitle = ValidateDoc()

            If ExamDetails.Subtitle = "" Then

                If hasRejForm = True Then

                    totScore = 0.0

                    ' Only questions that have a label add to the total; each score comes from
                    ' ScanControl.GetScore for the shaded answer.
                    For qIdx As Short = 0 To Questions.Pages - 1
                        If Questions.LabelList(qIdx + 1) <> "" Then
                            totScore += Val(ScanControl.GetScore(qIdx + 1, ExamDetails.Subjects(qIdx + 1)))
                        End If
                    Next qIdx

                    ' A total of 35 out of 50 gives "35/50(70.0)". A Average of 0 gives a
                    ' non-numeric percentage rather than an exception.
                    percScore = totScore.ToString.Trim + "/" + Questions.Average.ToString.Trim + "(" + Format((totScore / Questions.Average * 100), "0.0") + ")"

                    ' With skip checked, the line is the student number plus the score. Otherwise
                    ' the student name is cut to 22 - len(percScore) - 1 characters, so with
                    ' "35/50(70.0)" (11 characters) the name keeps 10 and the whole line is 22.
                    If Me.SkipStudentNoCheckBox.Checked = True Then
                        pnt2prnt = ExamDetails.YearText + " " + percScore
                    Else
                        clssFULLName = GetClassName(ExamDetails.Name)
                        ' Drops the first six characters of the grid text to get the bare class
                        ' name that StudentName expects.
                        clssFULLName = Strings.Right(clssFULLName, Len(clssFULLName) - 6).Trim()
                        pnt2prnt = Strings.Left(ScanControl.StudentName(ExamDetails.YearText, Strings.Left(Me.KeyComboBox.Text, 1), clssFULLName).Trim, 22 - percScore.Length - 1) + " " + percScore

                    End If
                    ExamDetails.PrintText = pnt2prnt

                End If

            Else
                ExamDetails.PrintText = ""
            End If

            ' Assigned even when the sheet was rejected, in which case the print string is empty.
            If hasRejForm = True Then
                ScanEventArgs.Sheet.PrintString = ExamDetails.PrintText
            End If

            Call WriteDebugLog("+ frmSScan:   mySCMgr_XPrint:X")

        Catch ex As Exception
            Dim st As StackTrace = New StackTrace(True)
            st = New StackTrace(ex, True)
            Call WriteSupportLog("-@- frmSScan Xprint, " & ex.Message & " Line: " & st.GetFrame(0).GetFileLineNumber().ToString())
            Call LogMessage("-@- frmSScan_mySCMgr_Xprint:", ex, True)

        End Try

        Call WriteDebugLog("+ frmSScan:   mySCMgr_XPrint:XX")

    End Sub

    ''' <summary>
    ''' Parses a fixed-position record. The number in characters 19 to 21 picks the layout: 3 or 4
    ''' only sets YearText from characters 41 to 60. Any other value also reads Name from 391 to 392
    ''' and FirstName from 393, sets Address to "R" only for 5, and builds YearText from 41 to 59
    ''' plus 60. ClassName comes from 61 to 70, and one answer per question from 71 onward.
    ''' </summary>
    Private Sub AssignOMRBuffer(strNCS As String)
        With ExamDetails

            Select Case Val(Mid(strNCS, 19, 3))
                Case 3, 4
                    .YearText = Mid(strNCS, 41, 20).Trim
                Case Else

                    If Val(Mid(strNCS, 19, 3)) = 5 Then
                        .Address = "R"
                    Else
                        .Address = ""
                    End If

                    .Name = Mid(strNCS, 391, 2).Trim
                    .FirstName = Mid(strNCS, 393, 1).Trim
                    .YearText = Mid(strNCS, 41, 19).Trim + Mid(strNCS, 60, 1).Trim
                    ' Unless the type is "N", leading zeros are removed, so "000123" becomes
                    ' "123". An all-zero value matches no position and is left as it is.
                    If .BatchText <> "N" Then
                        For pos As Short = 1 To .YearText.Length
                            If Mid(.YearText, pos, 1) <> "0" Then
                                .YearText = Mid(.YearText, pos).Trim
                                Exit For
                            End If
                        Next pos
                    End If
            End Select

            .ClassName = Mid(strNCS, 61, 10).Trim

            For i As Short = 1 To Settings.MaxQuestionsPerForm
                ' An answer character that is blank after trimming is stored as a single space,
                ' the same placeholder SaveRecord writes.
                If Mid(strNCS, 70 + i, 1).Trim <> "" Then
                    .Subjects(i) = Mid(strNCS, 70 + i, 1)
                Else
                    .Subjects(i) = " "
                End If
            Next

            .StartDate = Now

        End With

    End Sub

    ''' <summary>
    ''' Parses one delimited CSV line. Field 0 is the image path, field 1 the student number and
    ''' field 2 a suffix. The answers are read from field iAnsStartPos, counting from 1, and
    ''' (iAnsEndPos - iAnsStartPos) fields are joined. Name and FirstName are the third- and
    ''' second-from-last fields.
    ''' </summary>
    Public Sub AssignOMRBuffer(strNCS As String, iAnsStartPos As Integer, _
                                iAnsEndPos As Integer, Optional ByVal strDelim As String = ";")

        Dim imageFName As IO.FileInfo = Nothing
        Dim pgFNAME As String = ""
        Dim studNO As String = ""
        Dim useAnsFld As String = ""
        Dim fCount As Integer = 0
        Dim aryAnsKey() As String
        Dim tmpAnsKey As String = ""

        Try
            fCount = strNCS.Split(CChar(strDelim)).Length
            pgFNAME = strNCS.Split(CChar(strDelim))(0).ToString
            studNO = strNCS.Split(CChar(strDelim))(1).ToString
            tmpAnsKey = strNCS.Split(CChar(strDelim))(2).ToString

            ' Split with a limit of iAnsStartPos leaves the rest of the line in its last piece.
            ' With start 4 and end 7, "img;00123;a;X;B;C;BC1" gives the piece "X;B;C;BC1", which
            ' is split again; the loop below keeps 3 fields, giving "XBC".
            aryAnsKey = Split(strNCS, strDelim, iAnsStartPos, CompareMethod.Text)(iAnsStartPos - 1).Split(CChar(strDelim))

            For idx As Integer = 0 To aryAnsKey.Length
                If idx >= (iAnsEndPos - iAnsStartPos) Then
                    Exit For
                End If
                useAnsFld += aryAnsKey.GetValue(idx).ToString
            Next

            imageFName = New IO.FileInfo(pgFNAME)

        Catch ex As Exception
            Call LogMessage("-@- frmSScan: AssignOMRBuffer: EXERROR: ")
            Call LogMessage("", ex, True)
            ' The error is logged and thrown again with only its message; ScanNow's outer handler
            ' then shows it.
            Throw New Exception(ex.Message)
        End Try

        With ExamDetails

            ' Leading zeros are removed and the suffix is upper-cased; "00123" with "a" becomes
            ' "123A".
            .YearText = studNO.Trim.TrimStart("0"c) + tmpAnsKey.Trim.ToUpper()
            .Address = ""

            .Name = strNCS.Split(CChar(strDelim))(fCount - 3).ToString
            .FirstName = strNCS.Split(CChar(strDelim))(fCount - 2).ToString

            ' Set only while no rejection reason has been recorded. ScanNow sets ClassName and
            ' Teachers(1) again after validation.
            If .Subtitle.Trim = "" Then
                .ClassName = imageFName.Name
                .Teachers(1) = .ClassName
            End If

            Dim pickAns As String = ""

            Try

                For i As Short = 1 To Settings.MaxQuestionsPerForm
                    ' Mid returns "" past the end of the answer string, so questions beyond the
                    ' answers read become spaces.
                    pickAns = Mid(useAnsFld, i, 1).Trim
                    If pickAns.Trim <> "" Then
                        .Subjects(i) = pickAns
                    Else
                        .Subjects(i) = " "
                    End If
                Next
            Catch ex As Exception
                Call WriteSupportLog("-@- AssignOMRBuffer error.." & ex.Message)
                Call LogMessage("-@- frmSScan: AssignOMRBuffer error:", ex, True)
            End Try

            .StartDate = Now

        End With

    End Sub

    ''' <summary>
    ''' Searches ClassGridView's number column for the scanned class code and returns the grid text.
    ''' It returns "" when no row matches and Nothing if an exception is caught.
    ''' </summary>
    Private Function GetClassName(CName As String) As String
        Dim cRet As String = ""

        Try

            For i As Short = 0 To ClassGridView.Rows.Count - 1
                If ClassGridView.Item(1, i).Value = CName Then
                    cRet = ClassGridView.Item(0, i).Value
                    Exit For
                End If

            Next i
            Return cRet
        Catch ex As Exception
            Call LogMessage("-@- frmSScan: GetClassName(1Arg): ExERROR: ")
            Call LogMessage("", ex, True)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' The same search as GetClassName, run over BandGridView.
    ''' </summary>
    Private Function GetBandName(BName As String) As String
        Dim bRet As String = ""
        Try

            For i As Short = 0 To BandGridView.Rows.Count - 1
                If BandGridView.Item(1, i).Value = BName Then
                    bRet = BandGridView.Item(0, i).Value
                    Exit For
                End If

            Next i
            Return bRet
        Catch ex As Exception
            Call LogMessage("-@- frmSScan: GetBandName: ExERROR: ")
            Call LogMessage("", ex, True)
        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' Returns "" to accept the form or a multi-line reason to reject it. Unless skip is checked,
    ''' it first checks the shading of the class code, band code and student number. Only if those
    ''' pass does it check for a duplicate in this session, ask about one already in the database,
    ''' look up the student list, and finally check each question for multiple or missing shading.
    ''' </summary>
    Private Function ValidateDoc() As String
        Dim tempStudClsName As String = ""
        Dim strRet As String = ""

        With ExamDetails

            If SkipStudentNoCheckBox.Checked = False Then

                If IsBlank(.Name) Then
                    strRet &= "Student No. (" & .YearText & ") " & vbCrLf
                    strRet &= "- Class Not Shaded / Invalid Class found" & vbCrLf
                ElseIf ContainsStarChar(.Name) Then
                    strRet &= "Student No. (" & .YearText & ") " & vbCrLf
                    strRet &= "- Class Has Multiple Shading" & vbCrLf
                ElseIf GetClassName(.Name) = "" Then
                    strRet &= "Student No. (" & .YearText & ") " & vbCrLf
                    strRet &= "- Class Mapping " & .Name & " Does Not Exist In Class Mapping List" & vbCrLf
                End If

                ' An empty band code means the form has no band. A band that is blank but not
                ' empty is accepted without any message.
                If .FirstName <> "" Then
                    If IsBlank(.FirstName) Then

                    ElseIf ContainsStarChar(.FirstName) Then
                        If strRet.Trim = "" Then
                            strRet &= "Student No. (" & .YearText & ") " & vbCrLf
                        End If
                        strRet &= "- Band Has Multiple Shading" & vbCrLf
                    Else
                        If GetBandName(.FirstName) = "" Then
                            If strRet.Trim = "" Then
                                strRet &= "Student No. (" & .YearText & ") " & vbCrLf
                            End If

                            strRet &= "- Band Mapping " & .FirstName & " Does Not Exist In Band Mapping List" & vbCrLf
                        End If
                    End If

                End If

                'check student no
                If IsBlank(.YearText) Then
                    strRet &= "- Student No. Not Shaded" & vbCrLf
                ElseIf ContainsSpacePlain(.YearText) Then
                    strRet &= "- Student No. (" & .YearText & ") Has Blank In Between Shading" & vbCrLf
                ElseIf ContainsStarChar(.YearText) Then
                    strRet &= "- Student No. (" & .YearText & ") Has Multiple Shading" & vbCrLf
                End If
            End If

            ' The student and question checks only run once the shading checks have all passed.
            If strRet = "" Then

                Dim rowIdx As Integer
                Dim noCont As Integer

                If SkipStudentNoCheckBox.Checked = False Then
                    ' Turns the scanned class code into the bare class name through TSESSION. With
                    ' skip checked, this name stays "".
                    tempStudClsName = GetStudClass(.Name)

                    For rowIdx = 0 To ScanListView.Items.Count - 1
                        ' A row counts as the same student when its Student No. matches and its
                        ' Class column equals "CLASS " plus the class name, which is the grid text
                        ' that OnDocComplete stores.
                        If ScanListView.Items(rowIdx).SubItems(2).Text = .YearText AndAlso _
                                               ScanListView.Items(rowIdx).Text = "CLASS " + tempStudClsName Then
                            strRet = "- Student Name : " + ScanControl.StudentName(ExamDetails.YearText, ExamDetails.BatchText, tempStudClsName) + vbCrLf
                            strRet += "- Student No. ( " + .YearText + " ) Exist In Current Scan Session Class ( " + tempStudClsName + " )" + vbCrLf
                            Exit For
                        End If
                    Next rowIdx

                    If strRet = "" Then
                        If StudentNoExist(tempStudClsName, .YearText) = True Then

                            Call LogMessage(Format(Now(), "dd_MM_yyyy hh:mm:ss") + "  MB:-" & "Class " + tempStudClsName + " : " & _
                                "Student Name : " + ScanControl.StudentName(ExamDetails.YearText, ExamDetails.BatchText, tempStudClsName) + vbCrLf + " : Student No. (" + .YearText + ") Exist In Database" + vbCrLf + vbCrLf + "Do You Want To Replace ?", False)

                            ' Yes accepts the form; SaveRecord later deletes the stored row and
                            ' inserts this one. No rejects the form with the reasons below.
                            If _
                            MsgBox("Class " + tempStudClsName + " : " & _
                            "Student Name : " + ScanControl.StudentName(ExamDetails.YearText, ExamDetails.BatchText, tempStudClsName) + vbCrLf + " : Student No. (" + .YearText + ") Exist In Database" + vbCrLf + vbCrLf + "Do You Want To Replace ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, Nothing) = MsgBoxResult.No Then

                                Call LogMessage("MB:->>NO")

                                strRet &= "- Student Name : " + ScanControl.StudentName(ExamDetails.YearText, ExamDetails.BatchText, tempStudClsName) + vbCrLf
                                strRet += "- Student No. (" & .YearText & ") Exist In Database" & vbCrLf
                            Else
                                Call LogMessage("MB:->>Yes")
                            End If

                        End If
                    End If
                End If

                ' This runs even when one of the duplicate checks above has already added a
                ' reason.
                If Not ScanControl.StudentNoExistInEStudList(.YearText, .BatchText, tempStudClsName) Then
                    strRet &= "- Class " + tempStudClsName + " : " & "Student No. (" & .YearText & ") Does Not Exist In Student List" & vbCrLf
                End If

                ' noCont makes sure the "Student No." header line is added at most once, and only
                ' when no text is there yet.
                noCont = 1
                For i As Short = 1 To Questions.Pages
                    ' Checking MultipleCheckBox skips the multiple-shading check. Checking
                    ' BlankCheckBox skips the unshaded check.
                    If MultipleCheckBox.Checked = False Then
                        If Questions.LabelList(i) <> "" AndAlso .Subjects(i) <> "" Then
                            If ContainsStarChar(.Subjects(i)) Then
                                If noCont = 1 And strRet.Trim = "" Then
                                    strRet &= "Student No. (" & .YearText & ") " & vbCrLf
                                    noCont += 1
                                End If
                                strRet &= "- Question " & i & " has Multiple Shading. " & "(" & .Subjects(i) & ")" + vbCrLf
                            End If
                        End If
                    End If

                    If BlankCheckBox.Checked = False Then
                        If Questions.LabelList(i) <> "" AndAlso IsBlank(.Subjects(i)) Then
                            If noCont = 1 And strRet.Trim = "" Then
                                strRet &= "Student No. (" & .YearText & ") " & vbCrLf
                                noCont += 1
                            End If
                            strRet &= "- Question " & i & " Is Not Shaded." & vbCrLf
                        End If
                    End If
                Next i

            End If

        End With

        Return strRet

    End Function

    ''' <summary>
    ''' Looks for a SCANFORM row with this year, level, class, SSID and student number. The result
    ''' is RunQuery's return value; the recordset itself is not read.
    ''' </summary>
    Private Function StudentNoExist(pCNAME As String, pSTUDNO As String) As Boolean

        Dim sID As New ADODB.Recordset
        Dim strSQL As String = ""
        Dim bRet As Boolean = False

        strSQL = "SELECT * FROM SCANFORM " & _
                         "WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = 'S' AND StudLevel = '" & SqlQuote(ClassInfo.LevelCode) & "' " & _
                         "AND StudClass = '" & SqlQuote(pCNAME) & "' AND SSID = " & ClassInfo.SSID & " " & _
                         "AND StudentNo = '" & SqlQuote(pSTUDNO) & "'"

        If RunQuery(sID, strSQL) = True Then
            bRet = True
        End If

        sID.Close()
        sID = Nothing
        Return bRet
    End Function

    ''' <summary>
    ''' Builds the column name from the code, so code "3" reads C3. It takes that column from the
    ''' first TSESSION row and removes the six-character prefix, so "CLASS 1A" becomes "1A".
    ''' </summary>
    Private Function GetStudClass(pCNAME As String) As String

        Dim rsStud As ADODB.Recordset
        Dim FName As String
        Dim cRet As String

        rsStud = New ADODB.Recordset
        FName = "C" & pCNAME
        cRet = ""

        If RunQuery(rsStud, "SELECT " & FName & _
                " FROM TSESSION " & _
                "WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = 'S' AND StudLevel = '" & SqlQuote(ClassInfo.LevelCode) & "' " & _
                "AND SSID = " & ClassInfo.SSID & " ") Then
            cRet = CStr(rsStud.Fields(FName).Value)
            If cRet <> "" Then
                cRet = Mid(cRet, 7)
            End If

        End If
        rsStud.Close()
        rsStud = Nothing

        Return cRet
    End Function

    ''' <summary>
    ''' Receives each finished form, either from the manager with a document or from ScanNow with
    ''' Nothing. An empty Subtitle adds a row in LoadLVHeader's column order and counts it as
    ''' accepted. Otherwise the rejected count goes up and ScanErrorForm is shown modally.
    ''' </summary>
    Private Sub mySCMgr_OnDocComplete(oDOC As ScanToolsPlusLink.DocOutput) Handles mySCMgr.OnDocComplete
        Call LogMessage("+ frmSScan:   mySCMgr_OnDocComplete: ~")

        Try

            If Not oDOC Is Nothing Then
                buffer.AssigOMRFormPage(oDOC.DataRecordInNCSFormat)
            End If

            If ExamDetails.Subtitle = "" Then

                Dim tmpBand As String
                Dim tmpClss As String

                tmpClss = ExamDetails.Name
                tmpBand = ExamDetails.FirstName

                'optimised.. may save a lot of time if list too big
                If tmpClss <> "" Then
                    ' The codes are replaced by their mapped text, so the Class column holds the
                    ' full grid text, such as "CLASS 1A", which ValidateDoc compares against
                    ' later.
                    ExamDetails.Name = GetClassName(tmpClss)
                End If

                If tmpBand <> "" Then
                    ExamDetails.FirstName = GetBandName(tmpBand)
                End If

                With ScanListView.Items
                    .Add(ExamDetails.Name)

                    With .Item(.Count - 1)
                        .SubItems.Add(ExamDetails.FirstName + "")
                        .SubItems.Add(ExamDetails.YearText + "")
                        ' Mid from character 6, then trimmed, removes the five-letter prefix and
                        ' the space before the class name that StudentName needs.
                        .SubItems.Add(ScanControl.StudentName(ExamDetails.YearText, ExamDetails.BatchText, Mid(ExamDetails.Name, 6).Trim) + "")
                        .SubItems.Add(ExamDetails.ClassName + "")

                        For q As Short = 1 To Settings.MaxQuestionsPerForm
                            .SubItems.Add(ExamDetails.Subjects(q) + "")
                        Next

                        ' Adds the Form Page 1 and 2 columns. A non-empty Address ("R" from the
                        ' fixed-record layout) is put in front of each non-blank name.
                        For pg As Short = 1 To 2
                            If ExamDetails.Teachers(pg).Trim <> "" Then
                                If ExamDetails.Address <> "" Then
                                    .SubItems.Add(ExamDetails.Address + ExamDetails.Teachers(pg) + "")
                                Else
                                    .SubItems.Add(ExamDetails.Teachers(pg) + "")
                                End If
                            Else
                                .SubItems.Add(ExamDetails.Teachers(pg) + "")
                            End If
                        Next
                        ' This exact format is what SaveRecord splits into its date and time
                        ' parts.
                        .SubItems.Add(Format(ExamDetails.StartDate, "HH:mm:ss dd/MM/yyyy").ToString)
                        ScanListView.SelectedItems.Clear()
                        .Selected = True
                        .Focused = True
                        .EnsureVisible()
                    End With

                End With

                AcceptedCountLabel.Text = CStr(Val(Me.AcceptedCountLabel.Text) + 1)

                If ScanListView.Items.Count > 0 Then KeyComboBox.Enabled = False

            Else
                RejectedCountLabel.Text = CStr(Val(Me.RejectedCountLabel.Text) + 1)
                ShowFormModal(My.Forms.ScanErrorForm)

                Me.Focus()

            End If

        Catch ex As Exception
            Dim st As StackTrace = New StackTrace(True)
            st = New StackTrace(ex, True)
            Call WriteSupportLog("-@- frmSScan_mySCMgr_OnDocComplete, " & ex.Message & " Line: " & st.GetFrame(0).GetFileLineNumber().ToString())
            Call LogMessage("-@- frmSScan_mySCMgr_OnDocComplete:", ex, True)
        End Try

    End Sub

    ''' <summary>
    ''' Runs when a hardware session ends. For each row, a page name shorter than 15 characters is
    ''' renamed through the buffer, and the matching .jpg is moved from ImagePath to TempFolder. The
    ''' row text is updated only when that file was there. Names of 15 or more characters are left
    ''' as they are.
    ''' </summary>
    Private Sub mySCMgr_SessionComplete(ScanEventArgs As ScanToolsPlusLink.ScanEventArgs) _
    Handles mySCMgr.SessionComplete

        Dim pBar As StatusForm

        pBar = New StatusForm

        Try

            Dim imgName As String
            Dim ansFld As Integer
            Dim formPgFld As Integer
            With ScanListView.Items

                If .Count > 0 Then
                    pBar.MessageLabel.Text = "Processing Form Images, Please Wait ....."
                    pBar.Show()
                    ansFld = ScanControl.setColIdxOffSet(125)
                    formPgFld = ScanControl.setColIdxOffSet(126)

                    For rowIdx As Integer = 0 To .Count - 1
                        pBar.MessageLabel.Text = "Processing Form Images, Please Wait ....." + .Item(rowIdx).Text
                        pBar.Refresh()
                        For intCNT2 As Short = CShort(ansFld) To formPgFld
                            imgName = .Item(rowIdx).SubItems(intCNT2).Text.Trim
                            If imgName <> "" Then
                                If imgName.Length < 15 Then
                                    'ending image file name..
                                    imgName = buffer.RenameImageFName(imgName).Trim
                                    If IO.File.Exists(Settings.ImagePath & imgName & ".jpg") = True Then
                                        IO.File.Copy(Settings.ImagePath & imgName & ".jpg", Settings.TempFolder & imgName & ".jpg", True)
                                        IO.File.Delete(Settings.ImagePath & imgName & ".jpg")
                                        .Item(rowIdx).SubItems(intCNT2).Text = imgName
                                    End If
                                End If
                            End If
                        Next intCNT2
                    Next rowIdx

                End If

            End With
            ' After a short pause the buttons are enabled again and the session is released, both
            ' on success and in the Catch below.
            Sleep(200)
            SetButton(True)
            pBar.Close()
            pBar = Nothing
            CurrentSession = Nothing

        Catch ex As Exception
            SetButton(True)
            If Not pBar Is Nothing Then
                pBar.Close()
                pBar = Nothing
            End If

            CurrentSession = Nothing

            Dim st As StackTrace = New StackTrace(True)
            st = New StackTrace(ex, True)
            Call WriteSupportLog("-@- frmSScan_mySCMgr_SessionComplete, " & ex.Message & " Line: " & st.GetFrame(0).GetFileLineNumber().ToString())
            Call LogMessage("-@- frmSScan_mySCMgr_SessionComplete:", ex, True)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the page viewer for the focused row. ImageFolder is pointed at TempFolder for the
    ''' viewer, and the student number and page 1 image name are passed through ClassInfo. Finally
    ''' restores every one of these values and disposes the viewer, even when there is no focused
    ''' row and the error is only shown.
    ''' </summary>
    Private Sub lvwSCAN_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ScanListView.MouseDoubleClick

        Dim tmpStudNo As String = ClassInfo.Year
        Dim tmpImagePath As String = Settings.ImageFolder
        Dim picCol As Integer

        Try
            If Me.ScanListView.SelectedItems IsNot Nothing Then

                Settings.ImageFolder = EnsureTrailingSlash(Settings.TempFolder)
                picCol = ScanControl.setColIdxOffSet(125)
                ClassInfo.Year = Me.ScanListView.FocusedItem.SubItems(2).Text.Trim
                ClassInfo.ExtraKeys(0) = Me.ScanListView.FocusedItem.SubItems(picCol).Text.Trim
                ClassInfo.ExtraKeys(1) = ""

                My.Forms.PageViewerForm.ShowDialog(Me)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Call LogMessage("MB:-" & "@- frmSScan lvwSCAN_MouseDoubleClick", ex, True)
        Finally
            My.Forms.PageViewerForm.Dispose()
            My.Forms.PageViewerForm = Nothing
            ClassInfo.Year = tmpStudNo
            ClassInfo.ExtraKeys(0) = ""
            ClassInfo.ExtraKeys(1) = ""
            Settings.ImageFolder = tmpImagePath
        End Try

    End Sub

    ''' <summary>
    ''' Opens Explorer on the folder that holds this mode's images. The trailing backslash is
    ''' removed and the path is quoted so that folder names with spaces still open.
    ''' </summary>
    Private Sub btnViewScan_Click(sender As Object, e As EventArgs) Handles ViewScanButton.Click
        Call LogMessage("frmSScan" + "~")

        Try
            If Settings.ScannerModel.Trim = "Document - Scan" Then
                Dim fi As New IO.FileInfo(Settings.ScanFilePath)
                Dim pgFLDR As String = fi.DirectoryName
                Dim pgFName As String = EnsureTrailingSlash(pgFLDR) + Settings.FormName.Trim + "_files\"

                System.Diagnostics.Process.Start("explorer.exe", """" & pgFName.TrimEnd("\"c) & """")
            ElseIf Settings.ScannerModel.Trim = "Document - Import" Then
                System.Diagnostics.Process.Start("explorer.exe", """" & Settings.ImportPath.TrimEnd("\"c) & """")
            End If

        Catch ex As Exception
            Call LogMessage("-@- frmSScan btnViewScan~", ex, True)
        End Try

    End Sub

End Class
