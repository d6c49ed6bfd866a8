Imports System.Windows.Forms
Imports Xunit

Public Class StartTests

    ''' <summary>The application's own start, reached as a subclass reaches it.</summary>
    Private Class Start
        Inherits Global.TokoProHelper.My.MyApplication

        ''' <summary>
        ''' OnCreateMainForm is Protected, so only a subclass can call it; this sets MainForm
        ''' without starting the application's message loop.
        ''' </summary>
        Function BuatFormUtama() As Form
            OnCreateMainForm()
            Return MainForm
        End Function
    End Class

    <Fact>
    Sub Start_membuka_frmUtama_yang_tombolnya_membuka_dialognya()
        ' Both setup files present, so the repair dialog opens without downloading.
        Tulis("TokoProHelper\SETUP\mysql-connector-net-6.4.3.msi")
        Tulis("TokoProHelper\SETUP\SETUP TokoProRepair.exe")
        ' IsType also hands back the form typed as frmUtama, so its buttons are reachable.
        Dim f As frmUtama = Assert.IsType(Of frmUtama)(New Start().BuatFormUtama())
        f.Show()
        ' The load handler ran on Show, setting the caption.
        Assert.Equal(sNamaProg, f.Text)

        Dim tombol As New Dictionary(Of Button, Type) From {
            {f.cmdRootMissing, GetType(frmRootMissing)},
            {f.cmdTampilanRancangan, GetType(frmTampilanRancangan)},
            {f.cmdBackupRancangan, GetType(frmBackupRancanganDiubah)},
            {f.cmdUpdateTokoPOS, GetType(frmUpdateTokoPOS)},
            {f.cmdRepairWindowsUpdate, GetType(frmRepairWindowsUpdate)}}
        For Each t In tombol
            ' Armed anew before each click, since ShowDialog blocks until Cancel closes the
            ' dialog; Single then requires exactly one form, of the button's type.
            Dim dialog As List(Of Form) = Jawab(DialogResult.Cancel)
            t.Key.PerformClick()
            Assert.IsType(t.Value, Assert.Single(dialog))
        Next
        f.Close()
    End Sub
End Class
