' Renames a class or a level across the database's year-scoped tables, keeps the SCANFORM
' reference strings in step, and can back up and restore the database file around that work.
' BackupDatabase stores the backup's base name in BackupPath, and RestoreDatabase reads it back,
' so a backup has to be taken before any restore. Each rename updates rows of ClassType 'C' in
' five tables, then SCANFORM rows of ClassType 'V', then rewrites RecSourceRef values shaped as
' year|level|class through the two Update_*RecSourceRef helpers. Results go out through the shared
' flags RenameSucceeded, RenameCancelled, BackupSucceeded and RestoreSucceeded. The rename code
' reads its inputs from text boxes: CodeTextBox for the year, ValueTextBox for the current level,
' DetailTextBox for the current class and RenameTextBox for the new name.
Imports System.IO
Imports ADODB

Partial Public Class ClassManagementForm
    Inherits Form

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a '...' SQL literal, so it's becomes
    ''' it''s. Callers write the surrounding quotes themselves.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Copies the live database file to a dated backup and keeps the base name, without .mdb, in
    ''' BackupPath for RestoreDatabase. On failure it clears BackupSucceeded and logs. It never sets
    ''' the flag to True, so on success the caller's earlier value stands. pRename only picks the
    ''' log wording: "C" gives a class-rename message and any other value gives a level-rename
    ''' message.
    ''' </summary>
    Private Sub BackupDatabase(ByVal pRename As String)
        Try
            ' Cleared first, so a failure while the name is being built leaves BackupPath empty
            ' rather than holding an older name.
            BackupPath = ""
            ' The name carries the current date as yyyyMMdd, so every backup taken on one day uses
            ' the same file name. DataFolder is joined directly and must already end with a path
            ' separator.
            BackupPath = MainModule.Settings.DataFolder & "TORRERO8_" & Format(Now, "yyyyMMdd")
            FileCopy(MainModule.Settings.DatabasePath, BackupPath & ".mdb")
        Catch ex As Exception
            BackupSucceeded = False
            Dim lineNumber As String
            ' The first StackTrace is replaced at once. The one built from the exception has the
            ' throwing method as frame 0, and GetFileLineNumber gives 0 when no debug symbols are
            ' available.
            Dim st As StackTrace = New StackTrace(True)
            st = New StackTrace(ex, True)
            lineNumber = st.GetFrame(0).GetFileLineNumber().ToString
            If pRename = "C" Then
                WriteSupportLog("-@- btnRenameOK_Click" + ex.Message & " Line: " & lineNumber & "Backup Database Failed.  Rename Class Failed.   Year: " & CStr(Val(CodeTextBox.Text)) & "  Level: " & ValueTextBox.Text & "  Class: " & DetailTextBox.Text & "  New Class: " & RenameTextBox.Text.Trim())
                LogMessage("-@- CM:btnRenameOK~: " & "  Backup Database Failed.  Rename Class Failed.   Year: " & CStr(Val(CodeTextBox.Text)) & "  Level: " & ValueTextBox.Text & "  Class: " & DetailTextBox.Text & "  New Class: " & RenameTextBox.Text.Trim() & vbCrLf, ex, True)
            Else
                WriteSupportLog("-@- btnRenameOK_Click" + ex.Message & " Line: " & lineNumber & "Backup Database Failed.  Rename Level Failed.   Year: " & CStr(Val(CodeTextBox.Text)) & "  Level: " & ValueTextBox.Text & "  New Level: " & RenameTextBox.Text.Trim())
                LogMessage("-@- CM:btnRenameOK~: " & "Backup Database Failed.  Rename Level Failed.   Year: " & CStr(Val(CodeTextBox.Text)) & "  Level: " & ValueTextBox.Text & "  New Level: " & RenameTextBox.Text.Trim() & vbCrLf, ex, True)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Puts the backup from BackupDatabase back in place, so it needs BackupPath set by that call.
    ''' It closes MainDb before deleting the live file so the file is not held open, then copies the
    ''' backup over and reopens it with ConnectDatabase. On any failure RestoreSucceeded is cleared
    ''' and the log gives the backup's full name for a manual restore.
    ''' </summary>
    Private Sub RestoreDatabase(ByVal pRename As String)
        Try
            MainDb.Close()
            ' From this delete until the copy below finishes, no database file exists at the
            ' configured path. If the copy throws, the manual instructions logged in the catch
            ' block are the way back.
            File.Delete(MainModule.Settings.DatabasePath)
            FileCopy(BackupPath & ".mdb", MainModule.Settings.DatabasePath)
            ConnectDatabase()
            If pRename = "C" Then
                WriteSupportLog("Backup Database had been Successful Restored.  Renamed >>   Year: " & CStr(Val(CodeTextBox.Text)) & "  Level: " & ValueTextBox.Text & "  Class: " & DetailTextBox.Text & "  New Class: " & RenameTextBox.Text.Trim())
                LogMessage("CM:  Backup Database had been Successful Restored.  Renamed >>   Year: " & CStr(Val(CodeTextBox.Text)) & "  Level: " & ValueTextBox.Text & "  Class: " & DetailTextBox.Text & "  New Class: " & RenameTextBox.Text.Trim())
            Else
                WriteSupportLog("Backup Database had been Successful Restored.  Renamed >>   Year: " & CStr(Val(CodeTextBox.Text)) & "  Level: " & ValueTextBox.Text & "  New Level: " & RenameTextBox.Text.Trim())
                LogMessage("CM:  Backup Database had been Successful Restored.  Renamed >>   Year: " & CStr(Val(CodeTextBox.Text)) & "  Level: " & ValueTextBox.Text & "  New Level: " & RenameTextBox.Text.Trim())
            End If
        Catch ex As Exception
            RestoreSucceeded = False
            Dim lineNumber As String
            Dim st As StackTrace = New StackTrace(True)
            st = New StackTrace(ex, True)
            lineNumber = st.GetFrame(0).GetFileLineNumber().ToString
            If pRename = "C" Then
                WriteSupportLog("-@- RestoreDatabase" + ex.Message & " Line: " + lineNumber + "Restore Database Failed.  Rename Class Failed. >>   Year: " & CStr(Val(CodeTextBox.Text)) & "  Level: " & ValueTextBox.Text _
                        & "  Class: " & DetailTextBox.Text & "  New Class: " & RenameTextBox.Text.Trim())
                LogMessage("-@- CM: Restore Database Failed.  Rename Class Failed. >>   Year: " & CStr(Val(CodeTextBox.Text)) & "  Level: " & ValueTextBox.Text _
                        & "  Class: " & DetailTextBox.Text & "  New Class: " & RenameTextBox.Text.Trim())
            Else
                WriteSupportLog("-@- RestoreDatabase" + ex.Message & " Line: " + lineNumber + "Restore Database Failed.  Rename Level Failed.  >>   Year: " & CStr(Val(CodeTextBox.Text)) & "  Level: " & ValueTextBox.Text _
                        & "  New Level: " & RenameTextBox.Text.Trim())
                LogMessage("-@- CM:Restore Database Failed.  Rename Level Failed.  >>   Year: " & CStr(Val(CodeTextBox.Text)) & "  Level: " & ValueTextBox.Text _
                      & "  New Level: " & RenameTextBox.Text.Trim(), ex, True)
            End If
            ' Logged after either branch's message, so the support log always carries the backup
            ' file name when a restore fails.
            WriteSupportLog("-@- To Restore Database : Copy the Backup Database" & BackupPath & ".mdb and Rename it to TORRERO8.mdb      " & ex.Message + " Line: " + lineNumber)
            LogMessage("-@- CM:To Restore Database : Copy the Backup Database" & BackupPath & ".mdb and Rename it to TORRERO8.mdb      ", ex, True)
        End Try
    End Sub


    '*******************************************************************************************
    'Procedure : RenameStandardClass
    '*******************************************************************************************
    Private Sub RenameStandardClass()
        ' Asks for confirmation, then renames the class in the same five tables in order. SCANFORM
        ' is in this list for its 'C' rows and is updated again below for its 'V' rows. On No it
        ' only sets RenameCancelled. Any exception clears RenameSucceeded and logs the table that
        ' was being updated.
        Dim pTable() As String = {"TSESSION", "ANSWERKEY", "STUDLIST", "STUDCLASS", "SCANFORM"}
        Dim sTableName As String = ""
        Dim sOldStudClass As String = ""
        Dim pScanFormTable As String = "SCANFORM"
        Try
            LogMessage(Format(Now, "dd_MM_yyyy hh:mm:ss") & "  MB:-CM:  RenameStandardClass: The Function will rename all the Data related with Old Class Name." & vbCrLf & "Are You Sure You Want To Rename ?", False)

            If MsgBox("The Function will rename all the Data related with Old Class Name." & vbCrLf & vbCrLf & "Are You Sure You Want To Rename ?",
             MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                LogMessage("MB:->>Yes")
                ' Holds the level for the error log. It is later overwritten with "V", so a logged
                ' failure shows which RecSourceRef pass was running.
                sOldStudClass = ValueTextBox.Text
                Dim n As Short
                For n = 0 To pTable.GetUpperBound(0)
                    sTableName = pTable(n)
                    ' Matches year, level and old class, so only 'C' rows of that one class
                    ' change. Val turns the year text into a number: "12" gives 12, and an empty
                    ' box gives 0, which matches Yr = 0.
                    MainDb.Execute("UPDATE " & sTableName & " Set StudClass = " & "'" & SqlText(RenameTextBox.Text.Trim()) & "'" & " WHERE Yr = " & Val(CodeTextBox.Text) & " AND ClassType = " & "'C'" & " AND StudLevel = " & "'" & SqlText(ValueTextBox.Text) & "'" & " AND studClass = " & "'" & SqlText(DetailTextBox.Text.Trim()) & "'")
                Next n
                ' Set so that the error log names SCANFORM if the 'V' update below throws.
                sTableName = pScanFormTable
                ' Renames the class and also writes a new RecSourceRef of year|level|newclass.
                ' With year 12, level P1 and new class Red, the value is 12|P1|Red.
                MainDb.Execute("UPDATE SCANFORM Set StudClass = " & "'" & SqlText(RenameTextBox.Text.Trim()) & "'" & ", RecSourceRef = " & "'" & Val(CodeTextBox.Text) & "|" & SqlText(ValueTextBox.Text) & "|" & SqlText(RenameTextBox.Text.Trim()) & "'" & " WHERE Yr = " & Val(CodeTextBox.Text) & " AND ClassType = " & "'V'" & " AND StudLevel = " & "'" & SqlText(ValueTextBox.Text) & "'" & " AND studClass = " & "'" & SqlText(DetailTextBox.Text.Trim()) & "'")

                ' Set before the RecSourceRef passes. Either helper clears it again if it fails,
                ' so its final value covers them too.
                RenameSucceeded = True
                ' The first pass searches 'V' rows under the real level whose class is still the
                ' old name. The second pass, with "V" as the level, handles rows whose StudLevel
                ' is literally V.
                Update_ClassRecSourceRef(ValueTextBox.Text)

                sOldStudClass = "V"
                Update_ClassRecSourceRef(sOldStudClass)

            Else
                LogMessage(">>No")
                RenameCancelled = True
            End If
            ' Runs after both Yes and No, so the class list is reloaded either way. It is skipped
            ' when an exception reaches the catch block.
            Call LoadLBClass()
        Catch ex As Exception
            RenameSucceeded = False
            Dim st As StackTrace = New StackTrace(True)
            st = New StackTrace(ex, True)
            WriteSupportLog("-@- RenameStandardClass, " & ex.Message & " Line: " & st.GetFrame(0).GetFileLineNumber().ToString _
                 & "  Table: " & sTableName & "  Year: " & CStr(Val(CodeTextBox.Text)) & "  Level: " & sOldStudClass _
                    & "  Class: " & DetailTextBox.Text.Trim() & "  New Class: " & RenameTextBox.Text.Trim())
            LogMessage("-@- CM:RenameStandardClass, " & " Table: " & sTableName & "  Year: " & CStr(Val(CodeTextBox.Text)) & "  Level: " & sOldStudClass _
                    & "  Class: " & DetailTextBox.Text.Trim() & "  New Class: " & RenameTextBox.Text.Trim(), ex, True)

        End Try
    End Sub

    '*******************************************************************************************
    'Procedure : RenameStandardLevel
    '*******************************************************************************************
    Private Sub RenameStandardLevel()
        Dim sTable As String = ""
        Dim sTableLevel As String = ""
        Dim pScanFormTable As String = "SCANFORM"
        ' Same flow as the class rename, but it matches on year and old level only, so every class
        ' under that level moves to the new level.
        Dim pTable() As String = {"TSESSION", "ANSWERKEY", "STUDLIST", "STUDCLASS", "SCANFORM"}

        Try
            LogMessage("CM:RenameStandardLevel: The Function will rename all the Data related with Old Class Name." & vbCrLf & "Are You Sure You Want To Rename ?")

            If MsgBox("The Function will rename all the Data related with Old Class Name." & vbCrLf & vbCrLf & "Are You Sure You Want To Rename ?",
                      MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                LogMessage("MB:->>Yes")
                sTableLevel = ValueTextBox.Text
                Dim n As Short
                For n = 0 To pTable.GetUpperBound(0)
                    sTable = pTable(n)
                    ' Every 'C' row of the old level in that year moves to the new level, whatever
                    ' its class.
                    MainDb.Execute("UPDATE " & sTable & " Set StudLevel = " & "'" & SqlText(RenameTextBox.Text.Trim()) & "'" & " WHERE Yr = " & Val(CodeTextBox.Text) & " AND ClassType = " & "'C'" & " AND StudLevel = " & "'" & SqlText(ValueTextBox.Text) & "'")

                Next n
                sTable = pScanFormTable

                ' 'V' rows in SCANFORM get the new level here. Their RecSourceRef is left for
                ' Update_LevelRecSourceRef.
                MainDb.Execute("UPDATE SCANFORM Set StudLevel = " & "'" & SqlText(RenameTextBox.Text.Trim()) & "'" & " WHERE Yr = " & Val(CodeTextBox.Text) & " AND ClassType = " & "'V'" & " AND StudLevel = " & "'" & SqlText(ValueTextBox.Text) & "'")

                RenameSucceeded = True
                ' Called with the new level because the update above has already moved the 'V'
                ' rows there. The helper then rewrites their references from year|oldlevel|class
                ' to year|newlevel|class.
                Update_LevelRecSourceRef(RenameTextBox.Text.Trim())

                sTableLevel = "V"
                ' The second pass covers rows whose StudLevel is literally V, whose references may
                ' still name the old level.
                Update_LevelRecSourceRef(sTableLevel)

            Else
                LogMessage("MB:->>No")
                RenameCancelled = True
            End If
            ' Reloads the class list after both Yes and No, but not after an exception.
            Call LoadLBClass()

        Catch ex As Exception
            RenameSucceeded = False
            Dim st As StackTrace = New StackTrace(True)
            st = New StackTrace(ex, True)
            WriteSupportLog("-@- RenameStandardLevel, " & ex.Message & " Line: " & st.GetFrame(0).GetFileLineNumber().ToString _
                    & "  Table: " & sTable & "  Year: " & CStr(Val(CodeTextBox.Text)) & "  Level: " & sTableLevel & "  New Level: " & RenameTextBox.Text _
                    & "  Class: " & DetailTextBox.Text.Trim())
            LogMessage("-@- CM:RenameStandardLevel, " & "  Table: " & sTable & "  Year: " & CStr(Val(CodeTextBox.Text)) & "  Level: " & sTableLevel & "  New Level: " & RenameTextBox.Text _
                    & "  Class: " & DetailTextBox.Text.Trim() & vbCrLf, ex, True)

        End Try
    End Sub

    ''' <summary>
    ''' Walks the SCANFORM 'V' rows of the given level for the year and rewrites each RecSourceRef
    ''' whose year and level parts match the old level, keeping the class part. With year 12, old
    ''' level P1 and new level P2, 12|P1|Red becomes 12|P2|Red. Any exception, including a
    ''' non-numeric year part reaching CDbl, stops the walk, clears RenameSucceeded and closes the
    ''' recordset if it is open.
    ''' </summary>
    Private Sub Update_LevelRecSourceRef(ByVal pStudLevel As String)
        Dim rsULoader As Recordset = New RecordsetClass
        Dim pQuery As String = ""
        Dim pRecSourceRefULoader As String = ""
        Dim sOldClass As String = ""
        Dim arrReStr() As String
        Try
            pQuery = "SELECT * FROM SCANFORM WHERE Yr = " & Val(CodeTextBox.Text) & " AND ClassType = 'V' AND StudLevel = '" & SqlText(pStudLevel) & "'"
            ' The rows are walked, and the recordset closed here, only when RunQuery returns True.
            If RunQuery(rsULoader, pQuery) = True Then
                While Not rsULoader.EOF
                    ' Null references are skipped, because CStr of DBNull would throw.
                    If Not IsDBNull(rsULoader.Fields("RecSourceRef").Value) Then
                        pRecSourceRefULoader = CStr(rsULoader.Fields("RecSourceRef").Value)
                        ' Only values with exactly two separators are handled. 12|P1|Red has two
                        ' and is parsed, while 12|P1 and 12|P1|Red|X are left alone.
                        If pRecSourceRefULoader.Split("|").Length - 1 = 2 Then
                            arrReStr = Split(pRecSourceRefULoader, "|", , CompareMethod.Text)
                            Dim pYr As String = arrReStr(0).Trim()
                            Dim pLv As String = arrReStr(1).Trim()
                            ' The year part is compared as a number, so 012 and 12 both match year
                            ' 12. The level part must equal the old level in ValueTextBox.
                            If CDbl(pYr) = Val(CodeTextBox.Text) And pLv = ValueTextBox.Text Then
                                sOldClass = arrReStr(2).Trim()
                                ' This one UPDATE rewrites every row that shares the old
                                ' reference, so a later row with the same old value finds nothing
                                ' left to change.
                                MainDb.Execute("UPDATE SCANFORM Set RecSourceRef = " & "'" & Val(CodeTextBox.Text) & "|" & SqlText(RenameTextBox.Text.Trim()) & "|" & SqlText(arrReStr(2).Trim()) & "'" & " WHERE Yr = " & Val(CodeTextBox.Text) & " AND ClassType = 'V'" & " AND StudLevel = '" & SqlText(pStudLevel) & "'" & " AND RecSourceRef = " & "'" & Val(CodeTextBox.Text) & "|" & SqlText(ValueTextBox.Text) & "|" & SqlText(arrReStr(2).Trim()) & "'")
                            End If

                        End If
                    End If
                    rsULoader.MoveNext()
                End While
                ' Closed here only on the success path. The catch block closes it if it is still
                ' open.
                rsULoader.Close()
                rsULoader = Nothing
            End If
        Catch ex As Exception
            RenameSucceeded = False
            Dim st As StackTrace = New StackTrace(True)
            st = New StackTrace(ex, True)
            WriteSupportLog("-@- Update_LevelRecSourceRef, " & ex.Message & " Line: " & st.GetFrame(0).GetFileLineNumber().ToString _
                   & "  Table: SCANFORM" & "  Year: " & CStr(Val(CodeTextBox.Text)) & "  Level: " & ValueTextBox.Text & "  New Level: " & RenameTextBox.Text.Trim() & "  Class: " & sOldClass)
            LogMessage("-@- CM:Update_LevelRecSourceRef, " & "  Table: SCANFORM" & " Year: " & CStr(Val(CodeTextBox.Text)) & "  Level: " & ValueTextBox.Text & "  New Level: " & RenameTextBox.Text.Trim() & "  Class: " & sOldClass, ex, True)
            If rsULoader IsNot Nothing AndAlso rsULoader.State <> ObjectStateEnum.adStateClosed Then rsULoader.Close()

        End Try
    End Sub
    '*******************************************************************************************
    'Procedure : sub Update_ClassRecSourceRef
    'Purpose   : Changee the RecSourceRef of Table
    'Inputs    :  pStudLevel
    '*******************************************************************************************
    Private Sub Update_ClassRecSourceRef(ByVal pStudLevel As String)
        ' Does the same job for class renames. It finds SCANFORM 'V' rows with the year, the given
        ' level and the old class, and rewrites any RecSourceRef equal to year|level|oldclass as
        ' year|level|newclass. The level part it writes is always ValueTextBox, not pStudLevel, so
        ' the "V" pass still records the real level.
        Dim rsULoader As Recordset = New RecordsetClass
        Dim pQuery As String = ""
        Dim pRecSourceRefULoader As String = ""

        Dim pSepCount As Integer = 0
        Dim arrReStr() As String
        Try

            pQuery = "SELECT * FROM SCANFORM WHERE Yr = " & Val(CodeTextBox.Text) & " AND ClassType = 'V' AND StudLevel = '" & SqlText(pStudLevel) & "'" _
                & "AND studClass = '" & SqlText(DetailTextBox.Text.Trim()) & "'"
            If RunQuery(rsULoader, pQuery) = True Then
                While Not rsULoader.EOF
                    If Not IsDBNull(rsULoader.Fields("RecSourceRef").Value) Then
                        pRecSourceRefULoader = CStr(rsULoader.Fields("RecSourceRef").Value)
                        ' Counts separators with a character split. Exactly two means three parts,
                        ' as in 12|P1|Red.
                        pSepCount = pRecSourceRefULoader.Split("|"c).Length - 1
                        If pSepCount = 2 Then
                            arrReStr = Split(pRecSourceRefULoader, "|", , CompareMethod.Binary)
                            Dim pYr As String = arrReStr(0).Trim()
                            Dim pLv As String = arrReStr(1).Trim()
                            Dim pCl As String = arrReStr(2).Trim()

                            ' The year, level and class parts must all match the current year,
                            ' level and old class before the update runs.
                            If CDbl(pYr) = Val(CodeTextBox.Text) And pLv = ValueTextBox.Text And pCl = DetailTextBox.Text.Trim() Then

                                ' The UPDATE matches on the full old reference, so rows sharing it
                                ' change together, and a repeat for a later row changes nothing.
                                MainDb.Execute("UPDATE SCANFORM Set RecSourceRef = " & "'" & Val(CodeTextBox.Text) & "|" & SqlText(ValueTextBox.Text) & "|" & SqlText(RenameTextBox.Text.Trim()) & "'" & " WHERE Yr = " & Val(CodeTextBox.Text) & " AND ClassType = 'V'" & " AND StudLevel = '" & SqlText(pStudLevel) & "'" & " AND RecSourceRef = " & "'" & Val(CodeTextBox.Text) & "|" & SqlText(ValueTextBox.Text) & "|" & SqlText(DetailTextBox.Text.Trim()) & "'")
                            End If
                        End If
                    End If
                    rsULoader.MoveNext()
                End While
                rsULoader.Close()
                rsULoader = Nothing

            End If

        Catch ex As Exception
            RenameSucceeded = False
            Dim st As StackTrace = New StackTrace(True)
            st = New StackTrace(ex, True)
            WriteSupportLog("-@- Update_ClassRecSourceRef, " & ex.Message & " Line: " & st.GetFrame(0).GetFileLineNumber().ToString _
                    & "  Table: SCANFORM" & "  Year: " & CStr(Val(CodeTextBox.Text)) & "  Level: " & ValueTextBox.Text & "  Class: " & DetailTextBox.Text.Trim() _
                   & "  New Level: " & RenameTextBox.Text.Trim())
            LogMessage("-@- CM:Update_ClassRecSourceRef, " & "Table: SCANFORM " & " Year: " & CStr(Val(CodeTextBox.Text)) & "  Level: " & ValueTextBox.Text & "  Class: " & DetailTextBox.Text.Trim() _
                   & "  New Level: " & RenameTextBox.Text.Trim(), ex, True)
            If rsULoader IsNot Nothing AndAlso rsULoader.State <> ObjectStateEnum.adStateClosed Then rsULoader.Close()

        End Try
    End Sub

    ''' <summary>
    ''' Gets the import list from the student list form that owns this one, chosen by
    ''' CallerFormName, and saves students with the year text, the level code and the trimmed class
    ''' name. Owner must be the type that the branch casts to, or CType throws.
    ''' </summary>
    Private Sub mnuRESHUFFLE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReshuffleMenuItem.Click
        Dim importList As ListView
        If CallerFormName = "frmStudList" Then
            importList = CType(Owner, StudentListForm2).ImportListView
        Else
            importList = CType(Owner, StudentListForm).ImportListView
        End If
        SaveStudent(_yearText, levelCode, ClassNameTextBox.Text.Trim, importList)
    End Sub
End Class
