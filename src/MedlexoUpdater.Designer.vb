<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MedlexoUpdater
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ffmpegButton = New System.Windows.Forms.Button()
        Me.ytdlButton = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(48, 47)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 21)
        Me.Label1.Text = "FFMpeg"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(48, 96)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 21)
        Me.Label2.Text = "Youtube-dl"
        '
        'ffmpegButton
        '
        Me.ffmpegButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(102,Byte),Integer), CType(CType(102,Byte),Integer), CType(CType(117,Byte),Integer))
        Me.ffmpegButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ffmpegButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.ffmpegButton.Location = New System.Drawing.Point(212, 40)
        Me.ffmpegButton.Name = "ffmpegButton"
        Me.ffmpegButton.Size = New System.Drawing.Size(137, 35)
        Me.ffmpegButton.TabIndex = 2
        Me.ffmpegButton.Text = "Select | 选择"
        Me.ffmpegButton.UseVisualStyleBackColor = false
        '
        'ytdlButton
        '
        Me.ytdlButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(102,Byte),Integer), CType(CType(102,Byte),Integer), CType(CType(117,Byte),Integer))
        Me.ytdlButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ytdlButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.ytdlButton.Location = New System.Drawing.Point(212, 89)
        Me.ytdlButton.Name = "ytdlButton"
        Me.ytdlButton.Size = New System.Drawing.Size(137, 35)
        Me.ytdlButton.TabIndex = 3
        Me.ytdlButton.Text = "Select | 选择"
        Me.ytdlButton.UseVisualStyleBackColor = false
        '
        'FolderBrowserDialog
        '
        Me.FolderBrowserDialog.Description = "ffmpeg folder | ffmpeg 文件夹"
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.Filter = "exe file|*.exe"
        Me.OpenFileDialog.Title = "youtube-dl variant | youtube-dl  或改进版"
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(102,Byte),Integer), CType(CType(102,Byte),Integer), CType(CType(117,Byte),Integer))
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.Button1.Location = New System.Drawing.Point(52, 156)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(297, 71)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Pin Medlexo to taskbar" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "❤ 加 魔力选 去任务栏 ❤"
        Me.Button1.UseVisualStyleBackColor = false
        '
        'MedlexoUpdater
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10!, 21!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(25,Byte),Integer), CType(CType(25,Byte),Integer), CType(CType(26,Byte),Integer))
        Me.ClientSize = New System.Drawing.Size(401, 277)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ytdlButton)
        Me.Controls.Add(Me.ffmpegButton)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Microsoft YaHei", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204,Byte),Integer), CType(CType(204,Byte),Integer), CType(CType(204,Byte),Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = false
        Me.Name = "MedlexoUpdater"
        Me.ShowIcon = false
        Me.Text = "MedLexo Updater"
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents ffmpegButton As Button
    Friend WithEvents ytdlButton As Button
    Friend WithEvents FolderBrowserDialog As FolderBrowserDialog
    Friend WithEvents OpenFileDialog As OpenFileDialog
    Friend WithEvents Button1 As Button
End Class
