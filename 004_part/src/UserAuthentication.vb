Imports ADODB
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Checks and resets passwords for TUser rows whose Type is 'apptn', through the MainDb connection.
''' Both paths bind HashPassword output rather than the typed password, so login and reset must hash
''' the same way.
''' </summary>
Public Class UserAuthentication

    ''' <summary>
    ''' The form a password is stored and compared in, so the table holds no password: PBKDF2 with
    ''' SHA-256 and 10000 rounds, salted with the SHA-256 of the user ID (trimmed and lower-cased,
    ''' as the UserID column ignores case), as 64 hex digits.
    ''' </summary>
    Public Shared Function HashPassword(pstrUserID As String, pstrPassword As String) As String
        ' Because the salt comes from the user ID, login and reset derive the same hash for the
        ' same ID and password. A Nothing ID or password acts as an empty string through the & "".
        Dim salt As Byte() = SHA256.Create().ComputeHash(Encoding.UTF8.GetBytes((pstrUserID & "").Trim.ToLowerInvariant))
        Using kdf As New Rfc2898DeriveBytes(pstrPassword & "", salt, 10000, HashAlgorithmName.SHA256)
            ' The 32 bytes print as upper-case hex pairs joined by dashes. Removing the dashes
            ' leaves 64 digits, which fit the 65-wide parameters.
            Return BitConverter.ToString(kdf.GetBytes(32)).Replace("-", "")
        End Using
    End Function

    ''' <summary>
    ''' Returns True only when a row matches the ID, the hash and the type. Any error is logged and
    ''' gives False.
    ''' </summary>
    Public Function FuncLoginValid(pstrUserID As String, pstrPassword As String) As Boolean
        '
        Dim rsData As ADODB.Recordset = Nothing
        Dim cmdData As ADODB.Command
        Dim booLoginExist As Boolean = False
        Dim strSQL As String = ""

        Try

            strSQL = "SELECT TOP 1 * FROM [TUser] WHERE [UserID]=? AND [Password]=? AND [Type]='apptn' "

            cmdData = New ADODB.Command
            cmdData.ActiveConnection = MainDb
            cmdData.CommandType = CommandTypeEnum.adCmdText
            cmdData.CommandText = strSQL
            ' Parameters bind to the ? marks in append order. If turns a Nothing ID into "", and
            ' Len(Nothing) is 0, so the size is at least 1.
            cmdData.Parameters.Append(cmdData.CreateParameter("UserID", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Len(pstrUserID) + 1, If(pstrUserID, "")))
            cmdData.Parameters.Append(cmdData.CreateParameter("Password", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 65, HashPassword(pstrUserID, pstrPassword)))

            rsData = New ADODB.Recordset
            rsData.Open(cmdData, , CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

            ' BOF and EOF both true means the query returned no row.
            If (rsData.BOF And rsData.EOF) Then
                booLoginExist = False
            Else
                booLoginExist = True
            End If
            rsData.Close()
            rsData = Nothing
        Catch e As Exception
            If Not rsData Is Nothing Then
                ' Closes the recordset only if the failure came after it was opened.
                If rsData.State = ADODB.ObjectStateEnum.adStateOpen Then rsData.Close()
            End If
            booLoginExist = False
            WriteSupportLog("Login error.." & e.Message)
            LogMessage("Login error", e, True)

        End Try

        FuncLoginValid = booLoginExist

    End Function

    ''' <summary>
    ''' With no declared return type this returns Object. It holds True only when the update changed
    ''' at least one row, and False otherwise.
    ''' </summary>
    Public Function FuncResetPassword(strUserID As String, strNewPwd As String)
        Dim RowsAffected As Integer = 0
        Dim strSQL As String
        Dim cmdUpdate As ADODB.Command

        FuncResetPassword = False

        Try

            ' A Nothing ID raises an error here and goes to the Catch, which also returns False.
            If strUserID.Trim() = "" Then
                MessageBox.Show("User ID is blank to change password")
                LogMessage("CA:FuncResetPassword: User ID is blank to change password")
                Return False
            End If

            strSQL = "UPDATE [TUser] SET [Password]=? WHERE [UserID] = ? AND [Type] = 'apptn' "

            cmdUpdate = New ADODB.Command
            cmdUpdate.ActiveConnection = MainDb
            cmdUpdate.CommandType = CommandTypeEnum.adCmdText
            cmdUpdate.CommandText = strSQL
            ' Password is appended first because it fills the first ? mark, in the SET clause.
            cmdUpdate.Parameters.Append(cmdUpdate.CreateParameter("Password", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 65, HashPassword(strUserID, strNewPwd)))
            cmdUpdate.Parameters.Append(cmdUpdate.CreateParameter("UserID", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Len(strUserID) + 1, strUserID))

            ' Execute writes the count of changed rows into RowsAffected.
            cmdUpdate.Execute(RowsAffected)

            If RowsAffected > 0 Then
                Return True
            End If

        Catch ex As Exception
            ' Inside a VB Catch, Err.Number and Err.Description carry the caught exception's
            ' details.
            MessageBox.Show("Error #" & Err.Number & vbNewLine & Err.Description)
            LogMessage("Error #" & Err.Number & vbNewLine & Err.Description)
            LogMessage("FuncResetPassword:", ex, True)
            Return False
        End Try
        ' Reached only when no row matched, so it returns the initial False.
        Return FuncResetPassword

    End Function

End Class
