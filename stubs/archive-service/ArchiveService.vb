' Stand-in for the document-archive service that Setting > Archive Setting's "Test Connection" calls
' (clsDocArchive.TestConnection: GET <BaseUrl>/user?format=json with the user and password as credentials).
' It serves that one call: GET <path of BaseUrl>/user with Basic credentials answers 200 and {"user":"NAME"} when
' users.txt beside it holds the line NAME:PASSWORD, and 401 otherwise. Start: mono ArchiveService.exe <BaseUrl>
Imports System.IO
Imports System.Linq
Imports System.Net
Imports System.Text
Imports System.Threading

Public Module ArchiveService

    Sub Main(ByVal args As String())
        Start(args(0))
        Console.WriteLine("Archive service at " & args(0) & "; users in " & UsersFile())
        Thread.Sleep(Timeout.Infinite)
    End Sub

    Private Function UsersFile() As String
        Return Path.Combine(Path.GetDirectoryName(GetType(ArchiveService).Assembly.Location), "users.txt")
    End Function

    ''' <summary>Listens at sBaseUrl and answers on a background thread until the listener is closed.</summary>
    Public Function Start(ByVal sBaseUrl As String) As HttpListener
        Dim listener As New HttpListener With {.AuthenticationSchemes = AuthenticationSchemes.Basic, .Realm = "archive"}
        listener.Prefixes.Add(sBaseUrl.TrimEnd("/"c) & "/")
        listener.Start()
        Dim sUserPath = New Uri(sBaseUrl.TrimEnd("/"c) & "/user").AbsolutePath
        Dim worker As New Thread(Sub() Serve(listener, sUserPath)) With {.IsBackground = True}
        worker.Start()
        Return listener
    End Function

    Private Sub Serve(ByVal listener As HttpListener, ByVal sUserPath As String)
        Do
            Dim context As HttpListenerContext
            Try
                context = listener.GetContext()
            Catch ex As Exception
                Exit Do
            End Try
            Dim response = context.Response
            Dim user = If(context.User Is Nothing, Nothing, TryCast(context.User.Identity, HttpListenerBasicIdentity))
            If context.Request.HttpMethod <> "GET" OrElse context.Request.Url.AbsolutePath <> sUserPath Then
                response.StatusCode = 404
            ElseIf user IsNot Nothing AndAlso File.ReadAllLines(UsersFile()).Contains(user.Name & ":" & user.Password) Then
                Dim body = Encoding.UTF8.GetBytes("{""user"":""" & user.Name & """}")
                response.ContentType = "application/json"
                response.OutputStream.Write(body, 0, body.Length)
            Else
                response.StatusCode = 401
                response.AddHeader("WWW-Authenticate", "Basic realm=""archive""")
            End If
            response.Close()
        Loop
    End Sub
End Module
