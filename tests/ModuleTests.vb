''' <summary>
''' Tests the shared helpers against the sample ini named by IniFile and its database: the cipher,
''' ini reading and writing, the TCP reachability test, MonitorReader's line splitting, grade bands
''' and the SQL helpers. Tests that change a global or the ConnectionString setting put it back in
''' Finally, because the main form and the other fixtures keep using them. The SQL test limits the
''' pool to one connection, so a helper that leaves its connection open makes the following call
''' time out.
''' </summary>
<TestFixture>
Public Class ModuleTests

    <Test>
    Public Sub CipherRoundTripAndForeignText()
        Assert.AreEqual("geheim", decodeCipher(encodeCipher("geheim", "key"), "key"))
        ' Text that is not Base64, and Base64 that is no cipher of this key, both give an empty
        ' string here rather than an exception.
        Assert.AreEqual("", decodeCipher("no cipher at all", "key"))
        Assert.AreEqual("", decodeCipher("QUJD", "key"))
    End Sub

    <Test>
    Public Sub IniReadsStringsIntegersAndMissingKeys()
        Dim port As Integer
        Assert.AreEqual("127.0.0.1", INI_Read("Validator", "ValidatorIP", IniFile))
        ' IniRead returns whether the value was read and fills port through its ByRef argument.
        Assert.IsTrue(IniRead("Application", "Connection", IniFile, port))
        Assert.AreEqual(5, port)
        ' A missing key and a missing section both give an empty string.
        Assert.AreEqual("", INI_Read("Validator", "NoSuchKey", IniFile))
        Assert.AreEqual("", INI_Read("NoSuchSection", "ValidatorIP", IniFile))
    End Sub

    <Test>
    Public Sub SaveReferenceWritesTheIniFile()
        Dim before As String = ScannerReference
        Try
            SaveReference("REF 7")
            StringAssert.Contains("Reference=REF 7", File.ReadAllText(IniFile))
            Assert.AreEqual("REF 7", INI_Read("Application", "Reference", IniFile))
            ' Writing the reference must leave the other sections of the file readable.
            Assert.AreEqual("127.0.0.1", INI_Read("Validator", "ValidatorIP", IniFile))
        Finally
            SaveReference(before)
        End Try
    End Sub

    <Test>
    Public Sub TestConnectOpenAndClosedPort()
        Dim peer As New TcpListener(IPAddress.Loopback, 0)
        peer.Start()
        Dim port As Integer = CType(peer.LocalEndpoint, IPEndPoint).Port
        ' Set an hour back so the next assertion shows that a successful TestConnect sets ConnTime
        ' to now.
        ConnTime = Now.AddHours(-1)
        Assert.IsTrue(TestConnect("127.0.0.1", port.ToString))
        Assert.Less((Now - ConnTime).TotalSeconds, 5)
        peer.Stop()
        ' Once the listener is stopped nothing accepts on the port, and TestConnect gives False.
        Assert.IsFalse(TestConnect("127.0.0.1", port.ToString))
    End Sub

    <Test>
    Public Sub MonitorReaderRaisesOneEventPerLine()
        Dim peer As New TcpListener(IPAddress.Loopback, 0)
        peer.Start()
        Dim lines As New Concurrent.ConcurrentQueue(Of String)
        Dim reader As New MonitorReader
        AddHandler reader.OnDataReceived, Sub(m) lines.Enqueue(m)
        reader.ConnectToServer("127.0.0.1", CType(peer.LocalEndpoint, IPEndPoint).Port)
        Using conn As TcpClient = peer.AcceptTcpClient()
            Assert.IsTrue(reader.IsConnected())
            ' With ASCII each character is one byte, so s.Length is the byte count.
            Dim send = Sub(s As String) conn.GetStream().Write(Text.Encoding.ASCII.GetBytes(s), 0, s.Length)
            send("a;1" & vbCrLf & "b;2" & vbCrLf & "c;3")
            Thread.Sleep(200)
            ' The CR and the LF that end "c;3" are sent separately with pauses, to check that
            ' MonitorReader joins a line end split across reads.
            send(vbCr)
            Thread.Sleep(200)
            send(vbLf)
            Thread.Sleep(500)
        End Using
        Thread.Sleep(500)
        Assert.AreEqual({"a;1", "b;2", "c;3"}, lines.ToArray())
        ' Closing conn ends the reader's stream. ReadLoop then disconnects, because its connection
        ' is still the current one.
        Assert.IsFalse(reader.IsConnected(), "closed by the peer")
        reader.Disconnect()
        peer.Stop()
    End Sub

    <Test>
    Public Sub GetGradeGivesTheGradeOfTheBand()
        ' The band edges are not tested: 3.7 gives A, 2.5 gives B and a negative value gives NR.
        Assert.AreEqual(AnsiGrade.A, GetGrade(3.7))
        Assert.AreEqual(AnsiGrade.B, GetGrade(2.5))
        Assert.AreEqual(AnsiGrade.NR, GetGrade(-0.1))
    End Sub

    <Test>
    Public Sub QueriesCloseTheConnectionsTheyOpen()
        Dim sharedConn = gMySQLConn
        Dim settings As String = Global.cqvalidate.My.MySettings.Default.ConnectionString
        Try
            gMySQLConn = Nothing
            ' With Max Pool Size=1, any helper that keeps its connection open makes the next call
            ' wait and fail after about 2 seconds. The loop runs twice, so each helper also runs
            ' after all the others.
            Global.cqvalidate.My.MySettings.Default.Item("ConnectionString") = settings & "Max Pool Size=1;Connection Timeout=2;"
            For i = 1 To 2
                ' DO evaluates its expression without a result set, so 0 rows are expected.
                Assert.AreEqual(0, SQLExec("DO 1"))
                Assert.AreEqual("1", SQLGetStr("SELECT 1"))
                Assert.AreEqual(1, SQLGetInt("SELECT 1"))
                Assert.AreEqual(New Date(2026, 1, 2), SQLGetDate("SELECT DATE('2026-01-02')"))
            Next
            SaveDeviceImage(1, IniFile)
            dtDevices = New DataTable
            UpdateThumbnail(1, 1, New Bitmap(1, 1))
            ' Checks that SaveDeviceImage and UpdateThumbnail also gave their connection back to
            ' the one-connection pool.
            Assert.AreEqual(1, SQLGetInt("SELECT 1"), "image updates closed theirs")
        Finally
            dtDevices = Nothing
            Global.cqvalidate.My.MySettings.Default.Item("ConnectionString") = settings
            gMySQLConn = sharedConn
        End Try
    End Sub

    <Test>
    Public Sub MalformedConnectionStringFailsTheConnectionTest()
        ' A malformed connection string makes both TestDB and DBConnect give False rather than
        ' throw.
        Assert.IsFalse(TestDB("port=abc", DBMS.MySQL))
        Dim settings As String = Global.cqvalidate.My.MySettings.Default.ConnectionString
        Try
            Global.cqvalidate.My.MySettings.Default.Item("ConnectionString") = "port=abc"
            Assert.IsFalse(ModSQL.DBConnect(DBMS.MySQL))
        Finally
            Global.cqvalidate.My.MySettings.Default.Item("ConnectionString") = settings
        End Try
    End Sub
End Class
