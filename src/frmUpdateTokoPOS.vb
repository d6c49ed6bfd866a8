' Replaces the installed TokoPOS.exe with one of several prebuilt variants kept under the
' TokoProHelper\BARUAN bundle folder. Each click handler follows the same order.
' CekTokoPOSSedangJalan refuses while a TokoPOS process is running, and Konfirmasi asks the user
' to confirm the build label. The variant's executable is then copied over the one beside the
' application, and the dialog result is set to Yes. A missing source file ends the handler with an
' error message and leaves DialogResult untouched.
Imports System.IO
Public Class frmUpdateTokoPOS

    ''' <summary>
    ''' Bound to two labels, so either caption starts the same update. This is the only variant that
    ''' also ships Dapur.exe.
    ''' </summary>
    Private Sub label_b_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles label_b.Click, label_b1.Click
        If Not CekTokoPOSSedangJalan() Then
            If Not Konfirmasi("Build 0000.00.00b") Then Return

            'Copy file
            'TokoPOS.exe
            If File.Exists(App_Path() & "TokoProHelper\BARUAN\TokoPOS - b\TokoPOS.exe") Then
                ' The copy overwrites any existing file. A source missing from the bundle stops
                ' the update with a message.
                File.Copy(App_Path() & "TokoProHelper\BARUAN\TokoPOS - b\TokoPOS.exe", _
                      App_Path() & "TokoPOS.exe", True)
            Else
                MsgBox("TokoPOS.exe untuk build ini tidak ditemukan.", MsgBoxStyle.Critical, sNamaProg)
                Return
            End If

            'Dapur.exe
            If File.Exists(App_Path() & "TokoProHelper\BARUAN\TokoPOS - b\Dapur.exe") Then
                ' Dapur.exe is optional. When the bundle lacks it, the step is skipped without a
                ' message, after TokoPOS.exe has already been replaced.
                File.Copy(App_Path() & "TokoProHelper\BARUAN\TokoPOS - b\Dapur.exe", _
                      App_Path() & "Dapur.exe", True)
            End If

            MsgBox("TokoPOS selesai diupdate.", MsgBoxStyle.Information, sNamaProg)
            ' Setting DialogResult closes the form when it was opened with ShowDialog and hands
            ' Yes back to the caller.
            DialogResult = Windows.Forms.DialogResult.Yes
        End If
    End Sub

    Private Sub label_APT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles label_APT.Click, label_APT1.Click
        If Not CekTokoPOSSedangJalan() Then
            ' Only the label text and the source folder "TokoPOS - APT" differ from the other
            ' handlers, and the folder decides which executable is installed.
            If Not Konfirmasi("Build APT-0000.00.00") Then Return

            'Copy file
            'TokoPOS.exe
            If File.Exists(App_Path() & "TokoProHelper\BARUAN\TokoPOS - APT\TokoPOS.exe") Then
                File.Copy(App_Path() & "TokoProHelper\BARUAN\TokoPOS - APT\TokoPOS.exe", _
                      App_Path() & "TokoPOS.exe", True)
            Else
                MsgBox("TokoPOS.exe untuk build ini tidak ditemukan.", MsgBoxStyle.Critical, sNamaProg)
                Return
            End If

            MsgBox("TokoPOS selesai diupdate.", MsgBoxStyle.Information, sNamaProg)
            DialogResult = Windows.Forms.DialogResult.Yes
        End If
    End Sub

    Private Sub label_talnolin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles label_talnolin.Click, label_talnolin1.Click
        If Not CekTokoPOSSedangJalan() Then
            ' The label says talnolin, but the files come from the "TokoPOS - gt" folder.
            If Not Konfirmasi("Build talnolin-0000.00") Then Return

            'Copy file
            'TokoPOS.exe
            If File.Exists(App_Path() & "TokoProHelper\BARUAN\TokoPOS - gt\TokoPOS.exe") Then
                File.Copy(App_Path() & "TokoProHelper\BARUAN\TokoPOS - gt\TokoPOS.exe", _
                      App_Path() & "TokoPOS.exe", True)
            Else
                MsgBox("TokoPOS.exe untuk build ini tidak ditemukan.", MsgBoxStyle.Critical, sNamaProg)
                Return
            End If

            MsgBox("TokoPOS selesai diupdate.", MsgBoxStyle.Information, sNamaProg)
            DialogResult = Windows.Forms.DialogResult.Yes
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other handlers, only one label is bound here.
    ''' </summary>
    Private Sub label_pm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles label_pm.Click
        If Not CekTokoPOSSedangJalan() Then
            If Not Konfirmasi("Build 0000.00.00") Then Return

            'Copy file
            'TokoPOS.exe
            If File.Exists(App_Path() & "TokoProHelper\BARUAN\TokoPOS - pm\TokoPOS.exe") Then
                File.Copy(App_Path() & "TokoProHelper\BARUAN\TokoPOS - pm\TokoPOS.exe", _
                      App_Path() & "TokoPOS.exe", True)
            Else
                MsgBox("TokoPOS.exe untuk build ini tidak ditemukan.", MsgBoxStyle.Critical, sNamaProg)
                Return
            End If

            MsgBox("TokoPOS selesai diupdate.", MsgBoxStyle.Information, sNamaProg)
            DialogResult = Windows.Forms.DialogResult.Yes
        End If
    End Sub

    Private Function Konfirmasi(ByVal pBuild As String) As Boolean
        ' Any answer other than Yes, including closing the box, counts as a refusal and the caller
        ' returns without copying.
        If MsgBox("Anda sudah yakin " & pBuild & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, sNamaProg) = MsgBoxResult.Yes Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Function CekTokoPOSSedangJalan() As Boolean
        Dim bTokoPOSJalan As Boolean = False
        Dim Proses As Diagnostics.Process
        ' Scans every process and stops at the first match, so the result is the same whether one
        ' or several TokoPOS instances are running.
        For Each Proses In Diagnostics.Process.GetProcesses
            Try
                ' The name prefix is a cheap filter. Only candidates have their main module read,
                ' which is slower and can fail for processes that have exited.
                If Proses.ProcessName.StartsWith("Toko") Then
                    ' ProductName may be Nothing. The null-conditional then yields Nothing, which
                    ' If treats as False, so that process is skipped.
                    If Proses.MainModule.FileVersionInfo.ProductName?.StartsWith("TokoPOS") Then
                        bTokoPOSJalan = True
                        Exit For
                    End If
                End If
            Catch ex As InvalidOperationException
                ' The process ended after the list was taken.
            End Try
        Next
        If bTokoPOSJalan Then
            MsgBox("Silakan tutup program TokoPOS terlebih dahulu.", MsgBoxStyle.Critical, sNamaProg)
            ' True here means the update is blocked. The message has already been shown, so
            ' callers simply do nothing.
            Return True
        Else
            Return False
        End If
    End Function

End Class
