' Starts the validator application and holds the state shared across the program. Main reads the
' INI file into the public fields, then applies language and culture, decodes the database
' password, and builds and tests the connection string. After that it loads the logos and runs
' FormMain until that form closes. InifileRead must run before anything relies on these fields,
' because they keep their declared defaults until then. The remaining helpers convert Unix seconds
' to .NET ticks, encrypt and decode INI values, probe the validator over TCP, and write the
' scanner reference back to the INI file.
Imports System.IO
Imports System.Globalization
Imports System.Threading

Module modGlobal
    ' Information about command line can be found at:
    ' - https://msdn.microsoft.com/en-us/library/ms683156(v=vs.85).aspx
    ' - https://msdn.microsoft.com/en-us/library/ms687240(v=vs.85).aspx
    Public DebugMsg As Boolean = False
    ''' <summary>
    ''' Chooses which database helpers ModSQL routes to. Main sets it to MySQL unless the INI DBTyp
    ''' value is "1", which selects MSSQL.
    ''' </summary>
    Public maindbms As ModSQL.DBMS
    ''' <summary>
    ''' This is the key used by the one-argument encodeCipher and decodeCipher overloads. Main
    ''' assigns it before any INI value is read.
    ''' </summary>
    Public password As String = ""
    ''' <summary>
    ''' Millimetres per inch.
    ''' </summary>
    Public Const inch = 25.4
    'paths,credentials and settings from inifile:
    Public IniFile, strDBTyp, strServer, strPort, strUser, strPWCipher, strPW, strDB, strScannerIP, strScannerPort, strCommandPort As String
    Public bScannerConnect As Boolean = False
    Public bDatabaseConnect As Boolean = False
    Public ShowScanImage As Boolean = False
    Public bPerformance As Boolean = False
    Public ColorConnect As System.Drawing.Color = Color.ForestGreen
    Public ColorDisconnect As System.Drawing.Color = Color.OrangeRed
    ''' <summary>
    ''' strSuffix is "_en" only when strLang is exactly "en"; any other value, such as "EN" or
    ''' "en-US", leaves it empty.
    ''' </summary>
    Public strReportPath, strScanPath, strScanImage, strLang, strCulture, strPagesize, strSuffix, strHost, strPID, strLogin As String

    ''' <summary>
    ''' Main creates this from the INI Culture value after loadLang has already applied that culture
    ''' to the thread.
    ''' </summary>
    Public ci As CultureInfo
    Public bDemo As Boolean
    Public ScanImageSave As Boolean = False
    Public AppRestart As Boolean = False
    Public AppLogo As Image = Nothing
    Public AppLogoPrint As Image = Nothing

    Private ltimer As System.Threading.Timer

    ''' <summary>
    ''' These intervals are read from the INI Application section. A failed integer read stops
    ''' InifileRead, so the intervals after it stay at 0.
    ''' </summary>
    Public IdleTimeout, SyncTimeout, ConnTimeout, ProcessTimeout As Integer
    Public IdleTime As Date
    ''' <summary>
    ''' These timestamps start when the module loads. TestConnect resets ConnTime on every probe.
    ''' </summary>
    Public SyncTime As Date = Now
    Public ConnTime As Date = Now
    Public ProcessTime As Date = Now
    Public defaultDevice As Integer = 2
    ''' <summary>
    ''' This placeholder survives only if InifileRead stops before it reaches the Reference key.
    ''' Otherwise a missing key replaces it with an empty string.
    ''' </summary>
    Public ScannerReference As String = "<Empty>"
    Public logined As Boolean = False
    Public userid As Integer
    Public isadmin As Boolean
    Public actDate As Boolean
    Public DeviceCount As Integer
    Public MaxId As Integer = 0

    Public frmStartup As Form

    Public Sub Main(ByVal commandLineArgs As String())
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        ' handle unhandled exceptions
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf MyExceptionHandler

        'Config values:
        IniFile = Application.StartupPath + "\cqval.ini"

        'overwrite password for current version 12.11.2024
        'update every version for the next user manual
        password = "<INI_PASSWORD>"     'Password for IniFile

        'if there is no inifile abort here
        If Not File.Exists(IniFile) Then
            ' Without the INI file nothing can be configured, so Main shows an error and returns
            ' without opening any form.
            ErrorMessage(My.Resources.ErrorTxt.IniFileOpen + System.Environment.NewLine + IniFile, My.Resources.ErrorTxt.CQMASInit)
            Exit Sub
        End If
        'read settings:
        InifileRead()
        strSuffix = ""
        If strLang = "en" Then strSuffix = "_en"
        ' Sets the thread UI culture from strLang and the formatting culture from strCulture. An
        ' unknown culture name throws here, and the exception reaches MyExceptionHandler.
        loadLang(strLang, strCulture)
        'Load message language:
        ci = New CultureInfo(strCulture)
        'Database password is encoded in the inifile:
        strPW = decodeCipher(strPWCipher, "")
        ' CreateDirectory also creates any missing parent folders. A relative path is resolved
        ' against the working directory.
        If Not Directory.Exists(strReportPath) Then Directory.CreateDirectory(strReportPath)
        bDemo = False
        maindbms = ModSQL.DBMS.MySQL
        ' InifileRead maps any DBTyp other than "0" or "1" to "0", so this is a strict two-way
        ' choice.
        If strDBTyp = "1" Then maindbms = ModSQL.DBMS.MSSQL

        ' The connection string is first built with an empty database argument. Only after
        ' ModSQL.DBConnect returns True is it rebuilt with strDB and bDatabaseConnect set.
        My.Settings.Item("ConnectionString") = ModSQL.GetDbConn(maindbms, strServer.Trim(), strPort.Trim(), "", strUser.Trim(), strPW.Trim())


        If ModSQL.DBConnect(maindbms) Then
            My.Settings.Item("ConnectionString") = ModSQL.GetDbConn(maindbms, strServer.Trim(), strPort.Trim(), strDB.Trim(), strUser.Trim(), strPW.Trim())
            bDatabaseConnect = True
        Else
            ' A failed test ends Main before any form opens, so bDatabaseConnect is True whenever
            ' FormMain starts.
            MsgBox(My.Resources.Resources.SystemDBNoConnect, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, My.Resources.Resources.NoConnect)
            Exit Sub
        End If

        ModSQL.globalconn(maindbms)

        ' Load the Application logo for starting form
        Try
            ' Check the logo file. Load and display or load dashboard_logo.
            Dim isLogoExists = File.Exists(Application.StartupPath + "\business_logo.png")
            ' If business_logo.png exists, it is used on screen and also for print when
            ' business_print.png is absent. Without it, the white dashboard logo is shown and the
            ' standard dashboard logo is printed.
            If isLogoExists Then
                AppLogo = Image.FromFile(Application.StartupPath + "\business_logo.png")
            Else
                AppLogo = My.Resources.dashboard_logo_white
            End If

            ' Check the print logo file. Load and display or load dashboard_logo.
            If File.Exists(Application.StartupPath + "\business_print.png") Then
                AppLogoPrint = Image.FromFile(Application.StartupPath + "\business_print.png")
            Else
                If isLogoExists Then AppLogoPrint = AppLogo Else AppLogoPrint = My.Resources.dashboard_logo
            End If
        Catch ex As Exception
            ' A load error is only written to the console and startup continues, so any logo not
            ' yet assigned stays Nothing.
            Console.WriteLine("Logo: " & ex.Message)
        End Try


        frmStartup = New FormMain
        ' Application.Run blocks until the main form closes. Settings are saved only after that,
        ' so an earlier crash skips the save.
        Application.Run(frmStartup)

        My.Settings.Save()
    End Sub


    ''' <summary>
    ''' The keys are read in a fixed nesting. The string overload of IniRead always returns True, so
    ''' only the integer keys Idle, Synchronize, Connection and Process can stop the chain. Each
    ''' such failure shows an error and skips every key after it, and Main carries on with those
    ''' fields left at their defaults.
    ''' </summary>
    Private Sub InifileRead()
        Dim ivalue As Integer

        If IniRead("Application", "Language", IniFile, strLang) Then
            If IniRead("Application", "Culture", IniFile, strCulture) Then
                If IniRead("Application", "PageSize", IniFile, strPagesize) Then
                    strDBTyp = INI_Read("Database", "DBTyp", IniFile).Trim()
                    ' Any other value, including an empty string from a missing key, falls back to
                    ' "0", which means MySQL.
                    If strDBTyp <> "0" And strDBTyp <> "1" Then strDBTyp = "0"

                    If IniRead("Database", "Server", IniFile, strServer) Then
                        If IniRead("Database", "Port", IniFile, strPort) Then
                            If IniRead("Database", "User", IniFile, strUser) Then
                                If IniRead("Database", "Password", IniFile, strPWCipher) Then
                                    If IniRead("Database", "Database", IniFile, strDB) Then

                                        If IniRead("Validator", "ValidatorIP", IniFile, strScannerIP) Then
                                            If IniRead("Validator", "ValidatorPort", IniFile, strScannerPort) Then

                                                ivalue = 0
                                                ' The Else belongs to the inner If. An unparsable
                                                ' value shows an error and leaves the flag
                                                ' unchanged, while a parsed value other than 1, such
                                                ' as 2, clears it. ivalue is reused by both reads.
                                                If IniRead("Application", "Performance", IniFile, ivalue) Then If ivalue = 1 Then bPerformance = True Else bPerformance = False
                                                If IniRead("Application", "ShowImage", IniFile, ivalue) Then If ivalue = 1 Then ShowScanImage = True Else ShowScanImage = False

                                                ' Login is read directly rather than through
                                                ' IniRead, so it cannot stop the chain. A missing
                                                ' key gives an empty string.
                                                strLogin = INI_Read("Application", "Login", IniFile)

                                                If IniRead("Application", "Reports", IniFile, strReportPath) Then
                                                    If IniRead("Application", "Idle", IniFile, IdleTimeout) Then
                                                        If IniRead("Application", "Synchronize", IniFile, SyncTimeout) Then
                                                            If IniRead("Application", "Connection", IniFile, ConnTimeout) Then
                                                                If IniRead("Application", "Process", IniFile, ProcessTimeout) Then
                                                                    IniRead("Application", "Reference", IniFile, ScannerReference)
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If ' Scanner ok
                                    End If ' DB ok
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Sub ErrorMessage(ByVal ErrMsg As String, ByVal ErrTitle As String)
        MessageBox.Show(ErrMsg, ErrTitle)
    End Sub
    Private Sub dashboard_UIThreadException(sender As Object, t As ThreadExceptionEventArgs)
        Try
            File.WriteAllText("st" + Now.ToString("yyyyMMdd_HHmmss") + ".txt", t.Exception.StackTrace)
        Catch
            Try
                MessageBox.Show("Fatal Windows Forms Error", "Fatal Windows Forms Error", MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Stop)
            Finally
                Application.[Exit]()
            End Try
        End Try
        ' Exit the program
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Main registers this handler for exceptions that no other handler catches. It writes the
    ''' message and stack trace to a file named "st" plus the local time as yyyyMMdd_HHmmss plus
    ''' ".txt", in the current working directory.
    ''' </summary>
    Private Sub MyExceptionHandler(sender As Object, e As UnhandledExceptionEventArgs)
        Try
            Dim ex As Exception = e.ExceptionObject

            ' Write error details to file with ending date and time
            Dim errorText As String = "An application error occurred. Please contact the adminstrator with the following information:" & vbLf & vbLf
            errorText &= ex.Message & vbLf & vbLf & "Stack Trace:" & vbLf & ex.StackTrace
            File.WriteAllText("st" + Now.ToString("yyyyMMdd_HHmmss") + ".txt", errorText)
        Catch ex As Exception
            Try
            Finally
                Application.[Exit]()
            End Try
        End Try
    End Sub

    Private Function ShowThreadExceptionDialog(ByVal title As String, ByVal e As Exception) As DialogResult
        Dim errorText As String = "An application error occurred. Please contact the adminstrator with the following information:" & vbLf & vbLf
        errorText &= e.Message & vbLf & vbLf & "Stack Trace:" & vbLf & e.StackTrace
        Return MessageBox.Show(errorText, title, MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Stop)
    End Function
    Public Function LicenseCheck() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Treats ticks as whole seconds since the epoch parsed from the literal and multiplies by
    ''' 10,000,000, because a .NET tick is 100 ns. For example, 86,400 gives the epoch's ticks plus
    ''' 864,000,000,000.
    ''' </summary>
    Public Function UnixTicksToDotNetTicks(ByVal ticks As Long) As Long
        Return DateTime.Parse("01/01/1970 00:00:00").Ticks + (ticks * 10000000)
    End Function

    Public Function DotNetTicksToUnixTicks(ByVal ticks As Long) As Long
        ' This is the inverse of UnixTicksToDotNetTicks. Int rounds down, so 15,000,000 ticks
        ' after the epoch give 1 second and 15,000,000 ticks before it give -2.
        Return Int((ticks - DateTime.Parse("01/01/1970 00:00:00").Ticks) / 10000000)
    End Function

    Public Sub dbgprint(ByVal text As String)
        If DebugMsg Then
        End If
    End Sub

    ''' <summary>
    ''' Keeps the last Length characters, so Right("ABCDE", 3) is "CDE". A shorter string comes back
    ''' whole, and Nothing or an empty string gives an empty string.
    ''' </summary>
    Public Function Right(ByVal Value As String, ByVal Length As Integer) As String
        If (String.IsNullOrEmpty(Value)) Then
            Return String.Empty
        ElseIf Value.Length <= Length Then
            Return Value
        Else
            Return Value.Substring(Value.Length - Length)
        End If
    End Function

    Public Function ReplaceNewline(ByVal x As String) As String
        ' Makes line breaks visible, so "a" & vbCrLf & "b" becomes "a<CR><LF>b". Passing Nothing
        ' throws a NullReferenceException.
        Return x.Replace(vbCrLf, "<CR><LF>").Replace(vbLf, "<LF>").Replace(vbCr, "<CR>")
    End Function

    Public Function decodeCipher(ByVal cipherText As String) As String
        Return decodeCipher(cipherText, password)
    End Function
    ''' <summary>
    ''' Only a CryptographicException is turned into an empty string, so a wrong key or damaged
    ''' cipher text reads as empty. Other exception types reach the caller.
    ''' </summary>
    Public Function decodeCipher(ByVal cipherText As String, password As String) As String
        Dim plainText As String
        Dim crypt As simple3des

        crypt = New simple3des(password)
        Try
            plainText = crypt.DecryptData(cipherText)
        Catch ex As Security.Cryptography.CryptographicException
            plainText = ""
        End Try
        Return plainText
    End Function

    Public Function encodeCipher(ByVal plainText As String) As String
        Return encodeCipher(plainText, password)
    End Function

    ''' <summary>
    ''' There is no exception handling here, so errors from simple3des reach the caller. The result
    ''' is meant to be read back with decodeCipher under the same key.
    ''' </summary>
    Public Function encodeCipher(ByVal plainText As String, password As String) As String
        Dim crypt As New simple3des(password)
        Return crypt.EncryptData(plainText)
    End Function

    'test the validator connection; the next test waits ConnTimeout seconds from now
    Public Function TestConnect(ByVal ip As String, ByVal port As String) As Boolean
        ' ConnTime is set before the attempt, so failed probes also restart the interval.
        ConnTime = Now
        Try
            Using client As New System.Net.Sockets.TcpClient()
                ' A port that does not parse as an integer throws inside the Try and reads as not
                ' connected, just like a refused connect.
                client.Connect(ip, Integer.Parse(port.Trim))
                Return client.Connected
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

    'send one command on the validator's command port and return its reply line ("" when none comes)
    Public Function ScannerCommand(ByVal cmd As String) As String
        Try
            Using client As New System.Net.Sockets.TcpClient()
                ' Connects to the ValidatorIP and ValidatorPort values read from the INI file.
                client.Connect(strScannerIP, Integer.Parse(strScannerPort.Trim))
                client.ReceiveTimeout = 2000
                ' The command is sent as ASCII exactly as given, so any line terminator the device
                ' needs must already be part of cmd.
                Dim buffer As Byte() = System.Text.Encoding.ASCII.GetBytes(cmd)
                client.GetStream().Write(buffer, 0, buffer.Length)
                ' ReadLine waits for CR or LF. If nothing arrives within the 2000 ms receive
                ' timeout, the read throws and the function returns an empty string, just as it
                ' does when the peer closes without sending.
                Dim reply As String = New StreamReader(client.GetStream(), System.Text.Encoding.ASCII).ReadLine()
                If reply Is Nothing Then Return ""
                Return reply
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function

    'save Reference to Ini-File
    Public Sub SaveReference(ByVal RefTxt As String)

        ' Updates both the in-memory value and the INI Reference key, so the next start reads it
        ' back.
        ScannerReference = RefTxt
        INI_Write("Application", "Reference", ScannerReference, IniFile)

    End Sub
End Module
