<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUtama
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUtama))
        Me.cmdRootMissing = New DevExpress.XtraEditors.SimpleButton
        Me.cmdTampilanRancangan = New DevExpress.XtraEditors.SimpleButton
        Me.cmdBackupRancangan = New DevExpress.XtraEditors.SimpleButton
        Me.cmdUpdateTokoPOS = New DevExpress.XtraEditors.SimpleButton
        Me.cmdRepairWindowsUpdate = New DevExpress.XtraEditors.SimpleButton
        Me.cmdShortcut = New DevExpress.XtraEditors.SimpleButton
        Me.cmdHapusConfig = New DevExpress.XtraEditors.SimpleButton
        Me.SuspendLayout()
        '
        'cmdRootMissing
        '
        Me.cmdRootMissing.Location = New System.Drawing.Point(12, 12)
        Me.cmdRootMissing.Name = "cmdRootMissing"
        Me.cmdRootMissing.Size = New System.Drawing.Size(300, 30)
        Me.cmdRootMissing.TabIndex = 0
        Me.cmdRootMissing.Text = "Error ""Root element is missing"""
        '
        'cmdTampilanRancangan
        '
        Me.cmdTampilanRancangan.Location = New System.Drawing.Point(12, 48)
        Me.cmdTampilanRancangan.Name = "cmdTampilanRancangan"
        Me.cmdTampilanRancangan.Size = New System.Drawing.Size(300, 30)
        Me.cmdTampilanRancangan.TabIndex = 1
        Me.cmdTampilanRancangan.Text = "Tampilan Rancangan berubah"
        '
        'cmdBackupRancangan
        '
        Me.cmdBackupRancangan.Location = New System.Drawing.Point(12, 84)
        Me.cmdBackupRancangan.Name = "cmdBackupRancangan"
        Me.cmdBackupRancangan.Size = New System.Drawing.Size(300, 30)
        Me.cmdBackupRancangan.TabIndex = 2
        Me.cmdBackupRancangan.Text = "Backup Rancangan yang diubah"
        '
        'cmdUpdateTokoPOS
        '
        Me.cmdUpdateTokoPOS.Location = New System.Drawing.Point(12, 120)
        Me.cmdUpdateTokoPOS.Name = "cmdUpdateTokoPOS"
        Me.cmdUpdateTokoPOS.Size = New System.Drawing.Size(300, 30)
        Me.cmdUpdateTokoPOS.TabIndex = 3
        Me.cmdUpdateTokoPOS.Text = "Update TokoPOS"
        '
        'cmdRepairWindowsUpdate
        '
        Me.cmdRepairWindowsUpdate.Location = New System.Drawing.Point(12, 156)
        Me.cmdRepairWindowsUpdate.Name = "cmdRepairWindowsUpdate"
        Me.cmdRepairWindowsUpdate.Size = New System.Drawing.Size(300, 30)
        Me.cmdRepairWindowsUpdate.TabIndex = 4
        Me.cmdRepairWindowsUpdate.Text = "TokoPro tak bisa jalan setelah Windows Update"
        '
        'cmdShortcut
        '
        Me.cmdShortcut.Location = New System.Drawing.Point(12, 192)
        Me.cmdShortcut.Name = "cmdShortcut"
        Me.cmdShortcut.Size = New System.Drawing.Size(300, 30)
        Me.cmdShortcut.TabIndex = 5
        Me.cmdShortcut.Text = "Buat Shortcut TokoPro di Desktop"
        '
        'cmdHapusConfig
        '
        Me.cmdHapusConfig.Location = New System.Drawing.Point(12, 228)
        Me.cmdHapusConfig.Name = "cmdHapusConfig"
        Me.cmdHapusConfig.Size = New System.Drawing.Size(300, 30)
        Me.cmdHapusConfig.TabIndex = 6
        Me.cmdHapusConfig.Text = "Hapus Config TokoPro"
        '
        'frmUtama
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(324, 264)
        Me.Controls.Add(Me.cmdHapusConfig)
        Me.Controls.Add(Me.cmdShortcut)
        Me.Controls.Add(Me.cmdRepairWindowsUpdate)
        Me.Controls.Add(Me.cmdUpdateTokoPOS)
        Me.Controls.Add(Me.cmdBackupRancangan)
        Me.Controls.Add(Me.cmdTampilanRancangan)
        Me.Controls.Add(Me.cmdRootMissing)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmUtama"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdRootMissing As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdTampilanRancangan As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdBackupRancangan As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdUpdateTokoPOS As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdRepairWindowsUpdate As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdShortcut As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdHapusConfig As DevExpress.XtraEditors.SimpleButton
End Class
