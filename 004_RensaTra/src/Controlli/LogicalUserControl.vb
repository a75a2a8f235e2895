Namespace Controlli
    ''' <summary>
    ''' Base of the program's panels: New_Load shows the data (ReLoad), Controlla checks them and Registra stores them.
    ''' </summary>
    Public Class LogicalUserControl
        Inherits System.Windows.Forms.UserControl

        Public Sub New_Load()
            ReLoad()
        End Sub

        Protected Overridable Sub ReLoad()
        End Sub

        Public Overridable Function Controlla() As Boolean
            Return True
        End Function

        Public Overridable Sub Registra()
        End Sub
    End Class
End Namespace
