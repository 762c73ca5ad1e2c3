''' <summary>
''' Where a word stands: an entry of the dictionary, or a verb's form in one tense of the
''' conjugations (IsCg, WhichCg). A lazy index holds only its word until it is resolved.
''' </summary>
Public Class DBIndex
    Public Word As String
    ''' <summary>The entry's position in DicData, or the verb's in CgLibs when IsCg.</summary>
    Public Index As Integer = -1
    ''' <summary>-999: the user's own word, with no dictionary entry.</summary>
    Public RecordType As Integer
    Public LazyLoad As Boolean
    Public IsCg As Boolean
    Public WhichCg As Integer
End Class
