<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAddNew
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tbWord As System.Windows.Forms.TextBox
    Friend WithEvents tbDetail As System.Windows.Forms.TextBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lbWord As System.Windows.Forms.Label
    Friend WithEvents lbRating As System.Windows.Forms.Label
    Friend WithEvents cbRating As System.Windows.Forms.ComboBox
    Friend WithEvents lbCat As System.Windows.Forms.Label
    Friend WithEvents cbCat As System.Windows.Forms.ComboBox
    Friend WithEvents lbDetail As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tbWord = New System.Windows.Forms.TextBox
        Me.tbDetail = New System.Windows.Forms.TextBox
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lbWord = New System.Windows.Forms.Label
        Me.lbDetail = New System.Windows.Forms.Label
        Me.lbRating = New System.Windows.Forms.Label
        Me.cbRating = New System.Windows.Forms.ComboBox
        Me.lbCat = New System.Windows.Forms.Label
        Me.cbCat = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'tbWord
        '
        Me.tbWord.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.tbWord.Location = New System.Drawing.Point(70, 5)
        Me.tbWord.Name = "tbWord"
        Me.tbWord.Size = New System.Drawing.Size(166, 20)
        Me.tbWord.TabIndex = 0
        '
        'tbDetail
        '
        Me.tbDetail.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.tbDetail.Location = New System.Drawing.Point(8, 95)
        Me.tbDetail.Multiline = True
        Me.tbDetail.Name = "tbDetail"
        Me.tbDetail.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbDetail.Size = New System.Drawing.Size(440, 164)
        Me.tbDetail.TabIndex = 3
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOk.Location = New System.Drawing.Point(240, 280)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(96, 24)
        Me.btnOk.TabIndex = 4
        Me.btnOk.Text = "保存"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(352, 280)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "取消"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'lbWord
        '
        Me.lbWord.Location = New System.Drawing.Point(5, 8)
        Me.lbWord.Name = "lbWord"
        Me.lbWord.Size = New System.Drawing.Size(56, 23)
        Me.lbWord.TabIndex = 4
        Me.lbWord.Text = "单词："
        '
        'lbDetail
        '
        Me.lbDetail.Location = New System.Drawing.Point(5, 69)
        Me.lbDetail.Name = "lbDetail"
        Me.lbDetail.Size = New System.Drawing.Size(443, 23)
        Me.lbDetail.TabIndex = 5
        Me.lbDetail.Text = "简明解释："
        '
        'lbRating
        '
        Me.lbRating.Location = New System.Drawing.Point(5, 37)
        Me.lbRating.Name = "lbRating"
        Me.lbRating.Size = New System.Drawing.Size(59, 23)
        Me.lbRating.TabIndex = 6
        Me.lbRating.Text = "生词本："
        Me.lbRating.Visible = False
        '
        'cbRating
        '
        Me.cbRating.FormattingEnabled = True
        Me.cbRating.Items.AddRange(New Object() {"不加入生词本", "等级 1", "等级 2", "等级 3", "等级 4", "等级 5"})
        Me.cbRating.Location = New System.Drawing.Point(70, 34)
        Me.cbRating.Name = "cbRating"
        Me.cbRating.Size = New System.Drawing.Size(166, 21)
        Me.cbRating.TabIndex = 1
        Me.cbRating.Visible = False
        '
        'lbCat
        '
        Me.lbCat.AutoSize = True
        Me.lbCat.Location = New System.Drawing.Point(256, 37)
        Me.lbCat.Name = "lbCat"
        Me.lbCat.Size = New System.Drawing.Size(43, 13)
        Me.lbCat.TabIndex = 8
        Me.lbCat.Text = "分组："
        Me.lbCat.Visible = False
        '
        'cbCat
        '
        Me.cbCat.FormattingEnabled = True
        Me.cbCat.Location = New System.Drawing.Point(305, 34)
        Me.cbCat.Name = "cbCat"
        Me.cbCat.Size = New System.Drawing.Size(143, 21)
        Me.cbCat.TabIndex = 2
        Me.cbCat.Visible = False
        '
        'FrmAddNew
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(464, 317)
        Me.Controls.Add(Me.cbCat)
        Me.Controls.Add(Me.lbCat)
        Me.Controls.Add(Me.cbRating)
        Me.Controls.Add(Me.lbRating)
        Me.Controls.Add(Me.lbDetail)
        Me.Controls.Add(Me.lbWord)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.tbDetail)
        Me.Controls.Add(Me.tbWord)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmAddNew"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "单词编辑"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
