Imports TERMOLOG.Archivi.Elementi
Imports RensaTra.Controlli
Imports TERMOLOG.Strumenti

Namespace Lookup
Public Class LookupAnagrafica

    Private _vuota As Boolean = True
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        ModalitaDropDown = Modalità.Maschera
        Me.SetAssemblyRicerca(System.Reflection.Assembly.GetExecutingAssembly.FullName, "TERMOLOG.Archivi.UcRicercaAnagrafica")
        Me.SetAssemblyModifica(System.Reflection.Assembly.GetExecutingAssembly.FullName, "TERMOLOG.Archivi.UcEditAnagrafica")
        Me.SetColonneGriglia("Anagrafica,Indirizzo,Citta")
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Me.CampoRicerca = "Anagrafica"
        Me.CampoID = "IDAnagrafica"
        MyBase.OnLoad(e)
    End Sub

    ''' <summary>Riempie la DataSource della ricerca.</summary>
    Protected Overrides Sub FillLookup()
        MyBase.FillLookup()
        Try
            If _vuota Then
                'Aggiungi campo vuoto
                Dim R() As DataRow
                ' Adds the empty row only if no ID 0 row exists, so repeated fills leave a single
                ' one.
                R = _dataSource.Select("IDAnagrafica = 0")
                If R.Length = 0 Then
                    Dim nraw As DataRow
                    nraw = _dataSource.NewRow
                    nraw("IDAnagrafica") = 0
                    nraw("Anagrafica") = " "
                    _dataSource.Rows.Add(nraw)
                End If
            End If
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub

    ''' <summary>Aggiunge in coda un'anagrafica e restituisce l'ID. Serve per inserire elementi per i quali la ricerca è impostata per Autocomplete senza la necessità di ripopolare tutta la griglia.</summary>
    ''' <param name="anagraficatext">Testo da aggiungere</param>
    ''' <returns>ID della nuova anagrafica, -1 se il testo è vuoto o 0 se la lista è vuota.</returns>
    Public Function AggiungiAnagraficaInCoda(ByVal anagraficatext As String) As Integer
        ' Nothing is added for empty text; -1 tells the caller no row was created.
        If anagraficatext = "" Then Return -1
        ' Picks the row holding the highest ID; the new ID is one more, e.g. a maximum of 41 gives
        ' 42. With only the empty row present the result is 1.
        Dim raws() As DataRow = _dataSource.Select("IDAnagrafica = MAX(IDAnagrafica)")
        If raws.Length > 0 Then
            ' Reads column 0, so IDAnagrafica must be the first column of the table.
            Dim ID As Integer = CInt(raws(0)(0))
            ID += 1
            Dim nraw As DataRow
            nraw = _dataSource.NewRow
            nraw("IDAnagrafica") = ID
            nraw("Anagrafica") = anagraficatext
            ' The row goes only into the in-memory table, not the database.
            _dataSource.Rows.Add(nraw)
            Return ID
        Else
            ' An empty table has no maximum, so 0 is returned and nothing is added.
            Return 0
        End If
    End Function

    ''' <summary>Ottiene l'anagrafica selezionata o Nothing se l'ID è 0.</summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property AnagraficaSelezionata() As clAnagrafica
        Get
            If ID <= 0 Then
                Return Nothing
            End If
            Dim A As New clAnagrafica
            A.RetrieveFromDbSqlce(ID, False)
            Return A
        End Get
    End Property

    ''' <summary>Ottiene o imposta un valore che indica se aggiungere ai dati una Anagrafica vuota prima di effettuare il binding.</summary>
    <System.ComponentModel.Description("Aggiunge una anagrafica vuota alla lista (ID = 0)."), System.ComponentModel.DefaultValue(True), System.ComponentModel.Browsable(True)> _
    Public Property AggiungiAnagraficaVuota() As Boolean
        Get
            Return _vuota
        End Get
        Set(ByVal value As Boolean)
            _vuota = value
        End Set
    End Property

End Class
End Namespace
