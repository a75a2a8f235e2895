' Stand-in for LOGICAL_Archivio.Base.Aggiornamento: brings a database's schema up to the version the program wants,
' one version at a time through the derived Aggiorna(nrVersione), recording each version reached in Versione.
Imports LOGICAL_ArchivioBase.SQL
Imports RensaTra.Controlli

Namespace Base
    Public MustInherit Class Aggiornamento
        Private ReadOnly pNrVersione As UShort
        Private ReadOnly pConnessione As Connessione

        Public Sub New(ByVal nrVersione As UShort, ByVal connection As Connessione)
            pNrVersione = nrVersione
            pConnessione = connection
        End Sub

        Public Sub New(ByVal nrVersione As UShort, ByVal connectionString As String)
            Me.New(nrVersione, New Connessione(connectionString))
        End Sub

        Public ReadOnly Property Connection As Connessione
            Get
                Return pConnessione
            End Get
        End Property

        ''' <summary>The version the program wants.</summary>
        Public ReadOnly Property NrVersione As UShort
            Get
                Return pNrVersione
            End Get
        End Property

        ''' <summary>The version the database has (-1 when none is recorded).</summary>
        Public ReadOnly Property VersioneDB As Integer
            Get
                Return Logical.Versione.GetNrVersione(pConnessione)
            End Get
        End Property

        Public ReadOnly Property AggiornamentoDisponibile As Boolean
            Get
                Return VersioneDB < pNrVersione
            End Get
        End Property

        ''' <summary>Runs each missing version in turn; stops (False) at the first one that fails.</summary>
        Public Function Aggiorna(Optional ByVal progress As LogicalProgress = Nothing) As Boolean
            For v = VersioneDB + 1 To pNrVersione
                If Not Aggiorna(CUShort(v), progress) Then Return False
                Logical.Versione.SetNrVersione(pConnessione, v, "Aggiornamento")
            Next
            Return True
        End Function

        Protected MustOverride Function Aggiorna(ByVal nrVersione As UShort, Optional ByVal progress As LogicalProgress = Nothing) As Boolean
    End Class
End Namespace
