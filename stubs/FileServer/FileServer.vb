' Stand-in for the file server at https://files.example/TokoProHelper/BARUAN/ that
' frmRepairWindowsUpdate downloads from. WebClient reaches it as its proxy (http_proxy pointing at
' 127.0.0.1 and the port): a CONNECT opens a TLS tunnel under files.example.pfx from beside this
' assembly (made and trusted by sertifikat.sh), and the GET inside it is answered with the file
' named by the URL's last part from the folder it is given, and 404 for a name that the folder
' lacks. Like the real server it serves no plain http: such a request is closed unanswered.
' Usage: mono FileServer.exe <folder> <port>
Imports System.IO
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Threading

Public Module FileServer

    Sub Main(ByVal args As String())
        Mulai(args(0), CInt(args(1)))
        Thread.Sleep(Timeout.Infinite)
    End Sub

    ''' <summary>Serves the folder on 127.0.0.1:port from a background thread until Stop.</summary>
    Public Function Mulai(ByVal folder As String, ByVal port As Integer) As TcpListener
        Dim sertifikat As New X509Certificate2(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "files.example.pfx"), "")
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Dim t As New Thread(Sub() Layani(listener, folder, sertifikat)) With {.IsBackground = True}
        t.Start()
        Return listener
    End Function

    Private Sub Layani(ByVal listener As TcpListener, ByVal folder As String, ByVal sertifikat As X509Certificate2)
        Do
            Dim client As TcpClient
            Try
                client = listener.AcceptTcpClient()
            Catch ex As Exception
                Return
            End Try
            Using client
                Dim reader As New StreamReader(client.GetStream(), Encoding.ASCII)
                If Not reader.ReadLine().StartsWith("CONNECT ") Then Continue Do
                Do While reader.ReadLine() <> ""
                Loop
                Dim ok As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 200 Connection established" & vbCrLf & vbCrLf)
                client.GetStream().Write(ok, 0, ok.Length)
                Dim stream As New SslStream(client.GetStream())
                Try
                    stream.AuthenticateAsServer(sertifikat)
                Catch ex As IOException
                    Continue Do ' the client refused the certificate
                End Try
                reader = New StreamReader(stream, Encoding.ASCII)
                Dim target As String = reader.ReadLine().Split(" "c)(1)
                Do While reader.ReadLine() <> ""
                Loop
                Dim sFile As String = Path.Combine(folder, Uri.UnescapeDataString(target.Substring(target.LastIndexOf("/"c) + 1)))
                Dim status As String = "200 OK"
                Dim body As Byte()
                If File.Exists(sFile) Then
                    body = File.ReadAllBytes(sFile)
                Else
                    status = "404 Not Found"
                    body = Encoding.ASCII.GetBytes(status)
                End If
                Dim head As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 " & status & vbCrLf & "Content-Type: application/octet-stream" & vbCrLf &
                                                             "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                stream.Write(head, 0, head.Length)
                stream.Write(body, 0, body.Length)
            End Using
        Loop
    End Sub
End Module
