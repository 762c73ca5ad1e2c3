Public Class FilterTests
    <Fact>
    Public Sub FilteHtmlBreaksLinesDropsTagsAndDecodesEntitiesUnlessKept()
        Assert.Equal("un verre" & vbCrLf & "d'eau" & ChrW(160) & "!", DicData.FilteHTML("<i>un verre</i><BR />d&#39;eau&nbsp;!", False))
        Assert.Equal("a" & vbCrLf & "b&nbsp;c", DicData.FilteHTML("a<br>b&nbsp;c", True))
        Assert.Equal("", DicData.FilteHTML(Nothing, False))
    End Sub
End Class
