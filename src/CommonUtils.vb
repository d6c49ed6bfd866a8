Imports System
Imports System.Globalization
Imports System.Security.Cryptography
Imports System.IO

''' <summary>
''' Shared helpers for the application, built around module-level state: two sets of connection
''' settings plus a DB_* set, all unset at start, and a fixed code-to-description table. Encrypt and
''' Decrypt are a matched pair that derive the same key from the same fixed inputs, so text written
''' by one is read back only by the other with identical parameters. The design-file section scans
''' folders under the application directory, reduces each file name to a code, filters out variants
''' and duplicates, and asks KeteranganFileRancangan for a readable description, which uses
''' SpasiFileRancangan and the sKetRancangan table. The settings helpers each read the whole ini
''' file with GetFileContents, change it in memory, clean it with TrimCRLF and rewrite it with
''' SaveTextToFile. The remaining functions format values for SQL text and dates, run shell commands
''' and create folders or a shortcut.
''' </summary>
Module CommonUtils
    ''' <summary>
    ''' Company name and server connection fields, all kept as strings, the port included.
    ''' </summary>
    Structure ServerConnectionInfo
        Dim NamaPerusahaan As String
        Dim IPServer As String
        Dim Port As String
        Dim Username As String
        Dim Password As String
        Dim Database As String
    End Structure
    Public Const ERR_DELETE_FOREIGN = -3
    Public Const ERR_DUPLICATE_ID = -2
    Public Const GETIDHPP_GETPREVIDEVENCHANGEDATE = 1
    Public Const GETIDHPP_GENERATENEWIDINDATE = 2

    Public sNamaProg As String = "TokoPro Helper"
    Public sERRFile As String = Nothing

    ''' <summary>
    ''' Two parallel sets of connection settings. They stay Nothing until something assigns them.
    ''' </summary>
    Public LOKAL_IPSERVER As String = Nothing
    Public LOKAL_PORT As String = Nothing
    Public LOKAL_USERNAME As String = Nothing
    Public LOKAL_PASSWORD As String = Nothing
    Public LOKAL_DATABASE As String = Nothing
    Public REMOT_IPSERVER As String = Nothing
    Public REMOT_PORT As String = Nothing
    Public REMOT_USERNAME As String = Nothing
    Public REMOT_PASSWORD As String = Nothing
    Public REMOT_DATABASE As String = Nothing

    ''' <summary>
    ''' Two distinct selectors, 1 and 2. They are declared as variables rather than Const, so they
    ''' can be reassigned at run time.
    ''' </summary>
    Public LOKAL_CONNECTION As Integer = 1
    Public REMOT_CONNECTION As Integer = 2

    Public bTampilCMD As Boolean = False

