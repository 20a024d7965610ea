' Stand-ins for the two servers that ENVIAR CAPTURA reaches and that can't be reached here:
' - the WhatsApp API: POST http://localhost:8080/API with the headers X-APIId and X-APIMobile,
'   refused (400) without them;
' - an SMTP server on localhost:587 that offers STARTTLS, with a certificate for localhost from
'   a CA of its own that cert-sync makes the user's Mono trust, and no AUTH.
' Each message is stored whole in the folder given (the working folder by default):
' whatsapp-N.txt holds the mobile number and then the text, correo-N.eml the mail as it came.
' Usage: mono Servidores.exe [folder]
Imports System.IO
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Authentication
Imports System.Security.Cryptography.X509Certificates
Imports System.Threading

Public Module Servidores

    Public Const PUERTO_API As Integer = 8080
    Public Const PUERTO_SMTP As Integer = 587

    Private api As HttpListener
    Private smtp As TcpListener
    Private carpeta As String
    Private certificado As X509Certificate2

    Public Sub Main(args As String())
        Iniciar(If(args.Length > 0, args(0), Environment.CurrentDirectory))
        Console.WriteLine("API: http://localhost:" & PUERTO_API & "/API  SMTP: localhost:" & PUERTO_SMTP & "  (" & carpeta & ")")
        Thread.Sleep(Timeout.Infinite)
    End Sub

    ''' <summary>Starts both servers, each on a thread of its own; the messages go to carpeta.</summary>
    Public Sub Iniciar(carpeta As String)
        Servidores.carpeta = Path.GetFullPath(carpeta)
        certificado = Certificar()
        api = New HttpListener
        api.Prefixes.Add("http://localhost:" & PUERTO_API & "/")
        api.Start()
        smtp = New TcpListener(IPAddress.Loopback, PUERTO_SMTP)
        smtp.Start()
        For Each trabajo As ThreadStart In New ThreadStart() {AddressOf AtenderApi, AddressOf AtenderSmtp}
            Dim hilo As New Thread(trabajo) With {.IsBackground = True}
            hilo.Start()
        Next
    End Sub

    Public Sub Detener()
        api.Close()
        smtp.Stop()
    End Sub

    ''' <summary>
    ''' The certificate for localhost, made once with openssl in the user's Tension folder from a
    ''' CA of its own, whose name no other CA shares; cert-sync makes that CA the one the user's
    ''' Mono trusts.
    ''' </summary>
    Private Function Certificar() As X509Certificate2
        Dim carpeta As String = Directory.CreateDirectory(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Tension")).FullName
        Dim pfx As String = Path.Combine(carpeta, "localhost.pfx")
        If Not File.Exists(pfx) Then
            Ejecutar(carpeta, "openssl", "req -x509 -newkey rsa:2048 -nodes -days 3650 -subj /CN=Tension-CA-" & Guid.NewGuid().ToString("N") & " -keyout ca.key -out ca.pem")
            Ejecutar(carpeta, "openssl", "req -newkey rsa:2048 -nodes -subj /CN=localhost -addext subjectAltName=DNS:localhost -keyout localhost.key -out localhost.csr")
            Ejecutar(carpeta, "openssl", "x509 -req -in localhost.csr -CA ca.pem -CAkey ca.key -CAcreateserial -copy_extensions copy -days 3650 -out localhost.pem")
            Ejecutar(carpeta, "openssl", "pkcs12 -export -in localhost.pem -inkey localhost.key -passout pass: -certpbe PBE-SHA1-3DES -keypbe PBE-SHA1-3DES -macalg sha1 -out localhost.pfx")
        End If
        Ejecutar(carpeta, "cert-sync", "--quiet --user ca.pem")
        Return New X509Certificate2(pfx, "")
    End Function

    Private Sub Ejecutar(carpeta As String, programa As String, argumentos As String)
        Dim inicio As New ProcessStartInfo(programa, argumentos) With {.WorkingDirectory = carpeta, .UseShellExecute = False, .RedirectStandardError = True}
        Using proceso As Process = Process.Start(inicio)
            Dim errores As String = proceso.StandardError.ReadToEnd()
            proceso.WaitForExit()
            If proceso.ExitCode <> 0 Then
                Throw New InvalidOperationException(programa & " " & argumentos & ": " & errores)
            End If
        End Using
    End Sub

    Private Sub Guardar(nombre As String, extension As String, texto As String)
        SyncLock api
            Dim n As Integer = Directory.GetFiles(carpeta, nombre & "-*" & extension).Length + 1
            File.WriteAllText(Path.Combine(carpeta, nombre & "-" & n & extension), texto)
        End SyncLock
    End Sub

    Private Sub AtenderApi()
        Do
            Dim contexto As HttpListenerContext
            Try
                contexto = api.GetContext()
            Catch ex As Exception
                Return
            End Try
            Try
                Dim peticion As HttpListenerRequest = contexto.Request
                Dim movil As String = peticion.Headers("X-APIMobile")
                Dim respuesta As String = "Mensaje guardado"
                If peticion.HttpMethod <> "POST" OrElse peticion.Url.AbsolutePath <> "/API" Then
                    contexto.Response.StatusCode = 404
                    respuesta = "No existe"
                ElseIf String.IsNullOrEmpty(peticion.Headers("X-APIId")) OrElse String.IsNullOrEmpty(movil) Then
                    contexto.Response.StatusCode = 400
                    respuesta = "Faltan las cabeceras X-APIId y X-APIMobile"
                Else
                    Using lector As New StreamReader(peticion.InputStream)
                        Guardar("whatsapp", ".txt", movil & vbCrLf & lector.ReadToEnd())
                    End Using
                End If
                Using escritor As New StreamWriter(contexto.Response.OutputStream)
                    escritor.Write(respuesta)
                End Using
            Catch ex As Exception
                Console.WriteLine("API: " & ex.Message)
            End Try
        Loop
    End Sub

    Private Sub AtenderSmtp()
        Do
            Dim cliente As TcpClient
            Try
                cliente = smtp.AcceptTcpClient()
            Catch ex As Exception
                Return
            End Try
            Try
                Using cliente
                    Conversar(cliente.GetStream())
                End Using
            Catch ex As Exception
                Console.WriteLine("SMTP: " & ex.Message)
            End Try
        Loop
    End Sub

    ''' <summary>One SMTP session: STARTTLS, then the mail, stored whole at DATA.</summary>
    Private Sub Conversar(flujo As Stream)
        Dim lector As New StreamReader(flujo)
        Dim escritor As New StreamWriter(flujo) With {.AutoFlush = True, .NewLine = vbCrLf}
        Dim cifrado As Boolean = False
        escritor.WriteLine("220 localhost ESMTP")
        Do
            Dim linea As String = lector.ReadLine()
            If linea Is Nothing Then
                Return
            End If
            Select Case linea.Split(" "c)(0).ToUpperInvariant()
                Case "EHLO", "HELO"
                    escritor.WriteLine(If(cifrado, "250 localhost", "250-localhost" & vbCrLf & "250 STARTTLS"))
                Case "STARTTLS"
                    escritor.WriteLine("220 Listo para TLS")
                    Dim ssl As New SslStream(flujo)
                    ssl.AuthenticateAsServer(certificado, False, SslProtocols.Tls Or SslProtocols.Tls11 Or SslProtocols.Tls12, False)
                    lector = New StreamReader(ssl)
                    escritor = New StreamWriter(ssl) With {.AutoFlush = True, .NewLine = vbCrLf}
                    cifrado = True
                Case "MAIL", "RCPT", "RSET", "NOOP"
                    escritor.WriteLine("250 OK")
                Case "DATA"
                    escritor.WriteLine("354 Termine con <CRLF>.<CRLF>")
                    Dim correo As New Text.StringBuilder
                    linea = lector.ReadLine()
                    Do While linea IsNot Nothing AndAlso linea <> "."
                        correo.Append(If(linea.StartsWith(".."), linea.Substring(1), linea) & vbCrLf)
                        linea = lector.ReadLine()
                    Loop
                    Guardar("correo", ".eml", correo.ToString())
                    escritor.WriteLine("250 OK")
                Case "QUIT"
                    escritor.WriteLine("221 Adios")
                    Return
                Case Else
                    escritor.WriteLine("502 Orden desconocida")
            End Select
        Loop
    End Sub

End Module
