Imports System.Reflection
Imports MySql.Data.MySqlClient

''' <summary>
''' Runs Main's steps on the sample ini (stubs/cqval.ini, copied beside the tests) up to
''' Application.Run, then runs the main form on a thread of its own, as the program does.
''' </summary>
<SetUpFixture>
Public Class ProgramFixture
    Public Shared Form As FormMain

    <OneTimeSetUp>
    Public Sub StartProgram()
        IniFile = Path.Combine(TestContext.CurrentContext.TestDirectory, "cqval.ini")
        GetType(modGlobal).GetMethod("InifileRead", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, Nothing)
        strPW = decodeCipher(strPWCipher, "")
        maindbms = ModSQL.DBMS.MySQL
        Global.cqvalidate.My.MySettings.Default.Item("ConnectionString") = ModSQL.GetDbConn(maindbms, strServer.Trim(), strPort.Trim(), strDB.Trim(), strUser.Trim(), strPW.Trim())
        Assert.IsTrue(ModSQL.DBConnect(maindbms), "database of the sample ini")
        bDatabaseConnect = True
        ModSQL.globalconn(maindbms)

        Dim shown As New ManualResetEvent(False)
        Dim ui As New Thread(Sub()
                                 Form = New FormMain
                                 AddHandler Form.Shown, Sub() shown.Set()
                                 Application.Run(Form)
                             End Sub)
        ui.IsBackground = True
        ui.Start()
        Assert.IsTrue(shown.WaitOne(60000), "main form shown")
    End Sub

    <OneTimeTearDown>
    Public Sub StopProgram()
        OnUi(Sub() Form.Close())
    End Sub

    Public Shared Sub OnUi(action As Action)
        Form.Invoke(action)
    End Sub

    ''' <summary>One value of a saved result, read with the report id as a parameter.</summary>
    Public Shared Function Scalar(sql As String, id As Integer) As Object
        Using conn As MySqlConnection = ModMySQL.mySQLConn()
            conn.Open()
            Dim cmd As New MySqlCommand(sql, conn)
            cmd.Parameters.AddWithValue("@id", id)
            Return cmd.ExecuteScalar()
        End Using
    End Function
End Class
