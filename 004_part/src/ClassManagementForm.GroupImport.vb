' Validates a teaching-group Excel workbook and turns its rows into enhanced virtual sessions with
' their student lists. ValidateFile4TG opens the workbook through ExcelHelper and finds the header
' row, the level cell and the column letters. It takes these from the INI "TG"/"TG2" entry or,
' failing that, from My.Settings, then checks the headers, the year and every student row. It
' leaves the rows in the form's shared arrays and one "year|level_TG|group" key per group in
' Settings.ExistingKeys. btnEnhVImport_Click sizes those arrays and calls ValidateFile4TG; only
' when that returns an empty string does it save one session per key and insert that group's rows
' into STUDLIST. The arrays, LetterGrades, ReportDate and IsLogEnabled are form state both methods
' share, so validation must finish before the import loop reads them.
Imports System.IO
Imports System.Runtime.InteropServices.Marshal

Partial Public Class ClassManagementForm
    Inherits Form

    ''' <summary>
    ''' Returns "" when the file is usable, "OFFIC" or "False" for other sheet kinds and non-Excel
    ''' files, "Wrong" on an outer exception, and otherwise the collected error text. LetterGrades
    ''' works as a 12-slot layout: slots 0/1, 2/3, 4/5, 6/7 and 8/9 pair a header name with its
    ''' column letter for the number, name, NRIC, subclass and main-class (teaching group) columns.
    ''' Slot 10 is the first student row and slot 11 the row of the level cell in column A.
    ''' </summary>
    Private Function ValidateFile4TG() As String
        Dim excelmng As ExcelHelper = Nothing
        Dim result As String = ""
        Dim ReadCheck As Boolean
        Dim ary(6) As String
        Dim i As Integer
        Dim Stud_level As String = ""
        Dim Stud_no As String = ""
        Dim Stud_nric As String = ""
        Dim Stud_name As String = ""
        Dim stm As Integer
        Dim row As Integer = 0
        Dim TG_Level As String
        Dim defaultTGsetting As String
        Dim AddColumn As Boolean

        ' These form fields carry the results out of this method: currentUser holds the four-digit
        ' year, dataPath the level key ending in "_TG", backupPath the header row number as text,
        ' and maxStudents the sheet kind (1 for a "Teach" A1 cell, 2 for any other, 0 until
        ' decided).
        maxStudents = 0
        currentUser = ""
        dataPath = ""
        _fileName = ""
        _filePath = "0"
        backupPath = ""
        Try
            With Settings
                ' IsLogEnabled here means the subclass column is in use; it starts on and is
                ' switched off below when that column is absent. ReportDate plays the same role
                ' for NRIC, with "0" meaning off.
                IsLogEnabled = True
                ' Cleared so keys from an earlier validation are never imported again with this
                ' file.
                .ExistingKeys.Clear()
                ' A blank or missing path skips everything, and the function then returns Nothing.
                If .FilePath <> "" And File.Exists(.FilePath) Then
                    ' The caller has already lower-cased the extension, so ".XLSX" also matches.
                    If .FileExtension = ".xls" Or .FileExtension = ".xlsx" Then
                        Try
                            If excelmng Is Nothing Then excelmng = New ExcelHelper

                            ' Checked before any workbook is opened, so this early return needs no
                            ' Excel cleanup.
                            If Not excelmng.ExcelAppsExist Then
                                result = result & "Excel Application Not Installed !!!" & vbNewLine
                                Return result
                            End If

                            ' The Excel.Application object kept in ExcelApp is the one quit and
                            ' released at every exit below; excelmng is created anew to open the
                            ' workbook.
                            ExcelApp = CreateObject("Excel.Application")
                            excelmng = New ExcelHelper
                            excelmng.ExcelOpenWorkBook(Settings.FilePath)
                            Dim CheckSource As String
                            ' The first five characters of A1 decide the sheet kind. "OFFIC" and
                            ' "Class" end validation at once, and "Teach" selects the
                            ' Settings.Rowindex/Level layout with the year taken from A1. Anything
                            ' else selects the _F2 layout with the current year.
                            CheckSource = Strings.Left(excelmng.ReadCell("A1").ToString.Trim, 5)
                            If CheckSource = "OFFIC" Then
                                excelmng.ExcelCloseWorkBook(Settings.FilePath)
                                ExcelApp.Workbooks.Close()
                                ExcelApp.Quit()
                                ReleaseComObject(ExcelApp)
                                GC.Collect()
                                excelmng = Nothing
                                ExcelApp = Nothing
                                Return "OFFIC"
                            End If

                            ' A1 starting with "Class" shuts Excel down the same way and returns
                            ' False, which the String return type turns into "False".
                            If CheckSource = "Class" Then
                                excelmng.ExcelCloseWorkBook(Settings.FilePath)
                                ExcelApp.Workbooks.Close()
                                ExcelApp.Quit()
                                ReleaseComObject(ExcelApp)
                                GC.Collect()
                                excelmng = Nothing
                                ExcelApp = Nothing
                                Return False
                            End If


                            If CheckSource = "Teach" Then
                                ' The year is the last four characters of A1, e.g. a title ending
                                ' in "2024" gives "2024".
                                currentUser = Strings.Right(excelmng.ReadCell("A1").ToString.Trim, 4)
                                defaultTGsetting = ReadIni("Main", "TG").Trim
                                ' The INI value needs at least 12 pipe-separated fields. Field 10
                                ' is the first student row and is accepted only from 1 to 14, and
                                ' field 11 is the row of the level cell.
                                If defaultTGsetting.Trim.Split("|").Count >= 12 Then
                                    If Val(defaultTGsetting.Trim.Split("|").GetValue(10).trim) > 0 And Val(defaultTGsetting.Trim.Split("|").GetValue(10).trim) < 15 Then
                                        ' backupPath is the header row, one above the first
                                        ' student row. For example, field 10 = "5" gives
                                        ' backupPath "4", so headers are read from row 4 and
                                        ' LetterGrades(10) = 5.
                                        backupPath = CStr(Val(defaultTGsetting.Trim.Split("|").GetValue(10).ToString.Trim) - 1)
                                        LetterGrades(10) = backupPath + 1

                                        exportFormat = defaultTGsetting.Trim.Split("|").GetValue(11).ToString.Trim
                                        LetterGrades(11) = exportFormat

                                    Else
                                        ' An out-of-range row value falls back to the My.Settings
                                        ' row positions, while the INI column fields are still
                                        ' checked below.
                                        backupPath = CStr(My.Settings.Rowindex - 1)
                                        LetterGrades(10) = My.Settings.Rowindex

                                        exportFormat = My.Settings.Level
                                        LetterGrades(11) = My.Settings.Level
                                    End If
                                Else
                                    ' With fewer than 12 fields, row positions come from
                                    ' My.Settings. A non-empty short value is discarded at the
                                    ' next step, while an empty one leaves ReadCheck False so the
                                    ' rebuilt layout is written back later.
                                    backupPath = CStr(My.Settings.Rowindex - 1)
                                    LetterGrades(10) = My.Settings.Rowindex

                                    exportFormat = My.Settings.Level
                                    LetterGrades(11) = My.Settings.Level
                                End If

                                ' The level row number becomes a column-A address, e.g. "3" gives
                                ' "A3".
                                exportFormat = "A" & exportFormat

                                ' An empty level cell discards the INI layout. ReadCheck marks the
                                ' INI value as rejected, so the rebuilt layout is not written back
                                ' over it.
                                If excelmng.ReadCell(exportFormat).ToString.Trim = "" Then
                                    LogMessage("frmClassMgtm: ValidateFile4TG:  Level name not found in the inputfile in the inputfile - Cell Address :  " & exportFormat & " Trying seconding round using internal settings.  filetype = 1")
                                    result = ""  ''Cannot find target level, then look for internal level, then internally set the current level to this level
                                    defaultTGsetting = ""  '' just for check again all the column exist or not
                                    ReadCheck = True
                                Else
                                    Try
                                        ' Only the text after the first colon is used, e.g.
                                        ' "Level: Sec 3" gives "SEC 3_TG". Without a colon, index
                                        ' 1 throws and the catch uses the whole cell text instead.
                                        dataPath = excelmng.ReadCell(exportFormat).ToString.Split(":")(1).Trim.ToUpper & "_TG"
                                    Catch ex As Exception
                                        dataPath = excelmng.ReadCell(exportFormat).ToString.Trim.ToUpper & "_TG"
                                        LogMessage("-@- frmClassMgtm: ValidateFile4TG: TG_Levelloop:  " & dataPath)
                                    End Try

                                    LogMessage("+ frmClassMgtm: ValidateFile4TG: TG_LevelTesting:  " & dataPath)
                                    ' 1 marks the "Teach" layout for the fallback and INI-writing
                                    ' steps below.
                                    maxStudents = 1
                                End If
                            Else
                                ' Sheets of this kind carry no year, so the current year is used,
                                ' and the "Year Not Current" check below cannot fire for them.
                                currentUser = Format(Now.Year, "0000").ToString
                                ' These sheets use the separate "TG2" INI entry and the _F2
                                ' settings, so the two layouts keep independent column positions.
                                defaultTGsetting = ReadIni("Main", "TG2").Trim
                                If defaultTGsetting.Trim.Split("|").Count >= 12 Then
                                    If Val(defaultTGsetting.Trim.Split("|").GetValue(10).trim) > 0 And Val(defaultTGsetting.Trim.Split("|").GetValue(10).trim) < 15 Then
                                        backupPath = CStr(Val(defaultTGsetting.Trim.Split("|").GetValue(10).ToString.Trim) - 1)
                                        LetterGrades(10) = backupPath + 1

                                        exportFormat = defaultTGsetting.Trim.Split("|").GetValue(11).ToString.Trim
                                        LetterGrades(11) = exportFormat

                                    Else
                                        backupPath = CStr(My.Settings.Rowindex_F2 - 1)
                                        LetterGrades(10) = My.Settings.Rowindex_F2

                                        exportFormat = My.Settings.Level_F2
                                        LetterGrades(11) = My.Settings.Level_F2

                                    End If
                                Else
                                    backupPath = CStr(My.Settings.Rowindex_F2 - 1)
                                    LetterGrades(10) = My.Settings.Rowindex_F2

                                    exportFormat = My.Settings.Level_F2
                                    LetterGrades(11) = My.Settings.Level_F2


                                End If

                                exportFormat = "A" & exportFormat
                                ' This layout uses the whole level cell with no colon split.
                                ' dataPath is set before the emptiness check, so an empty cell
                                ' gives just "_TG" until the fallback replaces it.
                                dataPath = excelmng.ReadCell(exportFormat).ToString.Trim.ToUpper & "_TG"

                                If excelmng.ReadCell(exportFormat).ToString.Trim = "" Then
                                    LogMessage("Teaching Group/Level name not found in the inputfile - Cell Address : " & exportFormat & " Trying second round using internal settings. filetype = 2")

                                    result = ""
                                    defaultTGsetting = ""
                                    ReadCheck = True
                                Else
                                    maxStudents = 2

                                End If
                            End If

                            ' Column layout from the INI: even fields are header names and odd
                            ' fields are column letters.
                            If defaultTGsetting <> "" Then
                                ' A non-empty entry with under 12 fields is dropped, and ReadCheck
                                ' keeps the rebuilt layout from being written over it.
                                If defaultTGsetting.Trim.Split("|").Count < 12 Then
                                    LogMessage("frmClassMgtm: ValidateFile4TG: 1. INI file - TG value count not correct" & vbNewLine & "Automatically Set default TG value, and check back the input file whether it is valid file or not.")
                                    defaultTGsetting = ""
                                    ReadCheck = True
                                Else

                                    ' Fields 0 to 8 are copied. The main-class column letter (slot
                                    ' 9) is not taken from the INI but found by scanning the
                                    ' header row below.
                                    For i = 0 To 8

                                        LetterGrades(i) = defaultTGsetting.Trim.Split("|").GetValue(i).ToString

                                        If i Mod 2 = 1 Then
                                            ' An odd field that sorts before "A", such as "0" or
                                            ' an empty entry, means "no column". That is tolerated
                                            ' for NRIC (slot 5) and subclass (slot 7), which are
                                            ' switched off, but for the number or name column it
                                            ' sends the whole layout to the fallback.
                                            If Strings.Left(LetterGrades(i), 1) < "A" And Strings.Left(LetterGrades(i), 1) <= "P" Then

                                                If i = 5 Then
                                                    ReportDate = "0" : LetterGrades(i) = "0"
                                                    LogMessage("1.NRIC/ID status disabled.   #####")
                                                Else
                                                    If i = 7 Then
                                                        IsLogEnabled = False : LetterGrades(i) = "0"
                                                        LogMessage("2.subclass not found.!  &&")
                                                    Else
                                                        LogMessage("frmClassMgtm: ValidateFile4TG: 2.  Invalid TG Column" & LetterGrades(i) & " in  " & CStr(i) & " Place " & vbNewLine & "Automatically Set default TG value, and check back the input file whether it is valid file or not.")
                                                        defaultTGsetting = ""
                                                        ReadCheck = True
                                                        Exit For
                                                    End If
                                                End If
                                            End If
                                        End If
                                    Next
                                End If
                            End If

                            ' Each configured column's header cell on row backupPath must equal
                            ' its name, ignoring case. A mismatch only disables NRIC or subclass,
                            ' but for the number or name column it rejects the whole INI layout.
                            If defaultTGsetting.Trim <> "" Then
                                For i = 0 To 7 Step 2
                                    If i = 4 Then  '' 03012017, if NRIC disabled then do not check nric location
                                        ' Skipped when NRIC was already switched off by a "0"
                                        ' column, so no cell in column "0" is read.
                                        If ReportDate <> "0" Then
                                            If String.Compare(excelmng.ReadCell(LetterGrades(i + 1) & backupPath).ToString, LetterGrades(i), True) <> 0 Then
                                                ReportDate = "0"
                                                LetterGrades(i + 1) = "0"
                                                LogMessage("frmClassMgtm: ValidateFile4TG: 3." & LetterGrades(i) & "  not found in the input file, automatially set to Disable")
                                            End If
                                        End If
                                    ElseIf i = 6 Then  '' 03012017, if Subclass disabled then do not check subclass location
                                        ' Same rule for the subclass column, guarded by
                                        ' IsLogEnabled.
                                        If IsLogEnabled Then
                                            If String.Compare(excelmng.ReadCell(LetterGrades(i + 1) & backupPath).ToString, LetterGrades(i), True) <> 0 Then
                                                IsLogEnabled = False
                                                LetterGrades(i + 1) = "0"
                                                LogMessage("frmClassMgtm: ValidateFile4TG: 3." & LetterGrades(i) & "  not found in the input file, automatially set to Disable")
                                            End If
                                        End If
                                    Else
                                        If String.Compare(excelmng.ReadCell(LetterGrades(i + 1) & backupPath).ToString, LetterGrades(i), True) <> 0 Then
                                            LogMessage("frmClassMgtm: ValidateFile4TG: 4 .Num: " & i + 1 & "-  INI file TG specified location of  " & LetterGrades(i) & "  Column not found in the input file, Automatically Set default TG value, and check back the input file whether it is valid file or not.")
                                            defaultTGsetting = ""
                                            ReadCheck = True
                                            Exit For
                                        End If
                                    End If
                                Next
                                ' The main-class header is searched across columns A to P of the
                                ' header row. With no Exit For, the rightmost match wins.
                                If ReadCheck = False Then
                                    AddColumn = False
                                    For i = 0 To 15
                                        If String.Compare(excelmng.ReadCell(Chr(i + (Asc("A"))) & backupPath).ToString, LetterGrades(8), True) = 0 Then
                                            LetterGrades(9) = Chr(i + (Asc("A")))
                                            AddColumn = True
                                        End If
                                    Next
                                    ' If no main-class column is found, the INI layout is
                                    ' rejected.
                                    If AddColumn = False Then
                                        LogMessage("frmClassMgtm: ValidateFile4TG: 5.  TG " & LetterGrades(8) & " is not found in the input file. Software automatically Set default TG value, and check back the input file whether it is valid file or not.")
                                        defaultTGsetting = ""
                                        ReadCheck = True
                                    End If
                                End If
                            End If

                            ' Fallback: row positions now come only from My.Settings for the sheet
                            ' kind, and a blank level cell there is a final error.
                            If defaultTGsetting = "" Then

                                If CheckSource = "Teach" Then
                                    currentUser = Strings.Right(excelmng.ReadCell("A1").ToString.Trim, 4)
                                    backupPath = CStr(My.Settings.Rowindex - 1)
                                    LetterGrades(10) = My.Settings.Rowindex
                                    exportFormat = My.Settings.Level.ToString
                                    LetterGrades(11) = My.Settings.Level.ToString
                                    exportFormat = "A" & exportFormat.ToString
                                    If excelmng.ReadCell(exportFormat).ToString.Trim = "" Then
                                        result = "TG File: Level name not found in the inputfile  - Cell Address : " & exportFormat

                                        LogMessage("frmClassMgtm: ValidateFile4TG:  Level name not found in the inputfile in the inputfile - Cell Address : A " & exportFormat)

                                        ValidateFile4TG = result
                                        ' GoTo Err skips the remaining checks but still runs the
                                        ' Excel shutdown.
                                        GoTo Err
                                    Else
                                        Try
                                            dataPath = excelmng.ReadCell(exportFormat).ToString.Split(":")(1).Trim.ToUpper & "_TG"
                                        Catch ex As Exception
                                            dataPath = excelmng.ReadCell(exportFormat).ToString.Trim.ToUpper & "_TG"
                                            LogMessage("-@- frmClassMgtm: ValidateFile4TG: TG_Levelloop1:  " & dataPath)
                                        End Try
                                        maxStudents = 1
                                    End If
                                Else
                                    currentUser = Format(Now.Year, "0000").ToString
                                    backupPath = CStr(My.Settings.Rowindex_F2 - 1)
                                    LetterGrades(10) = My.Settings.Rowindex_F2
                                    exportFormat = My.Settings.Level_F2
                                    LetterGrades(11) = My.Settings.Level_F2
                                    exportFormat = "A" & exportFormat
                                    ' Same as the "TG2" path above: the whole cell is used and
                                    ' "_TG" is appended before the emptiness check.
                                    dataPath = excelmng.ReadCell(exportFormat).ToString.Trim.ToUpper & "_TG"
                                    If excelmng.ReadCell(exportFormat).ToString.Trim = "" Then
                                        result = "Teaching Group/Level name not found in the inputfile - Cell Address : " & exportFormat
                                        LogMessage("Teaching Group/Level name not found in the inputfile - Cell Address : A" & exportFormat)
                                        ValidateFile4TG = result
                                        GoTo Err
                                    End If
                                    maxStudents = 2
                                End If

                            End If

                            If defaultTGsetting = "" Then
                                If maxStudents = 1 Then
                                    ' The five header names come from My.Settings for the sheet
                                    ' kind, in the same order as the slot pairs.
                                    defaultTGsetting = My.Settings.Num & "|" & My.Settings.Name & "|" & My.Settings.NRIC & "|" & My.Settings.Subclass & "|" & My.Settings.Mainclass
                                ElseIf maxStudents = 2 Then
                                    defaultTGsetting = My.Settings.Num_F2 & "|" & My.Settings.Name_F2 & "|" & My.Settings.NRIC_F2 & "|" & My.Settings.Subclass_F2 & "|" & My.Settings.Mainclass_F2
                                End If

                                ' For each name, columns A to P are scanned left to right and the
                                ' first case-insensitive match is stored in slots i*2 and i*2+1.
                                ' For example, if the second name sits in column C,
                                ' LetterGrades(2) gets that name and LetterGrades(3) gets "C".
                                For i = 0 To 4
                                    Dim findrowstock As Boolean = False
                                    For j As Integer = 0 To 15
                                        If String.Compare(excelmng.ReadCell(Chr(j + (Asc("A"))) & backupPath).ToString, defaultTGsetting.Split("|").GetValue(i).ToString, True) = 0 Then
                                            ''if found location
                                            LetterGrades(i * 2) = defaultTGsetting.Split("|").GetValue(i).ToString
                                            LetterGrades((i * 2) + 1) = Chr(j + Asc("A"))
                                            findrowstock = True
                                            Exit For
                                        End If
                                    Next
                                    ' Missing NRIC or subclass headers are tolerated by storing
                                    ' "0" as the column and switching the feature off. A missing
                                    ' number, name or main-class header ends validation with an
                                    ' error.
                                    If i = 2 Then '' if NRIC location is not found, then disable NRIC
                                        If findrowstock = False Then
                                            ReportDate = "0"
                                            LetterGrades(i * 2) = defaultTGsetting.Split("|").GetValue(i).ToString
                                            LetterGrades((i * 2) + 1) = "0"

                                            LogMessage("NRIC/ID status disabled...")
                                        End If
                                    ElseIf i = 3 Then '' if subclass location is not found, then disable it
                                        If findrowstock = False Then
                                            IsLogEnabled = False
                                            LetterGrades(i * 2) = defaultTGsetting.Split("|").GetValue(i).ToString
                                            LetterGrades((i * 2) + 1) = "0"
                                            LogMessage("Subclass not found..")
                                        End If
                                    Else
                                        If findrowstock = False Then
                                            result = result & defaultTGsetting.Split("|").GetValue(i).ToString & " column not found in the input file"
                                            ValidateFile4TG = result
                                            GoTo Err
                                        End If
                                    End If
                                Next '' for i = 0 to 4

                                ' The twelve slots are joined into the same pipe-separated layout
                                ' the INI entry is read with.
                                defaultTGsetting = LetterGrades(0)
                                For i = 1 To 11
                                    defaultTGsetting = defaultTGsetting & "|" & LetterGrades(i)
                                Next

                                ' Written back only when the INI value came back empty rather than
                                ' being rejected, so a failing entry is never overwritten.
                                If maxStudents = 1 And ReadCheck = False Then
                                    WriteIni("MAIN", "TG", defaultTGsetting)
                                End If
                                If maxStudents = 2 And ReadCheck = False Then
                                    WriteIni("MAIN", "TG2", defaultTGsetting)

                                End If
                            End If


                            ' Final check over all five pairs, now including the main-class column
                            ' in slot 9; disabled NRIC or subclass columns ("0") are skipped.
                            For i = 0 To 9 Step 2
                                Dim DiffCount As String = LetterGrades(i + 1).ToString.Trim
                                Dim RCols As String = LetterGrades(i)

                                If Not ((i = 4) And LetterGrades(i + 1) = "0") Then  '' NRIC cell disable then no check for skip nric 
                                    If Not ((i = 6) And LetterGrades(i + 1) = "0") Then  '' Subclass cell disable then no check for skip subclass  
                                        If Not String.Compare(excelmng.ReadCell(DiffCount & backupPath), RCols, True) = 0 Then
                                            result = result & "Import file Student Registration Number column data is invalid!!!! " & vbNewLine _
                                                    & "The order sequence from left to right should be following, " & vbNewLine
                                            result = result & LetterGrades(0) & " " & LetterGrades(2) & " " & LetterGrades(4) & "  " & LetterGrades(6) & "  " & LetterGrades(8)
                                            ValidateFile4TG = result
                                            GoTo Err
                                        End If
                                    End If
                                End If
                            Next

                            If currentUser = "" Then
                                result = result & "Line " & row & " - Year Is Missing (" & currentUser & " | " & dataPath & " | " & Stud_level & " | " & Stud_name & ")" & vbNewLine
                            ElseIf Not IsValidYear(currentUser) Then
                                result = result & "Line " & row & " - Invalid Year (" & currentUser & " | " & dataPath & " | " & Stud_level & " | " & Stud_name & ")" & vbNewLine
                            ElseIf Val(currentUser) <> Now.Year Then
                                result = result & "Line " & row & " - Year Not Current (" & currentUser & " | " & dataPath & " | " & Stud_level & " | " & Stud_name & ")" & vbNewLine
                            End If
                            If dataPath = "" Then
                                result = result & "Line " & row & " - Student Level Is Missing (" & currentUser & " | " & dataPath & " | " & Stud_level & " | " & Stud_name & ")" & vbNewLine
                            End If
                            ' _lastUpdateTicks records the index of the last row read, which later
                            ' sets the final array size.
                            _lastUpdateTicks = 0
                            ' Rows are read only when the header and year checks left no error.
                            If result.Trim = "" Then
                                For i = 0 To 16000

                                    row = row + 1
                                    ' Data index i sits at sheet row header + 1 + i, e.g.
                                    ' backupPath "4" puts i = 0 on row 5.
                                    stm = CInt(i + (CDbl(backupPath) + 1))
                                    _lastUpdateTicks = i


                                    ' Cells are addressed as column letter plus row number, e.g.
                                    ' "B" and 5 give "B5".
                                    Stud_no = excelmng.ReadCell(LetterGrades(1).Trim & stm.ToString).ToString.Trim
                                    Stud_name = excelmng.ReadCell(LetterGrades(3).Trim & stm.ToString).ToString.Trim
                                    ' The group text comes from the main-class column found by the
                                    ' header scan (slot 9).
                                    TG_Level = excelmng.ReadCell(LetterGrades(9).Trim & stm.ToString).ToString.Trim

                                    '------- increase arrays size
                                    If i > timeoutTicks Then
                                        timeoutTicks += 100
                                        ReDim Preserve ClassCells(timeoutTicks)
                                        ReDim Preserve RegisterNoCells(timeoutTicks)
                                        ReDim Preserve StudentNameCells(timeoutTicks)
                                        ReDim Preserve NricCells(timeoutTicks)
                                        ReDim Preserve columnTitles(timeoutTicks)
                                        ReDim Preserve _gradeScores(timeoutTicks)

                                    End If
                                    '---- update student data
                                    RegisterNoCells(i) = Stud_no
                                    StudentNameCells(i) = Stud_name
                                    columnTitles(i) = TG_Level
                                    ' The 1-based position in the sheet becomes SeqNo in the
                                    ' import.
                                    _gradeScores(i) = CInt(Int(i + 1))

                                    'levels for Subclass
                                    If IsLogEnabled Then
                                        Stud_level = excelmng.ReadCell(LetterGrades(7).Trim & stm.ToString).ToString.Trim
                                        ClassCells(i) = Stud_level
                                    End If

                                    ' NRIC is read only when StudIdIdx is set and the NRIC column
                                    ' is still enabled.
                                    If MainModule.Settings.StudIdIdx.Trim <> "" And ReportDate <> "0" Then
                                        Stud_nric = excelmng.ReadCell(LetterGrades(5).Trim & stm.ToString).ToString.Trim
                                        NricCells(i) = Stud_nric
                                    End If

                                    ' The first blank registration number ends the data. That
                                    ' blank row is already stored at index i and survives the
                                    ' trim, and the importer skips it because its number is empty.
                                    If Stud_no.Trim = "" Then Exit For

                                    If Stud_no = "" Then
                                        result = result & "Line " & row & " - Student No. Is Missing (" & currentUser & " | " & dataPath & " | " & Stud_level & " | " & Stud_name & ")" & vbNewLine
                                    Else
                                        ' A number of 7 or more characters, e.g. "1234567", is
                                        ' reported.
                                        If Stud_no.Trim.Length > 6 Then
                                            result = result & "Line " & row & " - Registration No. Exceeded 6 Character Length (" & currentUser & " | " & dataPath & " | " & Stud_level & " | " & Stud_name & ")" & vbNewLine
                                        End If
                                    End If

                                    If MainModule.Settings.StudIdIdx.Trim <> "" And ReportDate <> "0" Then
                                        If Stud_nric.Trim = "" Then
                                            result = result & "Line " & row & " - NRIC No. Is Missing (" & currentUser & " | " & dataPath & " | " & Stud_level & " | " & Stud_name & ")" & vbNewLine
                                        End If
                                    End If

                                    ' Names over 65 characters are reported, though they are
                                    ' already stored in the arrays.
                                    If Stud_name.Trim = "" Then
                                        result = result & "Line " & row & " - Student Name Is Missing (" & currentUser & " | " & dataPath & " | " & Stud_level & " | " & Stud_name & ")" & vbNewLine
                                    ElseIf Stud_name.Trim.Length > 65 Then
                                        result = result & "Line " & row & " - Student Name Exceeded 65 Character Length (" & currentUser & " | " & dataPath & " | " & Stud_level & " | " & Stud_name & ")" & vbNewLine
                                    End If
                                    ' A class with one dash is cut to the text after it for the
                                    ' checks below, e.g. "3-E1" gives "E1", while ClassCells(i)
                                    ' keeps the original text. Two or more dashes are an error.
                                    If Stud_level.Split("-").Count > 1 And IsLogEnabled Then
                                        If Stud_level.Split("-").Count = 2 Then
                                            Stud_level = Stud_level.Split("-")(1).Trim
                                        Else
                                            result = result & "Line " & row & " - Student Class Contains Special Characters (" & currentUser & " | " & dataPath & " | " & Stud_level & " | " & Stud_name & ")" & vbNewLine
                                        End If
                                    ElseIf HasNoInvalidFileChars(Stud_level) = False And IsLogEnabled Then
                                        result = result & "Line " & row & " - Student Class Contains Special Characters (" & currentUser & " | " & dataPath & " | " & Stud_level & " | " & Stud_name & ")" & vbNewLine
                                    End If
                                    If Stud_level = "" And IsLogEnabled Then
                                        result = result & "Line " & row & " - Student Class Is Missing (" & currentUser & " | " & dataPath & " | " & Stud_level & " | " & Stud_name & ")" & vbNewLine
                                    End If
                                    ' A blank group is reported here; the key step below needs all
                                    ' three parts.
                                    If TG_Level.Trim = "" Then
                                        result = result & "Line " & row & " - Teaching Group Is Missing (" & currentUser & " | " & dataPath & " | " & Stud_level & " | " & Stud_name & ")" & vbNewLine
                                    End If

                                    ' Each new year|level|group triple is added once. Because year
                                    ' and level are fixed for the file, this lists the distinct
                                    ' teaching groups. When FoundKey reports a triple absent and
                                    ' any part is empty, reading stops at that row.
                                    If FoundKey(.ExistingKeys, currentUser, dataPath, TG_Level) = False Then
                                        If currentUser <> "" And dataPath <> "" And TG_Level <> "" Then
                                            .ExistingKeys.Add(currentUser & "|" & dataPath & "|" & TG_Level)
                                        Else
                                            Exit For
                                        End If

                                    End If
                                Next
                                ' Arrays are cut to the last index read, so UBound in the importer
                                ' matches the rows seen.
                                ReDim Preserve _gradeScores(_lastUpdateTicks)
                                ReDim Preserve RegisterNoCells(_lastUpdateTicks)
                                ReDim Preserve StudentNameCells(_lastUpdateTicks)
                                ReDim Preserve ClassCells(_lastUpdateTicks)
                                ReDim Preserve NricCells(_lastUpdateTicks)
                                ReDim Preserve columnTitles(_lastUpdateTicks)

                            End If
                            ValidateFile4TG = result
' Every normal path and each GoTo Err arrive here to close the workbook, quit the Excel instance
' started above and release its COM object.
Err:
                            excelmng.ExcelCloseWorkBook(Settings.FilePath)

                            ExcelApp.Workbooks.Close()
                            ExcelApp.Quit()
                            ReleaseComObject(ExcelApp)
                            GC.Collect()
                            excelmng = Nothing
                            ExcelApp = Nothing
                        Catch ex As Exception
                            MsgBox("Error In Excel File, Please check your excel file or report this error.")
                            result = "Error In Excel File, Please check your excel file or report this error."
                            ValidateFile4TG = result
                            LogMessage(result & "-@- CM ValidateFile :Error In Excel File, Please check your excel file or report this error. ")
                            LogMessage("CM: V4TG:", ex, True)
                            ImportSucceeded = False
                            _isSaved = False

                            excelmng.ExcelCloseWorkBook(Settings.FilePath)

                            ExcelApp.Workbooks.Close()
                            ExcelApp.Quit()
                            ReleaseComObject(ExcelApp)
                            GC.Collect()
                            excelmng = Nothing
                            ExcelApp = Nothing
                        End Try
                    Else
                        ' Non-Excel extensions return "False", which the caller treats as error
                        ' text because it is non-empty.
                        ValidateFile4TG = CStr(False)
                    End If
                End If
            End With
        Catch ex As Exception
            ' Exceptions outside the Excel block are logged and return "Wrong".
            LogMessage("-@- frmClassMgtm: ValidateFilte4TG: EXERROR:")
            LogMessage("", ex, True)
            ImportSucceeded = False
            _isSaved = False
            ValidateFile4TG = "Wrong"
        End Try

    End Function

    ''' <summary>
    ''' "Import File" on the Enhanced Virtual tab: a teaching-group workbook goes straight into
    ''' enhanced virtual sessions, one per "year|level_TG|group" key ValidateFile4TG collects, saved
    ''' as the tab saves a session and holding its group's students with their sheet order as SeqNo.
    ''' </summary>
    Private Sub btnEnhVImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnhancedImportButton.Click
        ' The chosen path and its lower-cased extension go into Settings, where ValidateFile4TG
        ' reads them.
        Settings.FilePath = PickExcelFile("", CShort(3))
        If Settings.FilePath = "" Then Exit Sub
        Settings.FileExtension = LCase(Path.GetExtension(Settings.FilePath))
        ' Reset so NRIC starts enabled. ValidateFile4TG sets it to "0" when the NRIC column is
        ' absent, and the same value is stored as Org below.
        ReportDate = ""
        ' Arrays start with timeoutTicks as upper bound; ValidateFile4TG grows and trims them.
        ReDim RegisterNoCells(timeoutTicks), StudentNameCells(timeoutTicks), ClassCells(timeoutTicks), NricCells(timeoutTicks), columnTitles(timeoutTicks), _gradeScores(timeoutTicks)
        NoteTextBox.Text = ValidateFile4TG()
        ' Any non-empty text, including "OFFIC" and "False", stops the import and shows the error
        ' panel.
        If NoteTextBox.Text <> "" Then
            ShowErrorPanel()
            Exit Sub
        End If
        Dim imported As Integer = 0
        ' Each key is "year|level_TG|group", and the form fields are filled from it so SaveSession
        ' saves a session under those values.
        For Each key As String In Settings.ExistingKeys
            Dim k() As String = key.Split("|"c)
            StartYearTextBox.Text = k(0)
            ' DropDown style lets the combo box take a level text that is not in its list.
            ClassComboBox.DropDownStyle = ComboBoxStyle.DropDown
            ClassComboBox.Text = k(1)
            SubjectTitleTextBox.Text = k(2)
            ' The new session id is shown with three digits, e.g. 7 becomes "007".
            Dim ssid As Integer = GetNewSSID()
            SpecialClassLabel.Text = Format(ssid, "000")
            ' IsFirstRun is cleared before SaveSession, and the session counts as imported only
            ' when the flag comes back True.
            IsFirstRun = False
            SaveSession()
            If IsFirstRun Then
                imported += 1
                ' All stored rows are scanned and only those of this key's group are inserted.
                ' Matching on group alone is enough because every key from one file shares its
                ' year and level.
                For i As Integer = 0 To UBound(RegisterNoCells)
                    If RegisterNoCells(i) <> "" And columnTitles(i) = k(2) Then
                        ' Parameters bind in order: "S" as ClassType, the year as a number, the
                        ' level key, class, NRIC, registration number, name, the new SSID, the
                        ' 1-based sheet position as SeqNo and ReportDate as Org.
                        ExecuteInsert("INSERT INTO STUDLIST (ClassType,Yr,StudLevel,StudClass,StudNRIC,StudRegNo,StudName,SSID,SeqNo,Org) VALUES (?,?,?,?,?,?,?,?,?,?)", "S", Val(k(0)), k(1), ClassCells(i), NricCells(i), RegisterNoCells(i), StudentNameCells(i), ssid, _gradeScores(i), ReportDate)
                    End If
                Next
            End If
        Next
        LogMessage("MB:-CM: btnEnhVImport: " & imported & " of " & Settings.ExistingKeys.Count & " teaching group(s) from " & Settings.FilePath)
        MessageBox.Show(imported & " of " & Settings.ExistingKeys.Count & " Teaching Group(s) Imported.", "Import Teaching Group", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ' IsFirstRun is set back to True after the loop, then the year list and tree are reloaded
        ' so the new sessions appear.
        IsFirstRun = True
        LoadLBYear()
        LoadTVWContent()
        CollapseNodes()
    End Sub

End Class
