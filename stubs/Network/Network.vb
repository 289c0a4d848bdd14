' Stand-in for the network, which these machines do not reach. It listens on 127.0.0.1 as an
' HTTP proxy, and http_proxy=http://127.0.0.1:PORT points AutoViewer at it. A plain http GET (the
' connection probe) answers 200; every CONNECT (the https licence and update downloads) answers
' 403, so the licence server stand-in always refuses.
Public Module Network_Proxy

    Public Sub Main(Args() As String)
        Serve(CInt(Args(0)))
    End Sub

    ''' <summary>
    ''' Answers one request at a time until the process ends.
    ''' </summary>
    Public Sub Serve(Port As Integer)

        Dim Listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, Port)
        Listener.Start()
        Do
            Using Client = Listener.AcceptTcpClient(), Stream = Client.GetStream()
                Dim Reader As New IO.StreamReader(Stream)
                Dim Request As String = Reader.ReadLine()
                Do While Reader.ReadLine() <> ""
                Loop
                Dim Status As String = If(Request Like "CONNECT *", "403 Forbidden", "200 OK")
                Dim Answer() As Byte = Text.Encoding.ASCII.GetBytes("HTTP/1.1 " & Status & vbCrLf & "Content-Length: 0" & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                Stream.Write(Answer, 0, Answer.Length)
            End Using
        Loop

    End Sub

End Module
