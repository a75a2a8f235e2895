Imports TERMOLOG.Archivi

Module CueBannerText

    ''' <summary>
    ''' lParam is marshalled as a wide string because the message expects a Unicode string, whatever
    ''' CharSet resolves to.
    ''' </summary>
    <Runtime.InteropServices.DllImport("user32.dll", CharSet:=Runtime.InteropServices.CharSet.Auto)> _
    Private Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPWStr)> ByVal lParam As String) As Integer
    End Function

    Private Declare Function FindWindowEx Lib "user32" Alias "FindWindowExA" (ByVal hWnd1 As IntPtr, ByVal hWnd2 As IntPtr, ByVal lpsz1 As String, ByVal lpsz2 As String) As IntPtr

    ''' <summary>
    ''' EM_SETCUEBANNER sets the grey hint text an edit control shows while empty. wParam 0 hides
    ''' the hint while the control has focus.
    ''' </summary>
    Private Const EM_SETCUEBANNER As Integer = &H1501

    Public Sub SetCueText(ByVal control As Control, ByVal text As String)

        ' A ComboBox shows its text in a child Edit window, found here by class name. A
        ' DropDownList combo has no such child, so nothing is set.
        If TypeOf (control) Is ComboBox Then

            ' Reading Handle creates the window if it does not exist yet.
            Dim h As IntPtr = control.Handle
            Dim e As IntPtr = FindWindowEx(h, IntPtr.Zero, "Edit", vbNullString)

            If e = IntPtr.Zero Then
                Exit Sub
            End If

            SendMessage(e, EM_SETCUEBANNER, 0, text)

        ElseIf TypeOf (control) Is TextBox Then

            SendMessage(control.Handle, EM_SETCUEBANNER, 0, text)

        ElseIf TypeOf (control) Is RensaTra.Controlli.LogicalTextBox Then

            SendMessage(control.Handle, EM_SETCUEBANNER, 0, text)

        End If


    End Sub
End Module
''' <summary>
''' List boxes display ToString, so Text is what the user sees; in this form Tag1 holds the file's
''' full path.
''' </summary>
Public Class listboxCustomItem

    Public Tag1 As String
    Public Tag2 As String
    Public Text As String

    Public Overrides Function ToString() As String
        Return Text
    End Function
End Class
Public Class comboboxCustomItem
    Public Tag1 As String
    Public Tag2 As String
    Public Text As String

    Public Overrides Function ToString() As String
        Return Text
    End Function
End Class

''' <summary>
''' GUID identifies the scenario behind each checked row.
''' </summary>
Public Class checkedListBoxCustomItem
    Public GUID As String
    Public Tag As String
    Public Text As String

    Public Overrides Function ToString() As String
        Return Text
    End Function
End Class
