' Stand-in for the barcode validator, a device this machine lacks. Usage: validator.exe PORT MATCHSTRING
' It listens on 127.0.0.1:PORT and keeps each connection; every line on standard input goes to all
' of them as one result (CR LF ended) and becomes the current record. On a connection it answers
' "get string1" with MATCHSTRING and prints every command it gets. Its HTTP side on 127.0.0.1:80
' answers /api/v1/record with the current record's id and /api/v1/image/<id> with a PNG drawn
' from that record's decoded text (the line's first field).
Module Validator
    Private clients As New List(Of TcpClient)
    Private records As New Dictionary(Of String, String)
    Private current As String
    Private matchString As String

    Sub Main(args As String())
        Dim tcp As New TcpListener(IPAddress.Loopback, Integer.Parse(args(0)))
        Dim http As New HttpListener()
        matchString = If(args.Length > 1, args(1), "")
        tcp.Start()
        http.Prefixes.Add("http://127.0.0.1:80/api/v1/")
        http.Start()
        StartThread(Sub() AcceptLoop(tcp))
        StartThread(Sub() HttpLoop(http))
        Console.WriteLine("validator stand-in on 127.0.0.1:" & args(0))

        Dim line As String = Console.ReadLine()
        Do While line IsNot Nothing
            SyncLock records
                current = "0x" & (records.Count + 1).ToString("X4")
                records(current) = line.Split(";"c)(0)
            End SyncLock
            SyncLock clients
                For Each c In clients.ToArray()
                    Send(c, line)
                Next
            End SyncLock
            line = Console.ReadLine()
        Loop
    End Sub

    Private Sub StartThread(work As ThreadStart)
        Dim t As New Thread(work)
        t.IsBackground = True
        t.Start()
    End Sub

    Private Sub Send(c As TcpClient, text As String)
        Dim data As Byte() = Encoding.ASCII.GetBytes(text & vbCrLf)
        Try
            c.GetStream().Write(data, 0, data.Length)
        Catch ex As Exception
            clients.Remove(c)
        End Try
    End Sub

    Private Sub AcceptLoop(tcp As TcpListener)
        Do
            Dim c As TcpClient = tcp.AcceptTcpClient()
            SyncLock clients
                clients.Add(c)
            End SyncLock
            StartThread(Sub() ClientLoop(c))
        Loop
    End Sub

    Private Sub ClientLoop(c As TcpClient)
        Dim reader As New StreamReader(c.GetStream(), Encoding.ASCII)
        Try
            Dim cmd As String = reader.ReadLine()
            Do While cmd IsNot Nothing
                Console.WriteLine("command: " & cmd)
                If cmd.Trim().ToLower() = "get string1" Then
                    SyncLock clients
                        Send(c, matchString)
                    End SyncLock
                End If
                cmd = reader.ReadLine()
            Loop
        Catch ex As IOException
        End Try
        SyncLock clients
            clients.Remove(c)
        End SyncLock
        c.Close()
    End Sub

    Private Sub HttpLoop(http As HttpListener)
        Do
            Dim ctx As HttpListenerContext = http.GetContext()
            Dim path As String = ctx.Request.Url.AbsolutePath
            Dim body As Byte() = Nothing
            SyncLock records
                If path = "/api/v1/record" And current IsNot Nothing Then
                    ctx.Response.ContentType = "application/json"
                    body = Encoding.UTF8.GetBytes("{""id"":""" & current & """}")
                ElseIf path.StartsWith("/api/v1/image/") AndAlso records.ContainsKey(path.Substring(14)) Then
                    ctx.Response.ContentType = "image/png"
                    body = DrawImage(records(path.Substring(14)))
                End If
            End SyncLock
            If body Is Nothing Then
                ctx.Response.StatusCode = 404
            Else
                ctx.Response.OutputStream.Write(body, 0, body.Length)
            End If
            ctx.Response.Close()
        Loop
    End Sub

    Private Function DrawImage(text As String) As Byte()
        Using bmp As New Bitmap(400, 300), g As Graphics = Graphics.FromImage(bmp), ms As New MemoryStream()
            g.Clear(Color.White)
            g.DrawRectangle(Pens.Black, 20, 20, 359, 259)
            g.DrawString(text, New Font(FontFamily.GenericSansSerif, 18), Brushes.Black, New RectangleF(30, 30, 340, 240),
                         New StringFormat() With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center})
            bmp.Save(ms, Imaging.ImageFormat.Png)
            Return ms.ToArray()
        End Using
    End Function
End Module
