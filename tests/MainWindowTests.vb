''' <summary>
''' Tests FrmMain on a fresh SQLite file each time, covering adding, editing, removal by rating
''' zero, column sorting and exporting the selected row. TempFile, NewMain and Word build the window
''' and its items, and ExportTests reuses them. Several tests close the window and open a new
''' FrmMain on the same file, so that what was stored is checked and not only what was cached.
''' </summary>
Public Class MainWindowTests
    Friend Shared Function TempFile(ByVal ext As String) As String
        ' A GUID name gives each test its own database and export file.
        Return Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString & "." & ext)
    End Function

    ''' <summary>The main window, shown, on the data file, with items saved into the list of listType.</summary>
    Friend Shared Function NewMain(ByVal dataFile As String, ByVal listType As Status.ListStatuses, ByVal ParamArray items() As CustomizeListItemSQL) As FrmMain
        ' The constructor creates the tables and the default group on the new file, so that group
        ' exists before any item is saved.
        Dim main As New FrmMain(dataFile)
        For Each item As CustomizeListItemSQL In items
            ' Each item still has Id 0, so SaveItem inserts it, takes its row id and adds it to
            ' the in-memory list.
            main.myLists.SaveItem(item, listType)
        Next
        main.Show()
        main.tvLists.SelectedNode = main.tvLists.Nodes(listType)
        Return main
    End Function

    ''' <summary>A list word as the add dialog leaves it.</summary>
    Friend Shared Function Word(ByVal text As String, ByVal userExp As String, ByVal rating As Integer, ByVal ParamArray groups() As Long) As CustomizeListItemSQL
        ' LazyLoad marks the index as holding only its word, like items read back from the
        ' database. RecordType stays 0, so the item counts as a dictionary word unless a test sets
        ' -999.
        Dim item As New CustomizeListItemSQL(New DBIndex With {.Word = text, .LazyLoad = True}) With {.userExp = userExp, .Rating = rating}
        item.CategoryTag.AddRange(groups)
        Return item
    End Function

    <Fact>
    Public Sub AddSavesTheWordAndAnEmptyWordKeepsTheDialogOpen()
        Dim dataFile As String = TempFile("db")
        Dim main As FrmMain = NewMain(dataFile, Status.ListStatuses.StudyList)
        ' Node 1 is the study list and its first child is the default group, so
        ' CurrentStudyListCatID becomes that group's id, and a new word is expected to join it.
        main.tvLists.SelectedNode = main.tvLists.Nodes(1).Nodes(0)
        Dim stillOpen As Boolean
        ' An OK with an empty word is expected to raise a message box, which is closed. The third
        ' step then finds the add dialog still open, fills it in and saves.
        Using New Answers(Sub(f As FrmAddNew) f.btnOk.PerformClick(),
                          Sub(messageBox As Form) messageBox.Close(),
                          Sub(f As FrmAddNew)
                              stillOpen = f.Visible
                              f.tbWord.Text = "merci"
                              f.cbRating.SelectedIndex = 2
                              f.btnOk.PerformClick()
                          End Sub)
            main.btnAdd.PerformClick()
        End Using
        Assert.True(stillOpen)
        Dim row As ListViewItem = Assert.Single(main.myListCache)
        ' The explanation column shows the dictionary's short explanation because the item's own
        ' userExp is empty.
        Assert.Equal({"merci", "int. 谢谢", "2"}, {row.Text, row.SubItems(1).Text, row.SubItems(2).Text})
        Dim groupId As Long = main.myStatus.CurrentStudyListCatID
        main.Close()
        Dim reloaded As CustomizeListItemSQL = Assert.Single(New FrmMain(dataFile).myLists.StudyList)
        Assert.Equal({"merci", "", "2", groupId.ToString},
                     {reloaded.Word, reloaded.userExp, reloaded.Rating.ToString, reloaded.CategoryTag.Single.ToString})
    End Sub

    <Fact>
    Public Sub EditSavesTheNewExplanation()
        Dim dataFile As String = TempFile("db")
        Dim own As CustomizeListItemSQL = Word("bonjour", "自己的解释", 0)
        ' -999 keeps ShowList from looking the word up, so the dialog is expected to show the
        ' user's own explanation.
        own.dbidx.RecordType = -999
        Dim main As FrmMain = NewMain(dataFile, Status.ListStatuses.CusList, own)
        main.ListView.Items(0).Selected = True
        Dim shown As String = Nothing
        Using New Answers(Sub(f As FrmAddNew)
                              shown = f.tbDetail.Text
                              f.tbDetail.Text = "改过的解释"
                              f.btnOk.PerformClick()
                          End Sub)
            main.btnEdit.PerformClick()
        End Using
        Assert.Equal("自己的解释", shown)
        Assert.Equal("改过的解释", main.myListCache(0).SubItems(1).Text)
        main.Close()
        Assert.Equal("改过的解释", Assert.Single(New FrmMain(dataFile).myLists.CusWordList).userExp)
    End Sub

    <Fact>
    Public Sub RatingZeroKeepsAWordOutOfTheStudyList()
        Dim dataFile As String = TempFile("db")
        Dim main As FrmMain = NewMain(dataFile, Status.ListStatuses.StudyList, Word("pain", "", 1))
        ' eau keeps the dialog's default rating. Since the list later holds just one row, that
        ' default is expected to be 0, which EditItem drops unsaved because the item has no Id.
        Using New Answers(Sub(f As FrmAddNew)
                              f.tbWord.Text = "eau"
                              f.btnOk.PerformClick()
                          End Sub)
            main.btnAdd.PerformClick()
        End Using
        main.ListView.Items(0).Selected = True
        Using New Answers(Sub(f As FrmAddNew)
                              ' Rating 0 on a saved item makes EditItem tombstone and save it, so
                              ' it leaves the rows and is skipped on reload.
                              f.cbRating.SelectedIndex = 0
                              f.btnOk.PerformClick()
                          End Sub)
            main.btnEdit.PerformClick()
        End Using
        Assert.Empty(main.myListCache)
        main.Close()
        Assert.Empty(New FrmMain(dataFile).myLists.StudyList)
    End Sub

    <Fact>
    Public Sub ColumnClicksSortBothWaysAndTheSelectedRowIsTheOneExported()
        Dim main As FrmMain = NewMain(TempFile("db"), Status.ListStatuses.HisList, Word("pain", "面包", 0), Word("ami", "朋友", 0), Word("chat", "猫", 0))
        ' OnColumnClick is protected, so it is invoked through reflection to raise ColumnClick as
        ' a header click would.
        Dim clickColumn = Sub() GetType(ListView).GetMethod("OnColumnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main.ListView, {New ColumnClickEventArgs(0)})
        Dim rows = Function() main.ListView.Items.Cast(Of ListViewItem).Select(Function(row) row.Text)
        clickColumn()
        Assert.Equal({"ami", "chat", "pain"}, rows())
        ' A second click on the same column turns ascending into descending.
        clickColumn()
        Assert.Equal({"pain", "chat", "ami"}, rows())
        ' myListCache itself is sorted, so btnEdit's ListView index still picks the matching
        ' cached row.
        Assert.Equal(rows(), main.myListCache.Select(Function(row) row.Text))
        main.ListView.Items(1).Selected = True
        ' After the descending sort, row 1 is chat, and the text is expected to carry the
        ' dictionary's explanation instead of the item's own.
        Assert.Equal("chat@n.m. 猫" & Environment.NewLine, ExportTests.Export(main, 1, "txt", selectedOnly:=True))
    End Sub
End Class
