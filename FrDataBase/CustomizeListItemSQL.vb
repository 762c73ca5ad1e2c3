''' <summary>A word of one of the lists, a row of the ListItem table of CustomizeSQL.</summary>
Public Class CustomizeListItemSQL
    ''' <summary>The row's id; 0 until the item is first saved.</summary>
    Public Id As Int64
    Public userExp As String
    ''' <summary>0 to 5; in the study list 0 means "not in it".</summary>
    Public Rating As Integer
    Public ItemAddtime As Date
    Public dbidx As DBIndex
    Public Tombstone As Boolean
    ''' <summary>The ids of the study groups that the item is in.</summary>
    Public CategoryTag As New List(Of Int64)

    Public Sub New(ByVal idx As DBIndex)
        dbidx = idx
    End Sub

    ''' <summary>The word is kept in dbidx, which resolves by it.</summary>
    Public Property Word As String
        Get
            Return dbidx.Word
        End Get
        Set(ByVal value As String)
            dbidx.Word = value
        End Set
    End Property

    ''' <summary>Puts the item into a group; unless keepOthers is set, it leaves its other groups.</summary>
    Public Sub AddCategory(ByVal categoryId As Int64, ByVal keepOthers As Boolean)
        If Not keepOthers Then CategoryTag.Clear()
        If Not CategoryTag.Contains(categoryId) Then CategoryTag.Add(categoryId)
    End Sub

    Public Function GetClone() As CustomizeListItemSQL
        Dim clone As CustomizeListItemSQL = MemberwiseClone()
        clone.CategoryTag = New List(Of Int64)(CategoryTag)
        Return clone
    End Function

    ''' <summary>Appends an Item element per item to node: word, rating, time added and groups as attributes, the explanation as text.</summary>
    Public Shared Sub WriteXMLItemLegacy(ByVal doc As XmlDocument, ByVal node As XmlNode, ByVal items As List(Of CustomizeListItemSQL))
        For Each item As CustomizeListItemSQL In items
            Dim element As XmlElement = doc.CreateElement("Item")
            element.SetAttribute("Word", item.Word)
            element.SetAttribute("Rating", item.Rating)
            element.SetAttribute("AddTime", item.ItemAddtime.ToString("s"))
            element.SetAttribute("Category", String.Join(",", item.CategoryTag))
            element.InnerText = If(item.userExp, "")
            node.AppendChild(element)
        Next
    End Sub
End Class

''' <summary>A group of the study list, a row of the StudyCategory table; a combo box shows its name.</summary>
Public Class StudyCategoryItemSQL
    Public CategoryId As Int64
    Public Name As String

    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class
