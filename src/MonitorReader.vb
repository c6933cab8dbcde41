Imports System.Net.Sockets
Imports System.Threading

''' <summary>
''' The validator's monitor connection. A thread of its own reads the stream and raises
''' OnDataReceived once for every line ended by CR LF, without its line end.
''' </summary>
Public Class MonitorReader
    ''' <summary>
    ''' Set by ConnectToServer and cleared by Disconnect. ReadLoop compares its own connection with
    ''' this field, so a reader thread that belongs to an older connection never closes a newer one.
    ''' </summary>
    Private client As TcpClient

    Public Event OnDataReceived As ClientHandlePacketData

    Public Sub ConnectToServer(ByVal ip As String, ByVal port As Integer)
        Try
            client = New TcpClient()
            client.Connect(ip, port)
        Catch ex As SocketException
            ' After a failed connect, client stays Nothing and no reader thread starts, so
            ' IsConnected reports False.
            client = Nothing
            Exit Sub
        End Try
        Dim readThread As New Thread(AddressOf ReadLoop)
        readThread.IsBackground = True
        ' The thread gets the connection as its argument rather than reading the field. It keeps
        ' its own reference when Disconnect or a reconnect replaces client.
        readThread.Start(client)
    End Sub

    Public Function IsConnected() As Boolean
        Return client IsNot Nothing AndAlso client.Connected
    End Function

    Public Sub Disconnect()
        If client IsNot Nothing Then client.Close()
        client = Nothing
    End Sub

    ''' <summary>
    ''' Reads one byte at a time and keeps the partial line across reads, so a CR and an LF that
    ''' arrive in separate packets still end a line. Only CR directly followed by LF ends a line; a
    ''' lone CR or LF stays in the text. Text not yet ended by CR LF when the stream ends is
    ''' dropped.
    ''' </summary>
    Private Sub ReadLoop(ByVal state As Object)
        Dim conn As TcpClient = CType(state, TcpClient)
        Dim line As New Text.StringBuilder
        Dim b As Integer
        Try
            Dim stream As NetworkStream = conn.GetStream()
            b = stream.ReadByte()
            Do While b >= 0
                line.Append(Chr(b))
                If b = 10 AndAlso line.Length >= 2 AndAlso line(line.Length - 2) = vbCr Then
                    ' The event is raised on this reader thread, not on the thread that called
                    ' ConnectToServer.
                    RaiseEvent OnDataReceived(line.ToString(0, line.Length - 2))
                    line.Clear()
                End If
                b = stream.ReadByte()
            Loop
        Catch ex As Exception
        End Try
        ' Reached when ReadByte gives -1 at the end of the stream or when any exception ends the
        ' read. The connection is only cleared if it is still the current one.
        If client Is conn Then Disconnect()
    End Sub
End Class
