<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.btnSelectFolder = New System.Windows.Forms.Button()
        Me.txtFolderPath = New System.Windows.Forms.TextBox()
        Me.chkIncludeSubfolders = New System.Windows.Forms.CheckBox()
        Me.cmbOutputFormat = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.btnConvert = New System.Windows.Forms.Button()
        Me.ButtonOutputChoose = New System.Windows.Forms.Button()
        Me.CheckBoxSameToINI = New System.Windows.Forms.CheckBox()
        Me.txtFolderPathoutput = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblStatus1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Button1 = New System.Windows.Forms.Button()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnSelectFolder
        '
        Me.btnSelectFolder.Location = New System.Drawing.Point(27, 131)
        Me.btnSelectFolder.Name = "btnSelectFolder"
        Me.btnSelectFolder.Size = New System.Drawing.Size(181, 50)
        Me.btnSelectFolder.TabIndex = 0
        Me.btnSelectFolder.Text = "选择图片所在文件夹"
        Me.btnSelectFolder.UseVisualStyleBackColor = True
        '
        'txtFolderPath
        '
        Me.txtFolderPath.AllowDrop = True
        Me.txtFolderPath.Location = New System.Drawing.Point(228, 142)
        Me.txtFolderPath.Name = "txtFolderPath"
        Me.txtFolderPath.Size = New System.Drawing.Size(408, 30)
        Me.txtFolderPath.TabIndex = 1
        '
        'chkIncludeSubfolders
        '
        Me.chkIncludeSubfolders.AutoSize = True
        Me.chkIncludeSubfolders.Location = New System.Drawing.Point(642, 143)
        Me.chkIncludeSubfolders.Name = "chkIncludeSubfolders"
        Me.chkIncludeSubfolders.Size = New System.Drawing.Size(126, 28)
        Me.chkIncludeSubfolders.TabIndex = 2
        Me.chkIncludeSubfolders.Text = "含子文件夹"
        Me.chkIncludeSubfolders.UseVisualStyleBackColor = True
        '
        'cmbOutputFormat
        '
        Me.cmbOutputFormat.FormattingEnabled = True
        Me.cmbOutputFormat.Items.AddRange(New Object() {"默认A4", "原始尺寸", "自定义"})
        Me.cmbOutputFormat.Location = New System.Drawing.Point(228, 260)
        Me.cmbOutputFormat.Name = "cmbOutputFormat"
        Me.cmbOutputFormat.Size = New System.Drawing.Size(176, 32)
        Me.cmbOutputFormat.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(96, 264)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 24)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "pdf尺寸设置"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(228, 314)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(408, 36)
        Me.ProgressBar1.TabIndex = 7
        '
        'btnConvert
        '
        Me.btnConvert.Font = New System.Drawing.Font("Microsoft YaHei UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.btnConvert.ForeColor = System.Drawing.Color.Blue
        Me.btnConvert.Location = New System.Drawing.Point(27, 380)
        Me.btnConvert.Name = "btnConvert"
        Me.btnConvert.Size = New System.Drawing.Size(741, 58)
        Me.btnConvert.TabIndex = 9
        Me.btnConvert.Text = "一键转换合并为PDF"
        Me.btnConvert.UseVisualStyleBackColor = True
        '
        'ButtonOutputChoose
        '
        Me.ButtonOutputChoose.Location = New System.Drawing.Point(27, 196)
        Me.ButtonOutputChoose.Name = "ButtonOutputChoose"
        Me.ButtonOutputChoose.Size = New System.Drawing.Size(181, 51)
        Me.ButtonOutputChoose.TabIndex = 13
        Me.ButtonOutputChoose.Text = "选择pdf输出文件夹"
        Me.ButtonOutputChoose.UseVisualStyleBackColor = True
        '
        'CheckBoxSameToINI
        '
        Me.CheckBoxSameToINI.AutoSize = True
        Me.CheckBoxSameToINI.Location = New System.Drawing.Point(642, 207)
        Me.CheckBoxSameToINI.Name = "CheckBoxSameToINI"
        Me.CheckBoxSameToINI.Size = New System.Drawing.Size(126, 28)
        Me.CheckBoxSameToINI.TabIndex = 14
        Me.CheckBoxSameToINI.Text = "同源文件夹"
        Me.CheckBoxSameToINI.UseVisualStyleBackColor = True
        '
        'txtFolderPathoutput
        '
        Me.txtFolderPathoutput.AllowDrop = True
        Me.txtFolderPathoutput.Location = New System.Drawing.Point(228, 206)
        Me.txtFolderPathoutput.Name = "txtFolderPathoutput"
        Me.txtFolderPathoutput.Size = New System.Drawing.Size(408, 30)
        Me.txtFolderPathoutput.TabIndex = 15
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(108, 319)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 24)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "进度条显示"
        '
        'lblStatus1
        '
        Me.lblStatus1.AutoSize = True
        Me.lblStatus1.Location = New System.Drawing.Point(647, 319)
        Me.lblStatus1.Name = "lblStatus1"
        Me.lblStatus1.Size = New System.Drawing.Size(61, 24)
        Me.lblStatus1.TabIndex = 17
        Me.lblStatus1.Text = "❥(^_-)"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(340, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(95, 71)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 19
        Me.PictureBox1.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("楷体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.Label7.ForeColor = System.Drawing.Color.Red
        Me.Label7.Location = New System.Drawing.Point(260, 86)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(249, 24)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "更快的图片转pdf工具"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(642, 36)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(118, 24)
        Me.LinkLabel1.TabIndex = 21
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "发现精彩软件"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(27, 36)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(181, 50)
        Me.Button1.TabIndex = 22
        Me.Button1.Text = "软件介绍"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblStatus1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtFolderPathoutput)
        Me.Controls.Add(Me.CheckBoxSameToINI)
        Me.Controls.Add(Me.ButtonOutputChoose)
        Me.Controls.Add(Me.btnConvert)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbOutputFormat)
        Me.Controls.Add(Me.chkIncludeSubfolders)
        Me.Controls.Add(Me.txtFolderPath)
        Me.Controls.Add(Me.btnSelectFolder)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Fast_IMG2PDFV2-52pojie@示例作者"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnSelectFolder As Button
    Friend WithEvents txtFolderPath As TextBox
    Friend WithEvents chkIncludeSubfolders As CheckBox
    Friend WithEvents cmbOutputFormat As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents btnConvert As Button
    Friend WithEvents ButtonOutputChoose As Button
    Friend WithEvents CheckBoxSameToINI As CheckBox
    Friend WithEvents txtFolderPathoutput As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents lblStatus1 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label7 As Label
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents Button1 As Button
End Class
