' Stand-in for TXTextControl.TextControl: its ControlChars (the control characters a text carries) and the styles dialog.
Namespace TXTextControl
    Partial Public Class TextControl
        Public NotInheritable Class ControlChars
            Public Const PageBreak As Char = ChrW(12)
            Public Const LineFeed As Char = ChrW(11)
            Public Const CarriageReturn As Char = ChrW(13)
        End Class

        ' The styles of a rich-text box are its fonts: the font dialog serves.
        Public Sub FormattingStylesDialog()
            FontDialog()
        End Sub
    End Class
End Namespace
