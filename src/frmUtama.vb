''' <summary>
''' Main menu: the load handler puts sNamaProg in the caption, five buttons each open their own
''' dialog modally through tampilDialog, and two more call CreateShortCut and hapusConfig directly.
''' </summary>
Public Class frmUtama

    Private Sub me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' StartTests checks that the caption equals sNamaProg.
        Me.Text = sNamaProg
    End Sub

    ''' <summary>
    ''' Using disposes the dialog once ShowDialog returns, since a modal form is not disposed on
    ''' closing; so each click must pass a new instance, as every handler here does.
    ''' </summary>
    Private Sub tampilDialog(ByVal pForm As Form)
        Using pForm
            pForm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub cmdRootMissing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRootMissing.Click
        tampilDialog(New frmRootMissing)
    End Sub

    Private Sub cmdTampilanRancangan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTampilanRancangan.Click
        tampilDialog(New frmTampilanRancangan)
    End Sub

    Private Sub cmdBackupRancangan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBackupRancangan.Click
        tampilDialog(New frmBackupRancanganDiubah)
    End Sub

    Private Sub cmdUpdateTokoPOS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdateTokoPOS.Click
        tampilDialog(New frmUpdateTokoPOS)
    End Sub

    Private Sub cmdRepairWindowsUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRepairWindowsUpdate.Click
        tampilDialog(New frmRepairWindowsUpdate)
    End Sub

    Private Sub cmdShortcut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShortcut.Click
        CreateShortCut()
    End Sub

    Private Sub cmdHapusConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHapusConfig.Click
        hapusConfig()
    End Sub

End Class
