' Stand-in for the licence server (http://www.licensing.example/bin/licensing/licensing.php),
' which can't be had here: a small HTTP server on 127.0.0.1 that refuses every request, whatever
' the key, with "0;0;0" (no check passed, no valid activation, not blocked). Telescopio reaches it
' through the http_proxy environment variable. Start: mono Telescopio.Stubs.exe PORT
Imports System.Net
Imports System.Net.Sockets

Public Module LicenseServer

    Public Sub Main(ByVal arrArgs As String())
        Start(CInt(arrArgs(0)))
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    ''' <summary>Listens on 127.0.0.1 (port 0: a free one) and gives the port.</summary>
    Public Function Start(ByVal intPort As Integer) As Integer
        Dim objListener As New TcpListener(IPAddress.Loopback, intPort)
        objListener.Start()
        Dim objThread As New Threading.Thread(Sub()
                                                  Do
                                                      Try
                                                          Using objClient As TcpClient = objListener.AcceptTcpClient()
                                                              Refuse(objClient.GetStream())
                                                          End Using
                                                      Catch ex As IO.IOException
                                                      End Try
                                                  Loop
                                              End Sub)
        objThread.IsBackground = True
        objThread.Start()
        Return CType(objListener.LocalEndpoint, IPEndPoint).Port
    End Function

    Private Sub Refuse(ByVal objStream As NetworkStream)
        Dim objReader As New IO.StreamReader(objStream, Text.Encoding.ASCII)
        ' The request head ends with an empty line
        Do Until String.IsNullOrEmpty(objReader.ReadLine())
        Loop
        Dim arrAnswer As Byte() = Text.Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf & "Content-Type: text/plain" & vbCrLf & "Content-Length: 5" & vbCrLf & "Connection: close" & vbCrLf & vbCrLf & "0;0;0")
        objStream.Write(arrAnswer, 0, arrAnswer.Length)
    End Sub

End Module
