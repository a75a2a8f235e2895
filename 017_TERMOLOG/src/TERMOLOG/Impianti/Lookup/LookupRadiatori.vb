' Lookup for radiators that opens its search and edit controls in a dialog. The constructor names
' those controls and the grid columns, OnLoad sets the search and ID columns, FillLookup may
' append a blank row after the base fill, and RadiatoreSelezionato reads the current ID from the
' database.
Imports TERMOLOG.Archivi
Imports RensaTra.Controlli
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Impianti.Lookup
Public Class LookupRadiatori
    Inherits LogicalLookup

    Public Sub New()
        MyBase.New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere il codice di inizializzazione dopo la chiamata InitializeComponent().
        ModalitaDropDown = LogicalLookup.Modalità.FinestraDialogo
        ' Controls are given as an assembly name plus a full type name string, so a renamed class
        ' fails only at run time.
        SetAssemblyRicerca(System.Reflection.Assembly.GetExecutingAssembly.FullName, "TERMOLOG.Impianti.UcRicercaRadiatori")
        SetAssemblyModifica(System.Reflection.Assembly.GetExecutingAssembly.FullName, "TERMOLOG.Impianti.UcEditRadiatori")
        SetColonneGriglia("Marca,Modello,Descrizione")
    End Sub
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' Both fields are set before MyBase.OnLoad. CampoID must match the column that FillLookup
        ' writes for the blank row.
        CampoRicerca = "Descrizione"
        CampoID = "IdRadiatore"
        MyBase.OnLoad(e)
    End Sub

    Private _vuota As Boolean = True
    <ComponentModel.Browsable(True)>
    <ComponentModel.DefaultValue(True)>
    <ComponentModel.Description("Aggiunge un radiatore vuoto alla lista (ID = 0).")>
    Public Property AggiungiCampoVuoto As Boolean
        Get
            Return _vuota
        End Get
        Set(value As Boolean)
            _vuota = value
        End Set
    End Property

    <ComponentModel.Browsable(False)>
    <ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property RadiatoreSelezionato As clRadiatore
        Get
            ' The blank row's ID 0, or any negative ID, gives Nothing. Any other ID builds a new
            ' object and reads it on every get.
            If ID <= 0 Then Return Nothing
            Dim rad As New clRadiatore
            rad.readFromDB(ID, Nothing)
            Return rad
        End Get
    End Property

    Protected Overrides Sub FillLookup()
        MyBase.FillLookup()
        Try
            If _vuota Then
                'Aggiunge elemento vuoto alla lista
                Dim riga As DataRow = _dataSource.NewRow
                riga("IdRadiatore") = 0
                riga("Descrizione") = " "
                _dataSource.Rows.Add(riga)
            End If

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub
End Class
End Namespace
