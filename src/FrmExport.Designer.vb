<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmExport
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    'Windows 窗体设计器所必需的
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmExport))
        Me.Radio1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Radio4 = New System.Windows.Forms.RadioButton()
        Me.Radio3 = New System.Windows.Forms.RadioButton()
        Me.Radio2 = New System.Windows.Forms.RadioButton()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbFull = New System.Windows.Forms.RadioButton()
        Me.rbSimple = New System.Windows.Forms.RadioButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbExportSelected = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Radio1
        '
        Me.Radio1.Checked = True
        Me.Radio1.Location = New System.Drawing.Point(24, 19)
        Me.Radio1.Name = "Radio1"
        Me.Radio1.Size = New System.Drawing.Size(104, 24)
        Me.Radio1.TabIndex = 0
        Me.Radio1.TabStop = True
        Me.Radio1.Text = "HTML格式"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Radio4)
        Me.GroupBox1.Controls.Add(Me.Radio3)
        Me.GroupBox1.Controls.Add(Me.Radio2)
        Me.GroupBox1.Controls.Add(Me.Radio1)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 72)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(248, 176)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "导出格式"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.SystemColors.GrayText
        Me.Label2.Location = New System.Drawing.Point(39, 73)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(193, 37)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "用于在不同电脑间同步生词本，文件可被手机版重新导入。"
        '
        'Radio4
        '
        Me.Radio4.Location = New System.Drawing.Point(24, 49)
        Me.Radio4.Name = "Radio4"
        Me.Radio4.Size = New System.Drawing.Size(174, 21)
        Me.Radio4.TabIndex = 3
        Me.Radio4.Text = "XML格式"
        '
        'Radio3
        '
        Me.Radio3.Location = New System.Drawing.Point(24, 116)
        Me.Radio3.Name = "Radio3"
        Me.Radio3.Size = New System.Drawing.Size(160, 24)
        Me.Radio3.TabIndex = 2
        Me.Radio3.Text = "迷你背单词"
        '
        'Radio2
        '
        Me.Radio2.Location = New System.Drawing.Point(24, 146)
        Me.Radio2.Name = "Radio2"
        Me.Radio2.Size = New System.Drawing.Size(208, 24)
        Me.Radio2.TabIndex = 1
        Me.Radio2.Text = "纯文本 (使用""@""作为换行符)"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(280, 254)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(97, 28)
        Me.Button1.TabIndex = 9
        Me.Button1.Text = "导出..."
        '
        'Button2
        '
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button2.Location = New System.Drawing.Point(384, 254)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(96, 28)
        Me.Button2.TabIndex = 10
        Me.Button2.Text = "取消"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbFull)
        Me.GroupBox2.Controls.Add(Me.rbSimple)
        Me.GroupBox2.Location = New System.Drawing.Point(280, 72)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(200, 110)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "导出项目"
        '
        'rbFull
        '
        Me.rbFull.Location = New System.Drawing.Point(16, 65)
        Me.rbFull.Name = "rbFull"
        Me.rbFull.Size = New System.Drawing.Size(176, 27)
        Me.rbFull.TabIndex = 5
        Me.rbFull.Text = "导出完整解释"
        '
        'rbSimple
        '
        Me.rbSimple.Checked = True
        Me.rbSimple.Location = New System.Drawing.Point(16, 24)
        Me.rbSimple.Name = "rbSimple"
        Me.rbSimple.Size = New System.Drawing.Size(144, 24)
        Me.rbSimple.TabIndex = 4
        Me.rbSimple.TabStop = True
        Me.rbSimple.Text = "导出简明解释"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(16, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(56, 50)
        Me.PictureBox1.TabIndex = 6
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Label1.Location = New System.Drawing.Point(88, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(392, 56)
        Me.Label1.TabIndex = 7
        '
        'cbExportSelected
        '
        Me.cbExportSelected.AutoSize = True
        Me.cbExportSelected.Location = New System.Drawing.Point(285, 208)
        Me.cbExportSelected.Name = "cbExportSelected"
        Me.cbExportSelected.Size = New System.Drawing.Size(122, 17)
        Me.cbExportSelected.TabIndex = 11
        Me.cbExportSelected.Text = "仅导出选中的单词"
        Me.cbExportSelected.UseVisualStyleBackColor = True
        '
        'FrmExport
        '
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(490, 289)
        Me.Controls.Add(Me.cbExportSelected)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmExport"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "导出我的记录"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Radio1 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio3 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio2 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbSimple As System.Windows.Forms.RadioButton
    Friend WithEvents rbFull As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbExportSelected As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Radio4 As System.Windows.Forms.RadioButton
End Class
