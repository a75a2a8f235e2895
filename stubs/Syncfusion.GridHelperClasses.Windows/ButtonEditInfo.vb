' Stand-in for Syncfusion.GridHelperClasses.ButtonEditInfo: the button of a button-edit cell (its look and side).
Namespace Syncfusion.GridHelperClasses
    Public Class ButtonEditInfo
        Public Property ButtonEditType As ButtonType
        Public Property IsLeft As Boolean
    End Class
End Namespace
