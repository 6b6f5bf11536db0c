' Stand-in for the support desk's mail server (smtp.1and1.com), which is out of reach here: an SMTP
' server on the SmtpServer package that listens on 127.0.0.1:587, offers STARTTLS with a certificate
' it makes for smtp.1and1.com, accepts the login, and stores each message it receives whole as a
' .eml file in the folder named by its first argument (the certificate is kept there as well).

Module Program

    Const HostName As String = "smtp.1and1.com"

    Sub Main(args As String())
        Dim Folder As String = Path.GetFullPath(args(0))
        Directory.CreateDirectory(Folder)

        ' Mono's SmtpClient speaks TLS 1.0 only after STARTTLS.
#Disable Warning SYSLIB0039
        Dim Protocols = SslProtocols.Tls Or SslProtocols.Tls12 Or SslProtocols.Tls13
#Enable Warning SYSLIB0039
        Dim Options = New SmtpServerOptionsBuilder().ServerName(HostName).Endpoint(
            Sub(Builder) Builder.Endpoint(New IPEndPoint(IPAddress.Loopback, 587)).Certificate(ServerCertificate(Folder)).SupportedSslProtocols(Protocols)).Build()

        Dim Services As New ServiceProvider()
        Services.Add(New FolderMessageStore(Folder))
        Services.Add(New DelegatingUserAuthenticator(Function(User As String, Password As String) True))

        Console.WriteLine("Listening on 127.0.0.1:587; mail goes to " & Folder)
        Call New SmtpServer.SmtpServer(Options, Services).StartAsync(CancellationToken.None).Wait()
    End Sub

    ' Made once and kept, so that the trust given to it by cert-sync lasts across restarts. Each one
    ' made has a subject of its own, so that cert-sync replaces the trust of an earlier one.
    Private Function ServerCertificate(Folder As String) As X509Certificate2
        Dim PfxFile As String = Path.Combine(Folder, HostName & ".pfx")
        If Not File.Exists(PfxFile) Then
            Using Key = RSA.Create(2048)
                Dim Request As New CertificateRequest("CN=" & HostName & ", OU=" & Guid.NewGuid().ToString("N"), Key, HashAlgorithmName.SHA256, RSASignaturePadding.Pkcs1)
                Dim Names As New SubjectAlternativeNameBuilder()
                Names.AddDnsName(HostName)
                Request.CertificateExtensions.Add(Names.Build())
                Using Made = Request.CreateSelfSigned(DateTimeOffset.Now.AddDays(-1), DateTimeOffset.Now.AddYears(5))
                    File.WriteAllText(Path.Combine(Folder, HostName & ".crt"), Made.ExportCertificatePem())
                    File.WriteAllBytes(PfxFile, Made.Export(X509ContentType.Pfx))
                End Using
            End Using
        End If
        Return X509CertificateLoader.LoadPkcs12FromFile(PfxFile, Nothing)
    End Function

    Private Class FolderMessageStore
        Inherits MessageStore

        Private ReadOnly Folder As String

        Public Sub New(Folder As String)
            Me.Folder = Folder
        End Sub

        Public Overrides Async Function SaveAsync(Context As ISessionContext, Transaction As IMessageTransaction, Buffer As ReadOnlySequence(Of Byte), CancellationToken As CancellationToken) As Task(Of SmtpResponse)
            Dim Name As String = DateTime.UtcNow.ToString("yyyyMMdd-HHmmss-fff-") & Guid.NewGuid().ToString("N") & ".eml"
            Await File.WriteAllBytesAsync(Path.Combine(Folder, Name), Buffer.ToArray(), CancellationToken)
            Return SmtpResponse.Ok
        End Function

    End Class

End Module
