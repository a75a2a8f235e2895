' Provides the user control for the general data of a solar thermal project: the site, the
' municipality, the coordinates, the people involved and the system type. The constructor builds
' tooltips and combo contents. New_Load copies the shared impiantoSolareT object into the
' controls. Registra validates through controllo and then copies the controls back into
' impiantoSolareT. Comune_Cerca fills cmbComune from the municipality archive. Selecting an entry
' runs cmbComune_SelectedIndexChanged, which sets p_Provincia and the coordinate boxes and raises
' CambiatoComune. The MaiCercato flag links the search, the focus and key handlers, and
' validation.
Imports System.Windows.Forms
Imports System.Diagnostics
Imports System.Math
Imports LOGICAL.STR.TEAMSystem.Collections
Imports UNI_15459
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports System.Linq
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.WordProcessor
Imports DevComponents.Editors
Imports TERMOLOG.IG
Imports TERMOLOG.Archivi.Solare
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Solare
Public Class ctrDatiProgettoTermico
    ''' <summary>
    ''' Public flag. While True, controllo rejects the municipality and cmbComune_GotFocus clears
    ''' its text. Comune_Cerca and every key press in cmbComune set it back to False.
    ''' </summary>
    Public MaiCercato As Boolean
    ''' <summary>
    ''' Province of the chosen municipality. It is loaded from impiantoSolareT in New_Load, replaced
    ''' by the InfoAggiuntiva of the selected combo item, and written back in Registra.
    ''' </summary>
    Private p_Provincia As String
    ''' <summary>
    ''' When True, Comune_Cerca returns at once without searching or touching the combo.
    ''' </summary>
    Private pEsci As Boolean
    ''' <summary>
    ''' Map form kept after the first image-button click and reused on later clicks, so its aggiorna
    ''' handler is attached only once.
    ''' </summary>
    Private frmMaps1 As frmMaps
#Region "proprieta"
    Public ReadOnly Property Comune As String
        Get
            Return Me.cmbComune.Text
        End Get
    End Property
    ''' <summary>
    ''' True for the second or third entry of cmbTipoImipanto. Those entries exist only when the
    ''' solar enablement check in initForm passes; otherwise the list has one item and this is
    ''' always False.
    ''' </summary>
    Public ReadOnly Property accumulo As Boolean
        Get
            Return Me.cmbTipoImipanto.SelectedIndex = 1 Or Me.cmbTipoImipanto.SelectedIndex = 2
        End Get
    End Property
    Public Property Latitudine As Double
        Get
            ' If the text cannot be converted to Double, the assignment is skipped and 0 is
            ' returned, e.g. for an empty box. Conversion follows the current culture, like
            ' ToString in the setter.
            On Error Resume Next
            Dim value As Double
            value = txtCoordinateGISLat.Text
            Return value
        End Get
        Set(value As Double)
            txtCoordinateGISLat.Text = value.ToString()
        End Set
    End Property

    Public Property Longitudine As Double
        Get
            ' Same conversion rule as Latitudine: text that is not a number reads as 0.
            On Error Resume Next
            Dim value As Double
            value = txtCoordinateGISLon.Text
            Return value
        End Get
        Set(value As Double)
            txtCoordinateGISLon.Text = value.ToString()
        End Set
    End Property
    Public Property NomeImmagine As String
        Get
            Return CtrImmagine1.NomeImmagine
        End Get
        Set(value As String)
            CtrImmagine1.NomeImmagine = value
        End Set
    End Property

