''' <summary>
''' The verbs' conjugations, read from Data\cg.txt beside the program, fields separated by tabs:
''' "T", a tense's id and name; "V", a verb, a tense's id and the verb's six forms in it, comma-separated.
''' </summary>
Public Class CgLibs
    Private ReadOnly tenseIds As New List(Of Integer)
    Private ReadOnly tenseNames As New List(Of String)
    Private ReadOnly verbs As New List(Of CGData)
    Public currentCGData As CGData

    Public Sub New()
        For Each line As String In File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", "cg.txt"), Text.Encoding.UTF8)
            Dim fields() As String = line.Split(vbTab(0))
            If fields(0) = "T" Then
                tenseIds.Add(fields(1))
                tenseNames.Add(fields(2))
            ElseIf fields(0) = "V" Then
                If verbs.Count = 0 OrElse verbs.Last.Verb <> fields(1) Then verbs.Add(New CGData With {.Verb = fields(1)})
                verbs.Last.Forms(fields(2)) = fields(3).Split(","c)
            End If
        Next
    End Sub

    ''' <summary>Finds a conjugated form; idx is set only when it is found.</summary>
    Public Function GetCgIdx(ByVal word As String, ByRef idx As DBIndex) As Boolean
        For i As Integer = 0 To verbs.Count - 1
            For Each tense As KeyValuePair(Of Integer, String()) In verbs(i).Forms
                If tense.Value.Contains(word) Then
                    idx = New DBIndex With {.Word = word, .Index = i, .IsCg = True, .WhichCg = tense.Key}
                    Return True
                End If
            Next
        Next
        Return False
    End Function

    ''' <summary>
    ''' Makes the verb of idx the current data. The forms are all read at start, so dicId (0, the
    ''' main dictionary) and reload have nothing to choose here.
    ''' </summary>
    Public Sub GetCGDATA(ByVal dicId As Integer, ByVal idx As DBIndex, ByVal reload As Boolean)
        currentCGData = verbs(idx.Index)
    End Sub

    Public Function CG_Name(ByVal listIdx As Integer) As String
        Return tenseNames(listIdx)
    End Function

    Public Function GetCgListIdx(ByVal whichCg As Integer) As Integer
        Return tenseIds.IndexOf(whichCg)
    End Function

    ''' <summary>The verb, then its forms in the tense WhichCg, a line each: "&lt;br&gt;" ends the lines when html is set.</summary>
    Public Function CG_Generate(ByVal html As Boolean, ByVal data As CGData) As String
        Dim lineEnd As String = If(html, "<br>", vbCrLf)
        Return " " & data.Verb & lineEnd & String.Join(lineEnd, data.Forms(data.WhichCg))
    End Function
End Class

''' <summary>A verb's forms by tense id, and the tense shown (WhichCg).</summary>
Public Class CGData
    Public Verb As String
    Public Forms As New Dictionary(Of Integer, String())
    Public WhichCg As Integer
End Class
