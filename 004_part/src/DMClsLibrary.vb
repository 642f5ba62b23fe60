Namespace DMClsLibrary

    ''' <summary>
    ''' The document-archive settings store: an appSettings .config file beside the program, read and
    ''' written through clsUtilities.clsConfig, and the credentials kept in it encrypted.
    ''' </summary>
    Public Module modGlobal
        Private ReadOnly AppCfg As New clsUtilities.clsConfig

        ''' <summary>The security data callers pass to secEncrypt/secDecrypt; the key is the program's own.</summary>
        Public objSecData As Object

        Public Sub LoadAppCfg(ByVal sFileName As String)
            AppCfg.sConfigFilePath = MainModule.EnsureTrailingSlash(Application.StartupPath) & sFileName
        End Sub

        Public Function GetAppCfg(ByVal sKey As String) As String
            Return AppCfg.GetAppKeyValue(sKey)
        End Function

        Public Sub SetAppCfg(ByVal sKey As String, ByVal sValue As String)
            AppCfg.SetAppKeyValue(sKey, sValue)
        End Sub

        Public Function secEncrypt(ByVal sText As String, ByVal secData As Object) As String
            Return MainModule.Encrypt(sText)
        End Function

        Public Function secDecrypt(ByVal sText As String, ByVal secData As Object) As String
            Return MainModule.Decrypt(sText)
        End Function
    End Module

    ''' <summary>
    ''' Client of the document-archive web service.
    ''' </summary>
    Public Class clsDocArchive
        Public Sub New(ByVal sWorkspace As String)
        End Sub

        ''' <summary>
        ''' Logs in at sUrl with the user and password: "" when the service answers, else the reason.
        ''' </summary>
        Public Function TestConnection(ByVal sUrl As String, ByVal sUser As String, ByVal sPassword As String) As String
            Try
                Using client As New Net.WebClient
                    client.Credentials = New Net.NetworkCredential(sUser, sPassword)
                    client.DownloadString(sUrl)
                End Using
                Return ""
            Catch ex As Exception
                Return ex.Message
            End Try
        End Function
    End Class

    Public Enum EmptyLineBehavior
        ''' <summary>An empty line is a row with no columns.</summary>
        NoColumns
    End Enum

    ''' <summary>
    ''' Reads a comma-separated file row by row. A field in double quotes may hold commas, and ""
    ''' inside it stands for one quote.
    ''' </summary>
    Public Class CsvFileReader
        Implements IDisposable
        Private ReadOnly Reader As IO.StreamReader

        ''' <summary>Throws IOException while another program still holds the file.</summary>
        Public Sub New(ByVal sPath As String, ByVal emptyLine As EmptyLineBehavior)
            Reader = New IO.StreamReader(sPath)
        End Sub

        ''' <summary>Puts the next row's fields into columns; False at the end of the file.</summary>
        Public Function ReadRow(ByVal columns As List(Of String)) As Boolean
            Dim line As String = Reader.ReadLine()
            If line Is Nothing Then Return False
            columns.Clear()
            If line = "" Then Return True
            Dim field As New Text.StringBuilder
            Dim quoted As Boolean = False
            Dim i As Integer = 0
            Do While i < line.Length
                Dim c As Char = line(i)
                If quoted AndAlso c = """"c AndAlso i + 1 < line.Length AndAlso line(i + 1) = """"c Then
                    field.Append(c)
                    i += 1
                ElseIf c = """"c Then
                    quoted = Not quoted
                ElseIf c = ","c AndAlso Not quoted Then
                    columns.Add(field.ToString())
                    field.Clear()
                Else
                    field.Append(c)
                End If
                i += 1
            Loop
            columns.Add(field.ToString())
            Return True
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Reader.Dispose()
        End Sub
    End Class

End Namespace
