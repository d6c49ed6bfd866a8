<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpdateTokoPOS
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUpdateTokoPOS))
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl
        Me.label_pm = New DevExpress.XtraEditors.LabelControl
        Me.label_talnolin = New DevExpress.XtraEditors.LabelControl
        Me.label_b = New DevExpress.XtraEditors.LabelControl
        Me.label_APT = New DevExpress.XtraEditors.LabelControl
        Me.label_b1 = New DevExpress.XtraEditors.LabelControl
        Me.label_APT1 = New DevExpress.XtraEditors.LabelControl
        Me.label_talnolin1 = New DevExpress.XtraEditors.LabelControl
        Me.SuspendLayout()
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.LabelControl1.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.LabelControl1.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl1.Location = New System.Drawing.Point(12, 12)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(416, 44)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Silakan cek terlebih dahulu build TokoPOS yang Anda gunakan. Jalankan TokoPOS dan" & _
            " perhatikan build yang tertera pada saat Login. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Setelah mengetahui b" & _
            "uild, silakan tutup program TokoPOS."
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.LabelControl2.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.LabelControl2.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.LabelControl2.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.LabelControl2.Location = New System.Drawing.Point(12, 62)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(280, 13)
        Me.LabelControl2.TabIndex = 1
        Me.LabelControl2.Text = "Klik pada build yang Anda gunakan untuk update program:"
        '
        'label_pm
        '
        Me.label_pm.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.label_pm.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.label_pm.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.label_pm.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.label_pm.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        Me.label_pm.Location = New System.Drawing.Point(12, 214)
        Me.label_pm.Name = "label_pm"
        Me.label_pm.Padding = New System.Windows.Forms.Padding(10)
        Me.label_pm.Size = New System.Drawing.Size(233, 35)
        Me.label_pm.TabIndex = 2
        Me.label_pm.Text = "Build 0000.00.00"
        '
        'label_talnolin
        '
        Me.label_talnolin.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.label_talnolin.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.label_talnolin.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.label_talnolin.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.label_talnolin.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        Me.label_talnolin.Location = New System.Drawing.Point(12, 173)
        Me.label_talnolin.Name = "label_talnolin"
        Me.label_talnolin.Padding = New System.Windows.Forms.Padding(10)
        Me.label_talnolin.Size = New System.Drawing.Size(233, 35)
        Me.label_talnolin.TabIndex = 3
        Me.label_talnolin.Text = "Build               -0000.00"
        '
        'label_b
        '
        Me.label_b.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.label_b.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.label_b.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.label_b.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.label_b.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        Me.label_b.Location = New System.Drawing.Point(12, 91)
        Me.label_b.Name = "label_b"
        Me.label_b.Padding = New System.Windows.Forms.Padding(10)
        Me.label_b.Size = New System.Drawing.Size(233, 35)
        Me.label_b.TabIndex = 4
        Me.label_b.Text = "Build 0000.00.00"
        '
        'label_APT
        '
        Me.label_APT.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.label_APT.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.label_APT.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.label_APT.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.label_APT.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        Me.label_APT.Location = New System.Drawing.Point(12, 132)
        Me.label_APT.Name = "label_APT"
        Me.label_APT.Padding = New System.Windows.Forms.Padding(10)
        Me.label_APT.Size = New System.Drawing.Size(233, 35)
        Me.label_APT.TabIndex = 5
        Me.label_APT.Text = "Build        -0000.00.00"
        '
        'label_b1
        '
        Me.label_b1.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.label_b1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.label_b1.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.label_b1.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.label_b1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.label_b1.Location = New System.Drawing.Point(105, 102)
        Me.label_b1.Name = "label_b1"
        Me.label_b1.Size = New System.Drawing.Size(7, 13)
        Me.label_b1.TabIndex = 6
        Me.label_b1.Text = "b"
        '
        'label_APT1
        '
        Me.label_APT1.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.label_APT1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.label_APT1.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.label_APT1.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.label_APT1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.label_APT1.Location = New System.Drawing.Point(48, 143)
        Me.label_APT1.Name = "label_APT1"
        Me.label_APT1.Size = New System.Drawing.Size(22, 13)
        Me.label_APT1.TabIndex = 7
        Me.label_APT1.Text = "APT"
        '
        'label_talnolin1
        '
        Me.label_talnolin1.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.label_talnolin1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.label_talnolin1.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.label_talnolin1.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.label_talnolin1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.label_talnolin1.Location = New System.Drawing.Point(48, 184)
        Me.label_talnolin1.Name = "label_talnolin1"
        Me.label_talnolin1.Size = New System.Drawing.Size(40, 13)
        Me.label_talnolin1.TabIndex = 8
        Me.label_talnolin1.Text = "talnolin"
        '
        'frmUpdateTokoPOS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(440, 280)
        Me.Controls.Add(Me.label_talnolin1)
        Me.Controls.Add(Me.label_APT1)
        Me.Controls.Add(Me.label_b1)
        Me.Controls.Add(Me.label_APT)
        Me.Controls.Add(Me.label_b)
        Me.Controls.Add(Me.label_talnolin)
        Me.Controls.Add(Me.label_pm)
        Me.Controls.Add(Me.LabelControl2)
        Me.Controls.Add(Me.LabelControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUpdateTokoPOS"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Update TokoPOS"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents label_pm As DevExpress.XtraEditors.LabelControl
    Friend WithEvents label_talnolin As DevExpress.XtraEditors.LabelControl
    Friend WithEvents label_b As DevExpress.XtraEditors.LabelControl
    Friend WithEvents label_APT As DevExpress.XtraEditors.LabelControl
    Friend WithEvents label_b1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents label_APT1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents label_talnolin1 As DevExpress.XtraEditors.LabelControl
End Class
