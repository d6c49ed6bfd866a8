Imports System.Windows.Forms
Imports Xunit

Public Class RancanganTests

    ''' <summary>
    ''' Each test starts from three emptied folders and eight layouts written twice: "default" in
    ''' TokoProHelper\Rancangan and "diubah" in Rancangan, so a file's content shows which copy
    ''' reached it.
    ''' </summary>
    Public Sub New()
        Hapus("Rancangan")
        Hapus("TokoProHelper\Rancangan")
        Hapus("TokoProHelper\Custom")
        ' FJ1 and the "FJ copy" file sit beside FJ, and the 2 and 3 reports and the .qry beside
        ' Lap_DaftarPiutang, to check which related files a layout carries along.
        For Each sFile In {"Transaksi\Grid\FJ.xml", "Transaksi\Grid\FJ1.xml", "Transaksi\Grid\FJ copy.xml",
                           "Transaksi\Grid\Lookup\BRG.xml", "Laporan\Lap_DaftarPiutang.repx", "Laporan\Lap_DaftarPiutang.qry",
                           "Laporan\Lap_DaftarPiutang2.repx", "Laporan\Lap_DaftarPiutang3.repx"}
            Tulis("TokoProHelper\Rancangan\" & sFile, "default")
            Tulis("Rancangan\" & sFile, "diubah")
        Next
    End Sub

    ''' <summary>Opens the screen, picks the layout as a user does and presses its one button.</summary>
    Private Sub Pilih(ByVal f As Form, ByVal cmbError As DevExpress.XtraEditors.LookUpEdit, ByVal cmdPerbaiki As Button, ByVal pTipeKode As String)
        ' Shown first, so the drop-down's list is in place when EditValue selects from it by
        ' value.
        f.Show()
        cmbError.EditValue = pTipeKode
        ' Jawab is armed before the click, because the job's message box is modal and the click
        ' returns only after it is answered; Single then requires exactly one box.
        Dim pesan As List(Of Form) = Jawab(DialogResult.OK)
        cmdPerbaiki.PerformClick()
        Assert.Single(pesan)
        f.Close()
    End Sub

    <Fact>
    Sub RootMissing_mengembalikan_FJ_dan_FJ1()
        Dim f As New frmRootMissing
        Pilih(f, f.cmbError, f.cmdPerbaiki, "GridFJ")
        ' Picking GridFJ restores FJ1 along with FJ, while the report outside that layout keeps
        ' its changed content.
        Assert.Equal("default", Baca("Rancangan\Transaksi\Grid\FJ.xml"))
        Assert.Equal("default", Baca("Rancangan\Transaksi\Grid\FJ1.xml"))
        Assert.Equal("diubah", Baca("Rancangan\Laporan\Lap_DaftarPiutang.repx"))
    End Sub

    <Fact>
    Sub TampilanRancangan_mengembalikan_laporan_ke_Rancangan_dan_Custom()
        Dim f As New frmTampilanRancangan
        Pilih(f, f.cmbError, f.cmdPerbaiki, "LaporanLap_DaftarPiutang")
        For Each sFile In {"Lap_DaftarPiutang.repx", "Lap_DaftarPiutang.qry", "Lap_DaftarPiutang2.repx", "Lap_DaftarPiutang3.repx"}
            Assert.Equal("default", Baca("Rancangan\Laporan\" & sFile))
            Assert.Equal("default", Baca("TokoProHelper\Custom\Laporan\" & sFile))
        Next
        ' No Lap_DaftarPiutang2.qry was written, and none is expected in Custom.
        Assert.Null(Baca("TokoProHelper\Custom\Laporan\Lap_DaftarPiutang2.qry"))
        Assert.Equal("diubah", Baca("Rancangan\Transaksi\Grid\FJ.xml"))
    End Sub

    <Fact>
    Sub BackupRancanganDiubah_menyimpan_lookup_ke_TokoProHelper()
        Dim f As New frmBackupRancanganDiubah
        Pilih(f, f.cmbError, f.cmdPerbaiki, "LookupBRG")
        ' Backup runs the other way: the changed lookup goes to both TokoProHelper folders, and FJ
        ' there stays default.
        Assert.Equal("diubah", Baca("TokoProHelper\Rancangan\Transaksi\Grid\Lookup\BRG.xml"))
        Assert.Equal("diubah", Baca("TokoProHelper\Custom\Transaksi\Grid\Lookup\BRG.xml"))
        Assert.Equal("default", Baca("TokoProHelper\Rancangan\Transaksi\Grid\FJ.xml"))
    End Sub

    <Fact>
    Sub SEMUA_menjalankan_xcopy_lewat_DOSCmd()
        For Each f As Form In {New frmTampilanRancangan, New frmBackupRancanganDiubah}
            ' Controls with a name searches only the form's direct children, so these lookups find
            ' the controls only while they sit on the form itself.
            Dim cmbError As DevExpress.XtraEditors.LookUpEdit = f.Controls("cmbError")
            ' "--- SEMUA ---" takes every layout at once; this test only checks that one message
            ' box follows.
            Pilih(f, cmbError, f.Controls("cmdPerbaiki"), "--- SEMUA ---")
        Next
    End Sub

    <Fact>
    Sub PopulateComboBoxRancangan_melewati_salinan_dan_bagian()
        For Each sFile In {"Laporan\Lap_RataJual3.repx", "Laporan\Lap_Piutang_.repx", "Laporan\Lap_Jual_cn.repx", "Laporan\Lap_Jual_p.repx",
                           "Laporan\Biaya_Kirim.repx", "Laporan\Lap_Jual_Banded.repx", "Laporan\FJ_X.repx", "Laporan\FJxxx.repx",
                           "Label\Cetak3.repx", "Label\Cetak5.repx", "Label\FJ_Old.repx", "Laporan\TB_Old.repx", "Laporan\A_Lama.repx", "Laporan\X_Lama.repx",
                           "Lainnya\HISTBRGB.xml", "Lainnya\KARTUSTOK.xml"}
            Tulis("TokoProHelper\Rancangan\" & sFile)
        Next
        Dim cmb As New DevExpress.XtraEditors.LookUpEdit
        PopulateComboBoxRancangan("Grid|Lookup|Laporan|Label|Lainnya", cmb, True)
        Dim daftar As List(Of String) = CType(cmb.Properties.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) r("TipeKode").ToString()).ToList()
        ' Of the extra files, only Lap_RataJual3, Lap_Jual_Banded, Biaya_Kirim, Cetak3, Cetak5 and
        ' HISTBRGB (as LainnyaHIST) are expected; FJ1, "FJ copy", the 2 and 3 reports and names
        ' such as Lap_Piutang_, Lap_Jual_cn, FJ_X, TB_Old or X_Lama are not.
        Assert.Equal({"LabelCetak3", "LabelCetak5", "GridFJ", "LainnyaHIST", "LaporanLap_DaftarPiutang", "LaporanLap_Jual_Banded", "LaporanBiaya_Kirim",
                      "LookupBRG", "LaporanLap_RataJual3", "--- SEMUA ---"}.OrderBy(Function(s) s).ToList(), daftar.OrderBy(Function(s) s).ToList())
        ' Order is compared apart, except that "--- SEMUA ---" comes last.
        Assert.Equal("--- SEMUA ---", daftar.Last())
    End Sub

    <Fact>
    Sub KeteranganFileRancangan_memberi_nama_menurut_awalan()
        ' The name comes from the kind and the file's prefix: "Daf_BarangB" under Daftar gives
        ' "Daftar Barang (Besar)", and "FJ" gives "Cetak Faktur Penjualan" under Transaksi but
        ' "Faktur Penjualan" under Grid.
        Assert.Equal("Pilih Retur Pembelian", KeteranganFileRancangan("Grid", "fRB"))
        Assert.Equal("Cetak Faktur Penjualan", KeteranganFileRancangan("Transaksi", "FJ"))
        Assert.Equal("Lookup Barang", KeteranganFileRancangan("Lookup", "BRG"))
        Assert.Equal("Scan SN", KeteranganFileRancangan("Lookup", "SN"))
        Assert.Equal("Daftar Pelanggan", KeteranganFileRancangan("Daftar", "Daf_Pelanggan"))
        Assert.Equal("Detail Faktur Penjualan", KeteranganFileRancangan("Daftar", "Det_FJ"))
        Assert.Equal("Laporan Daftar Piutang", KeteranganFileRancangan("Laporan", "Lap_DaftarPiutang"))
        Assert.Equal("Harga Pokok Penjualan", KeteranganFileRancangan("Laporan", "Lap_HPP"))
        Assert.Equal("Reminder Faktur Penjualan Jatuh Tempo", KeteranganFileRancangan("Reminder", "Rem_FJJT"))
        Assert.Equal("Biaya Kirim", KeteranganFileRancangan("Laporan", "Biaya_Kirim"))
        Assert.Equal("Validasi Faktur Penjualan", KeteranganFileRancangan("Lainnya", "Valid_FJ"))
        Assert.Equal("Histori Item", KeteranganFileRancangan("Lainnya", "HISTBRGB"))
        Assert.Equal("Faktur Penjualan", KeteranganFileRancangan("Grid", "FJ"))
        Assert.Equal("Daftar Barang (Besar)", KeteranganFileRancangan("Daftar", "Daf_BarangB"))
    End Sub
End Class
