' A stand-in: on Windows, FixIME calls the input-method API for the window; there is no such call
' here, so it does nothing and the window keeps the input method it has.
Public Class SystemCtrl
    Public Shared Sub FixIME(ByVal hWnd As Integer)
    End Sub
End Class
