Imports System.Windows.Forms
Imports Xunit

Public Class WindowsTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts from the old exes, build b
    ''' with both files and build APT with only TokoPOS.exe.
    ''' </summary>
    Public Sub New()
        Tulis("TokoPOS.exe", "lama")
        Tulis("Dapur.exe", "lama")
        Tulis("TokoProHelper\BARUAN\TokoPOS - b\TokoPOS.exe", "baru b")
        Tulis("TokoProHelper\BARUAN\TokoPOS - b\Dapur.exe", "dapur b")
        Tulis("TokoProHelper\BARUAN\TokoPOS - APT\TokoPOS.exe", "baru APT")
    End Sub

    ''' <summary>Clicks a build's label on frmUpdateTokoPOS, answering its boxes in turn.</summary>
    Private Function KlikBuild(ByVal pLabel As String, ByVal ParamArray pJawaban() As DialogResult) As frmUpdateTokoPOS
        Dim f As New frmUpdateTokoPOS
        f.Show()
        ' Answers are set up before the click because the handler runs inside Invoke and its boxes
        ' appear before Invoke returns.
        Dim kotak As List(Of Form) = Jawab(pJawaban)
        Dim label As Control = f.Controls(pLabel)
        ' OnClick is protected, so reflection raises the label's Click as a user click would.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(label, {EventArgs.Empty})
        ' A missing or extra box makes this count differ from the answers given.
        Assert.Equal(pJawaban.Length, kotak.Count)
        Return f
    End Function

    <Fact>
    Sub UpdateTokoPOS_dengan_Yes_menyalin_build_b()
        ' A process named Toko... with no product name runs beside it, as the helper itself does.
        IO.File.Copy("/bin/sleep", App_Path() & "TokoTidur", True)
        ' The 30-second run keeps it alive through the click, and Kill in Finally ends it even
        ' when an assertion fails.
        Using helper As Process = Process.Start(App_Path() & "TokoTidur", "30")
            Try
                ' After Yes and then OK, both files must hold build b.
                Dim f As frmUpdateTokoPOS = KlikBuild("label_b1", DialogResult.Yes, DialogResult.OK)
                Assert.Equal("baru b", Baca("TokoPOS.exe"))
                Assert.Equal("dapur b", Baca("Dapur.exe"))
                Assert.Equal(DialogResult.Yes, f.DialogResult)
            Finally
                helper.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Sub UpdateTokoPOS_saat_proses_lain_berakhir()
        ' Short-lived processes end while the helper walks the process list, as others do on a busy machine.
        Dim selesai As Boolean = False
        Dim t As New Threading.Thread(Sub()
                                          Do Until selesai
                                              ' Each pass starts a 20 ms sleep, so processes keep
                                              ' exiting.
                                              Process.Start("/bin/sleep", "0.02").Dispose()
                                          Loop
                                      End Sub)
        t.Start()
        Try
            ' The pause lets the churn begin, and five rounds widen the chance of a process ending
            ' mid-walk.
            Threading.Thread.Sleep(200)
            For i = 1 To 5
                Dim f As frmUpdateTokoPOS = KlikBuild("label_APT", DialogResult.No)
                f.Close()
            Next
        Finally
            ' The flag ends the loop and Join waits for it, so no sleeps start after the test.
            selesai = True
            t.Join()
        End Try
    End Sub

    <Fact>
    Sub UpdateTokoPOS_dengan_No_tidak_mengubah_apa_pun()
        Dim f As frmUpdateTokoPOS = KlikBuild("label_APT", DialogResult.No)
        Assert.Equal("lama", Baca("TokoPOS.exe"))
        Assert.True(f.Visible)
        f.Close()
    End Sub

    <Fact>
    Sub CreateShortCut_menulis_TokoPro_lnk_di_Desktop()
        Dim sLnk As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), "TokoPro.lnk")
        ' Deleting first means only a freshly written shortcut passes.
        IO.File.Delete(sLnk)
        CreateShortCut()
        Assert.Contains("TargetPath=" & App_Path() & "TokoPro.exe", IO.File.ReadAllLines(sLnk))
    End Sub

    <Fact>
    Sub hapusConfig_berjalan_sampai_akhir()
        ' This test passes as long as hapusConfig throws nothing.
        hapusConfig()
    End Sub

    <Fact>
    Sub fLocaleInfo_membaca_locale_proses()
        Assert.Equal(".", fLocaleInfo(LOCALE_SDECIMAL))
        Assert.Null(fLocaleInfo(LOCALE_ICOUNTRY))
    End Sub
End Class
