' Runs the main window of a code-validation station. A MonitorReader raises OnDataReceived with
' semicolon-separated scan results, and the form parses them, shows the overall and per-parameter
' grades, compares the decoded text with the OCR text, counts scans and saves each result. When
' enabled, it also fetches the scan image through a REST client. The Start and Stop buttons
' connect and disconnect the reader, and a timer refreshes the connection indicators and retests
' the scanner. A background thread serves HTTP under /CQValidate/ and hands each request to an
' HttpRequestWorker thread, which calls back into GetResponseHtml while the counters, MaxId and
' global connection flags are shared across these paths.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports System.ComponentModel

Public Class FormMain
    Inherits Form
    ''' <summary>
    ''' Reader whose OnDataReceived event drives MyCon_DataReceived; it is created on load but only
    ''' connected in btnStart_Click and disconnected by Stop or on closing.
    ''' </summary>
    Private MyCon As MonitorReader
    Private MyCon2 As MonitorReader
    ''' <summary>
    ''' These three counters are reset by btnStart_Click and shown together in lblCount as "scans /
    ''' decoded / text matches".
    ''' </summary>
    Dim ScanCount As Integer = 0
    Dim DecodeCount As Integer = 0
    Dim TextCount As Integer = 0
    Private Shared validExtensions As String() = {".HTM", ".HTML"}
    ''' <summary>
    ''' ProcessRequest checks only the first path segment after basePath against this list; anything
    ''' else gets a 404.
    ''' </summary>
    Private Shared validCommands As String() = {"show", "start", "stop", "update", "img"}
    Private Const basePath = "CQValidate"
    Private Const Port As Integer = 8080
    ''' <summary>
    ''' This is the root folder for CQValidate.html, and its img subfolder is the only place image
    ''' requests may read from.
    ''' </summary>
    Private Const baseDirectory As String = "C:\cqmas\webinterface"
    Private listener As HttpListener
    Private mainThread As Thread

    Private Sub FormMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Icon = My.Resources.WI1
        PictureBox1.Visible = Not bDemo
        lblDemo.Visible = bDemo
        ' If the logo is narrower than the right header panel, the panel is shrunk to the logo's
        ' width so that MdiChildResize gives the centre panel the freed space.
        If AppLogo IsNot Nothing Then
            If AppLogo.Width < PanelHeaderRight.Width Then PanelHeaderRight.Width = AppLogo.Width
            PictureBox1.Image = AppLogo
        End If
        lblVersion.Text = "V " + System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.Major.ToString + "." + System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.Minor.ToString + "." + System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.Build.ToString + " © 2025 Nordlicht Systems"

        PanelHeader.BackColor = Color.Gray
        lblFormCaption.ForeColor = Color.White
        PanelHeaderLeft.BackColor = myColor.LabelBackColor
        PanelHeaderCenter.BackColor = myColor.LabelBackColor
        PanelHeaderRight.BackColor = myColor.LabelBackColor

        PanelTextCheck.BackColor = Color.OrangeRed

        lblGradeANU.Text = ""
        lblGradeANUP.Text = ""
        lblGradeFPD.Text = ""
        lblGradeGNU.Text = ""
        lblGradeGNUP.Text = ""
        lblGradeMOD.Text = ""
        lblGradeRM.Text = ""
        lblGradeSC.Text = ""
        lblGradeSCP.Text = ""
        lblGradeUEC.Text = ""
        lblGradeUECP.Text = ""
        lblGradeRmin.Text = ""
        lblGradeRmax.Text = ""
        tbReference.Text = ScannerReference
        lblStatus.Text = ""

        PanelValidatorConnect.BackColor = ColorDisconnect
        lblValidatorIP.Text = strScannerIP
        lblValidatorPort.Text = strScannerPort
        PanelDatabaseConnect.BackColor = ColorDisconnect
        lblDataBaseIP.Text = strServer
        lblDataBasePort.Text = strPort

        ' The event handler is attached before any connection exists, so results arriving after a
        ' later ConnectToServer reach MyCon_DataReceived, and the TestConnect result here is not
        ' stored.
        MyCon = New MonitorReader
        AddHandler MyCon.OnDataReceived, AddressOf MyCon_DataReceived
        TestConnect(strScannerIP, strScannerPort)

        ' GetContext blocks, so the listener runs off the UI thread, and IsBackground lets the
        ' process exit while that thread is still waiting for a request.
        mainThread = New Thread(AddressOf mainRequestLoop)
        mainThread.IsBackground = True
        mainThread.Start()
    End Sub

    ''' <summary>
    ''' Parses one scanner message. Field 0 is the decoded text or "&lt;error&gt;", and field 1 is
    ''' the overall grade. With more than 16 fields, fields 2–14 are the parameter grades and
    ''' percentages, field 15 is the OCR text and field 16 is the match flag. It also updates the
    ''' counters, the labels and the three status panels, saves the record and optionally loads the
    ''' image.
    ''' </summary>
    Public Sub MyCon_DataReceived(ByVal Message As String)
        ' Since this event was triggered from a different thread we must invoke
        ' the text box append method from the same thread as it was created on.
        Dim tstart As Long
        Dim tsqldiff As Long
        Dim timagediff As Long

        ' When raised on the reader's thread, the method re-enters itself through Invoke on the UI
        ' thread, and the reader thread waits until that pass has finished.
        If Me.InvokeRequired Then
            Dim d As New ClientHandlePacketData(AddressOf MyCon_DataReceived)
            Me.Invoke(d, New Object() {Message})
        Else

            tstart = DateTimeOffset.UtcNow.ToUnixTimeMilliseconds()
            Dim vd As ValidateData = New ValidateData
            Dim ocrClean As String
            Dim strs() As String = Message.Split(";")

            ' A message with fewer than two fields changes no data, but the timing and image steps
            ' below still run.
            If strs.Count >= 2 Then
                vd.id = MaxId
                vd.reference = ScannerReference
                vd.dec = strs(0)
                vd.grade = strs(1)
                ' The detailed fields are read only for a non-error message with at least 17
                ' fields; otherwise they keep whatever ValidateData initialises them to.
                If strs.Count > 16 And strs(0).Trim.ToLower <> "<error>" Then
                    vd.SymbolContrast = strs(2)
                    vd.SymbolContrastP = strs(3)
                    vd.Modulation = strs(4)
                    vd.ReflectanceMargin = strs(5)
                    vd.FixedPatternDamage = strs(6)
                    vd.AxialNonuniformity = strs(7)
                    vd.AxialNonuniformityP = strs(8)
                    vd.GridNonuniformity = strs(9)
                    vd.GridNonuniformityP = strs(10)
                    vd.UnusedErrorCorrection = strs(11)
                    vd.UnusedErrorCorrectionP = strs(12)
                    vd.Rmin = strs(13)
                    vd.Rmax = strs(14)
                    vd.OCRText = strs(15)
                    vd.match = strs(16)
                End If

                ' The OCR text is stripped of parentheses and spaces so that a printed form such
                ' as "(01) 234" becomes "01234" and can match the decoded value "01234".
                ocrClean = vd.OCRText.Replace("(", "")
                ocrClean = ocrClean.Replace(")", "")
                ocrClean = ocrClean.Replace(" ", "")


                ScanCount += 1

                ' GradeClear sets both panels to OrangeRed, so a panel only turns green when one
                ' of the checks below succeeds for this message.
                GradeClear()
                If strs(0).Trim.ToLower <> "<error>" Then
                    DecodeCount += 1
                    lblValue.Text = vd.dec
                    lblOCR.Text = vd.OCRText
                    lblGrade.Text = vd.grade
                    ' The grade panel turns green only when both the overall grade and the match
                    ' flag convert to integers greater than zero, for example grade "4" with match
                    ' "1".
                    If Convert.ToInt32(lblGrade.Text) > 0 And Convert.ToInt32(vd.match) > 0 Then PanelGrade.BackColor = Color.ForestGreen
                    If vd.dec.Trim = ocrClean.Trim Then
                        TextCount += 1
                        PanelTextCheck.BackColor = Color.ForestGreen
                    Else
                        PanelTextCheck.BackColor = Color.OrangeRed
                    End If
                    lblGradeANU.Text = vd.AxialNonuniformity
                    lblGradeANUP.Text = vd.AxialNonuniformityP + "%"
                    lblGradeFPD.Text = vd.FixedPatternDamage
                    lblGradeGNU.Text = vd.GridNonuniformity
                    lblGradeGNUP.Text = vd.GridNonuniformityP + "%"
                    lblGradeMOD.Text = vd.Modulation
                    lblGradeRM.Text = vd.ReflectanceMargin
                    lblGradeSC.Text = vd.SymbolContrast
                    lblGradeSCP.Text = vd.SymbolContrastP + "%"
                    lblGradeUEC.Text = vd.UnusedErrorCorrection
                    lblGradeUECP.Text = vd.UnusedErrorCorrectionP + "%"
                    lblGradeRmin.Text = vd.Rmin + "%"
                    lblGradeRmax.Text = vd.Rmax + "%"
                End If

                ' vd.id was taken from MaxId before this increment, so the saved record carries
                ' the old value and the next message gets the next number.
                MaxId += 1
                SaveMessage(vd)
                ' The image panel is green only when both the grade check and the text check
                ' passed; an "<error>" message leaves both OrangeRed from GradeClear.
                If PanelGrade.BackColor = Color.ForestGreen And PanelTextCheck.BackColor = Color.ForestGreen Then
                    PanelImage.BackColor = Color.ForestGreen
                Else
                    PanelImage.BackColor = Color.OrangeRed
                End If
                lblCount.Text = ScanCount.ToString + " / " + DecodeCount.ToString + " / " + TextCount.ToString
            End If

            ' This time covers parsing, the label updates and SaveMessage, not the image fetch.
            tsqldiff = DateTimeOffset.UtcNow.ToUnixTimeMilliseconds() - tstart

            ' ShowScanImage is toggled by clicking pbScan; when it is off, the previous image is
            ' removed rather than left stale.
            If ShowScanImage Then
                tstart = DateTimeOffset.UtcNow.ToUnixTimeMilliseconds()
                ShowImage(False, False)
                timagediff = DateTimeOffset.UtcNow.ToUnixTimeMilliseconds() - tstart
            Else
                pbScan.Image = Nothing
            End If
            ' timagediff stays 0 when no image was fetched, because a Long local defaults to zero.
            If bPerformance Then
                lblError.Text = "SQL Time: " + tsqldiff.ToString + "ms" + " Image Time: " + timagediff.ToString + "ms"
            Else
                lblError.Text = ""
            End If
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Resets the decoded, OCR and grade texts, every parameter label and both check panels to the
    ''' failed colour before a new result is shown.
    ''' </summary>
    Private Sub GradeClear()
        lblValue.Text = ""
        lblOCR.Text = ""
        lblGrade.Text = ""
        PanelGrade.BackColor = Color.OrangeRed
        PanelTextCheck.BackColor = Color.OrangeRed

        lblGradeANU.Text = ""
        lblGradeANUP.Text = ""
        lblGradeFPD.Text = ""
        lblGradeGNU.Text = ""
        lblGradeGNUP.Text = ""
        lblGradeMOD.Text = ""
        lblGradeRM.Text = ""
        lblGradeSC.Text = ""
        lblGradeSCP.Text = ""
        lblGradeUEC.Text = ""
        lblGradeUECP.Text = ""
        lblGradeRmin.Text = ""
        lblGradeRmax.Text = ""

    End Sub

    ''' <summary>
    ''' Fetches the latest record synchronously, since .Result blocks the UI thread. It copies
    ''' characters from the first "0x" up to the next double quote as the record id; for example
    ''' ..."0x1A2B"... gives "0x1A2B". It then optionally requests the SVG and loads the image by
    ''' that id. Any exception is caught, so pbScan keeps its previous image.
    ''' </summary>
    Public Sub ShowImage(ByVal svg As Boolean, ByVal save As Boolean)
        Dim sId As String = ""
        Dim pos As Integer = 0
        Dim i As Integer = 0
        Dim msg As String
        Dim img As Image
        Dim tend As Integer

        Try
            msg = restapi.RestClient.GetRecord().Result

            pos = msg.IndexOf("0x")
            Do Until msg.Substring(pos + i, 1) = Chr(34)
                sId += msg.Substring(pos + i, 1)
                i += 1
            Loop

            If svg Then tend = restapi.RestClient.GetSvg(sId, save).Result

            img = restapi.RestClient.GetImage(sId, save).Result

            If img IsNot Nothing Then pbScan.Image = img
        Catch ex As Exception

        End Try
    End Sub

    Private Sub FormMain_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
    End Sub

    Private Sub FormMain_SizeChanged(sender As Object, e As EventArgs) Handles MyBase.SizeChanged
        MdiChildResize()
    End Sub
    ''' <summary>
    ''' Lays out the header so that the centre panel fills the gap between the left and right panels
    ''' with 5-pixel margins. For example, a header 800 wide with panels of 200 and 150 gives a
    ''' centre panel 440 wide, with the caption centred vertically inside it.
    ''' </summary>
    Private Sub MdiChildResize()
        PanelHeaderCenter.Left = PanelHeaderLeft.Left + PanelHeaderLeft.Width + 5
        PanelHeaderCenter.Width = PanelHeader.Width - PanelHeaderLeft.Width - PanelHeaderRight.Width - 10
        lblFormCaption.Top = PanelHeaderCenter.Height / 2 - lblFormCaption.Height / 2
        lblFormCaption.Left = 0
        lblFormCaption.Width = PanelHeaderCenter.Width
    End Sub

    ''' <summary>
    ''' Resets the counters even when no camera is connected, then shows the running state and seeds
    ''' MaxId.
    ''' </summary>
    Private Sub btnStart_Click(sender As Object, e As EventArgs) Handles btnStart.Click

        ScanCount = 0
        DecodeCount = 0
        TextCount = 0

        lblError.Text = ""
        If bScannerConnect = False Then
            lblError.Text = "Keine Verbindung zur Kamera."
            Exit Sub
        End If

        Status_Anzeige.BackColor = Color.Green
        Status_Anzeige.Text = "Validation läuft"
        ' The next record id continues after the highest ReportId in the database, so a maximum of
        ' 41 makes the next saved result 42.
        MaxId = SQLGetInt("SELECT MAX(ReportId) FROM Reports", DBMS.None, "") + 1

        ' Before connecting, the "get string1" command reads the scanner's current match string
        ' for display. After a one-second pause, the reader connects to the same IP and port.
        If MyCon.IsConnected = False Then
            PanelValidatorConnect.BackColor = Color.Yellow
            Cursor = Cursors.WaitCursor
            Dim smatch As String
            smatch = ScannerCommand("get string1" + vbCrLf)
            lblMatchstring.Text = smatch
            Thread.Sleep(1000)
            Application.DoEvents()
            MyCon.ConnectToServer(strScannerIP, Integer.Parse(strScannerPort.Trim))
            Cursor = Cursors.Default
            If MyCon.IsConnected() = True Then PanelValidatorConnect.BackColor = ColorConnect Else PanelValidatorConnect.BackColor = ColorDisconnect
        Else
            PanelValidatorConnect.BackColor = ColorConnect
        End If

    End Sub

    ''' <summary>
    ''' Only disconnects the reader; MyCon itself is kept, so Start can reconnect it later.
    ''' </summary>
    Private Sub btnStop_Click(sender As Object, e As EventArgs) Handles btnStop.Click
        lblError.Text = ""
        If bScannerConnect = False Then
            lblError.Text = "Keine Verbindung zur Kamera."
            Exit Sub
        End If
        MyCon.Disconnect()
        Status_Anzeige.BackColor = Color.Red
        Status_Anzeige.Text = "Validation gestoppt"
    End Sub

    Private Sub FormMain_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing
        MyCon.Disconnect()
    End Sub

    Private Sub tbReference_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbReference.KeyPress
        ' Pressing Enter (character 13) saves the reference immediately, and marking the key as
        ' handled stops the Enter from being processed further by the text box.
        If e.KeyChar = Chr(13) Then
            SaveReference(tbReference.Text)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Leaving the box also saves, so an edit is stored whether or not Enter was pressed.
    ''' </summary>
    Private Sub tbReference_Leave(sender As Object, e As EventArgs) Handles tbReference.Leave
        SaveReference(tbReference.Text)
    End Sub

    Private Sub lblFormCaption_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' The indicator colours mirror the global connection flags. Once more than ConnTimeout seconds
    ''' have passed since ConnTime, the scanner counts as connected if the reader is up; otherwise
    ''' TestConnect is run again.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        If bScannerConnect Then PanelValidatorConnect.BackColor = ColorConnect Else PanelValidatorConnect.BackColor = ColorDisconnect
        If bDatabaseConnect Then PanelDatabaseConnect.BackColor = ColorConnect Else PanelDatabaseConnect.BackColor = ColorDisconnect

        If DateDiff(DateInterval.Second, ConnTime, Now) > ConnTimeout Then
            If MyCon.IsConnected Then
                bScannerConnect = True
            Else
                bScannerConnect = TestConnect(strScannerIP, strScannerPort)
            End If
        End If
    End Sub

    Private Sub mainRequestLoop()

        listener = New HttpListener()
        ' The "+" host wildcard binds the prefix on port 8080 for any host name, under
        ' /CQValidate/.
        listener.Prefixes.Add("http://+:" + Port.ToString() + "/" + basePath + "/")
        Try

            listener.Start()

            ' Each accepted request gets its own worker and thread, so a slow response does not
            ' delay the next GetContext. Any exception, including a failed listener start, ends
            ' the loop and this thread.
            Do
                Dim context As HttpListenerContext = listener.GetContext()
                Dim worker As New HttpRequestWorker(context, Me)
                Dim requestThread As New Thread(AddressOf worker.ProcessRequest)
                requestThread.Start()
            Loop

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Maps a command to response bytes. "img/&lt;name&gt;" returns a file's bytes, "show" returns
    ''' the HTML page and "update" returns a JSON status. "start" and "stop" echo the command, and
    ''' anything else returns "???". Any exception, such as a bare "img" with no file name, returns
    ''' an empty body.
    ''' </summary>
    Private Function GetResponseHtml(ByVal webcmd As String) As Byte()
        Dim encoding As System.Text.Encoding = System.Text.Encoding.Default
        Dim cmd = webcmd.Split("/")
        Dim filepath As String = String.Empty

        Try
            If cmd(0) = "img" Then
                ' The img directory is normalised to end in exactly one separator. A resolved path
                ' must start with it, so "img/../x.png" resolves to the base folder, fails the
                ' check and returns an empty body.
                Dim imgDirectory As String = Path.GetFullPath(Path.Combine(baseDirectory, "img")).TrimEnd(Path.DirectorySeparatorChar) + Path.DirectorySeparatorChar
                filepath = Path.GetFullPath(Path.Combine(baseDirectory, "img", cmd(1)))
                If Not filepath.StartsWith(imgDirectory, StringComparison.OrdinalIgnoreCase) Then
                    Return encoding.GetBytes("")
                End If
                Return File.ReadAllBytes(filepath)
            ElseIf webcmd = "show" Then
                filepath = Path.Combine(baseDirectory, "CQValidate.html")
                Return encoding.GetBytes(File.ReadAllText(filepath))
            ElseIf webcmd = "update" Then
                ' The string variable is reused to build the JSON object. The connection values
                ' are "true" or "false" taken from the panel colours that Timer1_Tick sets, for
                ' example {"VIP": "…","VPO": "…","VCO": "true",…}.
                filepath = "{"
                filepath += """VIP"": """ + strScannerIP & """"
                filepath += ",""VPO"": """ + strScannerPort & """"
                Dim TCO As String
                If PanelValidatorConnect.BackColor = ColorConnect Then TCO = "true" Else TCO = "false"
                filepath += ",""VCO"": """ + TCO & """"

                filepath += ",""DBIP"": """ + strServer & """"
                filepath += ",""DBPO"": """ + strPort & """"

                If PanelDatabaseConnect.BackColor = ColorConnect Then TCO = "true" Else TCO = "false"
                filepath += ",""DBCO"": """ + TCO & """"

                filepath += "}"
                Return encoding.GetBytes(filepath)
            ElseIf webcmd = "start" Then
                Return encoding.GetBytes("Hello world: " & webcmd)
            ElseIf webcmd = "stop" Then
                Return encoding.GetBytes("Hello world: " & webcmd)
            End If
        Catch
            Return encoding.GetBytes("")
        End Try

        Return encoding.GetBytes("???")

    End Function

    Private Delegate Sub updateListBoxHandler(ByVal msg As String)

    Public Sub UpdateListBox(ByVal msg As String)

        If Me.InvokeRequired Then
            Me.Invoke(New updateListBoxHandler(AddressOf UpdateListBox), New Object() {msg})
        End If

    End Sub

    Public Function GetTCPStream(ByVal ipAddress As String, ByVal port As Integer) As System.Net.Sockets.NetworkStream

        Dim stream As System.Net.Sockets.NetworkStream = Nothing

        Dim client As New System.Net.Sockets.TcpClient()
        Try
            client.Connect(ipAddress, port)
            stream = client.GetStream()
        Catch e As SocketException
            client.Close()
        End Try

        Return stream

    End Function

    ''' <summary>
    ''' Opens a TCP connection to the scanner's command port, lets the user pick a job file, and
    ''' sends JOBDELETE 1. It then uploads the file over FTP as slot1_&lt;name&gt; into jobs/Job1,
    ''' sends JOBLOAD 1 -r, and pauses one second after each command. If the connection fails, it
    ''' shows an error and stops before the dialog.
    ''' </summary>
    Private Sub btnJob_Click(sender As Object, e As EventArgs) Handles btnJob.Click
        Dim filename As String
        Dim stream As System.Net.Sockets.NetworkStream = Nothing
        Dim client As System.Net.Sockets.TcpClient
        Dim buffer As [Byte]()

        Try
            client = New System.Net.Sockets.TcpClient()
            client.Connect(strScannerIP, Integer.Parse(strScannerPort.Trim))
            stream = client.GetStream()
        Catch ex As SocketException
            client.Close()
            client = Nothing
        End Try

        If stream Is Nothing Then
            lblStatus.ForeColor = Color.Red
            lblStatus.Text = My.Resources.Connection_error & ": " & My.Resources.Scanner_command_port & " " & strScannerIP & ":" & strScannerPort
            Exit Sub
        End If
        lblStatus.ForeColor = Color.Black
        lblStatus.Text = ""

        OpenFileDialog1.Filter = "MICROSCAN JOBS(*.avp)|"
        OpenFileDialog1.FileName = "*.avp"
        OpenFileDialog1.InitialDirectory = "C:\Microscan\Vscape\Jobs"

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            filename = Path.GetFileName(OpenFileDialog1.FileName)
            ' Only file names ending in ".avp" (any case) and shorter than 120 characters are
            ' transferred; other choices show the abort message.
            If filename.Substring(filename.Length - 4, 4).ToLower = ".avp" And filename.Length < 120 Then
                buffer = System.Text.Encoding.ASCII.GetBytes("JOBDELETE 1" & vbCr & vbLf)
                stream.Write(buffer, 0, buffer.Length)
                Thread.Sleep(1000)
                My.Computer.Network.UploadFile(OpenFileDialog1.FileName, "ftp://" + strScannerIP + "/jobs/Job1/slot1_" + filename, "<ftp-user>", "<ftp-password>")
                lblStatus.ForeColor = Color.LightGreen
                buffer = System.Text.Encoding.ASCII.GetBytes("JOBLOAD 1 -r" & vbCr & vbLf)
                stream.Write(buffer, 0, buffer.Length)
                Thread.Sleep(1000)
                lblStatus.Text = My.Resources.Job_successfully_transferred_to_device
            Else
                lblStatus.ForeColor = Color.Red
                lblStatus.Text = My.Resources.Job_transfer_aborted
            End If
        Else
            lblStatus.ForeColor = Color.Red
            lblStatus.Text = My.Resources.Job_transfer_aborted
        End If

        stream.Close()
        client.Close()
    End Sub

    ''' <summary>
    ''' Clicking the image toggles whether MyCon_DataReceived fetches scan images.
    ''' </summary>
    Private Sub pbScan_Click(sender As Object, e As EventArgs) Handles pbScan.Click
        ShowScanImage = Not ShowScanImage
    End Sub

    ''' <summary>
    ''' Clicking either connection panel toggles whether the parse and image timings are shown in
    ''' lblError.
    ''' </summary>
    Private Sub PanelValidatorConnect_Click(sender As Object, e As EventArgs) Handles PanelValidatorConnect.Click
        bPerformance = Not bPerformance
    End Sub

    Private Sub PanelDatabaseConnect_Click(sender As Object, e As EventArgs) Handles PanelDatabaseConnect.Click
        bPerformance = Not bPerformance
    End Sub

    ''' <summary>
    ''' Holds one listener context and the owning form; a new instance is created for each request
    ''' and runs on its own thread.
    ''' </summary>
    Private Class HttpRequestWorker

        Private context As HttpListenerContext
        Private caller As FormMain

        Public Sub New(ByVal context As HttpListenerContext, ByVal f As FormMain)
            Me.context = context
            caller = f
        End Sub

        Public Sub ProcessRequest()

            Dim msg As String
            msg = context.Request.HttpMethod & " " & context.Request.Url.ToString
            caller.UpdateListBox(msg)

            msg = context.Request.UserAgent
            caller.UpdateListBox(msg)

            msg = context.Request.UserHostName
            caller.UpdateListBox(msg)

            ' The unescaped path has no leading slash. For example, "CQValidate/img/logo.png"
            ' splits into three parts and "CQValidate/update" into two.
            Dim sPath As String = context.Request.Url.GetComponents(UriComponents.Path, UriFormat.SafeUnescaped)
            Dim subPaths As String() = New String() {}
            Dim sCommand As String = String.Empty
            Dim response = context.Response

            Try

                If context.Request.HttpMethod.ToUpper() <> "GET" OrElse String.IsNullOrEmpty(sPath) Then

                    response.StatusCode = 404

                Else

                    subPaths = sPath.Split("/")

                    ' And binds tighter than OrElse, so the rule is: two or three parts, and the
                    ' first part must equal basePath. "CQValidate/update/" passes with an empty
                    ' third part, becomes the command "update/", and gets "???" from
                    ' GetResponseHtml.
                    If subPaths.Count <> 2 And subPaths.Count <> 3 OrElse subPaths(0) <> basePath Then

                        response.StatusCode = 404

                    Else

                        If subPaths.Count = 3 Then
                            sCommand = subPaths(1) & "/" & subPaths(2)
                        Else
                            sCommand = subPaths(1)
                        End If

                        ' Only the segment after basePath is checked, so for "img/<name>" the file
                        ' name is validated later by GetResponseHtml.
                        If Not validCommands.Contains(subPaths(1)) Then

                            response.StatusCode = 404

                        Else

                            ' The no-cache headers make repeated "update" polls return fresh
                            ' status instead of a cached copy.
                            response.AddHeader("Cache-Control", "no-cache")
                            response.AddHeader("Pragma", "no-cache")
                            response.StatusCode = 200
                            Dim encoding As System.Text.Encoding = System.Text.Encoding.Default
                            response.ContentEncoding = encoding
                            If subPaths(1) = "img" Then
                                response.ContentType = "image/png"
                            Else
                                response.ContentType = "text/html"
                            End If

                            ' GetResponseHtml runs on this worker thread and reads form state
                            ' without marshalling to the UI thread.
                            Dim output = caller.GetResponseHtml(sCommand)
                            response.ContentLength64 = output.Length

                            Dim stream = response.OutputStream
                            stream.Write(output, 0, output.Length)
                            stream.Close()

                        End If

                    End If

                End If

            Catch ex As Exception

                ' Any exception in routing or writing sets status 500.
                response.StatusCode = 500

            Finally

                ' The response is always closed, whichever branch ran, so the client's request
                ' completes.
                response.Close()

            End Try

        End Sub


    End Class

End Class
