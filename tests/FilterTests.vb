''' <summary>
''' Checks DicData.FilterHTML: break tags in any case become CRLF, other tags go, entities decode
''' unless kept, and Nothing gives "".
''' </summary>
Public Class FilterTests
    <Fact>
    Public Sub FilterHtmlBreaksLinesDropsTagsAndDecodesEntitiesUnlessKept()
        Assert.Equal("un verre" & vbCrLf & "d'eau" & ChrW(160) & "!", DicData.FilterHTML("<i>un verre</i><BR />d&#39;eau&nbsp;!", False))
        Assert.Equal("a" & vbCrLf & "b&nbsp;c", DicData.FilterHTML("a<br>b&nbsp;c", True))
        Assert.Equal("", DicData.FilterHTML(Nothing, False))
    End Sub
End Class