#End Region
#Region "eventi"
    Public Event CambiatoComune(sender As Object, e As EventArgs)
    ''' <summary>
    ''' Reports whether either coordinate box has keyboard focus.
    ''' </summary>
    Public Function SostituisciPunto() As Boolean
        Return txtCoordinateGISLat.Focused Or txtCoordinateGISLon.Focused
    End Function
#End Region
#Region "metodi"
    Private Sub initForm()
        ' Errors are ignored, so a failing tooltip or list load does not stop the remaining setup
        ' steps.
        On Error Resume Next
        Me.CtrImmagine1.NoBorder = True
        Dim tt As DevComponents.DotNetBar.SuperTooltipInfo

        tt = New DevComponents.DotNetBar.SuperTooltipInfo(My.Resources.COMUNE, My.Resources.Puoi_digitare_anche_una_parte_, My.Resources.Per_selezionare_il_comune_digi, Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007Yellow)
        SuperTooltip1.SetSuperTooltip(Me.cmbComune, tt)
        tt = New DevComponents.DotNetBar.SuperTooltipInfo("COMANDI", "", "Comandi per cercare l'indirizzo nelle mappe on-line", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007Yellow)
        SuperTooltip1.SetSuperTooltip(Me.btnComandiMappa, tt)
        tt = New DevComponents.DotNetBar.SuperTooltipInfo("COORDINATE", "", "Cerca e visualizza le coordinate in Google Maps®", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007Yellow)
        SuperTooltip1.SetSuperTooltip(Me.btnComandiMappa_Coordinate, tt)
        tt = New DevComponents.DotNetBar.SuperTooltipInfo("COMANDI", "", "Aggiorna la latitudine e la longitudine cercandole in archivio", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007Yellow)
        SuperTooltip1.SetSuperTooltip(Me.btnComandiMappa_LeggiCoordinate, tt)
        tt = New DevComponents.DotNetBar.SuperTooltipInfo("INDIRIZZO", "", "Cerca e visualizza l'indirizzo in Google Maps®", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007Yellow)
        SuperTooltip1.SetSuperTooltip(Me.btnComandiMappa_Indirizzo, tt)
        tt = New DevComponents.DotNetBar.SuperTooltipInfo("IMMAGINE", "", "Visualizza l'indirizzo in Google Maps® per l'acquisizione dell'immagine", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007Yellow)
        SuperTooltip1.SetSuperTooltip(Me.btnComandiMappa_MapSImmagine, tt)
        tt = New DevComponents.DotNetBar.SuperTooltipInfo("IMMAGINE", "", "Immagine descrittiva dell'impianto. Clicca per scegliere", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007Yellow)
        SuperTooltip1.SetSuperTooltip(Me.CtrImmagine1, tt)
        tt = New DevComponents.DotNetBar.SuperTooltipInfo("ANNO COSTRUZIONE", "", "Anno di costruzione dell'impianto", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007Yellow)
        SuperTooltip1.SetSuperTooltip(Me.txtAnnoCostruzione, tt)
        tt = New DevComponents.DotNetBar.SuperTooltipInfo("CIVICO", "", "Numero civico dell'impianto", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007Yellow)
        SuperTooltip1.SetSuperTooltip(Me.txtCivico, tt)
        tt = New DevComponents.DotNetBar.SuperTooltipInfo("CODICE", "", "Codice catastale dell'impianto", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007Yellow)
        SuperTooltip1.SetSuperTooltip(Me.txtCodice, tt)
        tt = New DevComponents.DotNetBar.SuperTooltipInfo("LATITUDINE", "", "Latitudine dell'impianto", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007Yellow)
        SuperTooltip1.SetSuperTooltip(Me.txtCoordinateGISLat, tt)
        tt = New DevComponents.DotNetBar.SuperTooltipInfo("LONGITUDINE", "", "Longitudine dell'impianto", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007Yellow)
        SuperTooltip1.SetSuperTooltip(Me.txtCoordinateGISLon, tt)
        tt = New DevComponents.DotNetBar.SuperTooltipInfo("DESCRIZIONE", "", "Descrizione dell'impianto", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007Yellow)
        SuperTooltip1.SetSuperTooltip(Me.txtDescrizione, tt)
        tt = New DevComponents.DotNetBar.SuperTooltipInfo("INDIRIZZO", "", "Indirizzo dell'impianto", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007Yellow)
        SuperTooltip1.SetSuperTooltip(Me.txtIndirizzo, tt)
        tt = New DevComponents.DotNetBar.SuperTooltipInfo("NUMERO DI UNITÀ IMMOBILIARI", "", "Numero di unità immobiliari dell'edificio", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007Yellow)
        SuperTooltip1.SetSuperTooltip(Me.txtNumUnita, tt)
        tt = New DevComponents.DotNetBar.SuperTooltipInfo("PROGETTO", "", "Nome del progetto o dell'impianto", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007Yellow)
        SuperTooltip1.SetSuperTooltip(Me.txtProgetto, tt)
        tt = New DevComponents.DotNetBar.SuperTooltipInfo("NUOVO EDIFICIO", "", "L'impianto è all'interno di un intervento di nuova costruzione o di demolizione e ricostruzione", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007Yellow)
        SuperTooltip1.SetSuperTooltip(Me.btnNuovoEdificio, tt)
        tt = New DevComponents.DotNetBar.SuperTooltipInfo("RIQUALIFICAZIONE", "", "L'impianto è all'interno di un intervento di riqualificazione", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007Yellow)
        SuperTooltip1.SetSuperTooltip(Me.btnRiqualificazione, tt)
        tt = New DevComponents.DotNetBar.SuperTooltipInfo("ATTIVITÀ", "", "Tipo di attività prevalente", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007Yellow)
        SuperTooltip1.SetSuperTooltip(Me.cmbTipoAttività, tt)
        tt = New DevComponents.DotNetBar.SuperTooltipInfo("EDIFICIO", "", "Tipo di edificio", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007Yellow)
        SuperTooltip1.SetSuperTooltip(Me.cmbTipoSistema, tt)
        tt = New DevComponents.DotNetBar.SuperTooltipInfo("IMPIANTO", "", "Tipo di impianto", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007Yellow)
        SuperTooltip1.SetSuperTooltip(Me.cmbTipoImipanto, tt)
        tt = New DevComponents.DotNetBar.SuperTooltipInfo("COMMITTENTE", "", "Dati del committente", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007Yellow)
        SuperTooltip1.SetSuperTooltip(Me.CtrElementoAnagrafico1, tt)
        tt = New DevComponents.DotNetBar.SuperTooltipInfo("PROGETTISTA", "", "Dati del progettista dell'impianto", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007Yellow)
        SuperTooltip1.SetSuperTooltip(Me.CtrElementoAnagrafico2, tt)
        tt = New DevComponents.DotNetBar.SuperTooltipInfo("PROPRIETARIO", "", "Dati del proprietario dell'impianto", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007Yellow)
        SuperTooltip1.SetSuperTooltip(Me.CtrElementoAnagrafico3, tt)

        ' The three expandable panels get the same initial configuration.
        Strumenti.RibbonControl.initExpandable(Me.ExpandablePanelIntervento, True, False, True)
        Strumenti.RibbonControl.initExpandable(Me.ExpandablePanelIndirizzo, True, False, True)
        Strumenti.RibbonControl.initExpandable(Me.ExpandablePanelPersone, True, False, True)

#Region "tipologie sistema"
        cmbTipoImipanto.Items.Clear()


#End Region

        ' The list is rebuilt from scratch. The W service entry is always first, so index 0 is
        ' always valid. H and HW follow only when the solar check passes, and accumulo relies on
        ' them sitting at indexes 1 and 2.
        cmbTipoImipanto.Items.Clear()

        cmbTipoImipanto.Items.Add(clSolare.SERVIZIO_DaEnumAString(clSolare.E_SERVIZIO.W))

        If TERMOLOG.Strumenti.AbilitazioneCache.Cache.AbilitatoSolare(True) Then
            cmbTipoImipanto.Items.Add(clSolare.SERVIZIO_DaEnumAString(clSolare.E_SERVIZIO.H))
            cmbTipoImipanto.Items.Add(clSolare.SERVIZIO_DaEnumAString(clSolare.E_SERVIZIO.HW))
        End If

        ' Moving from no selection to index 0 raises cmbACS_Riscaldamento_SelectedIndexChanged.
        ' For the W entry, that handler puts cmbTipoSistema on index 0 and disables it.
        Me.cmbTipoImipanto.SelectedIndex = 0
        ' Index 0 makes the building-type handler hide the unit count and the activity fields.
        Me.cmbTipoSistema.SelectedIndex = 0
        PrecaricaComuni(Me.cmbComune)

        ' Address suggestions for txtIndirizzo come from the items of a new clIndirizzi.
        Dim autocomp As New clIndirizzi
        Me.txtIndirizzo.AutoCompleteCustomSource.AddRange(autocomp.ToArray)

        ' Order matters: the ND entry is index 0 and is the default selection. The list mixes
        ' values from the solar-specific classification enum and the project classification enum,
        ' each converted to its display string.
        Dim classificazione As List(Of String) = New List(Of String)
        classificazione.Clear()
        classificazione.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(E_CLASSIFICAZIONE_SOLARE.ND))
        classificazione.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_1_1))
        classificazione.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_2))
        classificazione.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_3))
        classificazione.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_4_1))
        classificazione.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_5))
        classificazione.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_6_1))
        classificazione.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_7))
        classificazione.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_8))
        classificazione.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(E_CLASSIFICAZIONE_SOLARE.E_9))
        classificazione.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(E_CLASSIFICAZIONE_SOLARE.E_10))
        classificazione.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(E_CLASSIFICAZIONE_SOLARE.E_11))
        classificazione.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(E_CLASSIFICAZIONE_SOLARE.E_12))
        classificazione.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(E_CLASSIFICAZIONE_SOLARE.ALTRO))

        Me.cmbTipoAttività.Items.AddRange(classificazione.ToArray)
        Me.cmbTipoAttività.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' The parameter is Object, so the AutoComplete properties are set through late binding. Any
    ''' control exposing them works; with any other object the errors are swallowed and the settings
    ''' are skipped.
    ''' </summary>
    Public Shared Sub PrecaricaComuni(cmb As Object)
        On Error Resume Next
        Archivi.Elementi.Comune.elencaComuniAutoComplete_SqlCE(cmb)
        cmb.AutoCompleteMode = AutoCompleteMode.Suggest
        cmb.AutoCompleteSource = AutoCompleteSource.CustomSource
    End Sub
    ''' <summary>
    ''' Reset runs first, so the Milano search and the cleared fields are replaced by the stored
    ''' values below. Errors are ignored line by line, so one bad stored value does not stop the
    ''' others from loading.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next
        Me.Reset()

        PrecaricaComuni(Me.cmbComune)

        cmbComune.Text = impiantoSolareT.Comune
        txtProgetto.Text = impiantoSolareT.Progetto
        txtIndirizzo.Text = impiantoSolareT.Indirizzo
        txtCivico.Text = impiantoSolareT.Civico

        ' Coordinates are shown rounded to 6 decimals, e.g. 45.46420349 becomes 45.464203.
        txtCoordinateGISLat.Text = Math.Round(impiantoSolareT.Latitudine, 6)
        txtCoordinateGISLon.Text = Math.Round(impiantoSolareT.Longitudine, 6)

        txtAnnoCostruzione.Text = impiantoSolareT.AnnoInstallazione
        txtCodice.Text = impiantoSolareT.CodiceCatastoRegionale
        txtDescrizione.Text = impiantoSolareT.Descrizione

        ' Setting the text selects the matching service entry. The change handler resets
        ' cmbTipoSistema to 0, which is why the stored building type is applied on the next line,
        ' after it.
        cmbTipoImipanto.Text = clSolare.SERVIZIO_DaEnumAString(impiantoSolareT.cmbACS_Riscaldamento)

        cmbTipoSistema.SelectedIndex = impiantoSolareT.cmbTipoDiSistema
        ' This province can be replaced below when the search selects a single municipality and
        ' the selection handler runs.
        p_Provincia = impiantoSolareT.Provincia


        CtrElementoAnagrafico1.Nome = impiantoSolareT.Committente
        ' Only the name and Id of each person are stored in impiantoSolareT, so the address and
        ' phone fields are filled with "-".
        CtrElementoAnagrafico1.Indirizzo = "-"
        CtrElementoAnagrafico1.Telefono = "-"

        CtrElementoAnagrafico2.Nome = impiantoSolareT.Progettista
        CtrElementoAnagrafico2.Indirizzo = "-"
        CtrElementoAnagrafico2.Telefono = "-"

        CtrElementoAnagrafico3.Nome = impiantoSolareT.Proprietario
        CtrElementoAnagrafico3.Indirizzo = "-"
        CtrElementoAnagrafico3.Telefono = "-"

        CtrElementoAnagrafico1.Id = impiantoSolareT.IdCommittente

        CtrElementoAnagrafico2.Id = impiantoSolareT.IdProgettista
        CtrElementoAnagrafico3.Id = impiantoSolareT.IdProprietario

        CtrImmagine1.NomeImmagine = impiantoSolareT.FotoImpiantoSolare

        ' With soloQuello True, a single match selects index 0. That raises
        ' cmbComune_SelectedIndexChanged, which sets the province and the archive coordinates.
        ' Stored coordinates are then shown again; a new project has none (0, 0) and keeps the
        ' archive ones.
        Me.Comune_Cerca(Me.cmbComune.Text, True)
        If impiantoSolareT.Latitudine <> 0 Or impiantoSolareT.Longitudine <> 0 Then
            txtCoordinateGISLat.Text = Math.Round(impiantoSolareT.Latitudine, 6)
            txtCoordinateGISLon.Text = Math.Round(impiantoSolareT.Longitudine, 6)
        End If

    End Sub
    ''' <summary>
    ''' Returns False without writing anything when controllo fails. After that, errors are ignored
    ''' per line, so a value that fails to convert leaves the stored field unchanged while the
    ''' function still returns True.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next

        If Not Me.controllo Then Return False


        impiantoSolareT.Comune = Me.cmbComune.Text
        impiantoSolareT.Provincia = Me.p_Provincia
        impiantoSolareT.Descrizione = Me.txtDescrizione.Text

        impiantoSolareT.AnnoInstallazione = Me.txtAnnoCostruzione.Text
        impiantoSolareT.CodiceCatastoRegionale = Me.txtCodice.Text
        impiantoSolareT.Civico = Me.txtCivico.Text
        impiantoSolareT.Progetto = Me.txtProgetto.Text
        impiantoSolareT.Indirizzo = Me.txtIndirizzo.Text

        impiantoSolareT.FotoImpiantoSolare = Me.CtrImmagine1.NomeImmagine

        ' Text is converted implicitly to Double with the current culture. Text that is not a
        ' number makes the assignment fail and leaves the previous coordinate.
        impiantoSolareT.Latitudine = Me.txtCoordinateGISLat.Text
        impiantoSolareT.Longitudine = Me.txtCoordinateGISLon.Text

        'solo qui
        impiantoSolareT.Committente = Me.CtrElementoAnagrafico1.Nome
        impiantoSolareT.Progettista = Me.CtrElementoAnagrafico2.Nome
        impiantoSolareT.Proprietario = Me.CtrElementoAnagrafico3.Nome

        impiantoSolareT.IdCommittente = CtrElementoAnagrafico1.Id
        impiantoSolareT.IdProgettista = CtrElementoAnagrafico2.Id
        impiantoSolareT.IdProprietario = CtrElementoAnagrafico3.Id

        ' The index is stored, not the text, so the item order of cmbTipoSistema must stay stable
        ' for saved projects to reload correctly.
        impiantoSolareT.cmbTipoDiSistema = cmbTipoSistema.SelectedIndex
        ' The service type goes to the enum through its display string, the reverse of the
        ' conversion New_Load uses.
        impiantoSolareT.cmbACS_Riscaldamento = clSolare.SERVIZIO_DaStringAEnum(cmbTipoImipanto.Text)

        Return True

    End Function
    ''' <summary>
    ''' With an empty name it shows a message and returns before changing the combo or MaiCercato.
    ''' Otherwise the combo is refilled with the matches. No match shows a message. Several matches
    ''' open the drop-down so the user chooses. Exactly one match is selected directly, which runs
    ''' cmbComune_SelectedIndexChanged.
    ''' </summary>
    Private Sub Comune_Cerca(ByVal Nome As String, Optional soloQuello As Boolean = False)
        On Error Resume Next
        If pEsci Then Return
        Dim text, provincia As New List(Of String)
        Dim cmb As TERMOLOG.Strumenti.clElementoComboInfoAggiuntiva
        If Nome = "" Then
            MsgBox(My.Resources.Digita_il_nome_del_comune_o_un, MsgBoxStyle.Information, My.Resources.Attenzione0)
            cmbComune.Focus()
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ' Fills the two lists in parallel: text(i) is a municipality name and provincia(i) its
        ' province. soloQuello is passed through to the archive search unchanged.
        Archivi.Elementi.Comune.ComuniDaRicerca_Solari_SqlCE(Nome, text, provincia, soloQuello)

        cmbComune.BeginUpdate()
        cmbComune.Items.Clear()
        If text.Count > 0 Then
            For i As Integer = 0 To text.Count - 1
                cmb = New TERMOLOG.Strumenti.clElementoComboInfoAggiuntiva
                ' Each item carries the display form of the name plus its province in
                ' InfoAggiuntiva. The selection handler later reads the province back from there.
                cmb.Text = Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(text.Item(i))
                cmb.InfoAggiuntiva = provincia.Item(i)
                cmbComune.Items.Add(cmb)
            Next
        End If
        text = Nothing
        provincia = Nothing
        cmbComune.EndUpdate()
        ' The items are objects, so DisplayMember makes the combo show their Text property.
        cmbComune.DisplayMember = "Text"
        If cmbComune.Items.Count = 0 Then
            MsgBox(My.Resources.Nessun_comune_in_archivio_cont, MsgBoxStyle.Information, "TERMOLOG EpiX")
            cmbComune.Focus()
        Else
            If cmbComune.Items.Count > 1 Then
                ' No selection is made here; the SelectedIndexChanged work waits until the user
                ' picks an entry.
                cmbComune.DroppedDown = True
            Else
                cmbComune.SelectedIndex = 0
            End If
        End If
        Me.Cursor = Cursors.Default
        ' Any completed search, even one with no results, clears the flag that blocks validation.
        MaiCercato = False
    End Sub
    ''' <summary>
    ''' True only when the combo text is not empty, MaiCercato is False, and the archive confirms a
    ''' municipality with exactly that text. Every failing case shows a message and returns focus to
    ''' cmbComune.
    ''' </summary>
    Public Function controllo() As Boolean
        On Error Resume Next
        Dim res As Boolean = False

        If cmbComune.Text = "" Or MaiCercato Then
            MsgBox(My.Resources.E_necessario_selezionare_il_co, MsgBoxStyle.Information, My.Resources.Attenzione0)
            cmbComune.Focus()
            Exit Function
        Else
            If Not Archivi.Elementi.Comune.Comune_Esiste_Solari_SqlCE(cmbComune.Text) Then
                MsgBox(My.Resources.Il_comune_che_hai_selezionato_, MsgBoxStyle.Information, My.Resources.Attenzione0)
                cmbComune.Focus()
                Exit Function
            Else
                res = True
            End If
        End If
        Return res
    End Function
    ''' <summary>
    ''' Restores the default municipality and runs a search for it. If Milano matches several
    ''' entries, the drop-down opens. Year, code, coordinates, image and the type combos are left as
    ''' they are.
    ''' </summary>
    Public Sub Reset()
        cmbComune.Text = "Milano"
        Comune_Cerca(cmbComune.Text, False)

        txtIndirizzo.Text = ""
        txtCivico.Text = ""

        txtProgetto.Text = ""
        txtDescrizione.Text = ""

        CtrElementoAnagrafico1.Reset()
        CtrElementoAnagrafico2.Reset()
        CtrElementoAnagrafico3.Reset()

    End Sub
