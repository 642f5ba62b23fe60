' Runs the scanning form: it lays out its controls, loads a session's column and band map into
' SideGrid and ListGrid, checks each listed class for repeated student numbers before scanning,
' and writes scanned rows to the SCANFORM table. Database access goes through ADODB Recordsets via
' RunQuery and MainDb.Execute. Shared state comes from ClassInfo (subject, SSID, level, class
' suffix), Settings (folders, question limit) and questionCount. When a row is saved, its image
' files move from the temp folder to the image folder. Older images for that student are deleted
' before the old row is replaced, because the old row is what names those files.
Imports ADODB

Partial Public Class ScanForm8
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes the whole layout from the form's current size on every resize. Any exception is
    ''' logged rather than raised, so a layout failure leaves controls where they were.
    ''' </summary>
    Private Sub frmSScanPro_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try

            ' ErrorCount takes the Settings.Retries value here, and in this handler it is used
            ' only to pick label fonts below.
            ErrorCount = Settings.Retries

            ' Clamps the form to at least 1450 by 715, so every offset below works from these
            ' minimum dimensions.
            If Me.Width <= 1450 Then
                Me.Width = 1450
            End If

            If Me.Height <= 715 Then
                Me.Height = 715
            End If

            ' The nested Not tests let only a value of 155 or more reach the font changes. For
            ' example, 120 fails the first test and 150 fails the second, so those fonts stay as
            ' designed.
            If Not ((ErrorCount >= 101) And (ErrorCount < 140)) Then
                If Not ((ErrorCount >= 140) And (ErrorCount < 155)) Then
                    If ErrorCount >= 155 Then
                        DateLabel.Font = New Font("Calibri", 7.5, FontStyle.Bold)
                        TimeLabel.Font = New Font("Calibri", 7.5, FontStyle.Bold)

                        TypeLabel.Font = New Font("Calibri", 8, FontStyle.Bold)
                        OptionsGroup.Font = New Font("Calibri", 11, FontStyle.Bold)
                        ReviewCheck.Font = New Font("Calibri", 9, FontStyle.Bold)
                        AutoCheck.Font = New Font("Calibri", 9, FontStyle.Bold)
                        SkipLabel.Font = New Font("Calibri", 7, FontStyle.Bold)
                        FooterLabel.Font = New Font("Calibri", 8, FontStyle.Bold)
                        ViewScanButton.Font = New Font("Calibri", 8, FontStyle.Bold)
                    End If
                End If
            End If

            ' Grid and preview share one height, the form height minus 222. At the minimum height
            ' of 715 that gives 493.
            ScanGrid.Height = Me.Height - 190 - 32

            CType(PreviewBox, Control).Height = Me.Height - 190 - 32
            ' Because the preview height is always Height minus 222, iXH works out to 222 - 90 =
            ' 132 at any form size. It sets the height of the three bottom panels.
            Dim iXH As Integer = Me.Height - CType(PreviewBox, Control).Height - 30 - 50 - 10
            ScanGrid.Font = New Font("Courier New", 12)
            ScanGrid.Font = New Font("Courier New", 12)
            ScanGrid.RightToLeft = Windows.Forms.RightToLeft.No

            Me.ControlBox = True
            Me.MaximizeBox = True

            OptionsGroup.Visible = False

            ' The scan grid takes two thirds of the width left beside SideGrid. With a 1450-wide
            ' form and a 250-wide SideGrid, that is 1200 / 3 * 2 = 800. The Double result is
            ' rounded into the Integer width.
            ScanGrid.Width = (Me.Width - SideGrid.Width) / 3 * 2

            ' The preview sits just right of the scan grid's two-thirds boundary, pulled back by
            ' the bypass button's width. Its width takes what remains after the grids, the button
            ' and a 43-pixel margin.
            CType(PreviewBox, Control).Location = New Point(SideGrid.Width + Me.Width / 3 * 2 - BypassButton.Width + 15, CType(PreviewBox, Control).Location.Y)
            CType(PreviewBox, Control).Width = Me.Width - ScanGrid.Width - SideGrid.Width - BypassButton.Width - 43

            BypassButton.Location = New Point(ScanGrid.Width + SideGrid.Width + 10, BypassButton.Location.Y)
            EditCheck.Location = New Point(ScanGrid.Width + SideGrid.Width + 10, EditCheck.Location.Y)

            PageTextBox.Location = New Point(SideGrid.Width + Me.Width / 3 * 2 - BypassButton.Width + 15, CType(PreviewBox, Control).Height + 40)
            PageTextBox.Width = CType(PreviewBox, Control).Width
            PageTextBox.Height = iXH

            ' NotesGroup's left edge is 600 pixels back from the scan grid's right edge. The
            ' bottom panels start 40 pixels below the preview.
            NotesGroup.Location = New Point(10 + ScanGrid.Width + SideGrid.Width - 600, CType(PreviewBox, Control).Height + 40)
            NotesGroup.Height = iXH

            DetailsGroup.Location = New Point(10, CType(PreviewBox, Control).Height + 40)
            DetailsGroup.Height = iXH
            ' DetailsGroup fills the space up to NotesGroup but is never narrower than 340. With
            ' the example sizes, NotesGroup.X = 10 + 800 + 250 - 600 = 460, which gives a width of
            ' 440.
            If NotesGroup.Location.X > 340 Then
                DetailsGroup.Width = NotesGroup.Location.X - 20
            Else
                DetailsGroup.Width = 340
            End If

            NotesGroup.Width = SideGrid.Width + Me.Width / 3 * 2 - BypassButton.Width - DetailsGroup.Width - 15
            HintLabel.Height = DetailsGroup.Height + 10
            HintLabel.Width = DetailsGroup.Width - 25

            PreviewBox.MouseWheelDivisor = 300


        Catch ex As Exception
            LogMessage("-@- frmSScanPro: Resize: ExERROR")
            LogMessage("", ex, True)
        End Try

    End Sub

    ''' <summary>
    ''' Fills SideGrid and ListGrid from the TSESSION rows that match the current ClassInfo.
    ''' Non-empty cells from C1..C20 become SideGrid rows holding the value and a column letter.
    ''' Non-empty cells from B1..B8 become ListGrid rows holding the value and its 1-based index.
    ''' </summary>
    Private Sub LoadCBMap()
        Dim rsT As New Recordset
        Dim sSQL, sTSCCOL, sCOLID As String
        Dim iRWC, iRW, iCL As Integer


        sCOLID = ""
        ' Single quotes in the level code are doubled so the value stays inside its SQL text
        ' literal. Yr is compared with the numeric value of SubjectCode.
        sSQL = "SELECT * FROM TSESSION WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = 'S' AND SSID = " & ClassInfo.SSID & " AND StudLevel = '" & Replace(ClassInfo.LevelCode, "'", "''") & "' "
        If RunQuery(rsT, sSQL) Then
            Do While rsT.EOF <> True

                For iCL = 1 To 20
                    sTSCCOL = ""
                    ' Column number 1 maps to 'A' and 20 maps to 'T', because 64 is the code just
                    ' before 'A'.
                    sCOLID = Chr(iCL + 64)
                    sTSCCOL = "C" & iCL
                    If rsT.Fields(sTSCCOL).Value.ToString <> "" Then
                        iRWC = SideGrid.Rows.Add
                        SideGrid.Rows(iRWC).Cells(0).Value = rsT.Fields(sTSCCOL).Value
                        SideGrid.Rows(iRWC).Cells(1).Value = sCOLID
                    End If
                Next iCL

                ' iRW runs from 0 to 7, so B1..B8 are read and the stored index is iRW + 1.
                For iRW = 0 To 7
                    sTSCCOL = ""
                    sTSCCOL = "B" & iRW + 1
                    If rsT.Fields(sTSCCOL).Value.ToString <> "" Then
                        iRWC = ListGrid.Rows.Add
                        ListGrid.Rows(iRWC).Cells(0).Value = rsT.Fields(sTSCCOL).Value
                        ListGrid.Rows(iRWC).Cells(1).Value = iRW + 1
                    End If
                Next iRW
                rsT.MoveNext()
            Loop
        End If

        rsT.Close()
        rsT = Nothing
    End Sub

    Private Sub frmSScanPro_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is allowed only when btnCLOSE_CHECKING returns True. The check saves the rows
        ' itself, so Save only calls it.
        If btnCLOSE_CHECKING() Then
            e.Cancel = False
        Else
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' After the close is allowed, this handler quits the scan manager, drops the scanner, session
    ''' and result-store references, logs, and disposes the form.
    ''' </summary>
    Private Sub frmSScanPro_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ScanManager.Quit()
        Scanner = Nothing
        Session2 = Nothing
        ResultStore = Nothing

        LogMessage("Enh FSx")

        Me.Dispose()
    End Sub

    Private Sub cboKEY_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TypeCombo.SelectedValueChanged
        ' Only the first character of the chosen type is kept. SaveRecord takes the same first
        ' character as StudentNoType.
        ExamDetails.BatchText = Microsoft.VisualBasic.Left(TypeCombo.Text, 1)
    End Sub

    ''' <summary>
    ''' Clicking the label toggles PrintCheck only while it is enabled. btnSCAN_Click disables it,
    ''' so after a scan starts the label has no effect.
    ''' </summary>
    Private Sub lblSKIPSTUDNOTYPE_Click(sender As Object, e As EventArgs) Handles SkipLabel.Click
        With PrintCheck
            If .Enabled Then
                If .CheckState = CheckState.Checked Then
                    .Checked = False
                Else
                    .Checked = True
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Before scanning, this handler checks every class listed in SideGrid for repeated
    ''' registration or NRIC numbers. It shows up to 25 message lines and, when the user answers No,
    ''' stops before ScanNow.
    ''' </summary>
    Private Sub btnSCAN_Click(sender As Object, e As EventArgs) Handles ScanButton.Click
        Dim rsT As New Recordset
        Dim sSQL As String = ""
        Dim Lstuds As New Collection
        Dim LDupstudsREGNO As New Collection
        Dim LDupstudsNRIC As New Collection
        Dim bScanReady As Boolean = True
        Dim sCLASSnName As String = ""
        Dim sCLASS As String = ""
        Dim iErrorCount As Integer = 0
        Dim sLine As String = ""

        WriteDebugLog("+ frmSScanPro: btnSCAN_Click:~ ")

        Try
            ' EnablePdf is compared as the text "True", not as a Boolean.
            If EnablePdf = "True" Then
                Dim clsP As New PdfConverter
                clsP.PDF_FILE()
            End If

            SkipLabel.ForeColor = Color.DarkGray
            ' When PrintCheck is ticked, the type list is emptied and locked. The StudentNoType
            ' later taken from TypeCombo.Text then depends on whatever text the combo still shows.
            If PrintCheck.Checked Then
                TypeCombo.Items.Clear()
                TypeCombo.Enabled = False
            End If

            PrintCheck.Enabled = False

            Dim iR As Int16 = SideGrid.Rows.Count - 1
            Dim iROW As Int16
            For iROW = 0 To iR
                LDupstudsREGNO.Clear()
                LDupstudsNRIC.Clear()
                Lstuds.Clear()

                sCLASSnName = SideGrid(0, iROW).Value
                ' The class is taken from the seventh character of the grid text onward. For
                ' example, "Class 4B" yields "4B".
                sCLASS = Mid(SideGrid(0, iROW).Value, 7, Len(sCLASSnName)).Trim

                With ClassInfo
                    sSQL = "SELECT * FROM STUDLIST WHERE Yr = " & Val(.SubjectCode) & " AND SSID = " & .SSID &
                            " AND ClassType = 'S' AND StudClass = '" & Replace(sCLASS, "'", "''") & "' AND StudLevel = '" & Replace(.LevelCode, "'", "''") & "' ORDER BY StudRegNo"
                End With
                LogMessage("+ frmSScanPro: ctnSCAN_Click : bef_dBRunSQLQuery call")
                If RunQuery(rsT, sSQL) Then
                    Do While rsT.EOF = False
                        'stud Reg No
                        If ScanControl.FoundDuplicate(Lstuds, rsT.Fields("StudRegNo").Value) Then
                            If ScanControl.FoundDuplicate(LDupstudsREGNO, rsT.Fields("StudRegNo").Value) Then
                            Else
                                LDupstudsREGNO.Add(rsT.Fields("StudRegNo").Value)   'duplicated stud regno
                            End If
                        Else
                            Lstuds.Add(rsT.Fields("StudRegNo").Value)   'add original stud regno
                        End If
                        'stud nric
                        If ScanControl.FoundDuplicate(Lstuds, rsT.Fields("StudNRIC").Value) Then
                            If ScanControl.FoundDuplicate(LDupstudsNRIC, rsT.Fields("StudNRIC").Value) Then
                            Else
                                ' A blank NRIC is added to Lstuds the first time it appears, and
                                ' later blanks are kept out of the duplicate list by this trim
                                ' test, so blank NRICs are never reported.
                                If rsT.Fields("StudNRIC").Value.ToString.Trim <> "" Then LDupstudsNRIC.Add(rsT.Fields("StudNRIC").Value) 'duplicated stud nric
                            End If
                        Else
                            Lstuds.Add(rsT.Fields("StudNRIC").Value)    'add original stud nric
                        End If

                        rsT.MoveNext()
                    Loop
                    rsT.Close()

                    ' iErrorCount runs across all classes, and each class heading and each
                    ' duplicate uses one slot. For example, a first class with 30 duplicates shows
                    ' its heading and 24 numbers, and later classes show nothing.
                    If (LDupstudsREGNO.Count > 0) Or (LDupstudsNRIC.Count > 0) Then
                        iErrorCount += 1
                        If iErrorCount <= 25 Then
                            sLine &= "- Class Name : " & sCLASS & vbCrLf
                        End If
                    End If
                    If LDupstudsREGNO.Count > 0 Then
                        Dim i As Int16
                        For i = 1 To LDupstudsREGNO.Count
                            iErrorCount += 1
                            If iErrorCount <= 25 Then
                                sLine += "- Register No. : " & LDupstudsREGNO.Item(i) & vbCrLf
                            End If
                        Next i
                    End If

                    If LDupstudsNRIC.Count > 0 Then
                        Dim i As Int16
                        For i = 1 To LDupstudsNRIC.Count
                            iErrorCount += 1
                            If iErrorCount <= 25 Then
                                sLine += "- NRIC No. : " & LDupstudsNRIC.Item(i) & vbCrLf
                            End If
                        Next i
                    End If
                Else
                    ' When the query fails, closing the recordset may itself throw, so that close
                    ' is wrapped and only logged.
                    Try
                        rsT.Close()
                    Catch ex As Exception
                        LogMessage("-@- frmSScanPro: ctnSCAN_Click : Exception")
                    End Try
                End If
            Next iROW

            If sLine.Trim <> "" Then
                LogMessage("MB:-" & "The current Class that you have selected to scan has inconsistent or duplicated student particulars." & vbCrLf & vbCrLf & sLine & vbCrLf & "Suggest you proceed to amend the error in the Student List section first." & vbCrLf & "However you may still proceed to scan from here, but the report may not be consistent." & vbCrLf & "Do You Want To Proceed ?")
                ' Answering No sets a status hint on the main form and clears bScanReady, so
                ' ScanNow is not called. Yes, or no problems found, lets the scan go ahead.
                If MsgBox("The current Class that you have selected to scan has inconsistent or duplicated student particulars." & vbCrLf & vbCrLf & sLine & vbCrLf & "Suggest you proceed to amend the error in the Student List section first." & vbCrLf & "However you may still proceed to scan from here, but the report may not be consistent." & vbCrLf & "Do You Want To Proceed ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = vbNo Then
                    LogMessage("MB:->>NO")
                    My.Forms.MainForm.StatusLabel.Text = "Select <Student List> menu to correct the student particulars now."
                    bScanReady = False
                Else
                    LogMessage("MB:->>Yes")
                End If
            End If

            If bScanReady = True Then Call ScanNow()

        Catch ex As Exception
            LogMessage("-@- frmSScanPro: btnSCAN_Click: EXERROR: ")
            LogMessage("", ex, True)
        End Try

    End Sub

    Private Sub btnDELETE_Click(sender As Object, e As EventArgs) Handles DeleteButton.Click
        Call DeleteRecord()
    End Sub

    Private Sub btnSAVE_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        btnCLOSE_CHECKING()
    End Sub

    ''' <summary>
    ''' Writes every ScanGrid row to SCANFORM, replacing any existing row for the same year, level,
    ''' class, SSID and student number. Column 0 is the group, 1 the class, 2 the band and 3 the
    ''' student number. Answers start at column 5, and the last column holds the scan time and date
    ''' text.
    ''' </summary>
    Private Sub SaveRecord()
        Dim sSQL, sOMR, sSTUDCLASS, sSTUDBAND, sFORMPG1ID, sSTUDNO As String
        Dim sSTUDNOTYPE As String = Microsoft.VisualBasic.Left(TypeCombo.Text, 1)

        Dim sREFWRDNAM(2) As String
        Dim sDATESCANNED As String

        Dim sGROUPNO As String = ""

        Try
            With ScanGrid
                If .Rows.Count > 0 Then

                    Dim I As Integer
                    For I = 0 To .Rows.Count - 1
                        sOMR = ""
                        sGROUPNO = .Item(0, I).Value

                        sSTUDCLASS = .Item(1, I).Value
                        ' ClassInfo.StdSuffix must be set to this row's class before DeleteImages,
                        ' because that method's query filters on StdSuffix.
                        ClassInfo.StdSuffix = .Item(1, I).Value

                        sSTUDBAND = .Item(2, I).Value
                        sSTUDNO = .Item(3, I).Value

                        sFORMPG1ID = ""
                        ' The last column holds the time in its first 8 characters and the date
                        ' from the tenth character on. The two parts are recombined as "date time"
                        ' for the #-delimited literal in the INSERT.
                        sDATESCANNED = FormatDateText(Mid(.Item(Me.ScanGrid.Columns.Count - 1, I).Value, 10).Trim) & " " & Microsoft.VisualBasic.Left(.Item(Me.ScanGrid.Columns.Count - 1, I).Value, 8).Trim

                        'Store absored ANS.
                        Dim iX As Integer
                        ' Each answer is followed by "|", and a blank answer is stored as a single
                        ' space.
                        For iX = 1 To questionCount
                            If .Item(iX + 4, I).Value.trim = "" Then
                                sOMR &= " |"
                            Else
                                sOMR += .Item(iX + 4, I).Value & "|"
                            End If
                        Next iX

                        Dim iNoOMRAns As Integer = questionCount + 1

                        For iX = iNoOMRAns To Settings.MaxQuestionsPerForm
                            sOMR &= " |"
                        Next iX

                        ' Unused question slots up to Settings.MaxQuestionsPerForm are padded with
                        ' " |", then the final "|" is cut. For example, 3 questions, a maximum of
                        ' 5 and the answers A, blank, C give "A| |C| | ".
                        sOMR = Microsoft.VisualBasic.Left(sOMR, Microsoft.VisualBasic.Len(sOMR) - 1)

                        '************* MOVE FORM IMAGE to STORE FOLDER
                        Dim iColOffSet As Integer = ScanControl.setColIdxOffSet(questionCount + 4)
                        Dim iX1 As Int16

                        ' The two image names sit in the columns just past the offset returned by
                        ' ScanControl.setColIdxOffSet. A blank cell leaves an empty name, which
                        ' MoveImageFileToStoreFolder ignores.
                        For iX1 = 1 To 2
                            sREFWRDNAM(iX1) = ""
                            If .Item(iX1 + iColOffSet, I).Value.Trim <> "" Then
                                sREFWRDNAM(iX1) = .Item(iX1 + iColOffSet, I).Value
                            End If
                            Call MoveImageFileToStoreFolder(sREFWRDNAM(iX1))
                        Next

                        ' DeleteImages must run before the DELETE, because it reads the old row's
                        ' FormPg1 and FormPg2 to find which files to remove. The new names are
                        ' passed in so the files just moved are kept.
                        Call DeleteImages(sSTUDNO, sREFWRDNAM)
                        MainDb.Execute("DELETE FROM SCANFORM WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = 'S' AND StudLevel = '" & Replace(ClassInfo.LevelCode, "'", "''") & "' AND StudClass = '" & Replace(sSTUDCLASS, "'", "''") & "' AND SSID = " & ClassInfo.SSID & " AND StudentNo = '" & Replace(sSTUDNO, "'", "''") & "'")

                        ' FormNo is always Val("") = 0 and RecSourceRef is always empty. Text
                        ' values have their quotes doubled, and the date goes in as a #-delimited
                        ' literal.
                        sSQL = "INSERT INTO SCANFORM (Yr,SSID,StudentNo,StudLevel,StudClass,StudentNoType,ClassType,Responses,FormPg1,FormPg2,FormNo,RecSourceRef,DateScanned,StudBand, GroupNo)" &
                                     " VALUES (" & Val(ClassInfo.SubjectCode) & "," & Val(ClassInfo.SSID) & ",'" & Replace(sSTUDNO, "'", "''") & "','" & Replace(ClassInfo.LevelCode, "'", "''") & "','" & Replace(sSTUDCLASS, "'", "''") & "','" & Replace(sSTUDNOTYPE, "'", "''") & "','" & Replace(ClassInfo.ClassType, "'", "''") & "','" & Replace(sOMR, "'", "''") & "','" & Replace(sREFWRDNAM(1), "'", "''") & "','" & Replace(sREFWRDNAM(2), "'", "''") & "'," &
                                     Val(sFORMPG1ID) & ",'',#" & sDATESCANNED & "#,'" & Replace(sSTUDBAND, "'", "''") & "','" & Replace(sGROUPNO, "'", "''") & "')"

                        MainDb.Execute(sSQL)

                    Next
                    ' The grid is cleared and the type combo unlocked only after every row has
                    ' been written.
                    ScanGrid.Rows.Clear()

                    IsFirstRun = True
                    TypeCombo.Enabled = True
                End If
            End With

        Catch ex As Exception
            ' Rows written before the failure stay in the table, while the grid keeps every row,
            ' including those already written.
            MsgBox("Data Store Error")
            LogMessage("-@- frmSScanPro: SaveRecord: ExERROR")
            LogMessage("", ex, True)
        End Try

    End Sub

    ''' <summary>
    ''' Moves one image from Settings.TempFolder to Settings.ImageFolder. It copies with overwrite
    ''' and then deletes the temp file. A missing temp file or a blank name is skipped without
    ''' error.
    ''' </summary>
    Private Sub MoveImageFileToStoreFolder(pFNAME As String)
        Try

            With Settings
                If pFNAME.Trim <> "" Then
                    ' A name with a dot after its first character is used as-is. Otherwise ".jpg"
                    ' is appended, so "page1" becomes "page1.jpg", and a name starting with a dot
                    ' also gets ".jpg".
                    If pFNAME.Trim.IndexOf(".") > 0 Then
                        If System.IO.File.Exists(.TempFolder & pFNAME & "") = True Then
                            System.IO.File.Copy(.TempFolder & pFNAME & "", .ImageFolder & pFNAME & "", True)
                            System.IO.File.Delete(.TempFolder & pFNAME & "")
                        End If
                    Else
                        If System.IO.File.Exists(.TempFolder & pFNAME & ".jpg") = True Then
                            System.IO.File.Copy(.TempFolder & pFNAME & ".jpg", .ImageFolder & pFNAME & ".jpg", True)
                            System.IO.File.Delete(.TempFolder & pFNAME & ".jpg")
                        End If
                    End If
                End If
            End With
        Catch ex As Exception
            LogMessage("-@- frmSScanPro: MoveImageFileToStoreFolder: EXERROR:  ")
            LogMessage("", ex, True)
        End Try
    End Sub

    ' The images named in pKeepNames stay: the row being saved refers to them.
    Private Sub DeleteImages(pSTUDNO As String, pKeepNames As String())
        Dim rsT As New Recordset

        Try
            ' The query matches on the current ClassInfo.StdSuffix, which SaveRecord sets to the
            ' row's class just before calling.
            If RunQuery(rsT, "SELECT * FROM SCANFORM WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND StudLevel = '" & Replace(ClassInfo.LevelCode, "'", "''") & "' AND StudClass = '" & Replace(ClassInfo.StdSuffix, "'", "''") & "' AND SSID = " & ClassInfo.SSID & " AND StudentNo = '" & Replace(pSTUDNO, "'", "''") & "'") Then
                Do While rsT.EOF <> True
                    ' A FormPg1 file is deleted only if its name is not one of the names being
                    ' kept. Files are found with the same extension rule as
                    ' MoveImageFileToStoreFolder.
                    If rsT.Fields("FormPg1").Value <> "" AndAlso Array.IndexOf(pKeepNames, rsT.Fields("FormPg1").Value.ToString) < 0 Then
                        If rsT.Fields("FormPg1").Value.ToString.Trim.IndexOf(".") > 0 Then
                            If System.IO.File.Exists(Settings.ImageFolder & rsT.Fields("FormPg1").Value & "") Then
                                System.IO.File.Delete(Settings.ImageFolder & rsT.Fields("FormPg1").Value & "")
                            End If
                        Else
                            If System.IO.File.Exists(Settings.ImageFolder & rsT.Fields("FormPg1").Value & ".jpg") Then
                                System.IO.File.Delete(Settings.ImageFolder & rsT.Fields("FormPg1").Value & ".jpg")
                            End If
                        End If
                    End If

                    ' FormPg2 follows the same keep-and-extension rules as FormPg1.
                    If rsT.Fields("FormPg2").Value <> "" AndAlso Array.IndexOf(pKeepNames, rsT.Fields("FormPg2").Value.ToString) < 0 Then
                        If rsT.Fields("FormPg2").Value.ToString.Trim.IndexOf(".") > 0 Then
                            If System.IO.File.Exists(Settings.ImageFolder & rsT.Fields("FormPg2").Value & "") Then
                                System.IO.File.Delete(Settings.ImageFolder & rsT.Fields("FormPg2").Value & "")
                            End If
                        Else
                            If System.IO.File.Exists(Settings.ImageFolder & rsT.Fields("FormPg2").Value & ".jpg") Then
                                System.IO.File.Delete(Settings.ImageFolder & rsT.Fields("FormPg2").Value & ".jpg")
                            End If
                        End If
                    End If

                    rsT.MoveNext()
                Loop
                rsT.Close()
            End If

            rsT = Nothing
        Catch ex As Exception
            LogMessage("-@- frmSScanPro: DeleteImages: EXERROR:  ")
            LogMessage("", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Me.Close raises FormClosing, so the close check can still cancel this.
    ''' </summary>
    Private Sub btnCLOSE_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

End Class
