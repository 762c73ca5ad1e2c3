Imports Peldatia.FrDataBase

''' <summary>
''' The main window: the four lists in a tree (the study list with a node per group), the words of
''' the one chosen, and the buttons that add, edit and export them. myListCache holds the rows of
''' ListView in their order.
''' </summary>
Public Class FrmMain
    Public DicFetch As New DicLibsWindows
    Public cgFetch As New CgLibs
    Public myLists As CustomizeSQL
    Public myStatus As New Status
    Public myListCache As New List(Of ListViewItem)
    Private sortColumn As Integer = -1
    Private sortDirection As SortOrder

    Sub New()
        Me.New(IO.Path.Combine(Application.StartupPath, "ListMng.db"))
    End Sub

    Sub New(ByVal dataFile As String)
        Font = SystemFonts.MessageBoxFont
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        myLists = New CustomizeSQL(dataFile)
        ' The nodes stand in the order of Status.ListStatuses.
        For Each title As String In {"自定义单词", "生词本", "我的笔记", "历史记录"}
            tvLists.Nodes.Add(title)
        Next
        For Each category As StudyCategoryItemSQL In myLists.StudyCategory
            tvLists.Nodes(Status.ListStatuses.StudyList).Nodes.Add(category.Name).Tag = category
        Next
        tvLists.ExpandAll()
        tvLists.SelectedNode = tvLists.Nodes(0)
        ShowList(tvLists.SelectedNode)
    End Sub

    Private Sub tvLists_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles tvLists.AfterSelect
        ShowList(e.Node)
    End Sub

    ''' <summary>Shows the list of node: on a group node only the group's words, elsewhere the whole list.</summary>
    Private Sub ShowList(ByVal node As TreeNode)
        Dim category As StudyCategoryItemSQL = node.Tag
        myStatus.ListStatus = If(node.Parent, node).Index
        myStatus.CurrentStudyListCatID = If(category Is Nothing, -1, category.CategoryId)
        myListCache.Clear()
        For Each item As CustomizeListItemSQL In myLists.GetList(myStatus.ListStatus)
            If item.Tombstone = False AndAlso (myStatus.CurrentStudyListCatID = -1 OrElse item.CategoryTag.Contains(myStatus.CurrentStudyListCatID)) Then
                ' A dictionary word with no explanation of the user's own shows the dictionary's.
                Dim explanation As String = item.userExp
                Dim entry As DBIndex = Nothing
                If explanation = Nothing AndAlso item.dbidx.RecordType <> -999 AndAlso myStatus.ListStatus <> Status.ListStatuses.AnnoList _
                    AndAlso DicFetch.MainDataBase.GetDicIdx(item.Word, False, entry) Then
                    explanation = DicFetch.GetExplainSimplify(entry)
                End If
                Dim row As New ListViewItem({item.Word, explanation, item.Rating.ToString, item.ItemAddtime.ToString})
                row.Tag = item
                myListCache.Add(row)
            End If
        Next
        FillRows()
    End Sub

    Private Sub FillRows()
        ListView.Items.Clear()
        ListView.Items.AddRange(myListCache.ToArray)
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        EditItem(New CustomizeListItemSQL(New DBIndex), Nothing)
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit.Click, ListView.DoubleClick
        If ListView.SelectedIndices.Count = 0 Then Return
        Dim row As ListViewItem = myListCache(ListView.SelectedIndices(0))
        ' The explanation shown is the edit text, so that a dictionary word opens in edit mode too.
        EditItem(row.Tag, row.SubItems(1).Text)
    End Sub

    ''' <summary>Opens FrmAddNew on the item; on OK saves it and shows the list again.</summary>
    Private Sub EditItem(ByVal item As CustomizeListItemSQL, ByVal editText As String)
        Dim dialog As New FrmAddNew(myStatus.ListStatus, DicFetch, item, editText, myLists.StudyCategory, myStatus.CurrentStudyListCatID)
        If dialog.ShowDialog(Me) <> DialogResult.OK Then Return
        ' Rating 0 (不加入生词本) keeps a word out of the study list.
        If myStatus.ListStatus = Status.ListStatuses.StudyList AndAlso item.Rating = 0 Then
            If item.Id = 0 Then Return
            item.Tombstone = True
        End If
        myLists.SaveItem(item, myStatus.ListStatus)
        ShowList(tvLists.SelectedNode)
    End Sub

    ''' <summary>Sorts the rows by the column clicked, a second click the other way.</summary>
    Private Sub ListView_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles ListView.ColumnClick
        sortDirection = If(e.Column = sortColumn AndAlso sortDirection = SortOrder.Ascending, SortOrder.Descending, SortOrder.Ascending)
        sortColumn = e.Column
        Dim comparer As New ListViewComparer(e.Column, sortDirection)
        myListCache.Sort(AddressOf comparer.Compare)
        FillRows()
    End Sub

    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExport.Click
        Dim dialog As New FrmExport(Me, tvLists.SelectedNode.Text, myStatus.ListStatus)
        dialog.ShowDialog(Me)
    End Sub
End Class
