Namespace Controlli

    ''' <summary>
    ''' Scheda di un LogicalTabControl: il suo pannello (Controllo) si crea alla prima scelta della scheda.
    ''' </summary>
    Public Class SuperTabPage
        Inherits DevComponents.DotNetBar.SuperTabItem

        Public Property Controllo As LogicalUserControl

        Public ReadOnly Property HaModifiche As Boolean
            Get
                Return Controllo IsNot Nothing AndAlso Controllo.Loaded AndAlso Controllo.HaModifiche
            End Get
        End Property

        Public Function Controlla() As Boolean
            Return Controllo Is Nothing OrElse Controllo.Controlla()
        End Function

        Public Sub Registra()
            If Controllo IsNot Nothing Then Controllo.Registra()
        End Sub

        ''' <summary>Ricarica il pannello: tutto (New_Load) o, con soft, senza rileggere i dati.</summary>
        Public Sub ReLoad(ByVal completo As Boolean)
            If Controllo Is Nothing Then Exit Sub
            If completo OrElse Not Controllo.Loaded Then Controllo.New_Load()
        End Sub

    End Class

End Namespace
