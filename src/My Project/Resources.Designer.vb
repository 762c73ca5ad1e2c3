Namespace My.Resources
    ''' <summary>The texts of My Project/Resources.resx.</summary>
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("Peldatia.ListMng.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Frm144_NoteInEXP() As String
            Get
                Return ResourceManager.GetString("Frm144_NoteInEXP")
            End Get
        End Property
    End Module
End Namespace
