''' <summary>
''' The dictionary as the program's windows use it: MainDataBase, read from Data\dic.txt beside the
''' program, and the explanations of its entries.
''' </summary>
Public Class DicLibsWindows
    Public ReadOnly MainDataBase As New DicData(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", "dic.txt"))

    Public Function GetExplainSimplify(ByVal idx As DBIndex) As String
        Return MainDataBase.Entries(idx.Index)(1)
    End Function

    ''' <summary>
    ''' The full explanation as HTML, framed in a div of the style's class, as a whole page when
    ''' wholePage is set, and with a copy button when copyButton is set.
    ''' </summary>
    Public Function GetHTMLExplain(ByVal idx As DBIndex, ByVal style As DicHTMLLayout.ExpFrameStyle, ByVal wholePage As Boolean, ByVal copyButton As Boolean) As String
        Dim entry() As String = MainDataBase.Entries(idx.Index)
        Dim html As String = "<div class=""" & style.ToString.ToLower & """><b>" & entry(0) & "</b><br>" & entry(2) _
            & If(copyButton, "<button class=""ha-copy"" title=""复制"">复制</button>", "") & "</div>"
        Return If(wholePage, "<html><body>" & html & "</body></html>", html)
    End Function
End Class

Public Class DicHTMLLayout
    Public Enum ExpFrameStyle
        Desktop
    End Enum
End Class
