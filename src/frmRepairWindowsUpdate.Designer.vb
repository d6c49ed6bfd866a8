<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRepairWindowsUpdate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRepairWindowsUpdate))
        Me.Downloader1 = New TokoProHelper.Downloader()
        Me.panelDownload = New DevExpress.XtraEditors.PanelControl()
        Me.panelReinstall = New DevExpress.XtraEditors.PanelControl()
        Me.cmdNext = New DevExpress.XtraEditors.SimpleButton()
        Me.lbl1 = New DevExpress.XtraEditors.LabelControl()
        Me.lbl1b = New DevExpress.XtraEditors.LabelControl()
        Me.lbl2b = New DevExpress.XtraEditors.LabelControl()
        Me.lbl4b = New DevExpress.XtraEditors.LabelControl()
        Me.lbl3b = New DevExpress.XtraEditors.LabelControl()
        Me.lbl4 = New DevExpress.XtraEditors.LabelControl()
        Me.lbl3 = New DevExpress.XtraEditors.LabelControl()
        Me.lbl2 = New DevExpress.XtraEditors.LabelControl()
        CType(Me.panelDownload, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelDownload.SuspendLayout()
        CType(Me.panelReinstall, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelReinstall.SuspendLayout()
        Me.SuspendLayout()
        '
        'Downloader1
        '
        Me.Downloader1.Location = New System.Drawing.Point(12, 23)
        Me.Downloader1.Name = "Downloader1"
        Me.Downloader1.Size = New System.Drawing.Size(459, 69)
        Me.Downloader1.TabIndex = 0
        '
        'panelDownload
        '
        Me.panelDownload.Controls.Add(Me.Downloader1)
        Me.panelDownload.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelDownload.Location = New System.Drawing.Point(0, 0)
        Me.panelDownload.Name = "panelDownload"
        Me.panelDownload.Size = New System.Drawing.Size(485, 112)
        Me.panelDownload.TabIndex = 1
        '
        'panelReinstall
        '
        Me.panelReinstall.Controls.Add(Me.cmdNext)
        Me.panelReinstall.Controls.Add(Me.lbl1)
        Me.panelReinstall.Controls.Add(Me.lbl1b)
        Me.panelReinstall.Controls.Add(Me.lbl2b)
        Me.panelReinstall.Controls.Add(Me.lbl4b)
        Me.panelReinstall.Controls.Add(Me.lbl3b)
        Me.panelReinstall.Controls.Add(Me.lbl4)
        Me.panelReinstall.Controls.Add(Me.lbl3)
        Me.panelReinstall.Controls.Add(Me.lbl2)
        Me.panelReinstall.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelReinstall.Location = New System.Drawing.Point(0, 0)
        Me.panelReinstall.Name = "panelReinstall"
        Me.panelReinstall.Size = New System.Drawing.Size(485, 112)
        Me.panelReinstall.TabIndex = 2
        '
        'cmdNext
        '
        Me.cmdNext.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.cmdNext.Location = New System.Drawing.Point(2, 87)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(481, 23)
        Me.cmdNext.TabIndex = 1
        Me.cmdNext.Text = "Mulai"
        '
        'lbl1
        '
        Me.lbl1.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lbl1.Location = New System.Drawing.Point(12, 12)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(383, 13)
        Me.lbl1.TabIndex = 0
        Me.lbl1.Text = "1) TokoProHelper akan menjalankan installer MySQL Connector Net."
        '
        'lbl1b
        '
        Me.lbl1b.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lbl1b.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.lbl1b.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lbl1b.Location = New System.Drawing.Point(28, 32)
        Me.lbl1b.Name = "lbl1b"
        Me.lbl1b.Size = New System.Drawing.Size(431, 45)
        Me.lbl1b.TabIndex = 7
        Me.lbl1b.Text = "Silakan klik Mulai."
        '
        'lbl2b
        '
        Me.lbl2b.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lbl2b.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.lbl2b.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lbl2b.Location = New System.Drawing.Point(28, 31)
        Me.lbl2b.Name = "lbl2b"
        Me.lbl2b.Size = New System.Drawing.Size(431, 45)
        Me.lbl2b.TabIndex = 2
        Me.lbl2b.Text = "Pada tampilan installer MySQL Connector Net, silakan klik Next > Remove > Remove " & _
    "> Finish." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Sesudah Finish, silakan klik tombol * Berikutnya * di bawah ini." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'lbl4b
        '
        Me.lbl4b.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lbl4b.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.lbl4b.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lbl4b.Location = New System.Drawing.Point(28, 32)
        Me.lbl4b.Name = "lbl4b"
        Me.lbl4b.Size = New System.Drawing.Size(431, 44)
        Me.lbl4b.TabIndex = 6
        Me.lbl4b.Text = "Pada tampilan installer SETUP TokoProRepair, silakan klik Next > Next > Install >" & _
    " Finish." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Sesudah Finish, silakan p" & _
    "eriksa apakah program TokoPro sudah bisa berjalan normal." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'lbl3b
        '
        Me.lbl3b.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lbl3b.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.lbl3b.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lbl3b.Location = New System.Drawing.Point(28, 32)
        Me.lbl3b.Name = "lbl3b"
        Me.lbl3b.Size = New System.Drawing.Size(431, 44)
        Me.lbl3b.TabIndex = 4
        Me.lbl3b.Text = "Pada tampilan installer MySQL Connector Net kedua kalinya ini, silakan klik Next " & _
    "> Typical > Install > Finish." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Sesudah Finish, silakan " & _
    "klik tombol * Berikutnya * di bawah ini." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'lbl4
        '
        Me.lbl4.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lbl4.Location = New System.Drawing.Point(12, 12)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(335, 13)
        Me.lbl4.TabIndex = 5
        Me.lbl4.Text = "4) TokoProHelper akan menjalankan SETUP TokoProRepair."
        '
        'lbl3
        '
        Me.lbl3.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lbl3.Location = New System.Drawing.Point(12, 12)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(406, 13)
        Me.lbl3.TabIndex = 3
        Me.lbl3.Text = "3) TokoProHelper akan menjalankan lagi installer MySQL Connector Net."
        '
        'lbl2
        '
        Me.lbl2.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lbl2.Location = New System.Drawing.Point(12, 12)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(189, 13)
        Me.lbl2.TabIndex = 8
        Me.lbl2.Text = "2) Remove MySQL Connector Net."
        '
        'frmRepairWindowsUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(485, 112)
        Me.Controls.Add(Me.panelReinstall)
        Me.Controls.Add(Me.panelDownload)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRepairWindowsUpdate"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "TokoPro tak bisa jalan setelah Windows Update"
        CType(Me.panelDownload, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelDownload.ResumeLayout(False)
        CType(Me.panelReinstall, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelReinstall.ResumeLayout(False)
        Me.panelReinstall.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Downloader1 As Downloader
    Friend WithEvents panelDownload As DevExpress.XtraEditors.PanelControl
    Friend WithEvents panelReinstall As DevExpress.XtraEditors.PanelControl
    Friend WithEvents cmdNext As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lbl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lbl2b As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lbl3b As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lbl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lbl4b As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lbl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lbl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lbl1b As DevExpress.XtraEditors.LabelControl
End Class
