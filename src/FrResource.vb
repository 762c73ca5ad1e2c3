''' <summary>
''' The windows' texts, read from My Project/Resources.resx by the window's name and the text's, as
''' "FrmExport.Hint".
''' </summary>
Public Class FrResource
    Public Shared Function GetText(ByVal name As String) As String
        Return My.Resources.ResourceManager.GetString(name)
    End Function
End Class
