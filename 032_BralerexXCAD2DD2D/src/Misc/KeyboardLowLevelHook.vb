Namespace Misc
    ''' <summary>
    ''' The messages and key data a low-level keyboard hook hands to Designer2D.KeyboardCallback.
    ''' </summary>
    Public Class KeyboardLowLevelHook
        Public Enum KeyboardMessage As Integer
            WM_KEYDOWN = &H100
            WM_KEYUP = &H101
            WM_SYSKEYDOWN = &H104
            WM_SYSKEYUP = &H105
        End Enum

        <Runtime.InteropServices.StructLayout(Runtime.InteropServices.LayoutKind.Sequential)>
        Public Structure KBDLLHOOKSTRUCT
            Public vkCode As Integer
            Public scanCode As Integer
            Public flags As Integer
            Public time As Integer
            Public dwExtraInfo As IntPtr
        End Structure
    End Class
End Namespace
