''' <summary>
''' Imports user32's PostMessage, which queues a message to a window without waiting.
''' </summary>
Friend NotInheritable Class SafeNativeMethods

    <Runtime.InteropServices.DllImport("user32.dll")> _
    Friend Shared Function PostMessage(ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Boolean
    End Function

End Class
