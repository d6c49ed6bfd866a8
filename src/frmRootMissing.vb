' Restores a chosen layout from the default copies under TokoProHelper\Rancangan\Transaksi into
' the live Rancangan\Transaksi folder. On load, the picker is filled with Grid, SaldoAwal and
' Lookup entries. The click handler reads the selected row's Tipe, Nama and Kode columns and
' expands Kode into one or more file names. It then copies each matching .xml and reports whether
' anything was copied.
Imports MySql.Data.MySqlClient
Imports System.Xml
Imports System.IO
Public Class frmRootMissing

    Private Sub me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call PopulateComboBoxRancangan("Grid|SaldoAwal|Lookup", cmbError, False)
        cmbError.Properties.DropDownRows = 15
        ' Leaves the picker empty so the user must choose an entry before repairing.
        cmbError.EditValue = Nothing

    End Sub

    Private Sub cmdPerbaiki_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPerbaiki.Click
        Dim sPath1 As String
        Dim sPath2 As String

        Dim sTipe As String
        Dim sNama As String
        Dim sKode As String
        Dim sFiles As String()
        Dim i As Integer
        Dim bDisalin As Boolean = False

        sTipe = cmbError.GetColumnValue("Tipe")
        sNama = cmbError.GetColumnValue("Nama")
        sKode = cmbError.GetColumnValue("Kode")

        sPath1 = Nothing
        sPath2 = Nothing
        
        ' Some codes stand for several layout files joined by "+". For example, FJ becomes FJ+FJ1,
        ' which Split turns into two names. Any other code stays a single name.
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
        End If
        sFiles = Split(sKode, "+")

        For i = 0 To UBound(sFiles)
            ' sTipe is changed in place, so the Grid\ prefix is added only on the first pass.
            ' Lookup becomes Grid\Lookup, which no longer matches on later passes.
            If sTipe = "Lookup" Or sTipe = "SaldoAwal" Then
                sTipe = "Grid\" & sTipe
            End If
            sPath1 = App_Path() & "TokoProHelper\Rancangan\Transaksi\" & sTipe & "\" & sFiles(i) & ".xml"
            sPath2 = App_Path() & "Rancangan\Transaksi\" & sTipe & "\" & sFiles(i) & ".xml"
            ' Overwrites the live layout; a file with no default copy is skipped, and the user is
            ' told when none was copied.
            If File.Exists(sPath1) Then File.Copy(sPath1, sPath2, True) : bDisalin = True
        Next

        If Not bDisalin Then
            MsgBox("Rancangan default " & sNama & " tidak ditemukan.", MsgBoxStyle.Critical, sNamaProg)
            Exit Sub
        End If
        MsgBox("Error ""Root element is missing"" pada " & sNama & " telah diperbaiki.", MsgBoxStyle.Information, sNamaProg)
    End Sub

End Class
