' Edits one radiator of a plant. The controls show the fields of Oggetto, and every change handler
' writes them back through Registra, while pEsci blocks those writes whenever Mostra is refilling
' the controls from the object. Loading runs in two steps. New_Load disables the panel and loads
' the archive's radiator list on a BackgroundWorker; on completion the archive combo is filled,
' Mostra copies the object into the controls, and a graphic panel is attached and given the same
' object. Picking another archive element reloads the object from the database but keeps its GUID,
' and the two buttons raise events for the host and then refresh the room or archive list.
Imports TERMOLOG.Archivi
Imports System.ComponentModel

Namespace TERMOLOG.IG
Public Class ctrRadiatore
    Inherits UserControl

    ''' <summary>
    ''' Starts True, so no change handler writes to Oggetto before the first Mostra. Mostra sets it
    ''' True while it fills the controls and False when done, and Registra and txtCodice_TextChanged
    ''' exit while it is True.
    ''' </summary>
    Private pEsci As Boolean = True

    Public Event ViewLocali(ByVal sender As Object, ByVal e As Strumenti.EventArgsImpianti)
    ''' <summary>
    ''' The radiator being edited. Mostra, Registra, AggiornaElemento and the graphic panel all read
    ''' it, so it has to be set before New_Load; under On Error Resume Next a missing object only
    ''' leaves the controls unfilled.
    ''' </summary>
    Public Property Oggetto As Archivi.clRadiatore
    Public Property pImpianto As Archivi.clImpianto2
    ''' <summary>
    ''' MostraLocali offers only rooms whose GUIDLivello equals this value.
    ''' </summary>
    Public Property pGUIDLivelloCorrente As String
    Public Property Modificato As Boolean
    ''' <summary>
    ''' Read by Button2_Click after ViewElementoArchivio is raised; a positive value replaces the
    ''' archive element of Oggetto.
    ''' </summary>
    Public Property IdIniettato As Integer


    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitForm()
    End Sub

    Private Sub txtPass_ValueChanged(sender As Object, e As EventArgs) Handles txtPass.ValueChanged
        Registra()
    End Sub

    Private Sub chkImponiPasso_CheckedChanged(sender As Object, e As EventArgs) Handles chkImponiPasso.CheckedChanged
        ' The imposed step field is visible only while the step is imposed, but Registra writes
        ' its value either way.
        txtPass.Visible = chkImponiPasso.Checked
        Registra()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        RaiseEvent ViewLocali(Me, New Strumenti.EventArgsImpianti(0))
        ' RaiseEvent runs the handlers synchronously, so the room list is rebuilt from the current
        ' pImpianto.collLocali after they return.
        MostraLocali()
    End Sub

    Private Sub cmbTubi_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbTubi.SelectionChangeCommitted, cmbProtezione.SelectionChangeCommitted, cmbVerniciatura.SelectionChangeCommitted
        Registra()
    End Sub

    Private Sub cmbLocaliRadiatore_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbLocaliRadiatore.SelectionChangeCommitted
        Registra()
    End Sub

    Private Sub numPercCaricoRadiatore_ValueChanged(sender As Object, e As EventArgs) Handles numPercCaricoRadiatore.ValueChanged
        Registra()
    End Sub

    Private Sub numMaggiorazione_ValueChanged(sender As Object, e As EventArgs) Handles numMaggiorazione.ValueChanged
        Registra()
    End Sub

    Private Sub cmbValvole_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbValvole.SelectionChangeCommitted
        Registra()
    End Sub

    Private Sub cmbDetentori_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbDetentori.SelectionChangeCommitted
        Registra()
    End Sub

    Private Sub CheckBox8_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox8.CheckedChanged
        Registra()
    End Sub

    Private Sub txtLMax_TextChanged(sender As Object, e As EventArgs) Handles txtLMax.TextChanged
        Registra()
    End Sub

    Private Sub CheckBox9_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox9.CheckedChanged
        Registra()
    End Sub

    Private Sub numModuli_ValueChanged(sender As Object, e As EventArgs) Handles numModuli.ValueChanged
        Registra()
    End Sub

    Private Sub CheckBox7_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox7.CheckedChanged, chkAltezza.CheckedChanged
        Registra()
    End Sub

    Private Sub txtCodice_TextChanged(sender As Object, e As EventArgs) Handles txtCodice.TextChanged, txtDescrizione.TextChanged
        ' Writes only code and description, so typing here skips the database reads that Registra
        ' does; pEsci stops these writes while Mostra sets the texts.
        If pEsci Then Exit Sub
        Oggetto.codice = txtCodice.Text
        Oggetto.Descrizione = txtDescrizione.Text
    End Sub

    Private Sub cmbElementoArchivio_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbElementoArchivio.SelectionChangeCommitted
        AggiornaElemento()
    End Sub

    ''' <summary>
    ''' Filled by BackgroundWorker1_DoWork and by Button2_Click, and turned into the
    ''' cmbElementoArchivio entries by ctrAdduzione.AggiornaElenco.
    ''' </summary>
    Private lista As New clListaOggettiDisponibili
    Private Sub MostraElementi()
        ctrAdduzione.AggiornaElenco(lista, cmbElementoArchivio, True)
    End Sub

    ''' <summary>
    ''' Builds a Contabilizzazione.Radiatore whose type is the combo index cast to the enum, so the
    ''' combo order filled in InitForm must match the enum values. After Calcola(True), its
    ''' coefficient C is shown in txtCoeffDim; a failing step is skipped and the cursor is still
    ''' reset.
    ''' </summary>
    Private Sub Calcola()
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor
        Dim cRad As New Contabilizzazione.Radiatore
        cRad.TipologiaUNI10200_2018 = CType(cmbTipoRadiatoreDim.SelectedIndex, TERMOLOG.Archivi.Contabilizzazione.Radiatore.E_TIPO_CORPO_SCALDANTE_10200_2018)
        cRad.Calcola(True)

        txtCoeffDim.Value = cRad.C

        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Runs once from the constructor. It fills the type combo used by Calcola and shows the
    ''' accounting panel only when that feature is enabled.
    ''' </summary>
    Private Sub InitForm()
        On Error Resume Next
        cmbTubi.SelectedIndex = 0
        Contabilizzazione.Radiatore.RiempiCombo_TIPO_CORPO_SCALDANTE_10200_2018(cmbTipoRadiatoreDim)

        'Abilitazione Contabilizzazione
        PanelContab.Visible = Strumenti.Abilitazione.AbilitatoContabilizzazione(True)
    End Sub
    ''' <summary>
    ''' The panel stays disabled until RunWorkerCompleted enables it again. A call while the worker
    ''' is busy starts no second load and waits on the running one.
    ''' </summary>
    Public Sub New_Load()
        Me.Enabled = False
        If Not BackgroundWorker1.IsBusy Then BackgroundWorker1.RunWorkerAsync()
    End Sub
    ''' <summary>
    ''' Copies Oggetto into every control. Because pEsci is True throughout, the change events these
    ''' assignments raise do not call Registra back into the object. A failing line is skipped, and
    ''' pEsci is still set to False at the end.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next
        pEsci = True

        MostraLocali()
        AggiornaListaValvoleDetentori()

        txtCodice.Text = Oggetto.codice
        txtDescrizione.Text = Oggetto.Descrizione
        ctrAdduzione.MostraElemento(CInt(Oggetto.idDB), cmbElementoArchivio)
        numPercCaricoRadiatore.Minimum = 0D
        numPercCaricoRadiatore.Maximum = 100
        ' CInt rounds the stored value, and a value outside 0..100 makes the assignment fail and
        ' be skipped. A stored 0 is shown as 100, but Oggetto.Percentuale stays 0 until a later
        ' edit calls Registra, which then writes 100.
        numPercCaricoRadiatore.Value = CInt(Oggetto.Percentuale)
        If numPercCaricoRadiatore.Value = 0 Then
            numPercCaricoRadiatore.Value = 100D
        End If
        numMaggiorazione.Minimum = 0D
        numMaggiorazione.Maximum = 100
        numMaggiorazione.Value = CInt(Oggetto.Maggiorazione)
        CheckBox7.Checked = Oggetto.DisegnaScala
        CheckBox8.Checked = Oggetto.AvvisaSeLMax
        CheckBox9.Checked = Oggetto.AvvisaSeNumMax
        chkImponiPasso.Checked = Oggetto.ImponiPasso
        txtPass.Value = Oggetto.PassoImposto
        txtLMax.Text = CStr(Oggetto.LMax)
        cmbTubi.SelectedIndex = CInt(Oggetto.PosizioneTubi)
        cmbVerniciatura.SelectedIndex = Oggetto.Verniciatura
        cmbProtezione.SelectedIndex = Oggetto.Protezione
        chkAltezza.Checked = Oggetto.CalcolaPerAltezza
        ' When NumElementiMax is 0 or less, the field keeps the value it already had, and the next
        ' Registra writes that value to the object.
        If Oggetto.NumElementiMax > 0 Then numModuli.Value = Oggetto.NumElementiMax

        pEsci = False

    End Sub
    ''' <summary>
    ''' Copies every control into Oggetto after any edit. It also reads the selected valve and
    ''' cmbDetentori records from the database and copies their Kv001 into kvVal and kvDet. A
    ''' failing line is skipped while the rest still run; for example, non-numeric txtLMax text
    ''' leaves Oggetto.LMax unchanged.
    ''' </summary>
    Private Sub Registra()
        On Error Resume Next

        If pEsci Then Exit Sub

        Oggetto.idDB = getID(cmbElementoArchivio)
        Oggetto.codice = txtCodice.Text
        Oggetto.Descrizione = txtDescrizione.Text

        Oggetto.ID_DB_Valvola = CStr(CType(cmbValvole.SelectedItem, Strumenti.clElementoCombo).Id)
        Oggetto.ID_DB_Detentore = CStr(CType(cmbDetentori.SelectedItem, Strumenti.clElementoCombo).Id)
        Oggetto.GUID_Locale = (CType(cmbLocaliRadiatore.SelectedItem, Strumenti.clElementoCombo).GUID)
        Dim Valvola As New Archivi.Elementi.clValvolaTermostatica
        Valvola.readFromDB(CType(cmbValvole.SelectedItem, Strumenti.clElementoCombo).Id, Nothing)
        Oggetto.kvVal = CSng(Valvola.Kv001)
        Dim Det As New Archivi.clValvoleDetentori
        Det.readFromDB(CType(cmbDetentori.SelectedItem, Strumenti.clElementoCombo).Id, Nothing)
        Oggetto.kvDet = CSng(Det.Kv001)
        Oggetto.ImponiPasso = chkImponiPasso.Checked
        Oggetto.PassoImposto = CSng(txtPass.Value)
        Oggetto.Percentuale = CSng(numPercCaricoRadiatore.Value)
        Oggetto.Maggiorazione = CSng(numMaggiorazione.Value)
        Oggetto.DisegnaScala = CheckBox7.Checked
        Oggetto.AvvisaSeLMax = CheckBox8.Checked
        Oggetto.AvvisaSeNumMax = CheckBox9.Checked
        Oggetto.LMax = CSng(txtLMax.Text)
        Oggetto.NumElementiMax = CInt(numModuli.Value)
        ' Each combo index is cast straight to its enum, so the items of cmbTubi, cmbVerniciatura
        ' and cmbProtezione must be listed in enum order.
        Oggetto.PosizioneTubi = CType(cmbTubi.SelectedIndex, clRadiatore.E_POSIZIONE_TUBI)
        Oggetto.Verniciatura = CType(cmbVerniciatura.SelectedIndex, clRadiatore.E_VERNICIATURA)
        Oggetto.Protezione = CType(cmbProtezione.SelectedIndex, clRadiatore.E_PROTEZIONE)
        Oggetto.CalcolaPerAltezza = chkAltezza.Checked
    End Sub
    ''' <summary>
    ''' Acts only for a positive archive id. Reading the record overwrites the object's fields, so
    ''' the GUID is kept in Me.Tag across the read and put back, and the object keeps its own GUID.
    ''' </summary>
    Private Sub AggiornaElemento()
        On Error Resume Next
        Dim id As Integer = getID(cmbElementoArchivio)
        If id > 0 Then
            Me.Tag = Oggetto.GUID
            Oggetto.readFromDB(id, Nothing)
            Oggetto.GUID = CType(Me.Tag, String)
            ' The controls are refilled from the record through Mostra, which keeps Registra from
            ' copying the old control values over the fields just read.
            Oggetto.ImponiPasso = Oggetto.PezzoUnico
            Mostra()
        End If
    End Sub
    ''' <summary>
    ''' Returns the id held in the Tag of the selected ListViewItem, or 0 when nothing is selected.
    ''' A Tag that CInt cannot convert, or an item of another type, also gives 0, because id keeps
    ''' its default.
    ''' </summary>
    Public Shared Function getID(cmbElementoArchivio As DevComponents.DotNetBar.Controls.ComboBoxEx) As Integer
        On Error Resume Next
        If cmbElementoArchivio.SelectedItem Is Nothing Then Return 0
        Dim id As Integer = CInt(CType(cmbElementoArchivio.SelectedItem, ListViewItem).Tag)
        Return id
    End Function
    Private Sub AggiornaListaValvoleDetentori()
        On Error Resume Next
        RiempiListaValvole_PerRadiatore()
        RiempiListaDetentori_PerRadiatore()
    End Sub

    ''' <summary>
    ''' Lists every thermostatic valve as Marca - Modello - Tipo and selects the one whose id equals
    ''' a numeric Oggetto.ID_DB_Valvola. The combo was just cleared, so with no match nothing is
    ''' selected and the first entry is chosen; on an empty list that fallback fails and is skipped.
    ''' </summary>
    Private Sub RiempiListaValvole_PerRadiatore()
        On Error Resume Next
        cmbValvole.Items.Clear()
        Dim selItem As New Strumenti.clElementoCombo
        Dim elencoValvole As New Archivi.Elementi.clCollezioneValvoleTermostatiche
        elencoValvole.readFromDB(Nothing, "", " ASC", 0)
        For i = 0 To elencoValvole.Count - 1
            Dim item As New Strumenti.clElementoCombo
            item.Text = elencoValvole.Item(i).Marca & " - " & elencoValvole.Item(i).Modello & " - " & elencoValvole.Item(i).Tipo
            item.Id = elencoValvole.Item(i).ID
            If IsNumeric(Oggetto.ID_DB_Valvola) Then
                If item.Id = CDbl(Oggetto.ID_DB_Valvola) Then selItem = item
            End If
            cmbValvole.Items.Add(item)
        Next

        cmbValvole.DisplayMember = "Text"
        cmbValvole.SelectedItem = selItem
        If cmbValvole.SelectedIndex = -1 Then cmbValvole.SelectedIndex = 0
        selItem = Nothing
    End Sub

    ''' <summary>
    ''' Works like the valve list, but offers only entries whose Valvola type is PerValvola and
    ''' takes the id from idDB.
    ''' </summary>
    Private Sub RiempiListaDetentori_PerRadiatore()
        On Error Resume Next
        cmbDetentori.Items.Clear()
        Dim selItem As New Strumenti.clElementoCombo
        Dim elencoDetentori As New clCollezioneValvoleDetentori
        elencoDetentori.readFromDB(Nothing, "", " ASC", 0)
        For i = 0 To elencoDetentori.Count - 1
            If elencoDetentori.Item(i).Valvola = Archivi.enumTipoTarrature.PerValvola Then
                Dim item As New Strumenti.clElementoCombo
                item.Text = elencoDetentori.Item(i).Marca & " - " & elencoDetentori.Item(i).Modello & " - " & elencoDetentori.Item(i).Tipo
                item.Id = elencoDetentori.Item(i).idDB
                If IsNumeric(Oggetto.ID_DB_Detentore) Then
                    If item.Id = CDbl(Oggetto.ID_DB_Detentore) Then selItem = item
                End If
                cmbDetentori.Items.Add(item)
            End If
        Next
        cmbDetentori.DisplayMember = "Text"
        cmbDetentori.SelectedItem = selItem
        If cmbDetentori.SelectedIndex = -1 Then cmbDetentori.SelectedIndex = 0
        selItem = Nothing
    End Sub
    ''' <summary>
    ''' Rebuilds the room combo from rooms on the current level. A room Kitchen in zone Z1 with area
    ''' 12 reads "Kitchen - Z1 - A=12 m²", and Campo1 holds the area as Str gives it, with a leading
    ''' space for a positive value. The room matching Oggetto.GUID_Locale is selected; with no
    ''' match, or with no room collection, nothing is selected.
    ''' </summary>
    Private Sub MostraLocali()
        On Error Resume Next
        cmbLocaliRadiatore.Items.Clear()
        Dim selItem As New Strumenti.clElementoCombo
        If Not pImpianto.collLocali Is Nothing Then

            For Each loc As clLocaleImpianti In pImpianto.collLocali
                If loc.GUIDLivello = pGUIDLivelloCorrente Then
                    Dim elem As New Strumenti.clElementoCombo
                    elem.Text = String.Format("{0} - {1} - A={2} m²", loc.NomeLocale, loc.NomeZona, loc.Area)
                    elem.GUID = loc.GUID
                    elem.Campo1 = Str(loc.Area)
                    If elem.GUID = Oggetto.GUID_Locale Then selItem = elem
                    cmbLocaliRadiatore.Items.Add(elem)
                    If Oggetto.GUID_Locale = loc.GUID Then cmbLocaliRadiatore.SelectedIndex = cmbLocaliRadiatore.Items.Count - 1
                End If
            Next
            cmbLocaliRadiatore.SelectedItem = selItem
        End If
        cmbLocaliRadiatore.DisplayMember = "Text"
        selItem = Nothing
    End Sub

    Public Event Aggiorna(ByVal sender As Object, ByVal e As EventArgs)
    WithEvents ctrGrafica As ctrGraficaImpianti
    ''' <summary>
    ''' Forwards the graphic panel's Aggiorna with this control as sender.
    ''' </summary>
    Private Sub ctrGrafica_Aggiorna(sender As Object, e As EventArgs) Handles ctrGrafica.Aggiorna
        RaiseEvent Aggiorna(Me, New EventArgs)
    End Sub
    Public Event ViewElementoArchivio(ByVal sender As Object, ByVal e As Strumenti.EventArgsImpianti)
    ''' <summary>
    ''' Raises ViewElementoArchivio with the current archive id, or 0 when there is no object. It
    ''' then reloads the archive list on the UI thread and reselects the element. If IdIniettato is
    ''' positive by then, that id becomes the object's archive element, and AggiornaElemento loads
    ''' its data into the object and controls.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim id As Integer
        If Not Oggetto Is Nothing Then id = CInt(Oggetto.idDB)

        RaiseEvent ViewElementoArchivio(Me, New Strumenti.EventArgsImpianti(id, Strumenti.EventArgsImpianti.Livello.Oggetto))

        lista.Clear()
        lista.CaricaOggettiDisponibili(clClasseBase.E_TIPO_OGGETTO.Radiatore)
        MostraElementi()
        If IdIniettato > 0 Then Oggetto.idDB = IdIniettato
        ctrAdduzione.MostraElemento(CInt(Oggetto.idDB), cmbElementoArchivio)
        If IdIniettato > 0 Then AggiornaElemento()
    End Sub

    Private Sub BackgroundWorker1_DoWork(sender As Object, e As DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' Runs off the UI thread, so it fills only the list and touches no controls. The panel is reused for every
        ' radiator shown, so the list is emptied first (the load appends).
        lista.Clear()
        lista.CaricaOggettiDisponibili(clClasseBase.E_TIPO_OGGETTO.Radiatore)
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after DoWork. The graphic panel is created once and reused, and it
    ''' receives Oggetto only after Mostra has filled the controls. Me.Enabled is set last and is
    ''' reached even when an earlier step fails.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        On Error Resume Next
        ctrAdduzione.AggiornaElenco(lista, cmbElementoArchivio, True)
        Mostra()
        If ctrGrafica Is Nothing Then
            ctrGrafica = New ctrGraficaImpianti
            ctrGrafica.Dock = DockStyle.Top
            Me.Controls.Add(ctrGrafica)
            ctrGrafica.BringToFront()
        End If
        ctrGrafica.oggetto = Oggetto
        ctrGrafica.New_Load()
        Me.Enabled = True
    End Sub

    Private Sub cmbTipoRadiatoreDim_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbTipoRadiatoreDim.SelectionChangeCommitted
        On Error Resume Next
        ' Shows the sketch for the chosen type group. Indexes 0-4 share one image, 6-7, 8-10 and
        ' 11-13 share one each, and 5 and 14 have their own; any other index leaves the current
        ' image in place.
        Select Case cmbTipoRadiatoreDim.SelectedIndex
            Case 0, 1, 2, 3, 4
                'TIPO A-B-C-D
                pctTipologia.Image = Archivi.My.Resources.ABCD
            Case 5   'TIPOLOGIA E
                pctTipologia.Image = Archivi.My.Resources.E
            Case 6, 7 'TIPOLOGIA F-G
                pctTipologia.Image = Archivi.My.Resources.FG
            Case 8, 9, 10 'TIPOLOGIA H-I-L
                pctTipologia.Image = Archivi.My.Resources.HIL
            Case 11, 12, 13 'TIPOLOGIA M-N-O
                pctTipologia.Image = Archivi.My.Resources.MNO
            Case 14 'TIPOLOGIA P
                pctTipologia.Image = Archivi.My.Resources.P
        End Select
    End Sub

    ''' <summary>
    ''' Nothing happens on Load; data appear only once New_Load has run.
    ''' </summary>
    Private Sub ctrRadiatore_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Private Sub cmbTipoRadiatoreDim_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoRadiatoreDim.SelectedIndexChanged
    End Sub

    Private Sub cmbTubi_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTubi.SelectedIndexChanged

    End Sub

    Private Sub cmbElementoArchivio_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbElementoArchivio.SelectedIndexChanged

    End Sub
End Class
End Namespace
