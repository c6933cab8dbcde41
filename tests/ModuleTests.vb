<TestFixture>
Public Class ModuleTests

    <Test>
    Public Sub CipherRoundTripAndForeignText()
        Assert.AreEqual("geheim", decodeCipher(encodeCipher("geheim", "key"), "key"))
        Assert.AreEqual("", decodeCipher("no cipher at all", "key"))
        Assert.AreEqual("", decodeCipher("QUJD", "key"))
    End Sub

    <Test>
    Public Sub IniReadsStringsIntegersAndMissingKeys()
        Dim port As Integer
        Assert.AreEqual("127.0.0.1", INI_Read("Validator", "ValidatorIP", IniFile))
        Assert.IsTrue(IniRead("Application", "Connection", IniFile, port))
        Assert.AreEqual(5, port)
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
        ConnTime = Now.AddHours(-1)
        Assert.IsTrue(TestConnect("127.0.0.1", port.ToString))
        Assert.Less((Now - ConnTime).TotalSeconds, 5)
        peer.Stop()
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
            Dim send = Sub(s As String) conn.GetStream().Write(Text.Encoding.ASCII.GetBytes(s), 0, s.Length)
            send("a;1" & vbCrLf & "b;2" & vbCrLf & "c;3")
            Thread.Sleep(200)
            send(vbCr)
            Thread.Sleep(200)
            send(vbLf)
            Thread.Sleep(500)
        End Using
        Thread.Sleep(500)
        Assert.AreEqual({"a;1", "b;2", "c;3"}, lines.ToArray())
        Assert.IsFalse(reader.IsConnected(), "closed by the peer")
        reader.Disconnect()
        peer.Stop()
    End Sub
End Class
