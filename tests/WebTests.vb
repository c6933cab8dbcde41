Imports cqvalidate.Tests.ProgramFixture

<TestFixture>
Public Class WebTests
    Private Const Url As String = "http://127.0.0.1:8080/CQValidate/"

    ''' <summary>
    ''' Returns the status of an error response as well. A WebException without a response, such as
    ''' a refused connection, is not caught.
    ''' </summary>
    Private Shared Function StatusOf(request As HttpWebRequest) As Integer
        Try
            Using resp As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)
                Return resp.StatusCode
            End Using
        Catch ex As WebException When ex.Response IsNot Nothing
            Return CType(ex.Response, HttpWebResponse).StatusCode
        End Try
    End Function

    <Test>
    Public Sub UpdateGivesAddressesAndThePanelStates()
        OnUi(Sub()
                 bScannerConnect = False
                 bDatabaseConnect = True
                 ConnTime = Now
             End Sub)
        Thread.Sleep(1500)
        Dim json As String = New WebClient().DownloadString(Url & "update")
        ' The JSON is expected to show the flags set above (VCO from bScannerConnect, DBCO from
        ' bDatabaseConnect), with the addresses and ports of the sample ini.
        StringAssert.Contains("""VIP"": ""127.0.0.1"",""VPO"": ""2001"",""VCO"": ""false""", json)
        StringAssert.Contains("""DBIP"": ""127.0.0.1"",""DBPO"": ""3306"",""DBCO"": ""true""", json)
    End Sub

    <Test>
    Public Sub ImgGivesTheFileOrAnEmptyBody()
        ' Under MONO_IOMAP=all the program's C:\cqmas\webinterface is this relative folder.
        Dim img As String = "C:/cqmas/webinterface/img"
        Directory.CreateDirectory(img)
        Dim bytes As Byte() = {137, 80, 78, 71, 1, 2, 3}
        File.WriteAllBytes(Path.Combine(img, "scan.png"), bytes)
        Dim client As New WebClient()
        ' The file must come back byte for byte, with an image/png content type.
        Assert.AreEqual(bytes, client.DownloadData(Url & "img/scan.png"))
        StringAssert.StartsWith("image/png", client.ResponseHeaders("Content-Type"))
        ' A missing file still gives a successful response, only with an empty body. Otherwise
        ' DownloadData would throw.
        Assert.AreEqual(0, client.DownloadData(Url & "img/missing.png").Length)
    End Sub

    <Test>
    Public Sub UnknownRouteAndPostGive404()
        ' An unknown route and a POST to a known route both give 404, while GET on start answers
        ' with fixed text.
        Assert.AreEqual(404, StatusOf(CType(WebRequest.Create(Url & "other"), HttpWebRequest)))
        Dim post As HttpWebRequest = CType(WebRequest.Create(Url & "update"), HttpWebRequest)
        post.Method = "POST"
        post.ContentLength = 0
        Assert.AreEqual(404, StatusOf(post))
        Assert.AreEqual("Hello world: start", New WebClient().DownloadString(Url & "start"))
    End Sub
End Class