#Region " serProtectData "
    ''' <summary>
    ''' Entries take the form code=description and each one ends with ";". The leading ";" lets the
    ''' first entry be found by the same search for ";" &amp; code &amp; "=" as every other entry.
    ''' When a code appears twice, as USS does, InStr returns the first entry, so the later one is
    ''' never used.
    ''' </summary>
    Private sKetRancangan As String = ";fRB=Retur Pembelian > Pilih Item Penjualan / Pengiriman;" & _
                                        "fRJ=Retur Penjualan > Pilih Item Pembelian / Penerimaan;" & _
                                        "A=Assembling;" & _
                                        "BG=Giro;" & _
                                        "BTF=Bukti Penitipan Faktur;" & _
                                        "CN=Credit Note;" & _
                                        "DN=Debet Note;" & _
                                        "DP=Down Payment;" & _
                                        "TG=Daftar Penagihan Faktur;" & _
                                        "FB=Faktur Pembelian;" & _
                                        "FJ=Faktur Penjualan;" & _
                                        "FPJK=Faktur Pajak;" & _
                                        "FPJM=Faktur Pajak;" & _
                                        "FJTK=Faktur Kembali;" & _
                                        "U=Item Used;" & _
                                        "USV=Item Used (Servis);" & _
                                        "USERV=Item Used (Servis);" & _
                                        "JU=Jurnal Umum;" & _
                                        "KN=Konsinyasi;" & _
                                        "K=Koreksi Stok;" & _
                                        "M=Mutasi antar Gudang;" & _
                                        "LB=Pelunasan Hutang;" & _
                                        "LJ=Pelunasan Piutang;" & _
                                        "TB=Penerimaan Barang;" & _
                                        "KB=Pengiriman Barang;" & _
                                        "KM=Penerimaan Lainnya;" & _
                                        "KK=Pengeluaran Lainnya;" & _
                                        "NB=Penukaran Barang;" & _
                                        "PB=Pesanan Pembelian;" & _
                                        "PJ=Pesanan Penjualan;" & _
                                        "RB=Retur Pembelian;" & _
                                        "RJ=Retur Penjualan;" & _
                                        "RN=Retur Konsinyasi;" & _
                                        "SJ=Surat Jalan;" & _
                                        "SP=Sampel Produk;" & _
                                        "TTB=Tanda Terima Barang;" & _
                                        "TTB(Full)=Tanda Terima Barang (Full);" & _
                                        "USS=Selesai Servis Customer > Biaya Parts;" & _
                                        "USS=Selesai Servis Supplier > Item Used;" & _
                                        "FM=Input Formula;" & _
                                        "SPT=SSP & SPT;" & _
                                        "BGIN=Giro Masuk;" & _
                                        "BGOUT=Giro Keluar;" & _
                                        "HRGJ=Harga Jual;" & _
                                        "CNDN=Potongan;" & _
                                        "OVB=Overpay Pembelian;" & _
                                        "OVJ=Overpay Penjualan;" & _
                                        "ROV=Refund Overpay;" & _
                                        "SN=Scan SN;" & _
                                        "STOKAWAL=Stok Awal;" & _
                                        "PIUTAWAL=Piutang Awal;" & _
                                        "HUTAWAL=Hutang Awal;" & _
                                        "KASAWAL=Kas Awal;" & _
                                        "BGAWAL=Giro Awal;" & _
                                        "ASETAWAL=Aset Awal;" & _
                                        "AKUN=Akun;" & _
                                        "ASET=Aset;" & _
                                        "R=Assembling;" & _
                                        "BRG=Barang;" & _
                                        "BRGPOIN=Barang Penukaran Poin;" & _
                                        "CUST=Pelanggan;" & _
                                        "SUPP=Pemasok;" & _
                                        "TP=Penukaran Poin;" & _
                                        "PROYEK=Proyek;" & _
                                        "SALESMAN=Salesman;" & _
                                        "TR=Transfer Rekening;" & _
                                        "SERV=Servis;" & _
                                        "TSC=Terima Servis Customer;" & _
                                        "TSS=Servis ke Supplier;" & _
                                        "SSVC=Selesai Servis Customer;" & _
                                        "SSVS=Selesai Servis Supplier;" & _
                                        "DOKDUK=Dokumen Induk;" & _
                                        "TKSVJ=Tabel Kerja Servis;" & _
                                        "TKSVJ_FB=Tabel Kerja Servis > Faktur Pembelian;" & _
                                        "TKSVJ_USV=Lookup Tabel Kerja Servis > Item Used;" & _
                                        "SVB=Servis ke Pemasok;" & _
                                        "SVJ=Servis dari Pelanggan;" & _
                                        "ESTLR=Estimasi L/R;" & _
                                        "HIST=Histori Item;" & _
                                        "LR=Laba Rugi;" & _
                                        "KJ=Pengiriman Barang;" & _
                                        "KUNJ=Kunjungan Salesman;" & _
                                        "Susut=Penyusutan Aset;" & _
                                        "AsetLepas=Pelepasan Aset;" & _
                                        "AsetTambah=Perolehan Aset;" & _
                                        "AsetLepas(Full)=Pelepasan Aset (Full);" & _
                                        "AsetTambah(Full)=Perolehan Aset (Full);" & _
                                        "HitungHPP=Tabel Perhitungan HPP;" & _
                                        "HPP=Harga Pokok Penjualan;" & _
                                        "Cetak3=Cetak Barcode 3 kolom;" & _
                                        "Cetak5=Cetak Barcode 5 kolom;" & _
                                        "RataJual3=Rata Jual (3 bulan);" & _
                                        "RataJual6=Rata Jual (6 bulan);" & _
                                        "FBPend=Pembelian Belum Diterima;" & _
                                        "FJPend=Penjualan Belum Dikirim;" & _
                                        "KBPend=Pengiriman Belum Terfaktur;" & _
                                        "TBPend=Penerimaan Belum Terfaktur;" & _
                                        "CustPend=Pelanggan Menunggu;" & _
                                        "SuppPend=Menunggu Pemasok;"

    Public DB_IPSERVER As String = Nothing
    Public DB_PORT As String = Nothing
    Public DB_USERNAME As String = Nothing
    Public DB_PASSWORD As String = Nothing
    Public DB_DATABASE As String = Nothing

    ''' <summary>
    ''' Undoes Encrypt. It Base64-decodes the input, derives the same 32-byte key, and runs Rijndael
    ''' in CBC mode with the fixed IV and default padding. The result is read back as UTF-8.
    ''' </summary>
    Public Function Decrypt(ByVal cipherText As String) As String
        ' In VB a string compared with Nothing is also equal when it is "", so both empty and
        ' Nothing input return Nothing.
        If cipherText = Nothing Then Return Nothing

        Dim passPhrase As String = "<PASSPHRASE>"
        Dim saltValue As String = "<SALT>"
        Dim hashAlgorithm As String = "SHA1"
        Dim passwordIterations As Integer = 2
        ' The IV bytes must match the default 128-bit block, which is 16 bytes. A different length
        ' makes CreateDecryptor throw, and the Catch then returns Nothing.
        Dim initVector As String = "<INIT-VECTOR-16>"
        ' 256 bits \ 8 gives the 32 key bytes requested at the GetBytes call.
        Dim keySize As Integer = 256

        Try

            Dim initVectorBytes As Byte()
            initVectorBytes = System.Text.Encoding.ASCII.GetBytes(initVector)

            Dim saltValueBytes As Byte()
            saltValueBytes = System.Text.Encoding.ASCII.GetBytes(saltValue)

            Dim cipherTextBytes As Byte()
            cipherTextBytes = System.Convert.FromBase64String(cipherText)

            ' Pass phrase, salt, hash name and iteration count must equal Encrypt's exactly.
            ' Changing any of them in only one of the two functions breaks every round trip.
            Dim password As New System.Security.Cryptography.PasswordDeriveBytes(passPhrase, saltValueBytes, hashAlgorithm, passwordIterations)

            Dim keyBytes As Byte()
            keyBytes = password.GetBytes(keySize \ 8)

            Dim symmetricKey As New System.Security.Cryptography.RijndaelManaged()

            symmetricKey.Mode = System.Security.Cryptography.CipherMode.CBC

            Dim decryptor As System.Security.Cryptography.ICryptoTransform

            decryptor = symmetricKey.CreateDecryptor(keyBytes, initVectorBytes)

            Dim memoryStream As IO.MemoryStream
            memoryStream = New IO.MemoryStream(cipherTextBytes)

            Dim cryptoStream As System.Security.Cryptography.CryptoStream

            cryptoStream = New System.Security.Cryptography.CryptoStream(memoryStream, decryptor, System.Security.Cryptography.CryptoStreamMode.Read)

            Dim plainTextBytes As Byte()
            ' Padded ciphertext is never shorter than the plaintext it came from, so a buffer the
            ' size of the ciphertext always has room.
            ReDim plainTextBytes(cipherTextBytes.Length - 1)

            ' Only the first DecryptedCount bytes are decoded later, so the unused tail of the
            ' buffer is ignored.
            Dim DecryptedCount As Integer = cryptoStream.Read(plainTextBytes, 0, plainTextBytes.Length)

            memoryStream.Close()
            cryptoStream.Close()

            ' UTF-8 matches the encoding Encrypt uses to turn text into bytes.
            Dim plainText As String = System.Text.Encoding.UTF8.GetString(plainTextBytes, 0, DecryptedCount)

            Return plainText
        Catch ex As Exception
            ' Bad Base64, a wrong key or broken padding all end here. Callers get Nothing, the
            ' same as for empty input.
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Reads the whole file as one string. On failure it returns Nothing and puts the exception
    ''' message in ErrInfo; on success ErrInfo is left unchanged.
    ''' </summary>
    Public Function GetFileContents(ByVal FullPath As String, Optional ByRef ErrInfo As String = "") As String
        Try
            Dim strContents As String
            Dim objReader As StreamReader
            objReader = New StreamReader(FullPath)
            strContents = objReader.ReadToEnd()
            objReader.Close()

            Return strContents
        Catch Ex As Exception
            ErrInfo = Ex.Message
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Callers append file and folder names directly to this value, such as the ini name or
    ''' "TokoProHelper\...", so they rely on it ending with a path separator.
    ''' </summary>
    Public Function App_Path() As String
        Return AppDomain.CurrentDomain.BaseDirectory
    End Function

    ''' <summary>
    ''' Prepares a value for a single-quoted SQL literal. Single quotes and backslashes are doubled,
    ''' then the result is trimmed. The parameter is untyped, so numbers are accepted too. For
    ''' example, it's a\b becomes it''s a\\b.
    ''' </summary>
    Public Function Valid(ByVal pStr) As String
        ' Concatenating with Nothing turns a Nothing argument into "", so the Replace calls always
        ' receive a string.
        pStr = pStr & Nothing
        pStr = Trim(Replace(pStr, "'", "''"))
        pStr = Trim(Replace(pStr, "\", "\\"))

        Return pStr
    End Function
    ''' <summary>
    ''' Same escaping as Valid, but leading and trailing spaces are kept.
    ''' </summary>
    Public Function ValidNotTrim(ByVal pStr) As String
        pStr = pStr & Nothing
        pStr = Replace(pStr, "'", "''")
        pStr = Replace(pStr, "\", "\\")

        Return pStr
    End Function

    ''' <summary>
    ''' Returns a complete literal including its quotes. Nothing or "" gives the bare word NULL
    ''' instead, so an empty key is stored as SQL NULL rather than as an empty string.
    ''' </summary>
    Public Function ValidFOREIGN(ByVal pStr As String) As String
        If pStr = Nothing Then Return "NULL"

        pStr = Replace(pStr, "'", "''")
        pStr = Replace(pStr, "\", "\\")

        Return "'" & pStr & "'"
    End Function

    ''' <summary>
    ''' Computes a modulo-10 check digit with alternating weights of 3 and 1. The last character is
    ''' treated as the existing check digit and left out. For 5901234123457 the data digits give a
    ''' weighted total of 83, and 10 - 3 = 7, which matches the last digit.
    ''' </summary>
    Public Function fCheckDigit(ByVal BarcodeNumber As String) As Integer
        Dim sBarcode As String
        Dim iChkDigit As Integer
        Dim iTotal As Integer
        Dim i As Integer
        sBarcode = BarcodeNumber
        ' The data is left-padded with zeros to 17 characters, so the rightmost data digit always
        ' falls on odd position 17 and gets weight 3, whatever its length. Longer input keeps only
        ' its last 17 data characters. Empty input makes the length -1, and Mid throws.
        sBarcode = Right("00000000000000000" & Mid(sBarcode, 1, Len(sBarcode) - 1), 17)
        iTotal = 0
        For i = 1 To 17
            If (i Mod 2 = 1) Then
                ' Val returns 0 for a character that is not a digit, so letters add nothing to the
                ' total.
                iTotal = iTotal + Val(Mid(sBarcode, i, 1)) * 3
            Else
                iTotal = iTotal + Val(Mid(sBarcode, i, 1))
            End If
        Next i

        iChkDigit = 10 - (iTotal Mod 10)
        ' A total that is a multiple of 10 would give 10 - 0 = 10. That case maps to digit 0.
        If iChkDigit = 10 Then iChkDigit = 0
        fCheckDigit = iChkDigit
    End Function

    ''' <summary>
    ''' UTF-8 bytes are encrypted with the same key and IV as Decrypt and returned as Base64. The IV
    ''' is fixed, so equal inputs always produce equal output strings. For example, 5 bytes of text
    ''' pad to one 16-byte block, which is 24 Base64 characters.
    ''' </summary>
    Public Function Encrypt(ByVal plainText As String) As String
        If plainText = Nothing Then Return Nothing

        Dim passPhrase As String = "<PASSPHRASE>"
        Dim saltValue As String = "<SALT>"
        Dim hashAlgorithm As String = "SHA1"
        Dim passwordIterations As Integer = 2
        Dim initVector As String = "<INIT-VECTOR-16>"
        Dim keySize As Integer = 256
        Try

            Dim initVectorBytes As Byte()
            initVectorBytes = System.Text.Encoding.ASCII.GetBytes(initVector)

            Dim saltValueBytes As Byte()
            saltValueBytes = System.Text.Encoding.ASCII.GetBytes(saltValue)

            Dim plainTextBytes As Byte()
            plainTextBytes = System.Text.Encoding.UTF8.GetBytes(plainText)

            Dim password As New System.Security.Cryptography.PasswordDeriveBytes(passPhrase, saltValueBytes, hashAlgorithm, passwordIterations)

            Dim keyBytes As Byte()
            keyBytes = password.GetBytes(keySize \ 8)

            Dim symmetricKey As New System.Security.Cryptography.RijndaelManaged()

            symmetricKey.Mode = System.Security.Cryptography.CipherMode.CBC

            Dim encryptor As System.Security.Cryptography.ICryptoTransform

            encryptor = symmetricKey.CreateEncryptor(keyBytes, initVectorBytes)

            Dim memoryStream As IO.MemoryStream
            memoryStream = New IO.MemoryStream()

            Dim cryptoStream As System.Security.Cryptography.CryptoStream
            cryptoStream = New System.Security.Cryptography.CryptoStream(memoryStream, encryptor, System.Security.Cryptography.CryptoStreamMode.Write)

            cryptoStream.Write(plainTextBytes, 0, plainTextBytes.Length)

            ' Writes the last padded block. Without it, ToArray would miss that block and Decrypt
            ' would fail on the result.
            cryptoStream.FlushFinalBlock()

            Dim cipherTextBytes As Byte()
            cipherTextBytes = memoryStream.ToArray()

            memoryStream.Close()
            cryptoStream.Close()

            Dim cipherText As String
            cipherText = System.Convert.ToBase64String(cipherTextBytes)

            Encrypt = cipherText

        Catch ex As Exception
            ' Any exception returns Nothing, as empty input does.
            Encrypt = Nothing
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Turns a value into number text for SQL. Val reads only the leading numeric part with "." as
    ''' the decimal point. The en-US "G" format always writes "." and no grouping, whatever the
    ''' machine's locale. For example, "12.50abc" becomes 12.5, but "1,250" stops at the comma and
    ''' gives 1.
    ''' </summary>
    Public Function cCurDB(ByVal pValue) As String
        Try
            Return Val(pValue).ToString("G", CultureInfo.CreateSpecificCulture("en-US"))
        Catch
            Return "0"
        End Try
    End Function

    ''' <summary>
    ''' The hyphens in this pattern are literal, so the output is always year-month-day with
    ''' hyphens.
    ''' </summary>
    Public Function cDateDB(ByVal pTgl As Date) As String
        Return Format(pTgl, "yyyy-MM-dd")
    End Function

    ''' <summary>
    ''' In .NET custom date formats "/" is the culture's date separator. With the default pKar the
    ''' output uses the machine's separator, while other characters such as "-" are copied
    ''' literally.
    ''' </summary>
    Public Function cDateINDO(ByVal pTgl As Date, Optional ByVal pKar As String = "/") As String
        Return Format(pTgl, "dd" & pKar & "MM" & pKar & "yyyy")
    End Function

    Public Sub Inisialisasi()
    End Sub

    ''' <summary>
    ''' WriteLine always adds a line break after strData. bAppend True appends to the file; False
    ''' replaces its contents. A missing file is created. Any failure returns False and puts the
    ''' message in ErrInfo.
    ''' </summary>
    Function SaveTextToFile(ByVal strData As String, ByVal FullPath As String, Optional ByRef ErrInfo As String = "", Optional ByVal bAppend As Boolean = True) As Boolean
        Dim bAns As Boolean = False
        Try
            Dim objReader As StreamWriter
            objReader = New StreamWriter(FullPath, bAppend)
            objReader.WriteLine(strData)
            objReader.Close()
            bAns = True
        Catch Ex As Exception
            ErrInfo = Ex.Message
        End Try
        Return bAns
    End Function

    ''' <summary>
    ''' Removes line breaks at both ends but keeps the ones in between. Spaces are first parked as
    ''' Chr(255), so each CRLF can become a space that Trim strips only at the ends; the spaces left
    ''' inside go back to CRLF, and Chr(255) goes back to a space. For example, CRLF "a b" CRLF "c"
    ''' CRLF gives "a b" CRLF "c". Any Chr(255) already in the text comes out as a space.
    ''' </summary>
    Public Function TrimCRLF(ByVal pStr As String) As String
        pStr = Replace(pStr, " ", Chr(255))
        pStr = Trim(Replace(pStr, vbCrLf, " "))
        pStr = Replace(pStr, " ", vbCrLf)
        pStr = Replace(pStr, Chr(255), " ")
        pStr = Trim(pStr)

        Return pStr
    End Function

    ''' <summary>
    ''' Reverses the string one Char at a time. Nothing or "" returns Nothing.
    ''' </summary>
    Public Function Reverse(ByVal value As String) As String
        If value = Nothing Then Return Nothing
        Dim ca As Char()
        ca = value.ToCharArray()
        Array.Reverse(ca)
        Return New String(ca)
    End Function

    ''' <summary>
    ''' Runs the command through cmd /C and blocks until it exits, with no timeout, then returns the
    ''' exit code. The whole command is wrapped in an extra pair of quotes because cmd strips the
    ''' outer pair when the text contains more quotes, which keeps the inner quotes as written.
    ''' </summary>
    Public Function DOSCmd(ByVal pCommand As String, Optional ByVal pShowCMDWindow As Boolean = False) As Integer
        Dim pProc As Process

        Dim pProcInfo As New ProcessStartInfo
        pProcInfo.FileName = "cmd.exe"
        pProcInfo.Arguments = "/C """ & pCommand & """"
        If Not pShowCMDWindow Then
            pProcInfo.WindowStyle = ProcessWindowStyle.Hidden
        End If
        pProc = Process.Start(pProcInfo)

        pProc.WaitForExit()
        If pProc.HasExited = False Then pProc.Kill()

        DOSCmd = pProc.ExitCode
        pProc.Dispose()
    End Function

    ''' <summary>
    ''' Uses the WScript.Shell COM object through late binding to create or overwrite a shortcut on
    ''' the user's desktop. It points to the executable in the application folder, with that folder
    ''' as its working directory. WindowStyle 1 opens a normal window.
    ''' </summary>
    Public Sub CreateShortCut()
        Dim myShortcut As Object
        Dim myShell As Object = CreateObject("WScript.Shell")
        Dim myDesktopPath As Object = myShell.SpecialFolders("Desktop")
        myShortcut = myShell.CreateShortcut(myDesktopPath & "\TokoPro.lnk")

        myShortcut.Arguments = ""
        myShortcut.Description = "Shortcut to TokoPro.exe"
        myShortcut.TargetPath = App_Path() & "TokoPro.exe"
        myShortcut.WindowStyle = 1
        myShortcut.WorkingDirectory = App_Path()
        myShortcut.Save()
    End Sub

    ''' <summary>
    ''' Inserts a space before each capital A-Z that is not the first character and does not already
    ''' follow a space. Capitals in a row are split one by one, so "BG" becomes "B G". For example,
    ''' "TTB(Full)" becomes "T T B( Full)", and the last Replace turns that into "T T B (Full)".
    ''' Empty input returns Nothing.
    ''' </summary>
    Public Function SpasiFileRancangan(ByVal pNamaFile As String) As String
        Dim sAns As String = Nothing
        Dim sChar As String = Nothing
        Dim iAsc As Integer = 0
        Dim i As Integer

        For i = 1 To Len(pNamaFile)
            sChar = Mid(pNamaFile, i, 1)
            iAsc = Asc(sChar)

            If i > 1 Then
                If ((iAsc >= Asc("A")) And (iAsc <= Asc("Z"))) And (Mid(pNamaFile, i - 1, 1) <> " ") Then
                    sAns = sAns & " "
                End If
            End If
            sAns = sAns & sChar

        Next i

        sAns = Replace(sAns, "( ", " (")

        Return sAns
    End Function

    ''' <summary>
    ''' Builds a display description for a design-file code. First, one branch strips a known name
    ''' prefix and chooses a display prefix. Then the code is looked up in sKetRancangan. If it is
    ''' not found, the camel-case name is spaced out, looked up again without spaces, and patched
    ''' with fixed word replacements. The branches are tested in order: a leading lowercase f wins
    ''' over the folder tests, and in the Lookup or Transaksi folders prefixes such as Daf_ are not
    ''' stripped.
    ''' </summary>
    Function KeteranganFileRancangan(ByVal pFolder As String, ByVal pNamaFile As String) As String
        Dim sKet As String = Nothing
        Dim sReserved As String = Nothing
        Dim sPrefix As String = Nothing
        Dim iPos As Integer = 0

        If Mid(pNamaFile, 1, 1) = "f" Then
            '--- untuk transaksi inquiry pake prefix f ---
            sPrefix = "Pilih "
            ' Only the f is dropped. "fRB" is then looked up as "RB" and becomes "Pilih " followed
            ' by the RB description.
            pNamaFile = Mid(pNamaFile, 2)

        ElseIf Mid(pNamaFile, 1, 4) = "HIST" Then
            ' Every name that starts with HIST is reduced to the single code HIST and gets no
            ' prefix.
            pNamaFile = "HIST"
        ElseIf pFolder = "Lookup" Then
            If (pNamaFile = "ESTLR") Or (pNamaFile = "SN") Then
            Else
                sPrefix = "Lookup "
            End If

        ElseIf pFolder = "Transaksi" Then
            sPrefix = "Cetak "

        ElseIf Mid(pNamaFile, 1, 4) = "Daf_" Then
            If pNamaFile = "Daf_TKSVJ" Then
            Else
                sPrefix = "Daftar "
            End If

            pNamaFile = Mid(pNamaFile, 5)

        ElseIf Mid(pNamaFile, 1, 4) = "Det_" Then
            sPrefix = "Detail "
            pNamaFile = Mid(pNamaFile, 5)

        ElseIf Mid(pNamaFile, 1, 4) = "Lap_" Then
            If (pNamaFile = "Lap_HPP") Or (pNamaFile = "Lap_HitungHPP") Then
            Else
                sPrefix = "Laporan "
            End If
            pNamaFile = Mid(pNamaFile, 5)

        ElseIf Mid(pNamaFile, 1, 4) = "Rem_" Then
            sPrefix = "Reminder "

            ' Mid from Len-1 gives the last two characters. Names ending JT get the due-date
            ' suffix; names ending Pend get the waiting suffix, except the two listed names.
            If Mid(pNamaFile, Len(pNamaFile) - 1) = "JT" Then
                sReserved = "Jatuh Tempo"
            ElseIf Mid(pNamaFile, Len(pNamaFile) - 3) = "Pend" Then
                If (pNamaFile = "Rem_CustPend") Or (pNamaFile = "Rem_SuppPend") Then
                Else
                    sReserved = "Menunggu"
                End If
            End If

            pNamaFile = Mid(pNamaFile, 5)

        ElseIf Mid(pNamaFile, 1, 6) = "Biaya_" Then

            sPrefix = "Biaya "
            pNamaFile = Mid(pNamaFile, 7)
        ElseIf Mid(pNamaFile, 1, 6) = "Valid_" Then

            sPrefix = "Validasi "
            pNamaFile = Mid(pNamaFile, 7)
        End If

        ' Requiring ";" before the code and "=" after it means only whole codes match. "K" does
        ' not hit the "KB=" entry, and "FB" does not hit "TKSVJ_FB=".
        iPos = InStr(sKetRancangan, ";" & pNamaFile & "=")
        If iPos > 0 Then
            ' Skips the ";", then everything up to "=", and cuts at the next ";". Every entry ends
            ' with ";", so that search always succeeds here.
            sKet = Mid(sKetRancangan, (iPos + 1))
            sKet = Mid(sKet, InStr(sKet, "=") + 1)
            sKet = Mid(sKet, 1, InStr(sKet, ";") - 1)
        Else
            sKet = sKet & SpasiFileRancangan(pNamaFile)

            ' For reminders, the Pend and spaced JT suffixes are removed before the second lookup.
            ' "Rem_PJJT" gives "P J J T", then "P J", and the lookup on "PJ" finds its
            ' description. The final text is "Reminder " + that description + " Jatuh Tempo".
            If Trim(sPrefix) = "Reminder" Then
                sKet = Replace(sKet, "Pend", "")
                sKet = Trim(Replace(sKet, "J T", ""))
            End If

            iPos = InStr(sKetRancangan, ";" & Replace(sKet, " ", "") & "=")
            If iPos > 0 Then
                sKet = Mid(sKetRancangan, (iPos + 1))
                sKet = Mid(sKet, InStr(sKet, "=") + 1)
                sKet = Mid(sKet, 1, InStr(sKet, ";") - 1)
            End If
            ' These replacements run only on the spaced-out fallback text. They undo splits of
            ' known abbreviations, and "_ " cleans up the space inserted after an underscore, as
            ' in "Kartu_ Stok".
            sKet = Replace(sKet, "B G", "Giro Cek")
            sKet = Replace(sKet, "E D C", "EDC")
            sKet = Replace(sKet, "L R", "Laba Rugi")
            sKet = Replace(sKet, "S N", "Serial Number")
            sKet = Replace(sKet, "_ ", " ")
            ' A trailing single capital B or K is turned into a size word, so "Label B" becomes
            ' "Label (Besar)".
            If Mid(sKet, Len(sKet)) = "B" Then
                sKet = Mid(sKet, 1, Len(sKet) - 1) & "(Besar)"
            End If
            If Mid(sKet, Len(sKet)) = "K" Then
                sKet = Mid(sKet, 1, Len(sKet) - 1) & "(Kecil)"
            End If
        End If


        sKet = sPrefix & sKet

        ' sReserved is appended after a space even when it is Nothing, which leaves a trailing
        ' space.
        If Trim(sPrefix) = "Reminder" Then sKet = sKet & " " & sReserved

        Return sKet
    End Function

    ''' <summary>
    ''' pStrFolder holds folder keys separated by "|". Each key maps to a folder under the
    ''' application's Rancangan tree. Every file there becomes a row of Tipe, Nama, Kode and
    ''' TipeKode unless it is filtered out or is a duplicate. The rows are sorted by Nama and bound
    ''' to the lookup editor.
    ''' </summary>
    Sub PopulateComboBoxRancangan(ByVal pStrFolder As String, ByRef pLookup As DevExpress.XtraEditors.LookUpEdit, Optional ByVal pAdaOpsiSEMUA As Boolean = False)
        Dim tbl As New DataTable
        With tbl
            .Columns.Add("Tipe", GetType(String))
            .Columns.Add("Nama", GetType(String))
            .Columns.Add("Kode", GetType(String))
            .Columns.Add("TipeKode", GetType(String))
        End With
        Dim sArrFolder() As String = Split(pStrFolder, "|")
        Dim j As Integer

        Dim sFolderRancangan As String = Nothing
        Dim sFileRancangan As String = Nothing
        Dim sDesc As String = Nothing

        Dim i As Integer
        ' An unknown key does not reset sFolderRancangan, so it reuses the previous key's folder.
        ' If it is the first key, the path is Nothing and GetFiles throws, which the Catch
        ' swallows.
        For j = 0 To UBound(sArrFolder)
            If sArrFolder(j) = "Lookup" Then
                sFolderRancangan = App_Path() & "TokoProHelper\Rancangan\Transaksi\Grid\Lookup"
            ElseIf sArrFolder(j) = "SaldoAwal" Then
                sFolderRancangan = App_Path() & "TokoProHelper\Rancangan\Transaksi\Grid\SaldoAwal"
            ElseIf sArrFolder(j) = "Grid" Then
                sFolderRancangan = App_Path() & "TokoProHelper\Rancangan\Transaksi\Grid"
            ElseIf sArrFolder(j) = "Daftar" Then
                sFolderRancangan = App_Path() & "TokoProHelper\Rancangan\Daftar"
            ElseIf sArrFolder(j) = "Label" Then
                sFolderRancangan = App_Path() & "TokoProHelper\Rancangan\Label"
            ElseIf sArrFolder(j) = "Lainnya" Then
                sFolderRancangan = App_Path() & "TokoProHelper\Rancangan\Lainnya"
            ElseIf sArrFolder(j) = "Laporan" Then
                sFolderRancangan = App_Path() & "TokoProHelper\Rancangan\Laporan"
            ElseIf sArrFolder(j) = "Reminder" Then
                sFolderRancangan = App_Path() & "TokoProHelper\Rancangan\Reminder"
            ElseIf sArrFolder(j) = "Transaksi" Then
                sFolderRancangan = App_Path() & "TokoProHelper\Rancangan\Transaksi"
            End If

            ' The Try wraps the loop over one folder's files. An exception on any file ends the
            ' rest of that folder only; the other keys are still processed.
            Try
                i = 0
                Dim bAda As Boolean = False

                For Each sFiles As String In My.Computer.FileSystem.GetFiles(sFolderRancangan)
                    bAda = False
                    Dim infoFile As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(sFiles)
                    ' The code is the file name up to its first dot. A name without a dot makes
                    ' the Mid length negative and throws.
                    sFileRancangan = Mid(infoFile.Name, 1, InStr(infoFile.Name, ".") - 1)
                    ' Codes ending in 0-4, or containing "copy" or "xxx" in any case, are hidden.
                    ' Cetak3 and Lap_RataJual3 are the exceptions and stay listed.
                    If ((Mid(sFileRancangan, Len(sFileRancangan)) = "0") Or _
                        (Mid(sFileRancangan, Len(sFileRancangan)) = "1") Or _
                        (Mid(sFileRancangan, Len(sFileRancangan)) = "2") Or _
                        (Mid(sFileRancangan, Len(sFileRancangan)) = "3") Or _
                        (Mid(sFileRancangan, Len(sFileRancangan)) = "4") Or _
                        (InStr(LCase(sFileRancangan), "copy") > 0) Or _
                        (InStr(LCase(sFileRancangan), "xxx") > 0)) Then
                        Dim bPermanen As Boolean = (sFileRancangan = "Cetak3") Or (sFileRancangan = "Lap_RataJual3")
                        If bPermanen Then

                        Else
                            bAda = True
                        End If
                    ElseIf InStr(sFileRancangan, "_") > 0 Then
                        If Len(sFileRancangan) >= 4 Then
                            If ((Mid(sFileRancangan, 1, 4) = "Daf_") Or (Mid(sFileRancangan, 1, 4) = "Det_") Or (Mid(sFileRancangan, 1, 4) = "Lap_") Or (Mid(sFileRancangan, 1, 4) = "Rem_")) Then
                            ElseIf Len(sFileRancangan) < 7 Then
                                bAda = True
                            Else
                                Dim bPermanen As Boolean = (Mid(sFileRancangan, 1, 6) = "Biaya_") Or (Mid(sFileRancangan, 1, 6) = "Valid_") Or (Mid(sFileRancangan, Len(sFileRancangan) - 6) = "_Banded")
                                If bPermanen Then
                                Else
                                    bAda = True
                                End If
                            End If
                        End If
                        ' Next, Lap_ and Rem_ names ending in "_", "_cn" or "_p" are hidden, and
                        ' so is any other name ending in "_".
                        If (Mid(sFileRancangan, 1, 4) = "Lap_") Or (Mid(sFileRancangan, 1, 4) = "Rem_") Then
                            If (Mid(sFileRancangan, Len(sFileRancangan)) = "_") Then
                                bAda = True
                            ElseIf (Mid(sFileRancangan, Len(sFileRancangan) - 2) = "_cn") Then
                                bAda = True
                            ElseIf (Mid(sFileRancangan, Len(sFileRancangan) - 1) = "_p") Then
                                bAda = True
                            End If
                        ElseIf (Mid(sFileRancangan, Len(sFileRancangan)) = "_") Then
                            bAda = True
                        End If
                    ElseIf sFileRancangan = "FMM" Then
                        bAda = True
                    ElseIf sFileRancangan = "FPJM" Then
                        bAda = True
                    ElseIf Mid(sFileRancangan, 1, 4) = "HIST" Then
                        sFileRancangan = "HIST"
                    ElseIf sFileRancangan = "KARTUSTOK" Then 'diconvert ke nama yang lebih tepat
                        sFileRancangan = "HIST"
                    End If
                    ' A file is skipped when a row with the same folder key and code already
                    ' exists. This scan runs over the whole table for every file.
                    For i = 0 To tbl.Rows.Count - 1
                        If ((tbl.Rows(i).Item("Tipe") = sArrFolder(j)) And (tbl.Rows(i).Item("Kode") = sFileRancangan)) Then
                            bAda = True
                        End If
                    Next
                    If Not bAda Then
                        sDesc = KeteranganFileRancangan(sArrFolder(j), sFileRancangan)
                        ' Joining folder key and code makes TipeKode unique across folders, for
                        ' example "Laporan" & "Lap_HPP".
                        tbl.Rows.Add(sArrFolder(j), sDesc, sFileRancangan, sArrFolder(j) & sFileRancangan)
                    End If
                Next
            Catch
                'ga usah pedulikan
            End Try
        Next

        Dim dvView As DataView
        dvView = tbl.DefaultView
        dvView.Sort = "Nama ASC"
        ' ToTable copies the rows in sorted order. The SEMUA row is added after this, so it always
        ' ends up last.
        tbl = dvView.ToTable

        If pAdaOpsiSEMUA Then tbl.Rows.Add("--- SEMUA ---", "--- SEMUA ---", "--- SEMUA ---", "--- SEMUA ---")

        pLookup.Properties.DataSource = tbl
    End Sub

    ''' <summary>
    ''' Returns True when the tag text appears anywhere in the ini file and False when the file is
    ''' missing. The match is on a case-sensitive substring, so tag "AB" is also found inside "ABC".
    ''' No return type is declared, so the Boolean is returned as Object.
    ''' </summary>
    Public Function BacaSetting(ByVal pTag As String)
        Dim bAda As Boolean = False
        Dim sFullPath As String = App_Path() & "tokoprohelper.ini"
        Dim sIsi As String = Nothing

        If System.IO.File.Exists(sFullPath) Then sIsi = GetFileContents(sFullPath)
        If InStr(sIsi, pTag) > 0 Then bAda = True

        Return bAda
    End Function

    ''' <summary>
    ''' Adds the tag only when its text is absent, then rewrites the whole file. Each save ends with
    ''' the line break from WriteLine, so a newly appended tag starts on its own line. Starting from
    ''' no file, adding A and then B leaves "A" CRLF "B" CRLF.
    ''' </summary>
    Public Sub TulisSetting(ByVal pTag As String)
        Dim sFullPath As String = App_Path() & "tokoprohelper.ini"
        Dim sIsi As String = Nothing
        If System.IO.File.Exists(sFullPath) Then sIsi = GetFileContents(sFullPath)
        If InStr(sIsi, pTag) = 0 Then sIsi = sIsi & pTag
        ' Trim removes only spaces; TrimCRLF then removes the leading and trailing line breaks
        ' before the save.
        sIsi = TrimCRLF(Trim(sIsi))
        SaveTextToFile(sIsi, sFullPath, "", False)
    End Sub

    ''' <summary>
    ''' Removes every occurrence of the tag text, including inside longer tags, and rewrites the
    ''' file. Removing a middle tag leaves an empty line between its neighbours, because TrimCRLF
    ''' strips line breaks only at the ends. When the file is missing, a file with just a line break
    ''' is created.
    ''' </summary>
    Public Sub HapusSetting(ByVal pTag As String)
        Dim sFullPath As String = App_Path() & "tokoprohelper.ini"
        Dim sIsi As String = Nothing
        If System.IO.File.Exists(sFullPath) Then sIsi = GetFileContents(sFullPath)
        sIsi = Replace(sIsi, pTag, Nothing)
        sIsi = TrimCRLF(Trim(sIsi))
        SaveTextToFile(sIsi, sFullPath, "", False)
    End Sub

    ''' <summary>
    ''' Creates the Custom folders that mirror the Rancangan folder keys used by
    ''' PopulateComboBoxRancangan. CreateDirectory also creates missing parent folders, and existing
    ''' ones are skipped.
    ''' </summary>
    Public Sub bikinDirektoriCustom()
        Dim asDirektori() As String = {"TokoProHelper\Custom", _
                                       "TokoProHelper\Custom\Transaksi\Grid", _
                                       "TokoProHelper\Custom\Transaksi\Grid\SaldoAwal", _
                                       "TokoProHelper\Custom\Transaksi\Grid\Lookup", _
                                       "TokoProHelper\Custom\Daftar", _
                                       "TokoProHelper\Custom\Lainnya", _
                                       "TokoProHelper\Custom\Label", _
                                       "TokoProHelper\Custom\Laporan", _
                                       "TokoProHelper\Custom\Reminder", _
                                       "TokoProHelper\Custom\Transaksi"}
        Dim i As Integer
        For i = 0 To UBound(asDirektori)
            If Not System.IO.Directory.Exists(App_Path() & asDirektori(i)) Then
                System.IO.Directory.CreateDirectory(App_Path() & asDirektori(i))
            End If
        Next

    End Sub

    ''' <summary>
    ''' Deletes matching per-user application-data folders under both the older and the newer
    ''' Windows profile layouts, then removes the parent folder. rmdir without /S only removes it
    ''' when it is empty. The steps are joined with &amp;&amp;, so each one runs only if the
    ''' previous one reported success. %G is written with a single percent sign because the line
    ''' runs directly through cmd /C, not from a batch file.
    ''' </summary>
    Public Sub hapusConfig()
        Dim sCommand As String = Nothing
        sCommand = sCommand & "for /d %G in (""C:\Documents and Settings\%username%\Local Settings\Application Data\vendor@mail.example\Tokopro*"") do rd /s /q ""%~G"""
        sCommand = sCommand & " && "
        sCommand = sCommand & "for /d %G in (""C:\Users\%username%\AppData\Local\vendor@mail.example\Tokopro*"") do rd /s /q ""%~G"""
        sCommand = sCommand & " && "
        sCommand = sCommand & "rmdir %homedrive%%homepath%\AppData\Local\vendor@mail.example /Q"
        sCommand = sCommand & " && "
        sCommand = sCommand & "rmdir %userprofile%\AppData\Local\vendor@mail.example /Q"
        ' True here makes DOSCmd show the command window while the deletion runs.
        DOSCmd(sCommand, True)
    End Sub
End Module
