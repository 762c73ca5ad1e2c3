Imports System.Text.RegularExpressions

''' <summary>
''' The dictionary's entries, read from a UTF-8 file with an entry a line:
''' headword, short explanation and full explanation (HTML), separated by tabs.
''' </summary>
Public Class DicData
    Friend ReadOnly Entries As New List(Of String())

    Public Sub New(ByVal fileName As String)
        For Each line As String In File.ReadAllLines(fileName, Text.Encoding.UTF8)
            If line <> "" Then Entries.Add(line.Split(vbTab(0)))
        Next
    End Sub

    ''' <summary>Finds a headword; idx is set only when it is found.</summary>
    Public Function GetDicIdx(ByVal word As String, ByVal ignoreCase As Boolean, ByRef idx As DBIndex) As Boolean
        Dim i As Integer = Entries.FindIndex(Function(entry) String.Compare(entry(0), word, ignoreCase) = 0)
        If i < 0 Then Return False
        idx = New DBIndex With {.Word = Entries(i)(0), .Index = i}
        Return True
    End Function

    ''' <summary>
    ''' HTML to plain text: "&lt;br&gt;" becomes a line break and the other tags go. Entities are
    ''' decoded unless keepEntities is set.
    ''' </summary>
    Public Shared Function FilterHTML(ByVal html As String, ByVal keepEntities As Boolean) As String
        Dim plain As String = Regex.Replace(If(html, ""), "<br\s*/?>", vbCrLf, RegexOptions.IgnoreCase)
        plain = Regex.Replace(plain, "<[^>]*>", "")
        Return If(keepEntities, plain, Net.WebUtility.HtmlDecode(plain))
    End Function
End Class
