' Holds one set of MySQL connection settings and runs SQL against them, opening a new connection
' for each call and closing it before returning. SetDatabase must be called first, because the
' other methods build their connection strings from the fields it fills, and those fields are
' Nothing until then. TestConnection only reports whether a connection opens. ExecuteQuery returns
' the first result table. ExecuteNonQuery runs a statement inside its own transaction. Failures
' are shown in a message box, and most query errors append the SQL to errordb.log under the
' application path.
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraEditors

Public Class DatabaseConnection

    ''' <summary>
    ''' Connection settings filled by SetDatabase; each method reads them again whenever it builds a
    ''' connection string.
    ''' </summary>
    Private DB_IPSERVER As String = Nothing
    Private DB_PORT As String = Nothing
    Private DB_USERNAME As String = Nothing
    Private DB_PASSWORD As String = Nothing
    Private DB_DATABASE As String = Nothing

    ''' <summary>
    ''' Any pTipe other than LOKAL_CONNECTION selects the REMOT_ settings. The database name is
    ''' stored exactly as given.
    ''' </summary>
    Public Sub SetDatabase(ByVal pTipe As Integer, ByVal pNamaDatabase As String)
        If pTipe = LOKAL_CONNECTION Then
            DB_IPSERVER = LOKAL_IPSERVER
            DB_PORT = LOKAL_PORT
            DB_USERNAME = LOKAL_USERNAME
            DB_PASSWORD = LOKAL_PASSWORD
        Else
            DB_IPSERVER = REMOT_IPSERVER
            DB_PORT = REMOT_PORT
            DB_USERNAME = REMOT_USERNAME
            DB_PASSWORD = REMOT_PASSWORD
        End If
        DB_DATABASE = pNamaDatabase
    End Sub

    ''' <summary>
    ''' Returns True unless the database name is empty or Open raises a MySqlException; other
    ''' exception types are not caught and reach the caller.
    ''' </summary>
    Public Function TestConnection() As Boolean
        Using DB_Conn As New MySqlConnection
            ' Starts as True, so only the failure branches need to assign it.
            TestConnection = True
            DB_Conn.ConnectionString = _
                "Server=" & DB_IPSERVER & _
                ";Port=" & DB_PORT & _
                ";User Id=" & DB_USERNAME & _
                ";Password='" & DB_PASSWORD & "'" & _
                ";Database=" & DB_DATABASE & _
                ";Allow User Variables=True;Allow Zero DateTime=No"
            ' In VB, comparing a string with = Nothing is also True for an empty string, so both
            ' cases skip the open attempt.
            If DB_DATABASE = Nothing Then
                TestConnection = False
            Else
                Try
                    DB_Conn.Open()
                Catch ex As MySqlException
                    TestConnection = False
                Finally
                    If DB_Conn.State <> ConnectionState.Closed Then
                        DB_Conn.Close()
                    End If
                End Try
            End If
        End Using
    End Function

    ''' <summary>
    ''' Returns the first table filled from SQL. It returns Nothing after showing a message box when
    ''' either the connection or the query fails; only query failures are also logged.
    ''' </summary>
    Public Function ExecuteQuery(ByVal SQL As String) As DataTable
        Using DB_Conn As New MySqlConnection
            Dim DBCmdBuilder As New MySqlCommandBuilder
            Dim DBAdapter As New MySqlDataAdapter
            Dim DBDataSet As New DataSet
            Dim DBTable As New DataTable
            DB_Conn.ConnectionString = _
                "Server=" & DB_IPSERVER & _
                ";Port=" & DB_PORT & _
                ";User Id=" & DB_USERNAME & _
                ";Password=" & DB_PASSWORD & _
                ";Database=" & DB_DATABASE & _
                ";Allow User Variables=True;Allow Zero DateTime=No;Default Command Timeout=900"
            Try
                DB_Conn.Open()
                Try
                    DBAdapter = New MySqlDataAdapter(SQL, DB_Conn)
                    DBCmdBuilder = New MySqlCommandBuilder(DBAdapter)
                    DBDataSet = New DataSet
                    DBAdapter.Fill(DBDataSet)
                    ' Only Tables(0) is returned, so any further result sets produced by a
                    ' multi-statement SQL are discarded.
                    DBTable = DBDataSet.Tables(0)
                    ExecuteQuery = DBTable
                Catch ex As MySqlException
                    XtraMessageBox.Show("Query gagal:" & vbNewLine & """" & ex.Message & """" & vbNewLine & vbNewLine & SQL, "Database Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    SaveTextToFile("[" & cDateDB(Now) & "] " & SQL, App_Path() & "errordb.log", sERRFile, True)
                    Return Nothing
                End Try
            Catch ex As MySqlException
                XtraMessageBox.Show("Koneksi Database gagal." & vbNewLine & vbNewLine & """" & ex.Message & """", "Database Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return Nothing
            Finally
                If DB_Conn.State <> ConnectionState.Closed Then DB_Conn.Close()
            End Try
        End Using
    End Function

    ''' <summary>
    ''' Returns the affected row count after commit, or -1 after a shown error. MySQL errors 1451
    ''' and 1062 return ERR_DELETE_FOREIGN and ERR_DUPLICATE_ID instead, without a message box, so
    ''' the caller can react to them.
    ''' </summary>
    Public Function ExecuteNonQuery(ByVal SQL As String, Optional ByVal pNoFormForJoin As String = Nothing) As Integer
        Using DB_Conn As New MySqlConnection
            Dim DBCmd As New MySqlCommand
            Dim DBTrans As MySqlTransaction = Nothing
            Dim i As Integer = 0
            Dim pIsError As Boolean = False

            DB_Conn.ConnectionString = _
                "Server=" & DB_IPSERVER & _
                ";Port=" & DB_PORT & _
                ";User Id=" & DB_USERNAME & _
                ";Password=" & DB_PASSWORD & _
                ";Database=" & DB_DATABASE & _
                ";Allow User Variables=True;Allow Zero DateTime=No"
            Try
                DB_Conn.Open()
                Try
                    DBCmd.Connection = DB_Conn
                    ' The statement runs in an explicit transaction so a failure can be rolled
                    ' back before the error is reported.
                    DBTrans = DB_Conn.BeginTransaction
                    DBCmd.Transaction = DBTrans
                    DBCmd.CommandType = CommandType.Text
                    DBCmd.CommandText = SQL
                    i = DBCmd.ExecuteNonQuery
                    DBTrans.Commit()
                    ExecuteNonQuery = i
                Catch ex As MySqlException
                    ' Rollback errors are swallowed so that the original MySqlException still
                    ' decides the return value.
                    Try
                        DBTrans.Rollback()
                    Catch ex1 As Exception
                    End Try
                    ' 1451 (row still referenced by a foreign key) returns without logging; 1062
                    ' (duplicate key) is logged but not shown.
                    If ex.Number = 1451 Then
                        pIsError = True
                        Return ERR_DELETE_FOREIGN
                    ElseIf ex.Number = 1062 Then
                        SaveTextToFile("[" & cDateDB(Now) & "] " & SQL, App_Path() & "errordb.log", sERRFile, True)
                        Return ERR_DUPLICATE_ID
                    End If
                    XtraMessageBox.Show("Query gagal:" & vbNewLine & """" & ex.Message & """", "Database Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    SaveTextToFile("[" & cDateDB(Now) & "] " & SQL, App_Path() & "errordb.log", sERRFile, True)
                    pIsError = True
                    ExecuteNonQuery = -1
                End Try
            Catch ex As MySqlException
                ' Connection failures are shown but not logged, unlike query failures.
                XtraMessageBox.Show("Koneksi Database gagal." & vbNewLine & vbNewLine & """" & ex.Message & """", "Database Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                pIsError = True
                ExecuteNonQuery = -1
            Finally
                If DB_Conn.State <> ConnectionState.Closed Then DB_Conn.Close()
            End Try
        End Using
    End Function

End Class
