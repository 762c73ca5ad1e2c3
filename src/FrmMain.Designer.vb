<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMain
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

    Friend WithEvents tvLists As System.Windows.Forms.TreeView
    Friend WithEvents ListView As System.Windows.Forms.ListView
    Friend WithEvents chWord As System.Windows.Forms.ColumnHeader
    Friend WithEvents chExplain As System.Windows.Forms.ColumnHeader
    Friend WithEvents chRating As System.Windows.Forms.ColumnHeader
    Friend WithEvents chAddTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tvLists = New System.Windows.Forms.TreeView
        Me.ListView = New System.Windows.Forms.ListView
        Me.chWord = New System.Windows.Forms.ColumnHeader
        Me.chExplain = New System.Windows.Forms.ColumnHeader
        Me.chRating = New System.Windows.Forms.ColumnHeader
        Me.chAddTime = New System.Windows.Forms.ColumnHeader
        Me.pnlButtons = New System.Windows.Forms.Panel
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnExport = New System.Windows.Forms.Button
        Me.pnlButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'tvLists
        '
        Me.tvLists.Dock = System.Windows.Forms.DockStyle.Left
        Me.tvLists.HideSelection = False
        Me.tvLists.Name = "tvLists"
        Me.tvLists.Size = New System.Drawing.Size(160, 400)
        Me.tvLists.TabIndex = 0
        '
        'ListView
        '
        Me.ListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chWord, Me.chExplain, Me.chRating, Me.chAddTime})
        Me.ListView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView.FullRowSelect = True
        Me.ListView.HideSelection = False
        Me.ListView.Name = "ListView"
        Me.ListView.TabIndex = 2
        Me.ListView.View = System.Windows.Forms.View.Details
        '
        'chWord
        '
        Me.chWord.Text = "单词"
        Me.chWord.Width = 120
        '
        'chExplain
        '
        Me.chExplain.Text = "解释"
        Me.chExplain.Width = 260
        '
        'chRating
        '
        Me.chRating.Text = "等级"
        Me.chRating.Width = 50
        '
        'chAddTime
        '
        Me.chAddTime.Text = "添加时间"
        Me.chAddTime.Width = 140
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.btnExport)
        Me.pnlButtons.Controls.Add(Me.btnEdit)
        Me.pnlButtons.Controls.Add(Me.btnAdd)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(600, 36)
        Me.pnlButtons.TabIndex = 1
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(6, 6)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(96, 24)
        Me.btnAdd.TabIndex = 0
        Me.btnAdd.Text = "添加..."
        '
        'btnEdit
        '
        Me.btnEdit.Location = New System.Drawing.Point(108, 6)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(96, 24)
        Me.btnEdit.TabIndex = 1
        Me.btnEdit.Text = "编辑..."
        '
        'btnExport
        '
        Me.btnExport.Location = New System.Drawing.Point(210, 6)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(96, 24)
        Me.btnExport.TabIndex = 2
        Me.btnExport.Text = "导出..."
        '
        'FrmMain
        '
        Me.ClientSize = New System.Drawing.Size(760, 400)
        Me.Controls.Add(Me.ListView)
        Me.Controls.Add(Me.pnlButtons)
        Me.Controls.Add(Me.tvLists)
        Me.Name = "FrmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "单词列表管理"
        Me.pnlButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
