Imports TERMOLOG.Archivi.Elementi
Imports RensaTra.Controlli
Imports TERMOLOG.Strumenti


Namespace Lookup
Public Class LookupBollitori

    Private _vuota As Boolean = True
    ''' <summary>
    ''' Both extra entries default to on and are added by FillLookup.
    ''' </summary>
    Private _valoreUtente As Boolean = True
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        ModalitaDropDown = Modalità.Maschera
        Me.SetAssemblyRicerca(System.Reflection.Assembly.GetExecutingAssembly.FullName, "TERMOLOG.Archivi.UcRicercaBollitori")
        Me.SetAssemblyModifica(System.Reflection.Assembly.GetExecutingAssembly.FullName, "TERMOLOG.Archivi.UcEditBollitore")
        Me.SetColonneGriglia("Nome,Modello,Produttore,Servizio,Volume")
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Me.CampoRicerca = "Nome"
        Me.CampoID = "IDBollitore"
        MyBase.OnLoad(e)
    End Sub

    ''' <summary>Ottiene o imposta un valore che indica se aggiungere ai dati un bollitore vuoto prima di effettuare il binding.</summary>
    <System.ComponentModel.Description("Aggiunge un bollitore vuoto alla lista (ID = 0)."), System.ComponentModel.DefaultValue(True), System.ComponentModel.Browsable(True)> _
    Public Property AggiungiCampoVuoto() As Boolean
        Get
            Return _vuota
        End Get
        Set(ByVal value As Boolean)
            _vuota = value
        End Set
    End Property

    ''' <summary>Ottiene o imposta un valore che indica se aggiungere ai dati una voce che indica valore inserito dall'utente.</summary>
    <System.ComponentModel.Description("Aggiunge un bollitore vuoto alla lista (ID = 0)."), System.ComponentModel.DefaultValue(True), System.ComponentModel.Browsable(True)> _
    Public Property AggiungiValoreUtente() As Boolean
        Get
            Return _valoreUtente
        End Get
        Set(ByVal value As Boolean)
            _valoreUtente = value
        End Set
    End Property

    ''' <summary>Ottiene il Bollitore attualmente selezionato o Nothing se l'ID è 0.</summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property BollitoreSelezionato() As Bollitore
        Get
            ' Any ID of 0 or less gives Nothing; other IDs are reloaded from the database on each
            ' read.
            If ID <= 0 Then
                Return Nothing
            End If
            Dim A As New Bollitore
            A.RetrieveFromDb(ID)
            Return A
        End Get
    End Property

    ''' <summary>Riempie la DataSource della ricerca.</summary>
    Protected Overrides Sub FillLookup()
        MyBase.FillLookup()
        Try
            If _vuota Then
                'Aggiungi campo vuoto
                Dim R As DataRow
                R = _dataSource.NewRow
                R("IDBollitore") = 0
                R("Nome") = " "
                ' The empty row is appended only if the last row is not already one, so a second
                ' fill does not duplicate it.
                If _dataSource.Rows.Count = 0 OrElse _dataSource.Rows(_dataSource.Rows.Count - 1)("Nome") <> R("Nome") Then _dataSource.Rows.Add(R)
            End If
            If _valoreUtente Then
                'Aggiungi voce valore utente
                Dim R As DataRow
                R = _dataSource.NewRow
                ' This entry also has ID 0, like the empty row, so the ID alone cannot tell them
                ' apart and BollitoreSelezionato returns Nothing for both.
                R("IDBollitore") = 0
                R("Nome") = "(Valore utente)"
                ' Inserted at the top, after the empty row was appended at the bottom; the check
                ' on the first row keeps repeated fills from adding it twice.
                If _dataSource.Rows.Count = 0 OrElse _dataSource.Rows(0)("Nome") <> R("Nome") Then _dataSource.Rows.InsertAt(R, 0)
            End If
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class
End Namespace
