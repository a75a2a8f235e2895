' Stand-in for Syncfusion.GridHelperClasses.ButtonEditStyleProperties: the button-edit settings of a cell's style;
' the same style always gives the same settings.
Namespace Syncfusion.GridHelperClasses
    Public Class ButtonEditStyleProperties
        Private Shared ReadOnly info As New System.Runtime.CompilerServices.ConditionalWeakTable(Of Syncfusion.Windows.Forms.Grid.GridStyleInfo, ButtonEditInfo)

        Public ReadOnly Property ButtonEditInfo As ButtonEditInfo

        Public Sub New(style As Syncfusion.Windows.Forms.Grid.GridStyleInfo)
            ButtonEditInfo = info.GetValue(style, Function(s) New ButtonEditInfo())
        End Sub
    End Class
End Namespace
