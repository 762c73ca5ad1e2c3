Imports Mono.Data.Sqlite

''' <summary>
''' The user's four word lists and the study list's groups, kept in one SQLite file. The schema is
''' made on first use, with one default group; tombstoned items are not loaded.
''' </summary>
Public Class CustomizeSQL
    Public CusWordList As New List(Of CustomizeListItemSQL)
    Public StudyList As New List(Of CustomizeListItemSQL)
    Public AnnoList As New List(Of CustomizeListItemSQL)
    Public HisList As New List(Of CustomizeListItemSQL)
    Public StudyCategory As New List(Of StudyCategoryItemSQL)
    Private ReadOnly conn As SqliteConnection

    Public Sub New(ByVal dataFile As String)
        conn = New SqliteConnection("Data Source=" & dataFile)
        conn.Open()
        Execute("CREATE TABLE IF NOT EXISTS ListItem (Id INTEGER PRIMARY KEY, ListType INTEGER, Word TEXT, UserExp TEXT, Rating INTEGER, AddTime INTEGER, RecordType INTEGER, Tombstone INTEGER, Category TEXT)")
        Execute("CREATE TABLE IF NOT EXISTS StudyCategory (Id INTEGER PRIMARY KEY, Name TEXT)")
        Execute("INSERT INTO StudyCategory (Name) SELECT @p0 WHERE NOT EXISTS (SELECT 1 FROM StudyCategory)", "默认分组")
        Using reader As SqliteDataReader = Query("SELECT Id, Name FROM StudyCategory ORDER BY Id")
            While reader.Read
                StudyCategory.Add(New StudyCategoryItemSQL With {.CategoryId = reader.GetInt64(0), .Name = reader.GetString(1)})
            End While
        End Using
        Using reader As SqliteDataReader = Query("SELECT Id, ListType, Word, UserExp, Rating, AddTime, RecordType, Category FROM ListItem WHERE Tombstone = 0 ORDER BY Id")
            While reader.Read
                Dim item As New CustomizeListItemSQL(New DBIndex With {.Word = reader.GetString(2), .RecordType = reader.GetInt32(6), .LazyLoad = True})
                item.Id = reader.GetInt64(0)
                item.userExp = reader.GetString(3)
                item.Rating = reader.GetInt32(4)
                item.ItemAddtime = New Date(reader.GetInt64(5))
                For Each id As String In reader.GetString(7).Split({","c}, StringSplitOptions.RemoveEmptyEntries)
                    item.CategoryTag.Add(id)
                Next
                GetList(reader.GetInt32(1)).Add(item)
            End While
        End Using
    End Sub

    ''' <summary>The list of a Status.ListStatuses value: 0 custom words, 1 study, 2 notes, 3 history.</summary>
    Public Function GetList(ByVal listType As Integer) As List(Of CustomizeListItemSQL)
        Return {CusWordList, StudyList, AnnoList, HisList}(listType)
    End Function

    ''' <summary>Saves an edited item, or adds a new one to the list of listType.</summary>
    Public Sub SaveItem(ByVal item As CustomizeListItemSQL, ByVal listType As Integer)
        Dim values() As Object = {listType, item.Word, If(item.userExp, ""), item.Rating, item.ItemAddtime.Ticks,
                                  item.dbidx.RecordType, item.Tombstone, String.Join(",", item.CategoryTag), item.Id}
        If item.Id <> 0 Then
            Execute("UPDATE ListItem SET ListType = @p0, Word = @p1, UserExp = @p2, Rating = @p3, AddTime = @p4, RecordType = @p5, Tombstone = @p6, Category = @p7 WHERE Id = @p8", values)
            Return
        End If
        Using command As SqliteCommand = NewCommand("INSERT INTO ListItem (ListType, Word, UserExp, Rating, AddTime, RecordType, Tombstone, Category) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7); SELECT last_insert_rowid()", values)
            item.Id = command.ExecuteScalar()
        End Using
        GetList(listType).Add(item)
    End Sub

    ''' <summary>Fills item's userExp with the note of the same word; False when there is none.</summary>
    Public Function SqlGetAnnoListItem(ByVal item As CustomizeListItemSQL) As Boolean
        Using reader As SqliteDataReader = Query("SELECT UserExp FROM ListItem WHERE ListType = 2 AND Tombstone = 0 AND Word = @p0", item.Word)
            If Not reader.Read Then Return False
            item.userExp = reader.GetString(0)
        End Using
        Return True
    End Function

    ''' <summary>Writes the groups into /Peldatia_Backup/StudyCategory, a Category element each.</summary>
    Public Sub SetStudyCategoryLegacy(ByVal doc As XmlDocument)
        Dim node As XmlNode = doc.SelectSingleNode("/Peldatia_Backup/StudyCategory")
        node.RemoveAll()
        For Each category As StudyCategoryItemSQL In StudyCategory
            Dim element As XmlElement = doc.CreateElement("Category")
            element.SetAttribute("Id", category.CategoryId)
            element.SetAttribute("Name", category.Name)
            node.AppendChild(element)
        Next
    End Sub

    ''' <summary>
    ''' Resolves a lazy index by its word to its dictionary entry or, failing that, to a conjugated
    ''' form. The user's own words (RecordType -999) have no entry and stay as they are.
    ''' </summary>
    Public Shared Sub GetRealDbIdx(ByRef idx As DBIndex, ByVal dic As DicLibsWindows, ByVal cg As CgLibs)
        If idx.RecordType = -999 OrElse Not idx.LazyLoad Then Return
        If Not dic.MainDataBase.GetDicIdx(idx.Word, False, idx) Then cg.GetCgIdx(idx.Word, idx)
    End Sub

    Private Sub Execute(ByVal sql As String, ByVal ParamArray values() As Object)
        Using command As SqliteCommand = NewCommand(sql, values)
            command.ExecuteNonQuery()
        End Using
    End Sub

    Private Function Query(ByVal sql As String, ByVal ParamArray values() As Object) As SqliteDataReader
        Return NewCommand(sql, values).ExecuteReader()
    End Function

    Private Function NewCommand(ByVal sql As String, ByVal values() As Object) As SqliteCommand
        Dim command As New SqliteCommand(sql, conn)
        For i As Integer = 0 To values.Length - 1
            command.Parameters.AddWithValue("@p" & i, values(i))
        Next
        Return command
    End Function
End Class
