Imports Xunit

Public Class UtilsTests

    <Fact>
    Sub Setting_ditulis_dibaca_dan_dihapus_di_tokoprohelper_ini()
        Tulis("tokoprohelper.ini")
        TulisSetting("[SUDAH_BACKUP]")
        ' The repeated write checks for duplicates: the Split below gives 2 pieces only if the tag
        ' occurs exactly once in the file.
        TulisSetting("[SUDAH_BACKUP]")
        TulisSetting("[CEK_UPDATE]")
        Assert.True(BacaSetting("[SUDAH_BACKUP]"))
        Assert.Equal(2, Split(Baca("tokoprohelper.ini"), "[SUDAH_BACKUP]").Length)
        ' Removing one tag must leave the other tag readable.
        HapusSetting("[SUDAH_BACKUP]")
        Assert.False(BacaSetting("[SUDAH_BACKUP]"))
        Assert.True(BacaSetting("[CEK_UPDATE]"))
    End Sub

    <Fact>
    Sub BacaSetting_tanpa_file_ini_memberi_False()
        ' With the file gone, BacaSetting must return False instead of throwing.
        IO.File.Delete(App_Path() & "tokoprohelper.ini")
        Assert.False(BacaSetting("[SUDAH_BACKUP]"))
    End Sub

    <Fact>
    Sub TrimCRLF_membuang_baris_kosong_di_tepi()
        ' The leading line break and space and both trailing line breaks go, while the blank line
        ' inside stays.
        Assert.Equal("a b" & vbCrLf & vbCrLf & "c", TrimCRLF(vbCrLf & " a b" & vbCrLf & vbCrLf & "c" & vbCrLf & vbCrLf))
    End Sub

    <Fact>
    Sub Encrypt_lalu_Decrypt_mengembalikan_teksnya()
        Dim sRahasia As String = Encrypt("sandi 'rahasia' ü")
        Assert.NotEqual("sandi 'rahasia' ü", sRahasia)
        Assert.Equal("sandi 'rahasia' ü", Decrypt(sRahasia))
        ' Input that is not Base64 yields Nothing, and so does an empty plaintext.
        Assert.Null(Decrypt("bukan base64!"))
        Assert.Null(Encrypt(""))
    End Sub

    <Fact>
    Sub fCheckDigit_EAN13()
        ' Over the first twelve digits, weights 1 and 3 give 17 + 3 × 22 = 83, and 10 − 3 = 7, the
        ' code's last digit.
        Assert.Equal(7, fCheckDigit("5901234123457"))
        ' A weighted sum of 0 must give 0, not 10.
        Assert.Equal(0, fCheckDigit("0000000000000"))
    End Sub

    <Fact>
    Sub Valid_meloloskan_kutip_dan_garis_miring()
        ' Valid trims and doubles quotes and backslashes, and ValidFOREIGN also wraps the text in
        ' quotes.
        Assert.Equal("O''Brien\\x", Valid("  O'Brien\x  "))
        Assert.Equal("  O''Brien\\x  ", ValidNotTrim("  O'Brien\x  "))
        Assert.Equal("'O''Brien'", ValidFOREIGN("O'Brien"))
        Assert.Equal("NULL", ValidFOREIGN(Nothing))
    End Sub
End Class
