''' <summary>
''' Backs up design files from the application's Rancangan folder into a TokoProHelper folder. On
''' load the combo box is filled with design entries and cleared. The cmdPerbaiki button then either
''' copies the whole Rancangan tree with xcopy, or takes the selected row's Tipe, Nama and Kode
''' columns and builds source and destination paths from them. Each matching file is copied into
''' both the TokoProHelper\Rancangan and TokoProHelper\Custom trees.
''' </summary>
Public Class frmBackupRancanganDiubah

    Private Sub me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        PopulateComboBoxRancangan("Grid|SaldoAwal|Lookup|Daftar|Lainnya|Label|Laporan|Reminder|Transaksi", cmbError, True)
        cmbError.Properties.DropDownRows = 15
        ' Clearing the value leaves no entry selected, so the user must pick one before backing
        ' up.
        cmbError.EditValue = Nothing
    End Sub

    Private Sub cmdPerbaiki_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPerbaiki.Click
        ' When the "--- SEMUA ---" entry is chosen, the whole folder is copied in one command and
        ' the method returns before the per-file logic.
        If cmbError.EditValue = "--- SEMUA ---" Then
            Dim iDOS As Integer = 0
            Dim xCmd As String = Nothing

            ' xcopy with /e takes all subfolders, even empty ones, /r overwrites read-only files,
            ' /y skips the overwrite prompt and /i takes a missing destination for a folder, so the
            ' copy never stops to ask.
            xCmd = "xcopy " & Chr(34) & App_Path() & "Rancangan" & Chr(34) & " " & Chr(34) & App_Path() & "TokoProHelper\Rancangan" & Chr(34) & " /r /e /y /i"
            iDOS = DOSCmd(xCmd, False)
            MsgBox("Semua Rancangan telah dibackup.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, sNamaProg)
            Exit Sub
        End If

        bikinDirektoriCustom()

        Dim dTipeRancangan As String = cmbError.GetColumnValue("Tipe")
        Dim dNamaRancangan As String = cmbError.GetColumnValue("Nama")
        Dim dKodeRancangan As String = cmbError.GetColumnValue("Kode")
        Dim FNama As String = Nothing
        Dim FTujuan As String = Nothing

        Dim cExtension() As String = {".xml", ".repx", ".qry", ".str"}
        If dKodeRancangan = "FJ" Then
            dKodeRancangan = "FJ+FJ1"
        ElseIf dKodeRancangan = "FM" Then
            dKodeRancangan = "FM+FMM"
        ElseIf dKodeRancangan = "FPJK" Then
            dKodeRancangan = "FPJK+FPJM"
        ElseIf dKodeRancangan = "SJ" Then
            dKodeRancangan = "SJ+SJ1"
        ElseIf dKodeRancangan = "TG" Then
            dKodeRancangan = "TG+TG1"
        ElseIf dKodeRancangan = "HIST" Then
            dKodeRancangan = "HISTBRGB+HISTBRGH+HISTBRGJ+HISTBRGK+HISTCUST+HISTGUDB+HISTGUDJ+HISTHRGB+HISTHRGJ+HISTSUPP+KARTUSTOK"
        ElseIf dKodeRancangan = "Lap_DaftarPiutang" Then
            dKodeRancangan = "Lap_DaftarPiutang+Lap_DaftarPiutang2+Lap_DaftarPiutang3"
        ElseIf dKodeRancangan = "Lap_DaftarHutang" Then
            dKodeRancangan = "Lap_DaftarHutang+Lap_DaftarHutang2+Lap_DaftarHutang3"
        End If

        Dim oFiles() As String = Split(dKodeRancangan, "+")
        For Each sFile As String In oFiles
            ' dTipeRancangan is rewritten inside the loop, but after the first pass it no longer
            ' equals "Lookup" or "Grid", so the prefix is added once; for example "Lookup" becomes
            ' "Transaksi\Grid\Lookup".
            If dTipeRancangan = "Lookup" Or dTipeRancangan = "SaldoAwal" Then
                dTipeRancangan = "Transaksi\Grid\" & dTipeRancangan
            ElseIf dTipeRancangan = "Grid" Then
                dTipeRancangan = "Transaksi\Grid"
            End If

            ' Extensions without a matching source file are skipped, and existing targets are
            ' overwritten; File.Copy throws if the destination folder does not exist.
            For Each sExt As String In cExtension
                FNama = App_Path() & "Rancangan\" & dTipeRancangan & "\" & sFile & sExt
                FTujuan = App_Path() & "TokoProHelper\Rancangan\" & dTipeRancangan & "\" & sFile & sExt
                If IO.File.Exists(FNama) Then
                    Debug.Print(FNama)
                    IO.File.Copy(FNama, FTujuan, True)
                End If

                ' The same source file is copied a second time into the Custom tree.
                FTujuan = App_Path() & "TokoProHelper\Custom\" & dTipeRancangan & "\" & sFile & sExt
                If IO.File.Exists(FNama) Then
                    IO.File.Copy(FNama, FTujuan, True)
                End If
            Next
        Next

        MsgBox("Rancangan " & dNamaRancangan & " telah dibackup.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, sNamaProg)

    End Sub

End Class