#End Region
#Region "form"
    ''' <summary>
    ''' Index 0 hides the unit count. Any higher index shows it, and only index 2 also shows the
    ''' activity combo. For example, index 1 shows units but no activity.
    ''' </summary>
    Private Sub cmbTipoDiEdificio_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbTipoSistema.SelectedIndexChanged
        On Error Resume Next
        txtNumUnita.Visible = cmbTipoSistema.SelectedIndex > 0
        lblUnita.Visible = cmbTipoSistema.SelectedIndex > 0
        cmbTipoAttività.Visible = cmbTipoSistema.SelectedIndex = 2
        Label4.Visible = cmbTipoSistema.SelectedIndex = 2

    End Sub
    ''' <summary>
    ''' Keeps the two toggle buttons mutually exclusive. Before flipping the other button, its Tag
    ''' is set to "A" so that button's handler returns at once instead of flipping this one back.
    ''' For example, checking Nuovo unchecks Riqualificazione, whose handler sees "A" and stops; the
    ''' Tag is then cleared.
    ''' </summary>
    Private Sub ButtonX2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles btnNuovoEdificio.CheckedChanged
        On Error Resume Next
        If Me.btnNuovoEdificio.Tag = "A" Then Return
        Me.btnRiqualificazione.Tag = "A"
        If Me.btnNuovoEdificio.Checked = True Then
            Me.btnRiqualificazione.Checked = False
        Else
            Me.btnRiqualificazione.Checked = True

        End If
        Me.btnRiqualificazione.Tag = ""
    End Sub
    ''' <summary>
    ''' Mirror of the handler above, with the two buttons swapped.
    ''' </summary>
    Private Sub ButtonX3_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles btnRiqualificazione.CheckedChanged
        On Error Resume Next
        If Me.btnRiqualificazione.Tag = "A" Then Return
        Me.btnNuovoEdificio.Tag = "A"
        If Me.btnRiqualificazione.Checked = True Then
            Me.btnNuovoEdificio.Checked = False
        Else
            Me.btnNuovoEdificio.Checked = True
        End If
        Me.btnNuovoEdificio.Tag = ""
    End Sub
    ''' <summary>
    ''' Builds a map URL from the municipality and address with an empty civic number, and opens it
    ''' with the system's default handler.
    ''' </summary>
    Private Sub ButtonItem34_Click_1(sender As System.Object, e As System.EventArgs) Handles btnComandiMappa_Indirizzo.Click
        On Error Resume Next

        Dim address As String = TERMOLOG.Strumenti.google.URLMappa(cmbComune.Text, txtIndirizzo.Text, "")
        Process.Start(address)
    End Sub
    ''' <summary>
    ''' If either coordinate is zero or not numeric, archive coordinates are loaded first through
    ''' the read-coordinates button and then read again. For example, latitude "abc" gives 0, which
    ''' triggers the archive read before the map opens.
    ''' </summary>
    Private Sub ButtonItem35_Click_1(sender As System.Object, e As System.EventArgs) Handles btnComandiMappa_Coordinate.Click
        On Error Resume Next

        'Verifica se i campi latitudine e longitudine sono vuoti, in caso affermativo lancia il comando 
        'btnComandiMappa_LeggiCoordinate

        Dim la As Double
        If IsNumeric(txtCoordinateGISLat.Text) Then la = txtCoordinateGISLat.Text
        Dim lo As Double
        If IsNumeric(txtCoordinateGISLon.Text) Then lo = txtCoordinateGISLon.Text

        If la = 0 OrElse lo = 0 Then
            btnComandiMappa_LeggiCoordinate.RaiseClick()
            If IsNumeric(txtCoordinateGISLat.Text) Then la = txtCoordinateGISLat.Text
            If IsNumeric(txtCoordinateGISLon.Text) Then lo = txtCoordinateGISLon.Text
        End If

        TERMOLOG.Strumenti.google.Mappa(la, lo)

    End Sub
    ''' <summary>
    ''' Loads the municipality record from the program database and shows its sexagesimal latitude
    ''' and longitude rounded to 6 decimals. The selection handler gets its coordinates from a
    ''' different archive call.
    ''' </summary>
    Private Sub ButtonItem37_Click(sender As System.Object, e As System.EventArgs) Handles btnComandiMappa_LeggiCoordinate.Click
        On Error Resume Next

        Dim comune As New Archivi.Elementi.Comune
        comune.RetrieveFromDbSqlCE(cmbComune.Text, Strumenti.Programma.Nome_db())

        txtCoordinateGISLat.Text = Math.Round(comune.Latitudine_sessagesimale, 6)
        txtCoordinateGISLon.Text = Math.Round(comune.Longitudine_sessagesimale, 6)
    End Sub
    ''' <summary>
    ''' The form is created on the first click with a fixed image name and capture mode on. Comune
    ''' and Indirizzo are copied only at that moment; later clicks show the same instance again.
    ''' </summary>
    Private Sub ButtonItem36_Click(sender As Object, e As EventArgs) Handles btnComandiMappa_MapSImmagine.Click
        ''google maps
        On Error Resume Next
        If IsNothing(frmMaps1) Then
            Dim frm As New frmMaps("copertina_phv.jpg")
            frm.CaptureMaps = True
            frm.Comune = cmbComune.Text
            frm.Indirizzo = txtIndirizzo.Text

            frm.Civico = ""
            frm.folder = folderTemp
            AddHandler frm.aggiorna, AddressOf immaginePronta
            frmMaps1 = frm
        End If
        frmMaps1.ShowDialog()
    End Sub
    ''' <summary>
    ''' The parameter is not used. The image path is always copertina_phv.jpg in the temp folder,
    ''' the same file name passed to the frmMaps constructor.
    ''' </summary>
    Private Sub immaginePronta(nomeImmagine As String)
        CtrImmagine1.NomeImmagine = System.IO.Path.Combine(clGlobal.folderTemp, "copertina_phv.jpg")
    End Sub
    ''' <summary>
    ''' While no search has been run, entering the combo clears its text so the user can type a
    ''' name.
    ''' </summary>
    Private Sub cmbComune_GotFocus(sender As System.Object, e As System.EventArgs) Handles cmbComune.GotFocus
        If MaiCercato Then cmbComune.Text = ""
    End Sub
    ''' <summary>
    ''' Enter searches for what was typed and suppresses the key so it is not processed further by
    ''' the combo.
    ''' </summary>
    Private Sub cmbComune_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles cmbComune.KeyDown
        MaiCercato = False
        If e.KeyCode = Keys.Enter Then
            Comune_Cerca(cmbComune.Text, False)
            e.SuppressKeyPress = True
        End If
    End Sub
    ''' <summary>
    ''' The province comes from the selected item's InfoAggiuntiva. If the item is not that type,
    ''' the cast fails and the error is ignored. Coordinates come from the archive and are shown
    ''' rounded.
    ''' </summary>
    Private Sub cmbComune_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbComune.SelectedIndexChanged
        On Error Resume Next
        Dim la, lo As Double
        p_Provincia = CType(cmbComune.SelectedItem, TERMOLOG.Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva
        Archivi.Elementi.Comune.RecuperaLatitudineLongitudineComune_SqlCE(cmbComune.Text, la, lo)

        txtCoordinateGISLat.Text = Math.Round(la, 6)
        txtCoordinateGISLon.Text = Math.Round(lo, 6)

        Dim str As String
        ' Listeners receive the coordinates as the event sender, a string like "45.46|9.19" built
        ' with full precision and current-culture formatting, not the rounded values in the boxes.
        str = la.ToString & "|" & lo.ToString

        RaiseEvent CambiatoComune(str, New System.EventArgs)
    End Sub
    ''' <summary>
    ''' At most one silent recalculation runs. If 1994 climate data are missing, it recalculates and
    ''' skips the 2013 check; otherwise it recalculates only when 2013 data are missing. The name is
    ''' normalized with controlloStringaDaRegistrare before each archive call.
    ''' </summary>
    Private Sub ricalcolaDatiClimatici()
        Dim forzatoRicalcolo As Boolean
        If Not Archivi.Elementi.Comune.Comune_HaDatiCimatici_1994_SqlCE(ControlliStringhe.controlloStringaDaRegistrare(Comune, False), Programma.Nome_db) Then
            Archivi.Elementi.Comune.Comune_ForzaRicalcoloDatiClimaticiSilente_ArchivioGenerale(ControlliStringhe.controlloStringaDaRegistrare(Comune, False), False)
            forzatoRicalcolo = True
        End If
        If Not forzatoRicalcolo Then
            If Not Archivi.Elementi.Comune.Comune_HaDatiCimatici_2013_SqlCE(ControlliStringhe.controlloStringaDaRegistrare(Comune, False), Programma.Nome_db) Then
                Archivi.Elementi.Comune.Comune_ForzaRicalcoloDatiClimaticiSilente_ArchivioGenerale(ControlliStringhe.controlloStringaDaRegistrare(Comune, False), False)
            End If
        End If
    End Sub

    Public Sub New()
        InitializeComponent()
        ' initForm needs the designer controls, so it must follow InitializeComponent.
        initForm()
    End Sub

    ''' <summary>
    ''' Every change of service type puts cmbTipoSistema back on index 0. The building type stays
    ''' editable only for H; W and HW lock it.
    ''' </summary>
    Private Sub cmbACS_Riscaldamento_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbTipoImipanto.SelectedIndexChanged
        On Error Resume Next
        Select Case clSolare.SERVIZIO_DaStringAEnum(cmbTipoImipanto.Text)
            Case clSolare.E_SERVIZIO.W
                cmbTipoSistema.SelectedIndex = 0
                cmbTipoSistema.Enabled = False
            Case clSolare.E_SERVIZIO.H
                cmbTipoSistema.SelectedIndex = 0
                cmbTipoSistema.Enabled = True
            Case clSolare.E_SERVIZIO.HW
                cmbTipoSistema.SelectedIndex = 0
                cmbTipoSistema.Enabled = False

        End Select

    End Sub
#End Region
End Class
End Namespace
