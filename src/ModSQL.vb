Imports System.Globalization
Imports System.IO

Module ModSQL
    Public dtDevices As DataTable
    Public dtusers As DataTable
    Public dtlicenses As DataTable
    Public dtExport As DataTable
    Public ReportMin As Integer
    Public ReportMax As Integer
    Public ReportMinDate As Date
    Public ReportMaxDate As Date
    ''' <summary>
    ''' LoadDevices sets a device row's active column to 1 only when its id is in this list.
    ''' </summary>
    Public ReportDevices As New List(Of Int32)
    Public ProcessDevices As New List(Of Int32)
    Public DbMinDate As Date
    Public DevicesSyncing As Boolean = False
    ''' <summary>
    ''' VB array bounds are inclusive, so each array has 21 slots, and the two arrays are paired by
    ''' index.
    ''' </summary>
    Public ReportsOrder(20) As SortOrder
    Public ReportsOrderField(20) As String
    ''' <summary>
    ''' None is a sentinel that makes every dispatcher below use maindbms. GetDbConn compares the
    ''' integer dbms column of a device against these numeric values, so the numbers must stay as
    ''' they are.
    ''' </summary>
    Enum DBMS
        None = -1
        MySQL = 0
        MSSQL = 1
        OLEDB = 2
        ODBC = 3
    End Enum
    ''' <summary>
    ''' Builds one batch of two statements: a Reports row and a single multi-row ReportData insert
    ''' of thirteen parameter tuples. The batch goes to the main back end in one SQLExec call, so
    ''' that back end must accept several statements in one command.
    ''' </summary>
    Public Sub SaveMessage(data As ValidateData)
        Dim SQL As String = "INSERT INTO Reports "
        SQL &= "(ReportID, LclTime, Reference, OverallGrade, DecodedText) VALUES "
        SQL &= "(" & data.id.ToString & ", "
        If maindbms = DBMS.MSSQL Then
            ' On MSSQL, Convert style 20 reads the yyyy-mm-dd hh:mi:ss text. Other back ends get
            ' the same text as a plain quoted literal.
            SQL &= "Convert(DateTime, '" + Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) + "', 20), "
        Else
            SQL &= "'" + Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) + "', "
        End If
        ' For example, O'B\x becomes 'O''B\\x'.
        SQL &= "'" & data.reference.ToString().Replace("\", "\\").Replace("'", "''") & "', "
        SQL &= "'" & Replace(Replace(data.grade, "\", "\\"), "'", "''") & "', "
        SQL &= "'" & data.dec.ToString().Replace("\", "\\").Replace("'", "''") & "' ); "
        SQL &= "INSERT INTO ReportData "
        SQL &= "(ReportID, ParameterName, Category, Sequence, ParameterValue) VALUES  "
        ' Category and Sequence are fixed codes for each parameter: 0 for the overall grade, 3 for
        ' the verification parameters and 4 for the OCR rows. Every tuple except the last is
        ' followed by a comma.
        SQL &= ReportDataSQL(data.id, "Overall grade", 0, 1, data.grade) & ", " & Environment.NewLine
        SQL &= ReportDataSQL(data.id, "Decoded text", 3, 5, data.dec) & ", " & Environment.NewLine
        SQL &= ReportDataSQL(data.id, "Contrast", 3, 8, StringGradePercent(data.SymbolContrast, data.SymbolContrastP)) & ", " & Environment.NewLine
        SQL &= ReportDataSQL(data.id, "Modulation", 3, 9, data.Modulation) & ", " & Environment.NewLine
        SQL &= ReportDataSQL(data.id, "Reflectance margin", 3, 10, data.ReflectanceMargin) & ", " & Environment.NewLine
        SQL &= ReportDataSQL(data.id, "Fixed pattern damage", 3, 14, data.FixedPatternDamage) & ", " & Environment.NewLine
        SQL &= ReportDataSQL(data.id, "Axial nonuniformity", 3, 11, StringGradePercent(data.AxialNonuniformity, data.AxialNonuniformityP)) & ", " & Environment.NewLine
        SQL &= ReportDataSQL(data.id, "Grid nonuniformity", 3, 12, StringGradePercent(data.GridNonuniformity, data.GridNonuniformityP)) & ", " & Environment.NewLine
        SQL &= ReportDataSQL(data.id, "Unused EC", 3, 13, StringGradePercent(data.UnusedErrorCorrection, data.UnusedErrorCorrectionP)) & ", " & Environment.NewLine
        SQL &= ReportDataSQL(data.id, "Rmin", 3, 34, data.Rmin) & ", " & Environment.NewLine
        SQL &= ReportDataSQL(data.id, "Rmax", 3, 35, data.Rmax) & ", " & Environment.NewLine
        SQL &= ReportDataSQL(data.id, "OCR text", 4, 1, data.OCRText) & ", " & Environment.NewLine
        ' The last tuple ends with a semicolon, which closes the VALUES list.
        SQL &= ReportDataSQL(data.id, "Text match", 4, 2, data.match) & "; " & Environment.NewLine
        SQLExec(SQL)
    End Sub
    ''' <summary>
    ''' Returns one parenthesised tuple with no trailing separator. ParameterName is inserted
    ''' without escaping, so callers pass constant names that contain no quotes. ParameterValue is
    ''' dereferenced by Replace, so Nothing throws a NullReferenceException.
    ''' </summary>
    Public Function ReportDataSQL(ReportID As Integer, ParameterName As String, Category As Integer, Sequence As Integer, ParameterValue As String) As String
        Dim SQL As String = ""
        SQL &= "( " & ReportID.ToString() & ", "
        SQL &= "'" & ParameterName & "', "
        SQL &= Category.ToString & ", "
        SQL &= Sequence.ToString & ", "
        SQL &= "'" & ParameterValue.Replace("\", "\\").Replace("'", "''") & "' ) "
        Return SQL
    End Function
    ''' <summary>
    ''' Adds a whole-number percent only when Percent parses with the current culture. The
    ''' conversion from Single to Integer rounds to the nearest even number: "B" with "72.6" gives
    ''' "B 73%", with "72.5" gives "B 72%", and with "" gives "B". An empty grade with "50" becomes
    ''' "50%" after the final Trim.
    ''' </summary>
    Public Function StringGradePercent(Grade As String, Percent As String) As String
        Dim Str As String = Grade
        Dim val As Single
        If Single.TryParse(Percent, val) Then
            Dim I As Integer = val
            Str &= " " & I.ToString.Trim & "%"
        End If
        Return Str.Trim
    End Function
    ''' <summary>
    ''' The result is inverted: True means the back-end helper returned Nothing. False means a
    ''' connection was obtained, and False is also returned for every type other than MySQL and
    ''' MSSQL.
    ''' </summary>
    Public Function globalconn(SQLTyp As DBMS) As Boolean
        Select Case SQLTyp
            Case DBMS.MySQL
                gMySQLConn = globalMyConn()
                If gMySQLConn Is Nothing Then
                    Return True
                Else
                    Return False
                End If
            Case DBMS.MSSQL
                ModMSSQL.gMSSQLConn = ModMSSQL.globalMSConn()
                If ModMSSQL.gMSSQLConn Is Nothing Then
                    Return True
                Else
                    Return False
                End If
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Only MySQL and MSSQL can connect here; OLEDB, ODBC and None return False.
    ''' </summary>
    Public Function DBConnect(SQLTyp As DBMS) As Boolean
        Select Case SQLTyp
            Case DBMS.MySQL
                Return myDBConnect()
            Case DBMS.MSSQL
                Return ModMSSQL.msDBConnect()
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' An empty conn is passed through unchanged to the back-end helper. ODBC, and None when
    ''' maindbms is also None, return 0 without running anything.
    ''' </summary>
    Public Function SQLExec(ByVal strSQL As String, Optional SQLTyp As DBMS = DBMS.None, Optional conn As String = "") As Long
        If SQLTyp = DBMS.None Then SQLTyp = maindbms
        Select Case SQLTyp
            Case DBMS.MySQL
                Return mySQLExec(strSQL, conn)
            Case DBMS.MSSQL
                Return ModMSSQL.msSQLExec(strSQL, conn)
            Case DBMS.OLEDB
                Return ModOleDB.msSQLExec(strSQL, conn)
            Case Else
                Return 0
        End Select
    End Function
    ''' <summary>
    ''' Returns Nothing for unsupported types, and callers such as LoadUsers use the result
    ''' directly.
    ''' </summary>
    Public Function SQLTable(strSQl As String, Optional SQLTyp As DBMS = DBMS.None, Optional conn As String = "") As DataTable
        If SQLTyp = DBMS.None Then SQLTyp = maindbms
        Select Case SQLTyp
            Case DBMS.MySQL
                Return mySQLTable(strSQl, conn)
            Case DBMS.MSSQL
                Return ModMSSQL.msSQLTable(strSQl, conn)
            Case DBMS.OLEDB
                Return ModOleDB.msSQLTable(strSQl, conn)
            Case Else
                Return Nothing
        End Select
    End Function
    Public Function SQLConn(Optional SQLTyp As DBMS = DBMS.None, Optional conn As String = "") As IDbConnection
        If SQLTyp = DBMS.None Then SQLTyp = maindbms
        Select Case SQLTyp
            Case DBMS.MySQL
                Return mySQLConn(conn)
            Case DBMS.MSSQL
                Return ModMSSQL.msSQLConn(conn)
            Case DBMS.OLEDB
                Return ModOleDB.msSQLConn(conn)
            Case Else
                Return Nothing
        End Select
    End Function
    Public Function SQLGetStr(ByVal strSQL As String, Optional SQLTyp As DBMS = DBMS.None, Optional conn As String = "") As String
        If SQLTyp = DBMS.None Then SQLTyp = maindbms
        Select Case SQLTyp
            Case DBMS.MySQL
                Return mySQLGetStr(strSQL, conn)
            Case DBMS.MSSQL
                Return ModMSSQL.msSQLGetStr(strSQL, conn)
            Case DBMS.OLEDB
                Return ModOleDB.msSQLGetStr(strSQL, conn)
            Case Else
                Return Nothing
        End Select
    End Function
    ''' <summary>
    ''' Return Nothing inside an Integer function yields 0, so an unsupported type looks like a
    ''' count of zero.
    ''' </summary>
    Public Function SQLGetInt(strSQL As String, Optional SQLTyp As DBMS = DBMS.None, Optional conn As String = "") As Integer
        If SQLTyp = DBMS.None Then SQLTyp = maindbms
        Select Case SQLTyp
            Case DBMS.MySQL
                Return mySQLGetInt(strSQL, conn)
            Case DBMS.MSSQL
                Return ModMSSQL.msSQLGetInt(strSQL, conn)
            Case DBMS.OLEDB
                Return ModOleDB.msSQLGetInt(strSQL, conn)
            Case Else
                Return Nothing
        End Select
    End Function
    ''' <summary>
    ''' Nothing converted to DateTime is DateTime.MinValue, which is midnight on 1 January of year
    ''' 1.
    ''' </summary>
    Public Function SQLGetDate(strSQL As String, Optional SQLTyp As DBMS = DBMS.None, Optional conn As String = "") As DateTime
        If SQLTyp = DBMS.None Then SQLTyp = maindbms
        Select Case SQLTyp
            Case DBMS.MySQL
                Return mySQLGetDate(strSQL, conn)
            Case DBMS.MSSQL
                Return ModMSSQL.msSQLGetDate(strSQL, conn)
            Case DBMS.OLEDB
                Return ModOleDB.msSQLGetDate(strSQL, conn)
            Case Else
                Return Nothing
        End Select
    End Function
    Public Function TestDB(conn As String, Optional SQLTyp As DBMS = DBMS.None) As Boolean
        If SQLTyp = DBMS.None Then SQLTyp = maindbms
        Select Case SQLTyp
            Case DBMS.MySQL
                Return myTestDB(conn)
            Case DBMS.MSSQL
                Return ModMSSQL.msTestDB(conn)
            Case DBMS.OLEDB
                Return ModOleDB.msTestDB(conn)
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' MySQL filters by TABLE_SCHEMA, while MSSQL filters by TABLE_CATALOG, the database name, and
    ''' only doubles quotes. The result is True only when the count is exactly 1. Other back ends
    ''' run "SELECT 0", which gives False.
    ''' </summary>
    Public Function TestTable(schema As String, table As String) As Boolean
        Dim SQL As String
        Select Case maindbms
            Case DBMS.MySQL
                SQL = "SELECT count(TABLE_NAME) FROM information_schema.tables WHERE TABLE_SCHEMA = '" + Replace(Replace(schema, "\", "\\"), "'", "''") + "' AND TABLE_NAME = '" + Replace(Replace(table, "\", "\\"), "'", "''") + "'"
            Case DBMS.MSSQL
                SQL = "SELECT count(TABLE_NAME) FROM information_schema.tables WHERE TABLE_CATALOG = '" + Replace(schema, "'", "''") + "' AND TABLE_NAME = '" + Replace(table, "'", "''") + "'"
            Case Else
                SQL = "SELECT 0"
        End Select
        If (SQLGetInt(SQL) = 1) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' The function has no declared type, so it returns Object. It gives "" unless exactly one row
    ''' has this id, so duplicate ids also give "".
    ''' </summary>
    Function GetDeviceConn(id As Integer)
        Dim rtn As Object = ""
        Dim rows As DataRow() = dtDevices.Select("id = " + id.ToString)
        If rows.Count = 1 Then
            rtn = rows(0)("dbconn")
        End If
        GetDeviceConn = rtn
    End Function

    ''' <summary>
    ''' Returns the first matching row. The comparison is late-bound on the column value.
    ''' </summary>
    Function GetDeviceRow(id As Integer) As DataRow
        For Each row In dtDevices.Rows
            If row("id") = id Then
                Return row
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Unlike the id overload, the loop runs to the end, so the last row with this serial wins.
    ''' </summary>
    Function GetDeviceRow(Serial As String) As DataRow
        Dim rtn As DataRow = Nothing
        For Each row In dtDevices.Rows
            If row("serial") = Serial Then
                rtn = row
            End If
        Next
        Return rtn
    End Function

    ''' <summary>
    ''' Clears the caller's list and refills it, in table order, with the ids of rows whose active
    ''' column is 1. SetDeviceActive and LoadDevices set that column.
    ''' </summary>
    Public Sub UpdateDeviceList(Devices As List(Of Int32))
        Devices.Clear()
        For Each row In dtDevices.Rows
            If row("active") = 1 Then
                Devices.Add(row("id"))
            End If
        Next
    End Sub


    ''' <summary>
    ''' Uses the same timestamp format as the inserts in this module. The return type is undeclared,
    ''' so the result is typed Object.
    ''' </summary>
    Public Function SQLDate(mydate As DateTime)
        Return mydate.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
    End Function

    Public Function CheckDBNull(x As Object) As String
        Return If(Convert.IsDBNull(x), "", CStr(x))
    End Function

    ''' <summary>
    ''' Returns the escaped text without surrounding quotes. A Nothing argument throws.
    ''' </summary>
    Public Function SQLStrReplace(x As String) As Object
        Return x.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Gives the unquoted NULL keyword for DBNull, or otherwise an escaped literal in single
    ''' quotes, ready to go straight into SQL text.
    ''' </summary>
    Public Function StringDBNull(x As Object) As String
        Return If(Convert.IsDBNull(x), "NULL", "'" + SQLStrReplace(CStr(x)) + "'")
    End Function

    Public Sub LogAdd(action As String, msg As String)
        Dim id As Integer
        ' The new id is one above the current largest, so MAX 41 gives 42. The lookup and the
        ' insert are two separate calls.
        id = SQLGetInt("SELECT MAX(id) FROM dashlog") + 1
        ' The user column receives strDB, and the host column receives strHost.
        SQLExec("INSERT INTO dashlog ( " &
                            "id, action, msg, userid, user, host, logdate) VALUES ( " &
                          id.ToString & ", " &
                          "'" & Replace(Replace(action, "\", "\\"), "'", "''") & "', " &
                          "'" & Replace(Replace(msg, "\", "\\"), "'", "''") & "', " &
                          userid.ToString & ", " &
                          "'" & strDB & "', " &
                          "'" & strHost & "', " &
                          "'" & Date.Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & "') ")
    End Sub

    ''' <summary>
    ''' Starts at Int32.MinValue, so an empty table returns -2147483648. The comparisons are
    ''' late-bound on each row's value.
    ''' </summary>
    Public Function dtMaxInt(dt As DataTable, fld As String) As Integer
        Dim MaxInt As Integer = Int32.MinValue
        For Each row In dt.Rows
            If row(fld) > MaxInt Then MaxInt = row(fld)
        Next
        Return MaxInt
    End Function

    ''' <summary>
    ''' Loads only users with active = 1 into dtusers. Each Password value is replaced in memory by
    ''' the result of decodeCipher.
    ''' </summary>
    Sub LoadUsers()
        Dim SQL As String = ""
        SQL &= "SELECT Id, Login, Password, Name, Function, Department, Factory, Account, Active" & Environment.NewLine
        SQL &= "FROM users" & Environment.NewLine
        SQL &= "WHERE active = 1" & Environment.NewLine
        dtusers = SQLTable(SQL)
        'decrypt the password
        For Each row In dtusers.Rows
            row("Password") = decodeCipher(row("Password"))
        Next
    End Sub

    ''' <summary>
    ''' The integer dbms is matched against the DBMS enum. MySQL includes the port and a 120-second
    ''' command timeout. When the name is blank, every branch except OLEDB leaves the database out.
    ''' MSSQL ignores dbport and uses a login when dbuser is not empty, otherwise integrated
    ''' security. For example, a blank dbuser with dbname "Data" gives
    ''' "Server=srv;Database=Data;Trusted_Connection=True;". OLEDB treats dbname as the data-source
    ''' path. Any other value gives "".
    ''' </summary>
    Public Function GetDbConn(dbms As Integer, dbserver As String, dbport As String, dbname As String, dbuser As String, dbpass As String) As String
        Dim conn As String
        Select Case dbms
            Case ModSQL.DBMS.MySQL
                If dbname.Trim.Length > 0 Then
                    conn = "server=" + dbserver + ";port=" + dbport + ";uid=" + dbuser + ";pwd=" + dbpass + ";database=" + dbname + ";DefaultCommandTimeout=120;"
                Else
                    conn = "server=" + dbserver + ";port=" + dbport + ";uid=" + dbuser + ";pwd=" + dbpass + ";DefaultCommandTimeout=120;"
                End If
            Case ModSQL.DBMS.MSSQL
                If (dbuser.Length > 0) Then
                    If dbname.Trim.Length > 0 Then
                        conn = "Server=" + dbserver + ";Uid=" + dbuser + ";Pwd=" + dbpass + ";Database=" + dbname + ";"
                    Else
                        conn = "Server=" + dbserver + ";Uid=" + dbuser + ";Pwd=" + dbpass + ";"
                    End If
                Else
                    If dbname.Trim.Length > 0 Then
                        conn = "Server=" + dbserver + ";Database=" + dbname + ";Trusted_Connection=True;"
                    Else
                        conn = "Server=" + dbserver + ";Trusted_Connection=True;"
                    End If
                End If
            Case ModSQL.DBMS.OLEDB
                conn = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + dbname + ";"
            Case Else
                conn = ""
        End Select
        Return conn
    End Function

    ''' <summary>
    ''' A device without a devicedb row comes from the left join with null db columns, so it gets
    ''' "". The stored password goes through decodeCipher before the string is built. The dbms
    ''' column is not checked for DBNull.
    ''' </summary>
    Public Function GetDevDbConn(row As DataRow) As String
        If IsDBNull(row("dbserver")) Or IsDBNull(row("dbport")) Or IsDBNull(row("dbuser")) Or IsDBNull(row("dbpass")) Or IsDBNull(row("dbname")) Then
            Return ""
        End If
        Return GetDbConn(row("dbms"), row("dbserver"), row("dbport").ToString(), row("dbname"), row("dbuser"), decodeCipher(row("dbpass")))
    End Function


    ''' <summary>
    ''' Reloads dtDevices and carries over each device's dbactive flag from the previous table,
    ''' matched by id. The active column is rebuilt from ReportDevices. repbegin and repend start as
    ''' DBNull after every reload.
    ''' </summary>
    Public Sub LoadDevices()
        Dim SDevice As New DataTable
        ' On the first load dtDevices is Nothing, so the snapshot stays empty and every dbactive
        ' value stays 0.
        If Not dtDevices Is Nothing Then
            SDevice.Columns.Add("id", Type.GetType("System.Int32"))
            SDevice.Columns.Add("dbactive", Type.GetType("System.Int32"))
            For Each row In dtDevices.Rows
                Dim DRow As DataRow = SDevice.NewRow
                DRow("id") = row("id")
                DRow("dbactive") = row("dbactive")
                SDevice.Rows.Add(DRow)
            Next
        End If
        ' "0 AS active" is a placeholder that the loop below overwrites. The left joins keep
        ' devices that have no type, manufacturer or database row. A device with several devicedb
        ' rows appears once per row under the same id.
        dtDevices = SQLTable("SELECT " &
                             "dev.id, " &
                             "dev.name, " &
                             "dev.location, " &
                             "typ.id As devid, " &
                             "typ.name As devtyp, " &
                             "typ.series As devseries, " &
                             "dev.serial, " &
                             "dev.software, " &
                             "dev.scanpath, " &
                             "dev.syncpath, " &
                             "dev.syncfile, " &
                             "dev.lastsync, " &
                             "dev.lastcal, " &
                             "dev.lastservice, " &
                             "typ.caldays, " &
                             "dev.servicetime, " &
                             "man.id As manid, " &
                             "man.manufactorer, " &
                             "typ.typ, " &
                             "0 AS active, " &
                             "db.id As dbid, " &
                             "db.dbserial, " &
                             "db.dbname, " &
                             "db.dbserver, " &
                             "db.dbport, " &
                             "db.dbuser, " &
                             "db.dbpass, " &
                             "db.dbms " &
                             "FROM devices As dev " &
                             "LEFT JOIN devicedb As db On db.devid = dev.id " &
                             "LEFT JOIN devicetyp As typ On typ.id = dev.devicetyp " &
                             "LEFT JOIN devicemanufactorer As man On man.id = typ.manufactorer ")
        ' These columns are computed in memory and are not part of the query.
        dtDevices.Columns.Add("dbconn", Type.GetType("System.String"))
        dtDevices.Columns.Add("dbactive", Type.GetType("System.Int32"))
        dtDevices.Columns.Add("repbegin", Type.GetType("System.DateTime"))
        dtDevices.Columns.Add("repend", Type.GetType("System.DateTime"))
        For Each row In dtDevices.Rows
            row("dbactive") = 0
            row("dbconn") = GetDevDbConn(row)
            ' Null text columns become "" and a null servicetime becomes 0, so later code can
            ' compare them without DBNull checks.
            If IsDBNull(row("serial")) Then row("serial") = ""
            If IsDBNull(row("dbserial")) Then row("dbserial") = ""
            If IsDBNull(row("software")) Then row("software") = ""
            If IsDBNull(row("servicetime")) Then row("servicetime") = 0
            If ReportDevices.Contains(row("id")) Then
                row("active") = 1
            Else
                row("active") = 0
            End If

        Next
        Dim SDRow As DataRow()
        If SDevice.Rows.Count > 0 Then
            For Each row In SDevice.Rows
                ' A restore happens only when the id matches exactly one new row. Ids that are no
                ' longer in the table are dropped, and duplicated ids keep 0.
                SDRow = dtDevices.Select("id = " + row("id").ToString())
                If SDRow.Count = 1 Then
                    SDRow(0)("dbactive") = row("dbactive")
                End If
            Next
        End If
        Return
    End Sub

    ''' <summary>
    ''' A setting is keyed by four integers. ToString("d") writes the enum's numeric value rather
    ''' than its name.
    ''' </summary>
    Public Function GetUserSetting(userid As Integer, section As UserSections, sectiontyp As Integer, paramid As Integer) As String
        Dim rtn As String = SQLGetStr("Select paramvalue FROM usersettings " +
                                      "WHERE userid = " + userid.ToString +
                                      " And sectionid = " + section.ToString("d") +
                                      " And sectiontyp = " + sectiontyp.ToString +
                                      " And paramid = " + paramid.ToString)
        Return rtn
    End Function

    ''' <summary>
    ''' Works as an upsert. A count of 1 updates the row and 0 inserts one. Any other count, such as
    ''' duplicates, writes nothing. The count from before the write is returned, so 0 means inserted
    ''' and 1 means updated.
    ''' </summary>
    Public Function SetUserSetting(userid As Integer, section As UserSections, sectiontyp As Integer, paramid As Integer, value As String) As Integer
        Dim rtn As Integer
        rtn = SQLGetInt("Select COUNT(userid) FROM usersettings " +
                        "WHERE userid = " + userid.ToString +
                        " And sectionid = " + section.ToString("d") +
                        " And sectiontyp = " + sectiontyp.ToString +
                        " And paramid = " + paramid.ToString)
        If rtn = 1 Then
            SQLExec("UPDATE usersettings Set " + "paramvalue = '" + SQLStrReplace(value.ToString) + "'" +
                    " WHERE userid = " + userid.ToString +
                    " AND sectionid = " + section.ToString("d") +
                    " AND sectiontyp = " + sectiontyp.ToString +
                    " AND paramid = " + paramid.ToString)
        End If
        If rtn = 0 Then
            SQLExec("INSERT INTO usersettings (userid, sectionid, sectiontyp, paramid, paramvalue) VALUES (" +
                    userid.ToString + ", " +
                    section.ToString("d") + ", " +
                    sectiontyp.ToString + ", " +
                    paramid.ToString + ", " + "'" + SQLStrReplace(value) + "')")
        End If
        Return rtn
    End Function
    ''' <summary>
    ''' Maps the numeric value into bands: below 0.5 is F, below 1.5 is D, below 2.5 is C, below 3.5
    ''' is B, and up to 4 is A. For example, 2.4 gives C and 3.5 gives A. Negative values, including
    ''' the -1 parse failure, and values above 4 stay NR.
    ''' </summary>
    Public Function GetMeasureGrad(OverallGrade As String) As AnsiGrade
        Dim mval As Double = GetMeasureVal(OverallGrade)
        GetMeasureGrad = AnsiGrade.NR
        If (mval >= 0) And (mval < 0.5) Then GetMeasureGrad = AnsiGrade.F
        If (mval >= 0.5) And (mval < 1.5) Then GetMeasureGrad = AnsiGrade.D
        If (mval >= 1.5) And (mval < 2.5) Then GetMeasureGrad = AnsiGrade.C
        If (mval >= 2.5) And (mval < 3.5) Then GetMeasureGrad = AnsiGrade.B
        If (mval >= 3.5) And (mval <= 4) Then GetMeasureGrad = AnsiGrade.A
        Return GetMeasureGrad
    End Function

    ''' <summary>
    ''' Any text starting with "pass" gives 4 and any starting with "fail" gives 0. Otherwise a
    ''' leading "dpm" is removed, spaces become slashes, and the text before the first slash is
    ''' parsed with en-US rules after commas become dots. So "dpm3,0/08/660" gives 3.0 and "2.0 10
    ''' 660" gives 2.0. Text that cannot be parsed gives -1.
    ''' </summary>
    Public Function GetMeasureVal(OverallGrade As String) As Double
        Dim grade As String = OverallGrade.Trim.ToLower
        GetMeasureVal = -1
        If grade.StartsWith("pass") Then
            Return 4
        ElseIf grade.StartsWith("fail") Then
            Return 0
        Else
            If grade.Length >= 3 Then
                If grade.Substring(0, 3) = "dpm" Then
                    grade = grade.Substring(3, (grade.Length - 3))
                End If
            End If
            grade = grade.Replace(" ", "/")
        End If
        Dim val As Double
        If Not Double.TryParse(grade.Split("/")(0).Replace(",", "."), NumberStyles.Number, New CultureInfo("en-US"), val) Then
            val = -1
        End If
        Return val
    End Function

    ''' <summary>
    ''' Matches the trimmed reference as a substring anywhere through LIKE and returns one row per
    ''' distinct reference with its count.
    ''' </summary>
    Public Function LoadReportReferences(Reference As String) As DataTable
        Return SQLTable("SELECT Reference, COUNT(Reference) AS ReferenceCount" +
                        " FROM Reports" +
                        " WHERE Reference like '%" + Reference.Trim.Replace("\", "\\").Replace("'", "''") + "%' " +
                        " GROUP BY Reference")
    End Function

    ''' <summary>
    ''' Returns Nothing unless exactly one type row exists and its icon has more than 100 bytes. A
    ''' DBNull icon becomes an empty array and so also gives Nothing. The MemoryStream is left open,
    ''' as Image.FromStream needs for the image's whole lifetime.
    ''' </summary>
    Function LoadDeviceImage(DevId As Integer) As Image
        Dim dtImage As DataTable = SQLTable("SELECT icon " +
                                            "FROM devicetyp " +
                                            "WHERE id = " + DevId.ToString)
        LoadDeviceImage = Nothing
        If dtImage.Rows.Count = 1 Then
            Dim Row As DataRow = dtImage.Rows(0)
            Dim img As Byte() = {}
            If (Not IsDBNull(Row(0))) Then img = CType(Row(0), Byte())
            If img.Length > 100 Then LoadDeviceImage = Image.FromStream(New MemoryStream(img))
        End If
    End Function
    ''' <summary>
    ''' Any conversion failure, such as text that is not a number or a value out of range, gives 0.
    ''' </summary>
    Public Function StrInt32(Value As String) As Int32
        Try
            StrInt32 = Convert.ToInt32(Value)
        Catch ex As Exception
            StrInt32 = 0
        End Try
    End Function
    ''' <summary>
    ''' Only the exact text "1" is True; "true", " 1" and "" are False.
    ''' </summary>
    Public Function StrBool(Value As String) As Boolean
        StrBool = False
        If Value <> "" Then If Value = "1" Then StrBool = True
    End Function
    ''' <summary>
    ''' Gives the "1" or "0" text that StrBool reads back.
    ''' </summary>
    Public Function BoolStr(Value As Boolean) As String
        BoolStr = "0"
        If Value Then BoolStr = "1"
    End Function
    ''' <summary>
    ''' Sets the active column that UpdateDeviceList reads. If no row has this id, Select returns an
    ''' empty array and indexing it throws. The return value is always 0.
    ''' </summary>
    Public Function SetDeviceActive(DeviceID As Integer, active As Boolean) As Long
        If active = True Then
            dtDevices.Select("ID=" + DeviceID.ToString)(0).Item("active") = 1
        Else
            dtDevices.Select("ID=" + DeviceID.ToString)(0).Item("active") = 0
        End If
        Return 0
    End Function
End Module
