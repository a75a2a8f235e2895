Imports TERMOLOG.Archivi.Elementi
Imports RensaTra.Controlli
Imports TERMOLOG.Strumenti


Namespace Lookup
Public Class LookupProduttori
    Private _normativa As Boolean = False
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        ModalitaDropDown = Modalità.TextBox
        ' Editing stays disabled even if the designer value is changed, because this runs after
        ' InitializeComponent.
        Me.AbilitaModifica = False
        Me.SetAssemblyRicerca(Reflection.Assembly.GetExecutingAssembly.FullName, "TERMOLOG.Archivi.UcRicercaProduttori")
        Me.SetAssemblyModifica(Reflection.Assembly.GetExecutingAssembly.FullName, "TERMOLOG.Archivi.UcEditProduttore")
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Me.CampoRicerca = "RagioneSociale"
        Me.CampoID = "IDProduttore"
        MyBase.OnLoad(e)
    End Sub

    ''' <summary>Riempie la DataSource della ricerca.</summary>
    Protected Overrides Sub FillLookup()
        MyBase.FillLookup()
        Try
            ' The Normativa entry, ID 0, is off by default; it is also added to the autocomplete
            ' source so it is offered while typing.
            If _normativa Then
                Dim R As DataRow
                R = _dataSource.NewRow
                R("IDProduttore") = 0
                R("RagioneSociale") = "Normativa"
                _dataSource.Rows.Add(R)
                Me.txtRicerca.AutoCompleteCustomSource.Add("Normativa")
            End If
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub

    ''' <summary>Ottiene o imposta un valore che indica se aggiungere ai dati la voce normativa prima di effettuare il binding.</summary>
    <System.ComponentModel.Description("Aggiunge la voce normativa alla lista dei produttori (ID = 0)."), System.ComponentModel.DefaultValue(False), System.ComponentModel.Browsable(True)> _
    Public Property AggiungiNormativa() As Boolean
        Get
            Return _normativa
        End Get
        Set(ByVal value As Boolean)
            _normativa = value
        End Set
    End Property

End Class
End Namespace
