' Stand-in for TXTextControl.TextControl (continued): its border as the library names it (Simple is the RichTextBox's single line).
Namespace TXTextControl
    Partial Public Class TextControl
        Public Shadows Property BorderStyle As BorderStyle
            Get
                Return If(MyBase.BorderStyle = System.Windows.Forms.BorderStyle.None, BorderStyle.None, BorderStyle.Simple)
            End Get
            Set(value As BorderStyle)
                MyBase.BorderStyle = If(value = BorderStyle.None, System.Windows.Forms.BorderStyle.None, System.Windows.Forms.BorderStyle.FixedSingle)
            End Set
        End Property
    End Class
End Namespace
