' Stand-in for the file server at http://files.example/TokoProHelper/BARUAN/ that
' frmRepairWindowsUpdate downloads from. WebClient reaches it as its proxy (http_proxy pointing at
' 127.0.0.1 and the port): a GET is answered with the file named by the URL's last part from the
' folder it is given, and 404 for a name that the folder lacks.
' Usage: mono FileServer.exe <folder> <port>
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Public Module FileServer

    Sub Main(ByVal args As String())
        Mulai(args(0), CInt(args(1)))
        Thread.Sleep(Timeout.Infinite)
    End Sub

    ''' <summary>Serves the folder on 127.0.0.1:port from a background thread until Stop.</summary>
    Public Function Mulai(ByVal folder As String, ByVal port As Integer) As TcpListener
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Dim t As New Thread(Sub() Layani(listener, folder)) With {.IsBackground = True}
        t.Start()
        Return listener
    End Function

    Private Sub Layani(ByVal listener As TcpListener, ByVal folder As String)
        Do
            Dim client As TcpClient
            Try
                client = listener.AcceptTcpClient()
            Catch ex As Exception
                Return
            End Try
            Using client
                Dim stream As NetworkStream = client.GetStream()
                Dim reader As New StreamReader(stream, Encoding.ASCII)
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
