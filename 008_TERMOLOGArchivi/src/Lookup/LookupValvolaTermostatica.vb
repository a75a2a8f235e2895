Imports TERMOLOG.Archivi.Elementi
Imports RensaTra.Controlli
Imports TERMOLOG.Strumenti

Namespace Lookup
''' <summary>
''' Lookup keyed by IdValvola and searched on Descrizione; the empty row in FillLookup must use
''' those same column names.
''' </summary>
Public Class LookupValvolaTermostatica

    Private _vuota As Boolean = True
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        ModalitaDropDown = Modalità.Maschera
        ' Type names are passed as strings, so renaming these controls requires changing them
        ' here.
        Me.SetAssemblyRicerca(Reflection.Assembly.GetExecutingAssembly.FullName, "TERMOLOG.Archivi.UcRicercaValvolaTermostatica")
        Me.SetAssemblyModifica(Reflection.Assembly.GetExecutingAssembly.FullName, "TERMOLOG.Archivi.UcEditValvolaTermostatica")
        Me.SetColonneGriglia("Marca,Modello,Descrizione")
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Me.CampoRicerca = "Descrizione"
        ' These names must match the columns written in FillLookup, or the empty row fails and is
        ' only logged.
        Me.CampoID = "IdValvola"
        MyBase.OnLoad(e)
    End Sub

    ''' <summary>Ottiene o imposta un valore che indica se aggiungere ai dati una valvola termostatica vuota prima di effettuare il binding.</summary>
    <System.ComponentModel.Description("Aggiunge una valvola termostatica vuoto alla lista (ID = 0)."), System.ComponentModel.DefaultValue(True), System.ComponentModel.Browsable(True)> _
    Public Property AggiungiCampoVuoto() As Boolean
        Get
            Return _vuota
        End Get
        Set(ByVal value As Boolean)
            _vuota = value
        End Set
    End Property

    ''' <summary>Ottiene il prodotto attualmente selezionato o Nothing se l'ID è 0.</summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ValvolaTermostaticaSelezionato() As clValvolaTermostatica
        Get
            ' ID 0, the empty row, yields Nothing; every other read loads a fresh object from the
            ' database.
            If ID <= 0 Then
                Return Nothing
            End If
            Dim A As New clValvolaTermostatica
            A.readFromDB(ID, Nothing)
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
                R("IdValvola") = 0
                R("Descrizione") = " "
                _dataSource.Rows.Add(R)
            End If
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub
End Class
End Namespace
