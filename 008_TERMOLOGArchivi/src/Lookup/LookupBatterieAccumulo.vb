Imports TERMOLOG.Archivi.Elementi
Imports RensaTra.Controlli
Imports TERMOLOG.Strumenti

Namespace Lookup
''' <summary>
''' Lookup on storage batteries with an optional empty entry, ID 0, appended after the base fill.
''' </summary>
Public Class LookupBatterieAccumulo

    Private _vuota As Boolean = True
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        ModalitaDropDown = Modalità.Maschera
        ' The search and edit controls are found by type name in this assembly, so renaming those
        ' classes means updating these strings.
        Me.SetAssemblyRicerca(Reflection.Assembly.GetExecutingAssembly.FullName, "TERMOLOG.Archivi.UcRicercaBatterieAccumulo")
        Me.SetAssemblyModifica(Reflection.Assembly.GetExecutingAssembly.FullName, "TERMOLOG.Archivi.UcEditBatteriaAccumulo")
        Me.SetColonneGriglia("Marca,Modello,Capacita,Potenza")
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' Set again before MyBase.OnLoad so the base load uses these column names whatever the
        ' designer stored.
        Me.CampoRicerca = "Marca"
        Me.CampoID = "ID"
        MyBase.OnLoad(e)
    End Sub

    ''' <summary>Ottiene o imposta un valore che indica se aggiungere ai dati una batteria di accumolo vuoto prima di effettuare il binding.</summary>
    <System.ComponentModel.Description("Aggiunge una batteria di accumulo vuoto alla lista (ID = 0)."), System.ComponentModel.DefaultValue(True), System.ComponentModel.Browsable(True)> _
    Public Property AggiungiCampoVuoto() As Boolean
        Get
            Return _vuota
        End Get
        Set(ByVal value As Boolean)
            _vuota = value
        End Set
    End Property

    ''' <summary>Ottiene la batteria di accumulo attualmente selezionata o Nothing se l'ID è 0.</summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property BatteriaSelezionata() As clBatteriaAccumulo
        Get
            ' Zero and negative IDs mean no selection, which includes the empty row added by
            ' FillLookup.
            If ID <= 0 Then
                Return Nothing
            End If
            Dim A As New clBatteriaAccumulo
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
                R("ID") = 0
                R("Marca") = " "
                _dataSource.Rows.Add(R)
            End If
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class
End Namespace
