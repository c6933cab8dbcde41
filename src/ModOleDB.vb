' Provides OLE DB counterparts of the MySQL helpers. Each function opens its own OleDbConnection
' from the given string or the settings string, runs one command and closes the connection. Errors
' are written to the console, or shown in a message box for tables, and turned into sentinel
' results. SchemaExists, CreateDB and TestTable instead call SQLGetInt and SQLExec with DBMS.None
' and query information_schema.
Option Explicit On

Imports System.Data.OleDb

Module ModOleDB

	'	'''''''''''''''''''''
	'	Ole Windows DB Functions
	'	'''''''''''''''''''''

	Public Function msSQLConn(Optional conn As String = "") As OleDbConnection
		Dim msConn As OleDbConnection = New OleDbConnection

		Try

			If conn = "" Then conn = My.Settings.ConnectionString
			msConn.ConnectionString = conn

			msSQLConn = msConn

		Catch ex As Exception
			Console.WriteLine("Exec " & ex.Message)
			msSQLConn = Nothing
		End Try
	End Function


	Public Function msSQLExec(strSQL As String, Optional conn As String = "") As Long
		Dim msConn As OleDbConnection = New OleDbConnection

		Try

			If conn = "" Then conn = My.Settings.ConnectionString
			msConn.ConnectionString = conn
			msConn.Open()

			Dim msCmd As New OleDbCommand(strSQL, msConn)
			msSQLExec = msCmd.ExecuteNonQuery()

		Catch ex As Exception
			msSQLExec = -1
			Console.WriteLine(ex.Message)
		End Try
		' Close sits after the Try, so it runs on both the success and the failure path; closing a
		' connection that never opened does nothing.
		msConn.Close()
	End Function

	Public Function msSQLGetStr(strSQL As String, Optional conn As String = "") As String
		Dim msConn As OleDbConnection = New OleDbConnection

		Try

			If conn = "" Then conn = My.Settings.ConnectionString
			msConn.ConnectionString = conn
			msConn.Open()

			Dim msCmd As New OleDbCommand(strSQL, msConn)
			msSQLGetStr = Convert.ToString(msCmd.ExecuteScalar())

		Catch ex As Exception
			Console.WriteLine(ex.Message)
			msSQLGetStr = ""
		End Try
		msConn.Close()
	End Function

	Public Function msSQLGetInt(strSQL As String, Optional conn As String = "") As Integer
		Dim msConn As OleDbConnection = New OleDbConnection

		Try

			If conn = "" Then conn = My.Settings.ConnectionString
			msConn.ConnectionString = conn
			msConn.Open()

			Dim msCmd As New OleDbCommand(strSQL, msConn)
			' Convert.ToInt32(Nothing) returns 0, so a query with no row gives 0 here, unlike
			' mySQLGetInt, which gives -1; a NULL column arrives as DBNull, which throws and gives
			' -1.
			msSQLGetInt = Convert.ToInt32(msCmd.ExecuteScalar())

		Catch ex As Exception
			Console.WriteLine(ex.Message)
			msSQLGetInt = -1
		End Try
		msConn.Close()
	End Function

	Public Function msSQLGetDate(strSQL As String, Optional conn As String = "") As Date
		Dim msConn As OleDbConnection = New OleDbConnection

		Try

			If conn = "" Then conn = My.Settings.ConnectionString
			msConn.ConnectionString = conn
			msConn.Open()

			Dim msCmd As New OleDbCommand(strSQL, msConn)
			msSQLGetDate = Convert.ToDateTime(msCmd.ExecuteScalar())

		Catch ex As Exception
			Console.WriteLine(ex.Message)
			msSQLGetDate = Nothing
		End Try
		msConn.Close()
	End Function

	Public Function msSQLTable(strSQl As String, Optional conn As String = "") As Data.DataTable
		Dim msConn As OleDbConnection = New OleDbConnection
		Try
			If conn = "" Then conn = My.Settings.ConnectionString
			msConn.ConnectionString = conn
			msConn.Open()

			Dim msDA As New OleDbDataAdapter(strSQl, msConn)
			Dim msTable As New Data.DataTable

			msDA.Fill(msTable)
			msConn.Close()
			msSQLTable = msTable
		Catch ex As OleDbException
			msConn.Close()
			' Only OleDbException is caught and shown to the user; any other exception reaches the
			' caller.
			MessageBox.Show(ex.Message)
			msSQLTable = Nothing
		End Try
	End Function

	Public Function DBConnect() As Boolean
		Dim msConn As OleDbConnection = New OleDbConnection

		Try
			msConn.ConnectionString = My.Settings.ConnectionString
			msConn.Open()
			msConn.Close()
			DBConnect = True
		Catch ex As Exception
			Console.WriteLine(ex.Message)
			DBConnect = False
		End Try
	End Function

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
		' Reads all of sqldump.sql from the working directory and sends it as one command text; a
		' missing file throws to the caller.
		SQLExec(IO.File.ReadAllText("sqldump.sql"), DBMS.None, "")
	End Sub

	Public Function msTestDB(conn As String) As Boolean
		Dim msConn As OleDbConnection = New OleDbConnection

		Try
			msConn.ConnectionString = conn
			msConn.Open()
			msConn.Close()
			msTestDB = True
		Catch ex As Exception
			msTestDB = False
		End Try
	End Function

	Public Function TestTable(schema As String, table As String) As Boolean
		' Gives True only when the count is exactly 1; both names have their quotes doubled but,
		' unlike SchemaExists, are not trimmed.
		If SQLGetInt("SELECT count(TABLE_NAME) FROM information_schema.tables WHERE table_schema = '" _
					 & schema.Replace("'", "''") & "' AND table_name = '" & table.Replace("'", "''") & "'", DBMS.None, "") = 1 Then
			TestTable = True
		Else
			TestTable = False
		End If

	End Function
End Module
