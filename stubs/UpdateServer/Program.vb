' Plain stand-in of the update download server (https://downloads.example/sync/): serves the files of one folder by
' their names on a loopback port; the program reaches it through http_proxy, which tunnels HTTPS with CONNECT. The
' stand-in answers inside the tunnel with the certificate of downloads.example that run.sh makes. A missing file
' answers 404.
' Usage: UpdateServer.exe PORT FOLDER CERTIFICATE.pfx
Imports System.IO
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Cryptography.X509Certificates
Imports System.Text

Module Program
    Private certificate As X509Certificate2

    Sub Main(args As String())
        certificate = New X509Certificate2(args(2), "")
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("Update server stand-in on 127.0.0.1:" & args(0) & ", serving " & args(1))
        Do
            Using client As TcpClient = listener.AcceptTcpClient()
                Try
                    Serve(client.GetStream(), args(1))
                Catch ex As Exception
                    Console.WriteLine(ex.Message)
                End Try
            End Using
        Loop
    End Sub

    Private Sub Serve(stream As Stream, sFolder As String)
        ' Request line, e.g. "CONNECT downloads.example:443 HTTP/1.1", then in the tunnel "GET /sync/zalviRio.exe
        ' HTTP/1.1"; the headers are read and ignored. The client says nothing more before it has the answer.
        Dim reader As New StreamReader(stream, Encoding.ASCII)
        Dim aRequest As String() = reader.ReadLine().Split(" "c)
        Do While reader.ReadLine() <> ""
        Loop

        If aRequest(0) = "CONNECT" Then
            Dim established As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 200 Connection established" & vbCrLf & vbCrLf)
            stream.Write(established, 0, established.Length)
            Using tls As New SslStream(stream)
                tls.AuthenticateAsServer(certificate)
                Serve(tls, sFolder)
            End Using
            Return
        End If

        Dim sName As String = Uri.UnescapeDataString(aRequest(1).Substring(aRequest(1).LastIndexOf("/"c) + 1))
        Dim sFile As String = Path.Combine(sFolder, sName)
        Dim body As Byte() = Encoding.ASCII.GetBytes("Not found")
        Dim sStatus As String = "404 Not Found"
        If sName <> "" AndAlso File.Exists(sFile) Then
            body = File.ReadAllBytes(sFile)
            sStatus = "200 OK"
        End If
        Console.WriteLine(aRequest(0) & " " & aRequest(1) & " -> " & sStatus)

        Dim header As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 " & sStatus & vbCrLf & "Content-Type: application/octet-stream" & vbCrLf &
                                                      "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
        stream.Write(header, 0, header.Length)
        If aRequest(0) <> "HEAD" Then
            stream.Write(body, 0, body.Length)
        End If
    End Sub
End Module
