<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Downloader
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            wcUnduh.Dispose()
            If components IsNot Nothing Then components.Dispose()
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
        Me.lblPesan = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.txtFilesToDownload = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'lblPesan
        '
        Me.lblPesan.AutoSize = True
        Me.lblPesan.Location = New System.Drawing.Point(3, 9)
        Me.lblPesan.Name = "lblPesan"
        Me.lblPesan.Size = New System.Drawing.Size(0, 13)
        Me.lblPesan.TabIndex = 0
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(3, 32)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(453, 23)
        Me.ProgressBar1.TabIndex = 1
        '
        'txtFilesToDownload
        '
        Me.txtFilesToDownload.Location = New System.Drawing.Point(3, 61)
        Me.txtFilesToDownload.Multiline = True
        Me.txtFilesToDownload.Name = "txtFilesToDownload"
        Me.txtFilesToDownload.Size = New System.Drawing.Size(453, 5)
        Me.txtFilesToDownload.TabIndex = 2
        Me.txtFilesToDownload.Visible = False
        '
        'Downloader
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtFilesToDownload)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.lblPesan)
        Me.Name = "Downloader"
        Me.Size = New System.Drawing.Size(459, 69)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblPesan As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents txtFilesToDownload As System.Windows.Forms.TextBox
End Class
