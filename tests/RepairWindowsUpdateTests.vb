Imports System.Windows.Forms
Imports Xunit

Public Class RepairWindowsUpdateTests

    <Fact>
    Sub Mengunduh_lalu_empat_tahap_menjalankan_installernya()
        ' The stand-in server serves the installer stand-in under both names, on the port that
        ' http_proxy names, so the form's own URLs reach it; like files.example it answers https
        ' alone, so a plain http URL fails here.
        Dim sServer As String = Lokasi("server")
        IO.Directory.CreateDirectory(sServer)
        For Each sNama In {"mysql-connector-net-6.4.3.msi", "SETUP TokoProRepair.exe"}
            IO.File.Copy(Lokasi("Installer.exe"), IO.Path.Combine(sServer, sNama), True)
        Next
        Dim server As Net.Sockets.TcpListener = FileServer.Mulai(sServer, New Uri(Environment.GetEnvironmentVariable("http_proxy")).Port)
        Hapus("TokoProHelper\SETUP")
        Dim sLog As String = "TokoProHelper\SETUP\installer.log"
        Try
            Dim f As New frmRepairWindowsUpdate
            f.Show()
            Assert.True(Tunggu(Function() f.panelReinstall.Visible And f.lbl1.Visible))
            For Each sBaris In {"mysql-connector-net-6.4.3.msi", "mysql-connector-net-6.4.3.msi", "SETUP TokoProRepair.exe"}
                Dim n As Integer = If(Baca(sLog), "").Length
                f.cmdNext.PerformClick()
                Assert.True(Tunggu(Function() If(Baca(sLog), "").Length > n))
                Assert.EndsWith(sBaris & Environment.NewLine, Baca(sLog))
            Next
            Assert.Equal("Selesai", f.cmdNext.Text)
            f.cmdNext.PerformClick()
            Assert.Equal(DialogResult.OK, f.DialogResult)
        Finally
            server.Stop()
        End Try
    End Sub
End Class
