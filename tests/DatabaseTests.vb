Imports MySql.Data.MySqlClient
Imports Xunit

Public Class DatabaseTests
    ''' <summary>
    ''' xunit builds a new instance per test, so this connection and the constructor's table rebuild
    ''' are fresh for each test.
    ''' </summary>
    Private ReadOnly db As New DatabaseConnection
    Private ReadOnly sDatabase As String = Environment.GetEnvironmentVariable("TOKOPRO_DB_NAME")

    ''' <summary>
    ''' The server comes from the settings that tests/run exports, as the program takes it from
    ''' CommonUtils' LOKAL_* values; two goods rows and a sale that still uses one of them.
    ''' </summary>
    Public Sub New()
        LOKAL_IPSERVER = Environment.GetEnvironmentVariable("TOKOPRO_DB_HOST")
        LOKAL_PORT = Environment.GetEnvironmentVariable("TOKOPRO_DB_PORT")
        LOKAL_USERNAME = Environment.GetEnvironmentVariable("TOKOPRO_DB_USER")
        LOKAL_PASSWORD = Environment.GetEnvironmentVariable("TOKOPRO_DB_PASSWORD")
        db.SetDatabase(LOKAL_CONNECTION, sDatabase)
        ' Empties errordb.log, so the duplicate-key test finds this run's line at its end.
        Tulis("errordb.log")
        ' jual is dropped first because its foreign key references barang; both use InnoDB, which
        ' enforces that key.
        db.ExecuteNonQuery("DROP TABLE IF EXISTS jual; DROP TABLE IF EXISTS barang;" &
                           "CREATE TABLE barang (kode VARCHAR(10) PRIMARY KEY, harga INT) ENGINE=InnoDB;" &
                           "CREATE TABLE jual (id INT AUTO_INCREMENT PRIMARY KEY, kode VARCHAR(10), FOREIGN KEY (kode) REFERENCES barang (kode)) ENGINE=InnoDB")
        ' Seeds through a connection of its own, so the rows do not depend on the class under
        ' test.
        Using conn As New MySqlConnection("Server=" & LOKAL_IPSERVER & ";Port=" & LOKAL_PORT & ";User Id=" & LOKAL_USERNAME & ";Password=" & LOKAL_PASSWORD & ";Database=" & sDatabase)
            conn.Open()
            For Each sKode In {"A01", "B02"}
                Dim cmd As New MySqlCommand("INSERT INTO barang (kode, harga) VALUES (@kode, @harga)", conn)
                cmd.Parameters.AddWithValue("@kode", sKode)
                cmd.Parameters.AddWithValue("@harga", 1000)
                cmd.ExecuteNonQuery()
            Next
            ' This sale keeps A01 in use, which the delete test relies on.
            Dim jual As New MySqlCommand("INSERT INTO jual (kode) VALUES (@kode)", conn)
            jual.Parameters.AddWithValue("@kode", "A01")
            jual.ExecuteNonQuery()
        End Using
    End Sub

    <Fact>
    Sub TestConnection_menurut_setting()
        Assert.True(db.TestConnection())
        ' With no database named, the test expects the connection check to fail.
        db.SetDatabase(LOKAL_CONNECTION, "")
        Assert.False(db.TestConnection())

        ' REMOT_CONNECTION takes the REMOT_* values, whatever LOKAL_* holds.
        REMOT_IPSERVER = LOKAL_IPSERVER
        REMOT_PORT = LOKAL_PORT
        REMOT_USERNAME = LOKAL_USERNAME
        REMOT_PASSWORD = LOKAL_PASSWORD
        ' A wrong LOKAL password proves REMOT_CONNECTION ignores LOKAL_*, and the next check
        ' proves LOKAL_CONNECTION reads it; the constructor restores it for the next test.
        LOKAL_PASSWORD = "salah"
        db.SetDatabase(REMOT_CONNECTION, sDatabase)
        Assert.True(db.TestConnection())
        db.SetDatabase(LOKAL_CONNECTION, sDatabase)
        Assert.False(db.TestConnection())
    End Sub

    <Fact>
    Sub ExecuteNonQuery_mengembalikan_baris_yang_berubah()
        ' Both rows match, so 2 comes back, and each price goes from 1000 to 2000.
        Assert.Equal(2, db.ExecuteNonQuery("UPDATE barang SET harga = harga * 2"))
        Dim tbl As DataTable = db.ExecuteQuery("SELECT kode, harga FROM barang ORDER BY kode")
        Assert.Equal({"A01", "B02"}, tbl.Rows.Cast(Of DataRow).Select(Function(r) r("kode")))
        Assert.All(tbl.Rows.Cast(Of DataRow), Sub(r) Assert.Equal(2000, r("harga")))
    End Sub

    <Fact>
    Sub ExecuteNonQuery_kunci_ganda_dicatat_di_errordb_log()
        Dim SQL As String = "INSERT INTO barang SELECT * FROM barang"
        ' Copying both rows repeats keys A01 and B02; the call returns ERR_DUPLICATE_ID instead of
        ' throwing, and logs the SQL after a closing bracket.
        Assert.Equal(ERR_DUPLICATE_ID, db.ExecuteNonQuery(SQL))
        Assert.EndsWith("] " & SQL & Environment.NewLine, Baca("errordb.log"))
    End Sub

    <Fact>
    Sub ExecuteNonQuery_baris_yang_masih_dipakai_tidak_terhapus()
        ' A01 is still referenced by jual, and the failed statement removes nothing, so B02 stays
        ' as well and the count is still 2.
        Assert.Equal(ERR_DELETE_FOREIGN, db.ExecuteNonQuery("DELETE FROM barang"))
        Assert.Equal(2, db.ExecuteQuery("SELECT kode FROM barang").Rows.Count)
    End Sub
End Class
