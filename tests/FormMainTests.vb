Imports cqvalidate.Tests.ProgramFixture

<TestFixture>
Public Class FormMainTests
    Private Const Result As String = "0104012345;4;4;85;4;4;4;4;2;4;3;4;100;5;90;(01) 0401 2345;1"

    <SetUp>
    Public Sub StartWithoutValidator()
        ' Start resets the counters even when it finds no validator, as it does for a user.
        bScannerConnect = False
        OnUi(Sub() Form.btnStart.PerformClick())
        MaxId = ModSQL.SQLGetInt("SELECT MAX(ReportId) FROM Reports") + 1
    End Sub

    <Test>
    Public Sub ResultIsShownCountedAndSaved()
        Dim id As Integer = MaxId
        Form.MyCon_DataReceived(Result)
        Assert.AreEqual("0104012345", Form.lblValue.Text)
        Assert.AreEqual("(01) 0401 2345", Form.lblOCR.Text)
        Assert.AreEqual("4", Form.lblGrade.Text)
        Assert.AreEqual("85%", Form.lblGradeSCP.Text)
        Assert.AreEqual("90%", Form.lblGradeRmax.Text)
        Assert.AreEqual(Color.ForestGreen, Form.PanelGrade.BackColor)
        Assert.AreEqual(Color.ForestGreen, Form.PanelTextCheck.BackColor)
        Assert.AreEqual(Color.ForestGreen, Form.PanelImage.BackColor)
        Assert.AreEqual("1 / 1 / 1", Form.lblCount.Text)
        Assert.AreEqual(id + 1, MaxId)
        Assert.AreEqual("0104012345", Scalar("SELECT DecodedText FROM Reports WHERE ReportID = @id", id))
        Assert.AreEqual(ScannerReference, Scalar("SELECT Reference FROM Reports WHERE ReportID = @id", id))
        Assert.AreEqual(13, Scalar("SELECT COUNT(*) FROM ReportData WHERE ReportID = @id", id))
        Assert.AreEqual("4 85%", Scalar("SELECT ParameterValue FROM ReportData WHERE ReportID = @id AND ParameterName = 'Contrast'", id))
    End Sub

    <Test>
    Public Sub ErrorShortAndSingleFieldMessages()
        Dim id As Integer = MaxId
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

        Form.MyCon_DataReceived("0104012345")
        Assert.AreEqual("2 / 1 / 0", Form.lblCount.Text)
        Assert.AreEqual(id + 2, MaxId)
    End Sub
End Class
