Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Values must match the Win32 GW_ constants exactly; UInteger mirrors the native UINT, so
    ''' never renumber or retype them.
    ''' </summary>
    Private Enum GetWindowType As UInteger
        '''The retrieved handle identifies the specified window's owner window, if any.
        GW_OWNER = 4
        '''The retrieved handle identifies the child window at the top of the Z order, if the specified window is a parent window; otherwise, the retrieved handle is NULL. The function examines only child windows of the specified window. It does not examine descendant windows.
        GW_CHILD = 5
    End Enum

End Class
