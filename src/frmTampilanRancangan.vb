' Repairs layout files by copying defaults from TokoProHelper\Rancangan over the live Rancangan
' folder. On load, the picker is filled with every layout kind. Choosing "--- SEMUA ---" copies
' the whole default tree in one xcopy call. Any other row has its Kode expanded into one or more
' names. Each name is tried with four extensions, and each existing default is copied both into
' the live folder and into TokoProHelper\Custom.
Imports MySql.Data.MySqlClient
Imports System.Xml
Imports System.IO
Public Class frmTampilanRancangan

    Private Sub me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call PopulateComboBoxRancangan("Grid|SaldoAwal|Lookup|Daftar|Lainnya|Label|Laporan|Reminder|Transaksi", cmbError, True)
        cmbError.Properties.DropDownRows = 15
        cmbError.EditValue = Nothing

    End Sub

    Private Sub cmdPerbaiki_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPerbaiki.Click
        Dim sPath1 As String
        Dim sPath2 As String
        Dim sTipe As String
        Dim sNama As String
        Dim sKode As String
        Dim sFiles() As String
        Dim sExtension() As String
        Dim sMod As String
        Dim i As Integer
        Dim iResult As Integer
        Dim r As Integer

        ' The raw edit value is compared with the all-entries text, so only that row takes the
        ' full-tree branch.
        If cmbError.EditValue = "--- SEMUA ---" Then
            iResult = 0
            sMod = Nothing
            ' Copies the whole default tree over the live one: /e includes subfolders, /y skips
            ' the overwrite prompt, /r also replaces read-only files, /i takes a missing Rancangan
            ' for a folder.
            sMod = "xcopy """ & App_Path() & "TokoProHelper\Rancangan"" """ & App_Path() & "Rancangan"" /r /e /y /i"
            iResult = DOSCmd(sMod, False)

            MsgBox("Semua Rancangan telah diperbaiki.", MsgBoxStyle.Information, sNamaProg)
        Else
            ' Runs before the per-file copies, which also write under TokoProHelper\Custom.
            Call bikinDirektoriCustom()

            sTipe = cmbError.GetColumnValue("Tipe")
            sNama = cmbError.GetColumnValue("Nama")
            sKode = cmbError.GetColumnValue("Kode")

            sPath1 = Nothing
            sPath2 = Nothing
            ' Every name is tried with each extension, and extensions with no default file are
            ' skipped.
            sExtension = {".xml", ".repx", ".qry", ".str"}

            If sKode = "FJ" Then
                sKode = "FJ+FJ1"
            ElseIf sKode = "FM" Then
                sKode = "FM+FMM"
            ElseIf sKode = "FPJK" Then
                sKode = "FPJK+FPJM"
            ElseIf sKode = "SJ" Then
                sKode = "SJ+SJ1"
            ElseIf sKode = "TG" Then
                sKode = "TG+TG1"
            ElseIf sKode = "HIST" Then
                sKode = "HISTBRGB+HISTBRGH+HISTBRGJ+HISTBRGK+HISTCUST+HISTGUDB+HISTGUDJ+HISTHRGB+HISTHRGJ+HISTSUPP+KARTUSTOK"
            ElseIf sKode = "Lap_DaftarPiutang" Then
                sKode = "Lap_DaftarPiutang+Lap_DaftarPiutang2+Lap_DaftarPiutang3"
            ElseIf sKode = "Lap_DaftarHutang" Then
                sKode = "Lap_DaftarHutang+Lap_DaftarHutang2+Lap_DaftarHutang3"
            End If
            sFiles = Split(sKode, "+")

            For i = 0 To UBound(sFiles)
                ' sTipe is rewritten on the first pass only: Lookup becomes Transaksi\Grid\Lookup
                ' and Grid becomes Transaksi\Grid. Types such as Laporan or Label are used as the
                ' folder name unchanged.
                If sTipe = "Lookup" Or sTipe = "SaldoAwal" Then
                    sTipe = "Transaksi\Grid\" & sTipe
                ElseIf sTipe = "Grid" Then
                    sTipe = "Transaksi\" & sTipe
                End If
                For r = 0 To UBound(sExtension)
                    sPath1 = App_Path() & "TokoProHelper\Rancangan\" & sTipe & "\" & sFiles(i) & sExtension(r)
                    sPath2 = App_Path() & "Rancangan\" & sTipe & "\" & sFiles(i) & sExtension(r)
                    Debug.Print(sPath1)
                    If File.Exists(sPath1) Then
                        Debug.Print(sPath1)
                        File.Copy(sPath1, sPath2, True)
                    End If
                    ' The same default file is also copied into the Custom tree, so afterwards the
                    ' live and custom copies both match the default.
                    sPath2 = App_Path() & "TokoProHelper\Custom\" & sTipe & "\" & sFiles(i) & sExtension(r)
                    If File.Exists(sPath1) Then File.Copy(sPath1, sPath2, True)
                Next
            Next

            MsgBox("Masalah ""Tampilan Rancangan berubah"" pada " & sNama & " telah diperbaiki.", MsgBoxStyle.Information, sNamaProg)
        End If
    End Sub


End Class
