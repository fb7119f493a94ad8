' SMTP stand-in: not a mail server. It listens on 127.0.0.1 at the given port, offers AUTH PLAIN
' and LOGIN without TLS, accepts only the one user and password it was started with, and stores
' each accepted message whole as one .eml file in the given folder. The SMTP work is done by the
' SmtpServer package.
'   dotnet run --project stubs/SmtpStandIn -- PORT USER PASSWORD FOLDER
Imports System.Buffers
Imports System.IO
Imports System.Net
Imports System.Threading
Imports SmtpServer
Imports SmtpServer.Authentication
Imports SmtpServer.ComponentModel
Imports SmtpServer.Protocol
Imports SmtpServer.Storage

Module SmtpStandIn
    Sub Main(args As String())
        If args.Length <> 4 Then
            Console.Error.WriteLine("uso: SmtpStandIn PUERTO USUARIO PASSWORD CARPETA")
            Environment.Exit(2)
        End If
        Directory.CreateDirectory(args(3))

        Dim options = New SmtpServerOptionsBuilder().ServerName("localhost").Endpoint(
            Sub(b) b.Endpoint(New IPEndPoint(IPAddress.Loopback, Integer.Parse(args(0)))).
                AuthenticationRequired(True).AllowUnsecureAuthentication(True)).Build()
        Dim services As New ServiceProvider()
        services.Add(New OneUser(args(1), args(2)))
        services.Add(New FolderStore(args(3)))

        Console.WriteLine($"SMTP stand-in en 127.0.0.1:{args(0)}, mensajes en {args(3)}")
        Dim server As New SmtpServer.SmtpServer(options, services)
        server.StartAsync(CancellationToken.None).Wait()
    End Sub

    Private Class OneUser
        Inherits UserAuthenticator

        Private ReadOnly user As String
        Private ReadOnly password As String

        Public Sub New(user As String, password As String)
            Me.user = user
            Me.password = password
        End Sub

        Public Overrides Function AuthenticateAsync(context As ISessionContext, user As String, password As String, cancellationToken As CancellationToken) As Task(Of Boolean)
            Return Task.FromResult(user = Me.user AndAlso password = Me.password)
        End Function
    End Class

    Private Class FolderStore
        Inherits MessageStore

        Private ReadOnly folder As String

        Public Sub New(folder As String)
            Me.folder = folder
        End Sub

        Public Overrides Async Function SaveAsync(context As ISessionContext, transaction As IMessageTransaction, buffer As ReadOnlySequence(Of Byte), cancellationToken As CancellationToken) As Task(Of SmtpResponse)
            Dim path = System.IO.Path.Combine(folder, $"{DateTime.Now:yyyyMMdd-HHmmss-fff}-{Guid.NewGuid():N}.eml")
            Await File.WriteAllBytesAsync(path, buffer.ToArray(), cancellationToken)
            Return SmtpResponse.Ok
        End Function
    End Class
End Module
