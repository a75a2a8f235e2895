' Edits a valve object (clValvola) held in Oggetto. New_Load fills the archive combo with the
' available valves, copies the object's code and description into the text boxes, and attaches a
' ctrGraficaImpianti panel bound to the same object. The pEsci flag blocks the TextChanged handler
' while the code itself fills fields, so only user typing writes back into Oggetto. Picking an
' archive entry, either from the combo or through the ViewElementoArchivio event and IdIniettato,
' reads that valve from the database and copies its hydraulic data into Oggetto.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.IG
Public Class ctrValvola

    ''' <summary>
    ''' Stays True until Mostra has filled the controls, so text changes made before New_Load never
    ''' touch Oggetto.
    ''' </summary>
    Private pEsci As Boolean = True
    Public Property Oggetto As clValvola
    Public Property Modificato As Boolean
    Public Property IdIniettato As Integer  'L'id dell'oggetto selezionato dalla form sottostante
#Region "Inizializzazione"
    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        InitForm()
    End Sub

#End Region

    Private Sub txtCodice_TextChanged(sender As Object, e As EventArgs) Handles txtCodice.TextChanged, txtDescrizione.TextChanged
        If pEsci Then Exit Sub

        Oggetto.codice = txtCodice.Text
        Oggetto.Descrizione = txtDescrizione.Text
    End Sub


    Private Sub cmbElementoArchivio_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbElementoArchivio.SelectionChangeCommitted
        AggiornaElemento()
    End Sub
    Private Sub InitForm()
    End Sub
    Public Sub New_Load()
        Dim lista As New clListaOggettiDisponibili
        lista.CaricaOggettiDisponibili(clClasseBase.E_TIPO_OGGETTO.VALVOLA)
        ctrAdduzione.AggiornaElenco(lista, cmbElementoArchivio, True)
        Mostra()

        ' The graphic panel is created only on the first New_Load; later calls reuse it and just
        ' rebind it to the current Oggetto.
        If ctrGrafica Is Nothing Then
            ctrGrafica = New ctrGraficaImpianti
            ctrGrafica.Dock = DockStyle.Top
            Me.Controls.Add(ctrGrafica)
            ctrGrafica.BringToFront()

        End If

        ctrGrafica.oggetto = Oggetto
        ctrGrafica.New_Load()

    End Sub
#Region "Grafica"
    Private Sub Mostra()
        ' Errors are skipped, so the final line still runs and clears pEsci.
        On Error Resume Next
        'Cerco l'elemento da modificare    

        pEsci = True

        txtCodice.Text = Oggetto.codice
        txtDescrizione.Text = Oggetto.Descrizione


        ctrAdduzione.MostraElemento(Oggetto.idDB, cmbElementoArchivio)

        pEsci = False
    End Sub
#End Region

    Private Sub Registra()
        On Error Resume Next
        Oggetto.idDB = getID(cmbElementoArchivio)
        Oggetto.codice = txtCodice.Text
        Oggetto.Descrizione = txtDescrizione.Text
    End Sub

    Public Shared Function getID(cmbElementoArchivio As DevComponents.DotNetBar.Controls.ComboBoxEx) As Integer
        On Error Resume Next
        ' Returning Nothing from an Integer function yields 0, which callers treat as no
        ' selection.
        If cmbElementoArchivio.SelectedItem Is Nothing Then Return Nothing
        ' Combo items are ListViewItem objects whose Tag holds the database id.
        Dim id As Integer = DirectCast(cmbElementoArchivio.SelectedItem, ListViewItem).Tag

        Return id
    End Function


#Region "Modifica materiali"
    Private Sub AggiornaElemento()
        On Error Resume Next
        Dim id As Integer = getID(cmbElementoArchivio)
        Dim elemento As New clValvola
        elemento.readFromDB(id, Nothing)
        ' Values are copied only when the read leaves a positive idDB; otherwise Oggetto stays
        ' unchanged.
        If elemento.idDB > 0 Then
            ' Setting txtDescrizione below fires TextChanged, and pEsci keeps that handler from
            ' writing the text boxes back into Oggetto.
            pEsci = True
            Me.Oggetto.idDB = id
            Me.Oggetto.Diametro = elemento.Diametro
            Me.Oggetto.DiametroCommerciale = elemento.DiametroCommerciale
            Me.Oggetto.Csi = elemento.Csi
            Me.Oggetto.CsiRitorno = elemento.CsiRitorno
            Me.Oggetto.MetodoDiCalcolo = elemento.MetodoDiCalcolo
            Me.Oggetto.kv001 = elemento.kv001
            Me.Oggetto.Descrizione = elemento.Descrizione
            txtDescrizione.Text = Me.Oggetto.Descrizione
            pEsci = False
        End If
    End Sub
#End Region
#Region "Aggiornamento grafico"
    Public Event Aggiorna(ByVal sender As Object, ByVal e As System.EventArgs)

    Private WithEvents ctrGrafica As ctrGraficaImpianti
    ''' <summary>
    ''' Refresh requests from the graphic panel are re-raised with this control as sender.
    ''' </summary>
    Private Sub ctrGrafica_Aggiorna(sender As Object, e As EventArgs) Handles ctrGrafica.Aggiorna

        RaiseEvent Aggiorna(Me, New System.EventArgs)
    End Sub
#End Region
#Region "Copia da Archivio"
    Public Event ViewElementoArchivio(ByVal sender As Object, ByVal e As TERMOLOG.Strumenti.EventArgsImpianti)
#End Region
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The event handlers run before the next line, so a handler can set IdIniettato to the
        ' chosen id; a value of 0 keeps the current id.
        RaiseEvent ViewElementoArchivio(Me, New TERMOLOG.Strumenti.EventArgsImpianti(0, 6))
        If Me.IdIniettato > 0 Then
            Oggetto.idDB = Me.IdIniettato
        End If
        ' The combo is resynced to Oggetto.idDB whether or not an id was injected.
        ctrAdduzione.MostraElemento(Oggetto.idDB, cmbElementoArchivio)
        If Me.IdIniettato > 0 Then
            AggiornaElemento()  'CARICO I DATI DELLA VALVOLA SELEZIONATA
        End If
    End Sub

End Class
End Namespace
