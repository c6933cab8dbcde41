Imports cqvalidate.Tests.ProgramFixture

<TestFixture>
Public Class FormMainTests
    ''' <summary>
    ''' A full result of 17 semicolon-separated fields. The assertions expect the first field as the
    ''' decoded text, the fourth (85) and fifteenth (90) with a percent sign, and the sixteenth as
    ''' the OCR text.
    ''' </summary>
    Private Const Result As String = "0104012345;4;4;85;4;4;4;4;2;4;3;4;100;5;90;(01) 0401 2345;1"

    <SetUp>
    Public Sub StartWithoutValidator()
        ' Start resets the counters even when it finds no validator, as it does for a user.
        OnUi(Sub()
                 ' With bScannerConnect False, Start finds no validator.
                 ' StartStopAndJobWithoutValidator relies on the error text this leaves behind.
                 bScannerConnect = False
                 ' OnUi uses Invoke, so the click has finished on the form's thread before the
                 ' next line runs.
                 Form.btnStart.PerformClick()
             End Sub)
        ' Read from the database rather than assumed, so the tests do not depend on rows saved
        ' earlier. Each saved result is expected to raise MaxId by one.
        MaxId = ModSQL.SQLGetInt("SELECT MAX(ReportId) FROM Reports") + 1
    End Sub

    <Test>
    Public Sub ResultIsShownCountedAndSaved()
        Dim id As Integer = MaxId
        ' Called on the test thread directly, not through OnUi.
        Form.MyCon_DataReceived(Result)
        Assert.AreEqual("0104012345", Form.lblValue.Text)
        Assert.AreEqual("(01) 0401 2345", Form.lblOCR.Text)
        Assert.AreEqual("4", Form.lblGrade.Text)
        Assert.AreEqual("85%", Form.lblGradeSCP.Text)
        Assert.AreEqual("90%", Form.lblGradeRmax.Text)
        Assert.AreEqual(Color.ForestGreen, Form.PanelGrade.BackColor)
        Assert.AreEqual(Color.ForestGreen, Form.PanelTextCheck.BackColor)
        Assert.AreEqual(Color.ForestGreen, Form.PanelImage.BackColor)
        ' The counters were reset by SetUp's Start. From these tests: "<error>;0" counts only in
        ' the first number, a two-field result in the first two, and this full result in all
        ' three.
        Assert.AreEqual("1 / 1 / 1", Form.lblCount.Text)
        Assert.AreEqual(id + 1, MaxId)
        Assert.AreEqual("0104012345", Scalar("SELECT DecodedText FROM Reports WHERE ReportID = @id", id))
        Assert.AreEqual(ScannerReference, Scalar("SELECT Reference FROM Reports WHERE ReportID = @id", id))
        ' Thirteen ReportData rows per saved result. The two-field message below also gets
        ' thirteen, so rows are written for fields that keep their empty defaults.
        Assert.AreEqual(13, Scalar("SELECT COUNT(*) FROM ReportData WHERE ReportID = @id", id))
        Assert.AreEqual("4 85%", Scalar("SELECT ParameterValue FROM ReportData WHERE ReportID = @id AND ParameterName = 'Contrast'", id))
    End Sub

    <Test>
    Public Sub ErrorShortAndSingleFieldMessages()
        Dim id As Integer = MaxId
        ' The label stays empty, but "<error>" is still stored as the decoded text and the result
        ' is counted.
        Form.MyCon_DataReceived("<error>;0")
        Assert.AreEqual("", Form.lblValue.Text)
        Assert.AreEqual(Color.OrangeRed, Form.PanelGrade.BackColor)
        Assert.AreEqual("1 / 0 / 0", Form.lblCount.Text)
        Assert.AreEqual("<error>", Scalar("SELECT DecodedText FROM Reports WHERE ReportID = @id", id))

        ' Without the quality fields the match flag keeps its default, so the grade panel stays red.
        Form.MyCon_DataReceived("0104012345;4")
        Assert.AreEqual("0104012345", Form.lblValue.Text)
        Assert.AreEqual(Color.OrangeRed, Form.PanelGrade.BackColor)
        Assert.AreEqual(Color.OrangeRed, Form.PanelTextCheck.BackColor)
        Assert.AreEqual("2 / 1 / 0", Form.lblCount.Text)
        Assert.AreEqual(13, Scalar("SELECT COUNT(*) FROM ReportData WHERE ReportID = @id", id + 1))

        ' A single-field message is neither counted nor saved. MaxId stays at id + 2 after the two
        ' saved results above.
        Form.MyCon_DataReceived("0104012345")
        Assert.AreEqual("2 / 1 / 0", Form.lblCount.Text)
        Assert.AreEqual(id + 2, MaxId)
    End Sub

    <Test>
    Public Sub StartShowsMatchStringAndResultsStopCloses()
        ' Port 0 lets the system pick a free port. The peer plays the validator: its first
        ' connection must receive the command and answer it, and its second is kept as the monitor
        ' connection. Both are expected on the same port.
        Dim peer As New TcpListener(IPAddress.Loopback, 0)
        peer.Start()
        Dim port As String = strScannerPort
        Dim command As String = Nothing
        Dim monitor As TcpClient = Nothing
        Dim validator = Tasks.Task.Run(Sub()
                                           Using conn As TcpClient = peer.AcceptTcpClient()
                                               command = New StreamReader(conn.GetStream()).ReadLine()
                                               ' Ten bytes: the eight characters of "MATCH 42" plus
                                               ' CR LF.
                                               conn.GetStream().Write(Text.Encoding.ASCII.GetBytes("MATCH 42" & vbCrLf), 0, 10)
                                           End Using
                                           monitor = peer.AcceptTcpClient()
                                       End Sub)
        Try
            OnUi(Sub()
                     ' These globals are changed on the form's thread, like the click that reads
                     ' them.
                     strScannerPort = CType(peer.LocalEndpoint, IPEndPoint).Port.ToString
                     bScannerConnect = True
                     ConnTime = Now
                     Form.btnStart.PerformClick()
                 End Sub)
            ' Wait gives False if the two connections did not both arrive within 5 seconds.
            Assert.IsTrue(validator.Wait(5000))
            Assert.AreEqual("get string1", command)
            Assert.AreEqual("MATCH 42", Form.lblMatchstring.Text)
            Assert.AreEqual("Validation läuft", Form.Status_Anzeige.Text)
            Assert.AreEqual(ColorConnect, Form.PanelValidatorConnect.BackColor)

            ' ASCII gives one byte per character, so the length is the text plus two for CR LF.
            monitor.GetStream().Write(Text.Encoding.ASCII.GetBytes(Result & vbCrLf), 0, Result.Length + 2)
            ' The line is handled on the reader's own thread. The pause gives it time before the
            ' count is checked.
            Thread.Sleep(1000)
            Assert.AreEqual("1 / 1 / 1", Form.lblCount.Text)

            OnUi(Sub() Form.btnStop.PerformClick())
            Assert.AreEqual("Validation gestoppt", Form.Status_Anzeige.Text)
        Finally
            ' Restores the port and the no-validator flag so the next SetUp again starts without a
            ' validator. Closing the monitor connection ends the program's reader.
            OnUi(Sub()
                     strScannerPort = port
                     bScannerConnect = False
                 End Sub)
            If monitor IsNot Nothing Then monitor.Close()
            peer.Stop()
        End Try
    End Sub

    <Test>
    Public Sub StartStopAndJobWithoutValidator()
        ' SetUp pressed Start with no validator.
        Assert.AreEqual("Keine Verbindung zur Kamera.", Form.lblError.Text)
        ' Stop leaves the error text from Start unchanged.
        OnUi(Sub() Form.btnStop.PerformClick())
        Assert.AreEqual("Keine Verbindung zur Kamera.", Form.lblError.Text)

        ' The listener is started only to take a free port and stopped again, so the job's
        ' connection to that port is refused.
        Dim closed As New TcpListener(IPAddress.Loopback, 0)
        closed.Start()
        Dim port As String = strScannerPort
        strScannerPort = CType(closed.LocalEndpoint, IPEndPoint).Port.ToString
        closed.Stop()
        Try
            OnUi(Sub() Form.btnJob.PerformClick())
            Assert.AreEqual(Global.cqvalidate.My.Resources.Connection_error & ": " & Global.cqvalidate.My.Resources.Scanner_command_port & " 127.0.0.1:" & strScannerPort, Form.lblStatus.Text)
        Finally
            strScannerPort = port
        End Try
    End Sub

    <Test>
    Public Sub ShowImageLoadsTheImageOfTheCurrentRecord()
        ' Imitates the validator's HTTP side for exactly two requests. The first gets a JSON body
        ' with an id; the second gets a 40 by 30 PNG.
        Dim http As New HttpListener()
        http.Prefixes.Add("http://127.0.0.1:80/api/v1/")
        http.Start()
        Dim asked As New List(Of String)
        Dim device = Tasks.Task.Run(Sub()
                                        For i As Integer = 1 To 2
                                            Dim ctx As HttpListenerContext = http.GetContext()
                                            asked.Add(ctx.Request.Url.AbsolutePath)
                                            Dim body As Byte() = Text.Encoding.ASCII.GetBytes("{""id"":""0x00AB"",""grade"":""4""}")
                                            If i = 2 Then
                                                Using bmp As New Bitmap(40, 30), ms As New MemoryStream()
                                                    bmp.Save(ms, Imaging.ImageFormat.Png)
                                                    body = ms.ToArray()
                                                End Using
                                            End If
                                            ctx.Response.OutputStream.Write(body, 0, body.Length)
                                            ctx.Response.Close()
                                        Next
                                    End Sub)
        Try
            OnUi(Sub() Form.ShowImage(False, False))
            Assert.IsTrue(device.Wait(5000))
            ' ShowImage is expected to ask for the record first and then the image path built from
            ' the id in the JSON answer.
            Assert.AreEqual({"/api/v1/record", "/api/v1/image/0x00AB"}, asked.ToArray())
            ' The 40 by 30 size shows that the picture box holds the served image.
            Assert.AreEqual(New Size(40, 30), Form.pbScan.Image.Size)
        Finally
            http.Stop()
        End Try
    End Sub
End Class
