' Imports student class lists from an Excel workbook or from a tab-separated, delimited or
' fixed-width text file into the STUDCLASS and STUDLIST tables. When the user confirms,
' btnOK_Click sets the file path. LoadFileKeys then gathers each distinct year|level|class of the
' file into Settings.ExistingKeys, and ValidateDuplicate scans the file again for each key to list
' repeated students. An empty report leads straight to ImportFileClasses, which calls
' ImportClassList once per key; a non-empty report shows the error panel, whose Continue button
' imports anyway and whose close button drops the import. The shared state is Settings (path,
' format, column layout, keys), ExcelApp, which each Excel reader creates and quits, and
' ImportSucceeded, which ImportClassList sets and ImportFileClasses reads.
Imports System.IO

Partial Public Class ClassManagementForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns a report of duplicate students with one line per flagged field, or an empty string
    ''' when none are found or no file is set. For each key of Settings.ExistingKeys it rescans the
    ''' whole file, so duplicates are sought only among rows of the same year, level and class.
    ''' Result holds the rows already accepted for the current key and is cleared for each key. An
    ''' Excel error replaces the report with an error message, so the caller still shows the error
    ''' panel instead of importing.
    ''' </summary>
    Private Function ValidateDuplicate() As String
        Dim cb As ExcelHelper
        Dim st As StreamReader

        Dim result As New Microsoft.VisualBasic.Collection
        Dim line1 As String = ""
        Dim details As String = ""
        Dim summary As String = ""
        ' The indexes hold NRIC, name, year, level, class and register number, in that order, for
        ' the text readers below; Split replaces the array with one sized to the line.
        Dim itemvalue(6) As String
        ' Holds the year, level and class of the current key after splitting it on "|".
        Dim KeyFound(3) As String
        Dim inputline As String
        Dim datayear As String = ""
        Dim sLevel As String = ""
        Dim sClass As String = ""
        Dim sRegno As String = ""
        Dim sNRIC As String = ""
        Dim sStudentName As String = ""

        ' A blank path yields an empty report, which btnOK_Click would read as no duplicates.
        If Settings.FilePath.Trim = "" Then Return ""

        If Settings.FileExtension = ".xls" Or Settings.FileExtension = ".xlsx" Then
            Try
                ExcelApp = CreateObject("Excel.Application")
                cb = New ExcelHelper
                cb.ExcelOpenWorkBook(Settings.FilePath)

                ' Year is the last four characters of A1 and level is the text after the first
                ' colon of A5; both apply to every row of the workbook. An A5 without a colon
                ' throws and lands in the Catch.
                datayear = Microsoft.VisualBasic.Right(cb.ReadCell("A1").ToString.Trim, 4)
                sLevel = cb.ReadCell("A5").ToString.Split(":"c)(1).Trim.ToUpper


                For i As Integer = 1 To Settings.ExistingKeys.Count

                    result.Clear()
                    KeyFound = Split(Settings.ExistingKeys(i), "|", -1, CompareMethod.Text)
                    ' Rows run from ImpStartIdx up to row 16000 at most, and the first row with an
                    ' empty register number ends the scan.
                    For row As Integer = MainModule.Settings.ImpStartIdx To 16000
                        ' Without cell references, the values come from the RegisterNoCells,
                        ' StudentNameCells, ClassCells and NricCells lookups by row. With them,
                        ' the column letter after the "|" of each setting is joined to the row
                        ' number; for example, a setting ending in "|C" at row 8 reads cell C8.
                        If Not UseCellReferences Then
                            sRegno = RegisterNoCells(row)
                            sStudentName = StudentNameCells(row)
                            sClass = ClassCells(row)
                            ' NRIC is read only when StudIdIdx is set; otherwise sNRIC keeps its
                            ' empty start value for every row.
                            If MainModule.Settings.StudIdIdx.Trim <> "" Then
                                sNRIC = NricCells(row)
                            End If
                        Else

                            sRegno = cb.ReadCell(MainModule.Settings.RegNoIdx.Trim.Split("|").GetValue(1).ToString.Trim & row.ToString).ToString.Trim


                            sStudentName = cb.ReadCell(MainModule.Settings.StudNameIdx.Trim.Split("|").GetValue(1).ToString.Trim & row.ToString).ToString.Trim
                            sClass = cb.ReadCell(MainModule.Settings.StudClassIdx.Trim.Split("|").GetValue(1).ToString.Trim & row.ToString).ToString.Trim
                            If MainModule.Settings.StudIdIdx.Trim <> "" Then
                                sNRIC = cb.ReadCell(MainModule.Settings.StudIdIdx.Trim.Split("|").GetValue(1).ToString.Trim & row.ToString).ToString.Trim
                            End If
                        End If
                        ' A class with exactly one hyphen keeps only the part after it, so "3-A"
                        ' becomes "A"; values with no hyphen or with several hyphens are kept
                        ' whole.
                        If sClass.Split("-"c).Count = 2 Then sClass = sClass.Split("-"c)(1).Trim


                        If sRegno.Trim = "" Then Exit For

                        ' Rows of other classes are skipped for this key and are checked when
                        ' their own key comes round.
                        If KeyFound(0) = datayear And KeyFound(1) = sLevel And KeyFound(2) = sClass Then

                            ' FoundDuplicate is given result and this row, and returns three flag
                            ' characters that the branches below read as register number, NRIC and
                            ' name, in that order. "000" means no clash, and only then is the row
                            ' added to result.
                            line1 = FoundDuplicate(result, sRegno, sNRIC, sStudentName)

                            ' NRIC is cut to its last four characters after the check, so both the
                            ' report line and the entry stored in result use the shortened value.
                            If MainModule.Settings.TrimNric Then
                                sNRIC = Microsoft.VisualBasic.Right(sNRIC, 4).Trim
                            End If

                            If line1 <> "000" Then
                                If Microsoft.VisualBasic.Left(line1, 1) = "1" Then
                                    details = details & "- Level " & sLevel & " Class " & sClass & " Register No. : " & sRegno & vbNewLine
                                End If
                                ' Both branches report the register, NRIC and name flags.
                                If Microsoft.VisualBasic.Mid(line1, 2, 1) = "1" Then
                                    details = details & "- Level " & sLevel & " Class " & sClass & " NRIC No. : " & sNRIC & vbNewLine
                                End If
                                If Microsoft.VisualBasic.Right(line1, 1) = "1" Then
                                    details = details & "- Level " & sLevel & " Class " & sClass & " Student Name : " & sStudentName & vbNewLine
                                End If

                            Else
                                result.Add(sRegno & "|" & sNRIC & "|" & sStudentName)
                            End If
                        End If
                    Next

                Next

                ' The workbook, Excel and the COM reference are released in this order before a
                ' forced collection; the Catch repeats these steps for a failed read.
                cb.ExcelCloseWorkBook(Settings.FilePath)
                ExcelApp.Workbooks.Close()
                ExcelApp.Quit()
                System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelApp)
                WriteDebugLog("+ CM:ValidateDuplicate: bef_GC.Collect")
                GC.Collect()
                WriteDebugLog("+ CM:ValidateDuplicate: aft_GC.Collect")

                cb = Nothing
                ExcelApp = Nothing

            Catch ex As Exception
                ' The message discards any duplicate lines gathered so far, so the returned report
                ' is this text alone.
                details = "Error In Excel File, Please check your excel file or report this error."
                WriteSupportLog("-@- CM:  ValidateDupFile Error   " & ex.Message & ".." & ex.StackTrace.ToString)
                LogMessage("-@- CM:ValidateDupFile:   ", ex, True)
                If cb IsNot Nothing Then cb.ExcelCloseWorkBook(Settings.FilePath)
                If ExcelApp IsNot Nothing Then
                    ExcelApp.Workbooks.Close()
                    ExcelApp.Quit()
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelApp)
                End If
                WriteDebugLog("+ CM:ValidateDuplicate:2 bef_GC.Collect")
                GC.Collect()
                WriteDebugLog("+ CM:ValidateDuplicate:2 aft_GC.Collect")

                cb = Nothing
                ExcelApp = Nothing

            End Try
        Else
            ' For text files, the reader is reopened for each key so that every key scans from the
            ' first line. The Finally closes the last reader, and closing an already closed
            ' StreamReader has no effect.
            st = File.OpenText(Settings.FilePath)
            Try
            For c As Integer = 1 To Settings.ExistingKeys.Count
                KeyFound = Split(Settings.ExistingKeys(c), "|", -1, CompareMethod.Text)
                result.Clear()
                st.Close()
                st = File.OpenText(Settings.FilePath)
                While st.Peek <> -1
                    ' Fields are cleared for each line, and an empty line is skipped whole.
                    datayear = ""
                    sLevel = ""
                    sClass = ""
                    sRegno = ""
                    sNRIC = ""
                    sStudentName = ""
                    inputline = st.ReadLine
                    If inputline <> "" Then
                        With Settings
                            ' T splits on tabs and D on Settings.Delimiter. F cuts fixed-width
                            ' fields whose settings read "start-length"; for example, a StudName
                            ' of "10-30" takes 30 characters from position 10. A split line with
                            ' fewer than six fields throws on the reads below and leaves through
                            ' the Finally.
                            If .FormatType = "T" Then
                                itemvalue = Microsoft.VisualBasic.Split(inputline, vbTab, -1, CompareMethod.Text)
                            ElseIf .FormatType = "D" Then
                                itemvalue = Microsoft.VisualBasic.Split(inputline, .Delimiter, -1, CompareMethod.Text)
                            ElseIf .FormatType = "F" Then
                                itemvalue(0) = Mid$(inputline, Val(Microsoft.VisualBasic.Left(.NRIC, InStr(.NRIC, "-", CompareMethod.Text) - 1)), Val(Microsoft.VisualBasic.Right(.NRIC, Len(.NRIC) - InStr(.NRIC, "-", CompareMethod.Text))))
                                itemvalue(1) = Mid$(inputline, Val(Microsoft.VisualBasic.Left(.StudName, InStr(.StudName, "-", CompareMethod.Text) - 1)), Val(Microsoft.VisualBasic.Right(.StudName, Len(.StudName) - InStr(.StudName, "-", CompareMethod.Text))))
                                itemvalue(2) = Mid$(inputline, Val(Microsoft.VisualBasic.Left(.Yr, InStr(.Yr, "-", CompareMethod.Text) - 1)), Val(Microsoft.VisualBasic.Right(.Yr, Len(.Yr) - InStr(.Yr, "-", CompareMethod.Text))))
                                itemvalue(3) = Mid$(inputline, Val(Microsoft.VisualBasic.Left(.StudLevel, InStr(.StudLevel, "-", CompareMethod.Text) - 1)), Val(Microsoft.VisualBasic.Right(.StudLevel, Len(.StudLevel) - InStr(.StudLevel, "-", CompareMethod.Text))))
                                itemvalue(4) = Mid$(inputline, Val(Microsoft.VisualBasic.Left(.StudClass, InStr(.StudClass, "-", CompareMethod.Text) - 1)), Val(Microsoft.VisualBasic.Right(.StudClass, Len(.StudClass) - InStr(.StudClass, "-", CompareMethod.Text))))
                                itemvalue(5) = Mid$(inputline, Val(Microsoft.VisualBasic.Left(.RegNo, InStr(.RegNo, "-", CompareMethod.Text) - 1)), Val(Microsoft.VisualBasic.Right(.RegNo, Len(.RegNo) - InStr(.RegNo, "-", CompareMethod.Text))))
                            End If
                        End With
                        sStudentName = itemvalue(1).Trim
                        datayear = itemvalue(2).Trim
                        sLevel = itemvalue(3).Trim.ToUpper
                        sClass = itemvalue(4).Trim.ToUpper
                        sRegno = itemvalue(5).Trim
                        sNRIC = itemvalue(0).Trim
                        ' Level and class are upper-cased before the comparison, matching the
                        ' upper-cased keys LoadFileKeys builds from text lines; every line is read
                        ' again for each key.
                        If KeyFound(0) = datayear And KeyFound(1) = sLevel And KeyFound(2) = sClass Then

                            line1 = FoundDuplicate(result, sRegno, sNRIC, sStudentName)

                            If MainModule.Settings.TrimNric Then
                                sNRIC = Microsoft.VisualBasic.Right(sNRIC, 4).Trim
                            End If

                            If line1 <> "000" Then
                                If Microsoft.VisualBasic.Left(line1, 1) = "1" Then
                                    details = details & "- Level " & sLevel & " Class " & sClass & " Register No. : " & sRegno & vbNewLine
                                End If
                                If Microsoft.VisualBasic.Mid(line1, 2, 1) = "1" Then
                                    details = details & "- Level " & sLevel & " Class " & sClass & " NRIC No. : " & sNRIC & vbNewLine
                                End If
                                If Microsoft.VisualBasic.Right(line1, 1) = "1" Then
                                    details = details & "- Level " & sLevel & " Class " & sClass & " Student Name : " & sStudentName & vbNewLine
                                End If

                            Else
                                result.Add(sRegno & "|" & sNRIC & "|" & sStudentName)
                            End If

                        End If
                    End If
                End While
                st.Close()
            Next
            Finally
                st.Close()
            End Try

        End If

        st = Nothing
        ' An empty summary tells btnOK_Click to import at once.
        If details <> "" Then
            summary = details
        End If

        Return summary
    End Function

    ''' <summary>
    ''' Rows are deleted and inserted one statement at a time, in one transaction: it is committed
    ''' only when ImportSucceeded stays True, so a mismatch or an exception keeps the old rows.
    ''' </summary>
    Private Sub ImportClassList(ByVal pYEAR As String, ByVal pLEVEL As String, ByVal pCLASS As String)
        Dim TableName() As String = {"STUDLIST", "STUDCLASS"}
        Dim DataFromFile As StreamReader
        Dim InputLine As String
        Dim ItemValue(6) As String
        Dim datayear As String = ""
        Dim datastudiv As String = ""
        Dim datacla As String = ""
        Dim dataregNo As String = ""
        Dim dataNRIC As String = ""
        Dim dataIndexNo As String = ""
        Dim datastudentName As String = ""
        ' Every row this method deletes or inserts has class type "C".
        Dim pClassType As String = "C"
        ' ImportSucceeded is reset on each call, and ImportFileClasses reads it after each class.
        ImportSucceeded = True

        Cursor.Current = Cursors.WaitCursor
        Try
            Dim cb As ExcelHelper
            MainDb.BeginTrans()
            For i As Int16 = 0 To TableName.GetUpperBound(0)
                ' Old STUDLIST and STUDCLASS rows for this year, level, class and type "C" are
                ' deleted before the file is read, and come back if the import is rolled back.
                ' The class row is recreated even if no student matches.
                MainDb.Execute("DELETE FROM " & TableName(i) & " WHERE Yr = " & Val(pYEAR) & " AND StudLevel = '" & Replace(pLEVEL, "'", "''") & "' AND StudClass = '" & Replace(pCLASS, "'", "''") & "' AND ClassType = '" & pClassType & "'")
            Next
            ' Yr is sent as a number through Val, so a non-numeric year becomes 0; text values
            ' have their single quotes doubled to stay inside the SQL literals.
            MainDb.Execute("INSERT INTO STUDCLASS (Yr,StudLevel,StudClass,ClassType) VALUES (" & Val(pYEAR) & ",'" & Replace(pLEVEL, "'", "''") & "','" & Replace(pCLASS, "'", "''") & "','" & pClassType & "')")

            If Settings.FileExtension = ".xls" Or Settings.FileExtension = ".xlsx" Then

                ExcelApp = CreateObject("Excel.Application")
                cb = New ExcelHelper
                cb.ExcelOpenWorkBook(Settings.FilePath)
                ' Year and level are read as in ValidateDuplicate, so for a key built by
                ' LoadFileKeys from the same cells they equal pYEAR and pLEVEL.
                datayear = Microsoft.VisualBasic.Right(cb.ReadCell("A1").ToString.Trim, 4)
                datastudiv = cb.ReadCell("A5").Split(":")(1).ToString.Trim.ToUpper


                For row As Int32 = MainModule.Settings.ImpStartIdx To 16000


                    ' The cell values are read exactly as ValidateDuplicate reads them.
                    If Not UseCellReferences Then
                        dataregNo = RegisterNoCells(row)
                        datastudentName = StudentNameCells(row)
                        datacla = ClassCells(row)
                        If MainModule.Settings.StudIdIdx.Trim <> "" Then
                            dataNRIC = NricCells(row)
                        End If

                    Else

                        dataregNo = cb.ReadCell(MainModule.Settings.RegNoIdx.Trim.Split("|").GetValue(1).ToString.Trim & row.ToString).ToString.Trim

                        datastudentName = cb.ReadCell(MainModule.Settings.StudNameIdx.Trim.Split("|").GetValue(1).ToString.Trim & row.ToString).ToString.Trim
                        datacla = cb.ReadCell(MainModule.Settings.StudClassIdx.Trim.Split("|").GetValue(1).ToString.Trim & row.ToString).ToString.Trim
                        If MainModule.Settings.StudIdIdx.Trim <> "" Then
                            dataNRIC = cb.ReadCell(MainModule.Settings.StudIdIdx.Trim.Split("|").GetValue(1).ToString.Trim & row.ToString).ToString.Trim
                        End If
                    End If
                    ' A class with exactly one hyphen keeps the part after it, as in
                    ' ValidateDuplicate and LoadFileKeys.
                    If datacla.Split("-"c).Count > 1 Then
                        If datacla.Split("-"c).Count = 2 Then datacla = datacla.Split("-"c)(1).Trim
                    End If
                    ' NRIC is shortened before the insert, so STUDLIST stores only the last four
                    ' characters when TrimNric is set.
                    If MainModule.Settings.TrimNric Then dataNRIC = Microsoft.VisualBasic.Right(dataNRIC, 4).Trim
                    ' The sheet ends at the first row missing a register number, name or class,
                    ' whereas ValidateDuplicate and LoadFileKeys stop only on an empty register
                    ' number.
                    If Not (dataregNo.Trim <> "" And datastudentName.Trim <> "" And datacla.Trim <> "") Then Exit For
                    ' Year and level come from A1 and A5 for the whole workbook, so a mismatch
                    ' fails on the first data row. It stops the import and clears ImportSucceeded,
                    ' so the import is rolled back; a class mismatch only skips the row.
                    If datayear = pYEAR And String.Compare(datastudiv, pLEVEL, True) = 0 Then
                        ' Class is compared ignoring case, and rows of other classes on the same
                        ' sheet are left for their own call.
                        If String.Compare(datacla, pCLASS, True) = 0 Then

                            ' The index number is always empty here and Org takes ReportDate; the
                            ' name goes through String.Replace and the other text values through
                            ' Replace, and both double single quotes.
                            MainDb.Execute("INSERT INTO STUDLIST (Yr,StudLevel,StudClass,StudNRIC,StudRegNo,StudIndexNo,StudName,ClassType,Org) VALUES (" & Val(datayear) & ",'" & Replace(datastudiv, "'", "''") & "','" & Replace(datacla, "'", "''") & "','" & Replace(dataNRIC, "'", "''") & "','" & Replace(dataregNo, "'", "''") & "','" & Replace(dataIndexNo, "'", "''") & "','" & datastudentName.Replace("'", "''") & "','" & pClassType & "','" & ReportDate & "')")

                        End If
                    Else
                        ImportSucceeded = False
                        LogMessage("-@- CM:ImportClassList:  mismatch =" & datayear & "=" & pYEAR & "=" & datastudiv & "=" & pLEVEL & "=" & datacla & "=" & pCLASS)
                        Exit For
                    End If
                Next

                cb.ExcelCloseWorkBook(Settings.FilePath)
                ExcelApp.Workbooks.Close()
                ExcelApp.Quit()
                System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelApp)
                WriteDebugLog("+ CM:ImportClassList:  bef GC.Collect")
                GC.Collect()
                WriteDebugLog("+ CM:ImportClassList:  aft GC.Collect")

                cb = Nothing
                ExcelApp = Nothing

            Else
                ' Text files are read once per call, and each matching line is inserted. Unlike
                ' the Excel path, a line of another year or level is only skipped and does not
                ' fail the import.
                DataFromFile = File.OpenText(Settings.FilePath)

                While DataFromFile.Peek <> -1
                    datayear = ""
                    datastudiv = ""
                    datacla = ""
                    dataregNo = ""
                    dataNRIC = ""
                    dataIndexNo = ""
                    datastudentName = ""
                    InputLine = DataFromFile.ReadLine
                    If InputLine <> "" Then

                        With Settings
                            ' Fields are cut as in ValidateDuplicate: tab, delimiter, or
                            ' "start-length" fixed-width positions.
                            If .FormatType = "T" Then
                                ItemValue = Microsoft.VisualBasic.Split(InputLine, vbTab, -1, CompareMethod.Text)
                            ElseIf .FormatType = "D" Then
                                ItemValue = Microsoft.VisualBasic.Split(InputLine, .Delimiter, -1, CompareMethod.Text)
                            ElseIf .FormatType = "F" Then
                                ItemValue(0) = Mid$(InputLine, Val(Microsoft.VisualBasic.Left(.NRIC, InStr(.NRIC, "-", CompareMethod.Text) - 1)), Val(Microsoft.VisualBasic.Right(.NRIC, Len(.NRIC) - InStr(.NRIC, "-", CompareMethod.Text))))
                                ItemValue(1) = Mid$(InputLine, Val(Microsoft.VisualBasic.Left(.StudName, InStr(.StudName, "-", CompareMethod.Text) - 1)), Val(Microsoft.VisualBasic.Right(.StudName, Len(.StudName) - InStr(.StudName, "-", CompareMethod.Text))))
                                ItemValue(2) = Mid$(InputLine, Val(Microsoft.VisualBasic.Left(.Yr, InStr(.Yr, "-", CompareMethod.Text) - 1)), Val(Microsoft.VisualBasic.Right(.Yr, Len(.Yr) - InStr(.Yr, "-", CompareMethod.Text))))
                                ItemValue(3) = Mid$(InputLine, Val(Microsoft.VisualBasic.Left(.StudLevel, InStr(.StudLevel, "-", CompareMethod.Text) - 1)), Val(Microsoft.VisualBasic.Right(.StudLevel, Len(.StudLevel) - InStr(.StudLevel, "-", CompareMethod.Text))))
                                ItemValue(4) = Mid$(InputLine, Val(Microsoft.VisualBasic.Left(.StudClass, InStr(.StudClass, "-", CompareMethod.Text) - 1)), Val(Microsoft.VisualBasic.Right(.StudClass, Len(.StudClass) - InStr(.StudClass, "-", CompareMethod.Text))))
                                ItemValue(5) = Mid$(InputLine, Val(Microsoft.VisualBasic.Left(.RegNo, InStr(.RegNo, "-", CompareMethod.Text) - 1)), Val(Microsoft.VisualBasic.Right(.RegNo, Len(.RegNo) - InStr(.RegNo, "-", CompareMethod.Text))))
                            End If
                        End With
                        datayear = ItemValue(2).Trim
                        datastudiv = ItemValue(3).Trim.ToUpper
                        datacla = ItemValue(4).Trim.ToUpper
                        dataregNo = ItemValue(5).Trim
                        dataNRIC = ItemValue(0).Trim
                        dataIndexNo = ""
                        datastudentName = ItemValue(1).Trim
                        If MainModule.Settings.TrimNric Then
                            dataNRIC = Microsoft.VisualBasic.Right(dataNRIC, 4).Trim
                        End If


                        ' All three values must match: the year exactly, and the level and class
                        ' ignoring case.
                        If datayear = pYEAR And String.Compare(datastudiv, pLEVEL, True) = 0 And String.Compare(datacla, pCLASS, True) = 0 Then
                            MainDb.Execute("INSERT INTO STUDLIST (Yr,StudLevel,StudClass,StudNRIC,StudRegNo,StudIndexNo,StudName,ClassType,Org) VALUES (" & Val(datayear) & ",'" & Replace(datastudiv, "'", "''") & "','" & Replace(datacla, "'", "''") & "','" & Replace(dataNRIC, "'", "''") & "','" & Replace(dataregNo, "'", "''") & "','" & Replace(dataIndexNo, "'", "''") & "','" & datastudentName.Replace("'", "''") & "','" & pClassType & "','" & ReportDate & "')")
                        End If
                    End If

                End While
                DataFromFile.Close()
                DataFromFile = Nothing
            End If
            ' On rollback, the delete and the STUDCLASS insert are undone along with any student
            ' rows.
            If ImportSucceeded Then MainDb.CommitTrans() Else MainDb.RollbackTrans()

        Catch ex As Exception
            MainDb.RollbackTrans()
            WriteSupportLog("Import class list exception:" & ex.Message)
            LogMessage("-@- MB:CM:", ex, True)
            ' The import is rolled back, the message is shown and ImportSucceeded is cleared; the
            ' exception goes no further.
            MessageBox.Show(ex.Message)
            ImportSucceeded = False
            ' If Excel was started, it is closed and released as in the normal path.
            If ExcelApp IsNot Nothing Then
                ExcelApp.Workbooks.Close()
                ExcelApp.Quit()
                System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelApp)
                GC.Collect()
                ExcelApp = Nothing
            End If
        Finally
            ' Closes the text reader if an exception left it open; after a normal read it is
            ' already Nothing.
            If DataFromFile IsNot Nothing Then DataFromFile.Close()
        End Try

        ' This line is reached after success and after a handled failure alike, since the Catch
        ' does not rethrow.
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Returns True when the collection holds the trimmed year, level and class joined by "|"; for
    ''' example, "7", " P3 " and "B" look for "7|P3|B". Collection items are 1-based, so the loop
    ''' runs from 1 to Count, and an empty collection returns False.
    ''' </summary>
    Private Function FoundKey(ByVal pKEY As Collection, ByVal pYEAR As String, ByVal pLEVEL As String, ByVal pCLASS As String) As Boolean

        FoundKey = False
        For i As Int16 = 1 To pKEY.Count
            If pKEY(i) = pYEAR.Trim & "|" & pLEVEL.Trim & "|" & pCLASS.Trim Then
                FoundKey = True
                Exit For
            End If
        Next
    End Function


    ''' <summary>
    ''' Imports a class list file: of the CVTPARAM format chosen in the option list or, for School
    ''' Cockpit, an Excel class list. Duplicates in the file are listed in the error panel instead,
    ''' and nothing is imported.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The options panel is hidden first, even when no file ends up chosen.
        OptionsPanel.Visible = False
        Try
            ' School Cockpit picks an Excel file and stores its lower-cased extension, which the
            ' readers test against ".xls" and ".xlsx". Other actions fill the path and layout from
            ' the selected option through GetImportParams.
            If Settings.Action = "School Cockpit" Then
                Settings.FilePath = PickExcelFile("", CShort(3))
                Settings.FileExtension = LCase(Path.GetExtension(Settings.FilePath))
            Else
                GetImportParams(ItemListBox.Text)
            End If
            ' Joining with "" turns a Nothing path into "", so a Nothing or empty path also ends
            ' here without an import.
            If Settings.FilePath & "" = "" Then Exit Sub
            ' Keys must be loaded before ValidateDuplicate runs, because it loops over them.
            LoadFileKeys()
            NoteTextBox.Text = ValidateDuplicate()
            ' A non-empty report, whether duplicate lines or an Excel error message, waits in the
            ' panel for Continue or Close.
            If NoteTextBox.Text <> "" Then ShowErrorPanel() Else ImportFileClasses()
        Catch ex As Exception
            MessageBox.Show("Error Import Student Class !!! (" & ex.Message & ")", "Import Student Class", MessageBoxButtons.OK, MessageBoxIcon.Error)
            LogMessage("-@- MB:CM:btnOK: Error Import Student Class !!!", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Puts the "year|level|class" of every student row of the file into ExistingKeys, read as
    ''' ValidateDuplicate reads them.
    ''' </summary>
    Private Sub LoadFileKeys()
        Dim cb As ExcelHelper
        Dim f() As String
        ' Keys are rebuilt from scratch for each file, in order of first appearance and without
        ' repeats.
        Settings.ExistingKeys = New Collection
        If Settings.FileExtension = ".xls" Or Settings.FileExtension = ".xlsx" Then
            ' The Excel path always reads the register and class columns from the cell settings,
            ' without the RegisterNoCells and ClassCells lookups.
            ExcelApp = CreateObject("Excel.Application")
            cb = New ExcelHelper
            cb.ExcelOpenWorkBook(Settings.FilePath)
            Dim sYear As String = Microsoft.VisualBasic.Right(cb.ReadCell("A1").ToString.Trim, 4)
            Dim sLevel As String = cb.ReadCell("A5").ToString.Split(":"c)(1).Trim.ToUpper
            For row As Integer = MainModule.Settings.ImpStartIdx To 16000
                ' The first empty register number ends the scan, as in ValidateDuplicate.
                If cb.ReadCell(MainModule.Settings.RegNoIdx.Trim.Split("|").GetValue(1).ToString.Trim & row.ToString).ToString.Trim = "" Then Exit For
                Dim sClass As String = cb.ReadCell(MainModule.Settings.StudClassIdx.Trim.Split("|").GetValue(1).ToString.Trim & row.ToString).ToString.Trim
                If sClass.Split("-"c).Count = 2 Then sClass = sClass.Split("-"c)(1).Trim
                ' Here the level is upper-cased but the class keeps its sheet case, which is the
                ' same form ValidateDuplicate compares against.
                If Not FoundKey(Settings.ExistingKeys, sYear, sLevel, sClass) Then Settings.ExistingKeys.Add(sYear & "|" & sLevel & "|" & sClass)
            Next
            cb.ExcelCloseWorkBook(Settings.FilePath)
            ExcelApp.Workbooks.Close()
            ExcelApp.Quit()
            System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelApp)
            ExcelApp = Nothing
        Else
            ' Every non-empty line adds its key, whatever class it holds.
            For Each line As String In File.ReadAllLines(Settings.FilePath)
                If line <> "" Then
                    With Settings
                        ' Fields 2, 3 and 4 are year, level and class; fixed-width ones are "start-length".
                        If .FormatType = "F" Then
                            f = {"", "", Mid$(line, Val(.Yr.Split("-"c)(0)), Val(.Yr.Split("-"c)(1))), Mid$(line, Val(.StudLevel.Split("-"c)(0)), Val(.StudLevel.Split("-"c)(1))), Mid$(line, Val(.StudClass.Split("-"c)(0)), Val(.StudClass.Split("-"c)(1)))}
                        Else
                            ' T splits on tabs and any other type on Delimiter; a line with fewer
                            ' than five fields throws out to btnOK_Click.
                            f = Microsoft.VisualBasic.Split(line, If(.FormatType = "T", vbTab, .Delimiter))
                        End If
                    End With
                    ' The year is trimmed, and the level and class are also upper-cased, as
                    ' ValidateDuplicate and ImportClassList read them from text.
                    If Not FoundKey(Settings.ExistingKeys, f(2).Trim, f(3).Trim.ToUpper, f(4).Trim.ToUpper) Then Settings.ExistingKeys.Add(f(2).Trim & "|" & f(3).Trim.ToUpper & "|" & f(4).Trim.ToUpper)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Imports every class of ExistingKeys, then reloads the years and the tree.
    ''' </summary>
    Private Sub ImportFileClasses()
        Dim failed As String = ""
        ' Each key gets its own transaction in ImportClassList, so a failed class does not undo
        ' the classes already committed.
        For Each key As String In Settings.ExistingKeys
            ImportClassList(key.Split("|"c)(0), key.Split("|"c)(1), key.Split("|"c)(2))
            ' ImportSucceeded is read right after each call, before the next call resets it.
            If Not ImportSucceeded Then failed &= key & vbNewLine
        Next
        ' With no keys, nothing is imported and the success message still shows.
        If failed = "" Then
            MessageBox.Show("Class List Imported.", "Import Student Class", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Import Failed For :" & vbNewLine & failed, "Import Student Class", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        LogMessage("MB:-CM: ImportFileClasses: " & Settings.ExistingKeys.Count & " class(es), failed: " & failed)
        IsFirstRun = True
        LoadLBYear()
        LoadTVWContent()
        CollapseNodes()
    End Sub

    ''' <summary>
    ''' The error panel sits beside the form in the designer, behind the tree; it is shown over
    ''' the tree, as the delete options are.
    ''' </summary>
    Private Sub ShowErrorPanel()
        ButtonPanel.Location = New Point(150, 75)
        ButtonPanel.Visible = True
        ButtonPanel.BringToFront()
    End Sub

    ''' <summary>
    ''' Continue imports despite the listed duplicates, using the keys LoadFileKeys left in
    ''' Settings.ExistingKeys.
    ''' </summary>
    Private Sub btnCONTINUE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContinueButton.Click
        ButtonPanel.Visible = False
        ImportFileClasses()
    End Sub

    ''' <summary>
    ''' Close only hides the panel: nothing is imported, and the keys stay until the next file is
    ''' loaded.
    ''' </summary>
    Private Sub btnDUPCLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DuplicateCloseButton.Click
        ButtonPanel.Visible = False
    End Sub

End Class
