''' <summary>
''' Checks that the add dialog fills its detail box for an exact headword and expects it to be
''' emptied for a headword typed in another case.
''' </summary>
Public Class DictionaryTests
    <Fact>
    Public Sub TypedHeadwordFillsTheExplanationAndAnUnknownWordEmptiesIt()
        Dim dialog As New FrmAddNew(Status.ListStatuses.HisList, New DicLibsWindows, New CustomizeListItemSQL(New DBIndex), Nothing, New List(Of StudyCategoryItemSQL), -1)
        dialog.tbWord.Text = "maison"
        Assert.Equal("n.f. 房子，家", dialog.tbDetail.Text)
        dialog.tbWord.Text = "Maison"
        Assert.Equal("", dialog.tbDetail.Text)
    End Sub
End Class
