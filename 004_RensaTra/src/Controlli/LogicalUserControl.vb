Namespace Controlli
    ''' <summary>
    ''' Base of the program's panels: New_Load shows the data (ReLoad), Controlla checks them and Registra stores them.
    ''' The first New_Load builds the panel (Init_Controllo) and, with RegistraModifiche, has the Listener watch its
    ''' inputs; HaModifiche then tells whether the user changed something since the last load.
    ''' </summary>
    Partial Public Class LogicalUserControl
        Inherits System.Windows.Forms.UserControl

        Public ReadOnly Listener As New DataChangeListener
        Public Property RegistraModifiche As Boolean = True
        Public ReadOnly Property Loaded As Boolean
            Get
                Return _loaded
            End Get
        End Property
        Private _loaded As Boolean

        Public Overridable Sub New_Load()
            If Not _loaded Then
                _loaded = True
                Init_Controllo()
                If RegistraModifiche Then Listener.RegistraControllo(Me)
            End If
            Listener.SospendiListener()
            ReLoad()
            Listener.ResetListener()
        End Sub

        Public Overridable Sub New_Load_Soft()
        End Sub

        Protected Overridable Sub Init_Controllo()
        End Sub

        Protected Overridable Sub ReLoad()
        End Sub

        Public Overridable ReadOnly Property HaModifiche As Boolean
            Get
                Return Listener.HaModifiche(Me)
            End Get
        End Property

        Public Overridable Function Controlla() As Boolean
            Return True
        End Function

        Public Overridable Sub Registra()
            Listener.ResetListener()
        End Sub
    End Class
End Namespace
