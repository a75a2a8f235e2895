Imports TERMOLOG.Archivi.Elementi
Imports RensaTra.Controlli
Imports TERMOLOG.Strumenti

Namespace Lookup
''' <summary>
''' Lookup keyed by IdRipartitore and searched on Descrizione; FillLookup must write the same two
''' columns.
''' </summary>
Public Class LookupRipartitore

    Private _vuota As Boolean = True
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        ModalitaDropDown = Modalità.Maschera
        ' Type names are resolved by string in this assembly, so renaming these controls requires
        ' changing them here.
        Me.SetAssemblyRicerca(Reflection.Assembly.GetExecutingAssembly.FullName, "TERMOLOG.Archivi.UcRicercaRipartitore")
        Me.SetAssemblyModifica(Reflection.Assembly.GetExecutingAssembly.FullName, "TERMOLOG.Archivi.UcEditRipartitore")
        Me.SetColonneGriglia("Marca,Modello,Descrizione")
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Me.CampoRicerca = "Descrizione"
        Me.CampoID = "IdRipartitore"
        MyBase.OnLoad(e)
    End Sub

    ''' <summary>Ottiene o imposta un valore che indica se aggiungere ai dati un ripartitore vuoto prima di effettuare il binding.</summary>
    <System.ComponentModel.Description("Aggiunge un Ripartitore vuoto alla lista (ID = 0)."), System.ComponentModel.DefaultValue(True), System.ComponentModel.Browsable(True)> _
    Public Property AggiungiCampoVuoto() As Boolean
        Get
            Return _vuota
        End Get
        Set(ByVal value As Boolean)
            _vuota = value
        End Set
    End Property

    ''' <summary>Ottiene il Ripartitore attualmente selezionato o Nothing se l'ID è 0.</summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property RipartitoreSelezionato() As clRipartitore
        Get
            ' Returns Nothing for the empty row (ID 0); any other ID is read from the database on
            ' every access.
            If ID <= 0 Then
                Return Nothing
            End If
            Dim A As New clRipartitore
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
                ' The empty row is appended after the base fill; failures are only logged, leaving
                ' the rows the base loaded.
                R = _dataSource.NewRow
                R("IdRipartitore") = 0
                R("Descrizione") = " "
                _dataSource.Rows.Add(R)
            End If
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub
End Class
End Namespace
