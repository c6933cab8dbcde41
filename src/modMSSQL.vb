' Gives SQL Server access through short-lived connections. Each query helper opens a connection
' from an explicit string, or from My.Settings.ConnectionString when none is passed, runs one
' command, then closes the connection. Failures become sentinel values instead of exceptions.
' Because Main stores the connection string before anything else runs, the defaulted calls depend
' on that step. The connection tests open and close a connection only to report success, while
' SchemaExists and CreateDB go back through ModSQL.
Imports System.Data.SqlClient
Imports System.IO
Module ModMSSQL

    Public gMSSQLConn As SqlConnection

    ''' <summary>
    ''' Clears gMSSQLConn and returns a new open connection, or Nothing if opening fails. The caller
    ''' must close the connection it receives.
    ''' </summary>
    Function globalMSConn() As SqlConnection
        Dim Con As New SqlClient.SqlConnection
        Try
            gMSSQLConn = Nothing
            Con.ConnectionString = My.Settings.ConnectionString
            Con.Open()
            Return Con
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns a configured but unopened connection, which the caller must open and close.
    ''' </summary>
    Function msSQLConn(Optional ByVal conn As String = "") As SqlConnection
        Dim Con As New SqlClient.SqlConnection
        Try
            If conn = "" Then conn = My.Settings.ConnectionString
            Con.ConnectionString = conn
            msSQLConn = Con
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    'Test for the connection to the database:
    Function msDBConnect() As Boolean
        Dim Con As New SqlClient.SqlConnection
        Try
            Con.ConnectionString = My.Settings.ConnectionString
            Con.Open()
            Con.Close()
            Return True
        Catch exc As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns the number of rows affected, or -1 on any error. ExecuteNonQuery also returns -1 for
    ''' statements other than INSERT, UPDATE and DELETE, so -1 alone does not prove a failure.
    ''' </summary>
    Function msSQLExec(ByVal strSQL As String, Optional ByVal conn As String = "") As Long
        Dim Con As New SqlClient.SqlConnection
        Dim icnt As Long

        Try
            If conn = "" Then conn = My.Settings.ConnectionString
            Con.ConnectionString = conn
            Con.Open()

            icnt = New SqlClient.SqlCommand(strSQL, Con).ExecuteNonQuery()
        Catch ex As Exception
            icnt = -1
        End Try
        ' Close does nothing on a connection that never opened, so this line also runs after a
        ' failed Open.
        Con.Close()
        Return icnt

    End Function

    ''' <summary>
    ''' Appends every row of dt to "dbo." plus tablename, matching columns by position because no
    ''' mappings are set. Returns 0 on success and -1 on any error.
    ''' </summary>
    Function msSQLBulkCopy(ByVal tablename As String, ByVal dt As DataTable, Optional ByVal conn As String = "") As Long
        Dim Con As New SqlClient.SqlConnection

        Try
            If conn = "" Then conn = My.Settings.ConnectionString
            Con.ConnectionString = conn
            Con.Open()

            Dim target_tablename = "dbo." & tablename
            Using sqlBulkCopy As SqlClient.SqlBulkCopy = New SqlClient.SqlBulkCopy(Con)
                sqlBulkCopy.DestinationTableName = target_tablename
                sqlBulkCopy.WriteToServer(dt)
            End Using
            msSQLBulkCopy = 0
        Catch ex As Exception
            msSQLBulkCopy = -1
        End Try
        Con.Close()
    End Function
    ''' <summary>
    ''' Submit an SQL command to the database and get a string result
    ''' </summary>
    ''' <param name="strSQL">SQL statement for submission. Shall return a string as result.</param>
    Function msSQLGetStr(ByVal strSQL As String, Optional ByVal conn As String = "") As String
        Dim Con As New SqlClient.SqlConnection
        Dim strResult As String

        Try
            If conn = "" Then conn = My.Settings.ConnectionString
            Con.ConnectionString = conn
            Con.Open()

            ' Convert.ToString yields an empty string both for no rows and for DBNull, so these
            ' cases look the same as an error.
            strResult = Convert.ToString(New SqlClient.SqlCommand(strSQL, Con).ExecuteScalar())
        Catch ex As Exception
            strResult = ""
        End Try
        Con.Close()
        Return strResult
    End Function

    Function msSQLGetInt(ByVal strSQL As String, Optional ByVal conn As String = "") As Integer
        Dim Con As New SqlClient.SqlConnection
        Dim iResult As Integer

        Try
            If conn = "" Then conn = My.Settings.ConnectionString
            Con.ConnectionString = conn
            Con.Open()

            ' No rows give 0, because Convert.ToInt32(Nothing) is 0. A DBNull value throws and is
            ' returned as -1, the same as an error.
            iResult = Convert.ToInt32(New SqlClient.SqlCommand(strSQL, Con).ExecuteScalar())
        Catch ex As Exception
            iResult = -1
        End Try
        Con.Close()
        Return iResult
    End Function

    Function msSQLGetDate(ByVal strSQL As String, Optional ByVal conn As String = "") As Date
        Dim Con As New SqlClient.SqlConnection
        Dim dateResult As Date

        Try
            If conn = "" Then conn = My.Settings.ConnectionString
            Con.ConnectionString = conn
            Con.Open()

            ' No rows, DBNull and errors all end as DateTime.MinValue.
            dateResult = Convert.ToDateTime(New SqlClient.SqlCommand(strSQL, Con).ExecuteScalar())
        Catch ex As Exception
            dateResult = DateTime.MinValue
        End Try
        Con.Close()
        Return dateResult
    End Function
    ''' <summary>
    ''' Only SqlException is caught, and it shows a message box and returns Nothing. Other errors,
    ''' such as a malformed connection string, reach the caller.
    ''' </summary>
    Function msSQLTable(ByVal strSQl As String, Optional ByVal conn As String = "") As DataTable
        Dim Con As New SqlClient.SqlConnection

        Try
            If conn = "" Then conn = My.Settings.ConnectionString
            Con.ConnectionString = conn
            Con.Open()

            Dim da As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(strSQl, Con)
            Dim dtResult As New DataTable()
            da.Fill(dtResult)
            Con.Close()
            Return dtResult
        Catch exc As SqlClient.SqlException
            Con.Close()
            MessageBox.Show(exc.Message)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Runs the same open-and-close check as msDBConnect against the stored connection string.
    ''' </summary>
    Function DBConnect() As Boolean
        Dim Con As New SqlClient.SqlConnection
        Try
            Con.ConnectionString = My.Settings.ConnectionString
            Con.Open()
            Con.Close()
            Return True
        Catch exc As Exception
            Return False
        End Try

    End Function

    Function SchemaExists(ByVal SchemaName As String) As Boolean
        ' Trims the name and doubles single quotes, so a'b is sent as 'a''b'.
        Dim strsql = "SELECT COUNT(SCHEMA_NAME) FROM INFORMATION_SCHEMA.SCHEMATA WHERE SCHEMA_NAME = '" & SchemaName.Trim.Replace("'", "''") & "'"
        Dim count = ModSQL.SQLGetInt(strsql, ModSQL.DBMS.None, "")
        If count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Sub CreateDB()
        ' Reads sqldump.sql from the current working directory and sends its whole text through
        ' ModSQL.SQLExec as a single call.
        ModSQL.SQLExec(File.ReadAllText("sqldump.sql"), ModSQL.DBMS.None, "")
    End Sub

    'Test for the connection to the database with extra string:
    Function msTestDB(ByVal conn As String) As Boolean
        Dim Con As New SqlClient.SqlConnection
        Try
            Con.ConnectionString = conn
            Con.Open()
            Con.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


End Module
