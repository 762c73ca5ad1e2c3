Imports System.Net

''' <summary>Collects the exported words and writes them as one HTML page, a table row a word.</summary>
Public Class StudyListSaveHTMLClass
    Private ReadOnly rows As New System.Text.StringBuilder

    Public Sub AddWord(ByVal word As String, ByVal explain As String, ByVal addTime As String, ByVal rating As Integer)
        ' The explanation may hold "<br>" already; its line breaks become "<br>" too.
        rows.AppendLine("<tr><td>" & WebUtility.HtmlEncode(word) & "</td><td>" & If(explain, "").Replace(vbCrLf, "<br>").Replace(vbLf, "<br>") _
                        & "</td><td>" & WebUtility.HtmlEncode(addTime) & "</td><td>" & rating & "</td></tr>")
    End Sub

    Public Sub WriteFile(ByVal fileName As String)
        IO.File.WriteAllText(fileName, "<html><head><meta charset=""utf-8""><title>单词列表</title></head><body><table border=""1"">" & vbCrLf _
                             & "<tr><th>单词</th><th>解释</th><th>添加时间</th><th>等级</th></tr>" & vbCrLf & rows.ToString & "</table></body></html>", System.Text.Encoding.UTF8)
    End Sub
End Class
