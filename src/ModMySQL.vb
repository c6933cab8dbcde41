' Wraps MySQL Connector/NET access in helpers that run a SQL string and return a row count, a
' scalar, a date or a DataTable, and that write image blobs. Most helpers get a connection from
' GetMySQLConn and pass it to ReleaseMySQLConn in a Finally block, so the shared gMySQLConn stays
' open while per-call connections are closed. Failures are caught and turned into sentinel results
' such as -1, an empty string or Nothing, so callers see no exceptions from them. An empty
' connection string falls back to My.Settings.ConnectionString.
Option Explicit On

Imports MySql.Data.MySqlClient

Module ModMySQL

    ''' <summary>
    ''' Shared connection that GetMySQLConn reuses when no explicit connection string is given;
    ''' while it is Nothing, every helper call opens and closes its own connection.
    ''' </summary>
    Public gMySQLConn As MySqlConnection

    '	'''''''''''''''''''''
    '	MySQL DB Functions
    '	'''''''''''''''''''''


    Public Function globalMyConn() As MySqlConnection
        Dim MyConn As MySqlConnection = New MySqlConnection

        Try
            ' Clearing the shared field means later helper calls open their own connections; the
            ' connection returned here is not stored in gMySQLConn by this function.
            gMySQLConn = Nothing
            MyConn.ConnectionString = My.Settings.ConnectionString
            MyConn.Open()
            globalMyConn = MyConn
        Catch ex As Exception
            globalMyConn = Nothing
        End Try
    End Function

    Public Function mySQLConn(Optional conn As String = "") As MySqlConnection
        ' Builds a connection but does not open it, so the caller must call Open; an empty conn
        ' falls back to the settings string.
        Dim MyConn As MySqlConnection = New MySqlConnection

        Try
            If conn = "" Then conn = My.Settings.ConnectionString
            MyConn.ConnectionString = conn
            mySQLConn = MyConn
        Catch ex As Exception
            mySQLConn = Nothing
        End Try
    End Function


    Public Function GetMySQLConn(conn As String) As MySqlConnection
        Try
            Dim sqlConn As MySqlConnection
            ' The shared connection is reused only when conn is empty and gMySQLConn is set. An
            ' explicit connection string always opens a new connection, which ReleaseMySQLConn closes.
            If gMySQLConn IsNot Nothing And conn = "" Then
                sqlConn = gMySQLConn
            Else
                If conn = "" Then conn = My.Settings.ConnectionString
                sqlConn = New MySqlConnection
                sqlConn.ConnectionString = conn
                ' Opening here sends a bad string or an unreachable server to the Catch, so
                ' callers get Nothing; their MySqlCommand then fails on execute and they return
                ' their own sentinel value.
                sqlConn.Open()
            End If
            Return sqlConn
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Closes a connection that GetMySQLConn opened for one call; the shared one stays open.
    ''' </summary>
    Private Sub ReleaseMySQLConn(sqlConn As MySqlConnection)
        ' The ?. guard covers the Nothing that GetMySQLConn returns on failure, because this runs
        ' from Finally blocks even when no connection was obtained.
        If sqlConn IsNot gMySQLConn Then sqlConn?.Close()
    End Sub

    Public Function mySQLExec(strSQL As String, Optional conn As String = "") As Long
        Dim MySqlConn As MySqlConnection = Nothing
        Try
            MySqlConn = GetMySQLConn(conn)
            Dim MyCmd As New MySqlCommand(strSQL, MySqlConn)
            ' Returns the number of affected rows; any failure, including a Nothing connection,
            ' gives -1.
            mySQLExec = MyCmd.ExecuteNonQuery()
        Catch ex As Exception
            mySQLExec = -1
        Finally
            ReleaseMySQLConn(MySqlConn)
        End Try
    End Function

    Public Function mySQLGetStr(strSQL As String, Optional conn As String = "") As String
        Dim MySqlConn As MySqlConnection = Nothing
        Try
            MySqlConn = GetMySQLConn(conn)

            Dim MyCmd As New MySqlCommand(strSQL, MySqlConn)
            ' Convert.ToString turns both Nothing (no row) and DBNull (a NULL column) into an
            ' empty string, so an empty result and a failure look the same.
            mySQLGetStr = Convert.ToString(MyCmd.ExecuteScalar())
        Catch ex As Exception
            mySQLGetStr = ""
        Finally
            ReleaseMySQLConn(MySqlConn)
        End Try
    End Function

    Public Function mySQLGetInt(strSQL As String, Optional conn As String = "") As Integer
        Dim MySqlConn As MySqlConnection = Nothing
        Try
            MySqlConn = GetMySQLConn(conn)
            Dim MyCmd As New MySqlCommand(strSQL, MySqlConn)
            Dim result = MyCmd.ExecuteScalar()
            ' ExecuteScalar gives Nothing when the query returns no row, and throwing sends that
            ' case to -1; a NULL column arrives as DBNull, which Convert.ToInt32 rejects, so it
            ' also gives -1.
            If result Is Nothing Then Throw New Exception("No record found")
            mySQLGetInt = Convert.ToInt32(result)
        Catch ex As Exception
            mySQLGetInt = -1
        Finally
            ReleaseMySQLConn(MySqlConn)
        End Try
    End Function

    Public Function mySQLGetDate(strSQL As String, Optional conn As String = "") As Date
        Dim MySqlConn As MySqlConnection = Nothing
        Try
            MySqlConn = GetMySQLConn(conn)
            Dim MyCmd As New MySqlCommand(strSQL, MySqlConn)
            ' Convert.ToDateTime(Nothing) gives Date.MinValue, and the Catch assigns Nothing,
            ' which for a Date is the same 1/1/0001 value, so no row and a failure both read as
            ' that date.
            mySQLGetDate = Convert.ToDateTime(MyCmd.ExecuteScalar())
        Catch ex As Exception
            mySQLGetDate = Nothing
        Finally
            ReleaseMySQLConn(MySqlConn)
        End Try
    End Function

    Public Function mySQLTable(strSQl As String, Optional conn As String = "") As Data.DataTable
        ' Opens its own connection instead of calling GetMySQLConn, so gMySQLConn is never used
        ' here; only MySqlException is caught, and any other exception reaches the caller.
        Dim MyConn As MySqlConnection = New MySqlConnection
        Try
            If conn = "" Then conn = My.Settings.ConnectionString
            MyConn.ConnectionString = conn
            MyConn.Open()

            Dim MyDA As New MySqlDataAdapter(strSQl, MyConn)
            Dim myTable As New Data.DataTable

            MyDA.Fill(myTable)
            ' The table is filled before the connection closes, and its rows stay usable
            ' afterwards because the DataTable holds them in memory.
            MyConn.Close()
            mySQLTable = myTable
        Catch ex As MySqlException
            MyConn.Close()
            mySQLTable = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Checks the settings connection string by opening and closing a connection; the result is
    ''' True only if Open succeeds.
    ''' </summary>
    Public Function myDBConnect() As Boolean
        Dim MyConn As MySqlConnection = New MySqlConnection
        Try
            MyConn.ConnectionString = My.Settings.ConnectionString
            MyConn.Open()
            MyConn.Close()
            myDBConnect = True
        Catch ex As Exception
            myDBConnect = False
        End Try
    End Function

    ''' <summary>
    ''' Counts matching rows in INFORMATION_SCHEMA.SCHEMATA through SQLGetInt, with the name trimmed
    ''' and single quotes doubled so it stays inside the literal: o'db becomes 'o''db'. Any count
    ''' above zero gives True.
    ''' </summary>
    Public Function SchemaExists(SchemaName As String) As Boolean
        ' The below is compatible with MySQL only
        ' For compatibility with other RDBMS a stored proc may be created on each DB
        ' containing SQL code that corresponds to the below SQL for each DB type
        ' See file sp_dbexists.sql supplied with this software. Requires Stored Procedures to be enabled in CommonModule.vb

        If SQLGetInt("SELECT COUNT(SCHEMA_NAME) FROM INFORMATION_SCHEMA.SCHEMATA WHERE SCHEMA_NAME = '" _
                     & SchemaName.Trim.Replace("'", "''") & "'", DBMS.None, "") > 0 Then
            SchemaExists = True
        Else
            SchemaExists = False
        End If

    End Function

    Public Sub CreateDB()
        ' Starts dbcreate.bat and returns at once, without waiting for the batch file to finish.
        Process.Start("dbcreate.bat")
    End Sub

    ''' <summary>
    ''' Same open-and-close check as myDBConnect, but uses the string the caller supplies.
    ''' </summary>
    Public Function myTestDB(conn As String) As Boolean
        Dim MyConn As MySqlConnection = New MySqlConnection

        Try
            MyConn.ConnectionString = conn
            MyConn.Open()
            MyConn.Close()
            myTestDB = True
        Catch ex As Exception
            myTestDB = False
        End Try
    End Function

    Public Function SaveDeviceImage(DevId As Integer, DevImage As String) As Integer
        ' Open file DevImage for binary input
        ' Store contents in variable DeviceImage

        Dim DeviceImage() As Byte
        Using mstream As New System.IO.MemoryStream()
            ' The file is read outside the Try, so a missing or locked file throws to the caller
            ' instead of giving -1; a length above Integer.MaxValue fails the CType conversion.
            Using fstream As New System.IO.FileStream(DevImage, IO.FileMode.Open, IO.FileAccess.Read)
                DeviceImage = New [Byte](CType(fstream.Length, Integer) - 1) {}
                fstream.Read(DeviceImage, 0, CType(fstream.Length, Integer))
                mstream.Write(DeviceImage, 0, CType(fstream.Length, Integer))
            End Using
        End Using
        Dim mySQL As String
        mySQL = "UPDATE devicetyp SET icon = @ICON "
        ' DevId is an Integer, so only digits and a possible minus sign enter the SQL text; the
        ' image bytes are bound through the @ICON MediumBlob parameter.
        mySQL = mySQL & "WHERE id = " & DevId.ToString

        Dim MySqlConn As MySqlConnection = Nothing
        Try
            MySqlConn = GetMySQLConn("")

            Dim MyCmd As New MySqlCommand(mySQL, MySqlConn)
            Dim BlobParam As New MySqlParameter("@ICON", MySqlDbType.MediumBlob)
            BlobParam.Value = DeviceImage
            MyCmd.Parameters.Add(BlobParam)
            ' Returns the number of rows updated: 0 when no devicetyp row has that id, and -1 on a
            ' database failure.
            SaveDeviceImage = MyCmd.ExecuteNonQuery()
        Catch ex As Exception
            SaveDeviceImage = -1
        Finally
            ReleaseMySQLConn(MySqlConn)
        End Try


    End Function

    Public Function UpdateThumbnail(DeviceId As Integer, RepID As Integer, Thumbnail As Image) As Integer
        Dim DR As DataRow
        DR = GetDeviceRow(DeviceId)
        Dim DeviceImage() As Byte
        Using mstream As New System.IO.MemoryStream()
            ' Encodes the image as PNG in memory; ToArray copies the bytes out before the stream
            ' is disposed.
            Thumbnail.Save(mstream, Drawing.Imaging.ImageFormat.Png)
            DeviceImage = mstream.ToArray
        End Using
        Dim mySQL As String
        mySQL = "UPDATE Reports SET Thumbnail = @ICON "
        mySQL = mySQL & "WHERE ReportID = " & RepID.ToString

        Dim MySqlConn As MySqlConnection = Nothing
        Try
            MySqlConn = GetMySQLConn("")

            Dim MyCmd As New MySqlCommand(mySQL, MySqlConn)
            Dim BlobParam As New MySqlParameter("@ICON", MySqlDbType.MediumBlob)
            BlobParam.Value = DeviceImage
            MyCmd.Parameters.Add(BlobParam)
            ' Uses the same blob-parameter pattern as SaveDeviceImage, with the Reports row chosen
            ' by RepID.
            UpdateThumbnail = MyCmd.ExecuteNonQuery()
        Catch ex As Exception
            UpdateThumbnail = -1
        Finally
            ReleaseMySQLConn(MySqlConn)
        End Try


    End Function

End Module
