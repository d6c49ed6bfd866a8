<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRootMissing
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRootMissing))
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl
        Me.cmbError = New DevExpress.XtraEditors.LookUpEdit
        Me.cmdPerbaiki = New DevExpress.XtraEditors.SimpleButton
        CType(Me.cmbError.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.LabelControl1.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl1.Location = New System.Drawing.Point(27, 24)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(389, 29)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Anda menemukan error ""Root elemet is missing"" pada saat membuka menu atau lookup " & _
            "apa?"
        '
        'cmbError
        '
        Me.cmbError.Location = New System.Drawing.Point(27, 59)
        Me.cmbError.Name = "cmbError"
        Me.cmbError.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Down)})
        Me.cmbError.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Tipe", "Tipe", 20, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.Default), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Nama", "Nama"), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Kode", "Kode", 20, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.Default), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("TipeKode", "TipeKode", 20, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.Default)})
        Me.cmbError.Properties.DisplayMember = "Nama"
        Me.cmbError.Properties.NullText = ""
        Me.cmbError.Properties.ShowFooter = False
        Me.cmbError.Properties.ShowHeader = False
        Me.cmbError.Properties.ValueMember = "TipeKode"
        Me.cmbError.Size = New System.Drawing.Size(389, 20)
        Me.cmbError.TabIndex = 1
        '
        'cmdPerbaiki
        '
        Me.cmdPerbaiki.Location = New System.Drawing.Point(341, 85)
        Me.cmdPerbaiki.Name = "cmdPerbaiki"
        Me.cmdPerbaiki.Size = New System.Drawing.Size(75, 23)
        Me.cmdPerbaiki.TabIndex = 2
        Me.cmdPerbaiki.Text = "Perbaiki"
        '
        'frmRootMissing
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(448, 133)
        Me.Controls.Add(Me.cmdPerbaiki)
        Me.Controls.Add(Me.cmbError)
        Me.Controls.Add(Me.LabelControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRootMissing"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Root elemen is missing"
        Me.TopMost = True
        CType(Me.cmbError.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbError As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents cmdPerbaiki As DevExpress.XtraEditors.SimpleButton
End Class
