' Edit form for one window record (glazing, frame, geometry, schedule, dispersions and documents).
' It covers resetting the form, duplicating or deleting the stored record, drawing its thumbnail,
' keyboard shortcuts and the handlers that push form values into istanzaFinestra, recompute and
' show the results. Duplica and Elimina both act on IDStruttura, treat 0 as "nothing loaded" and
' clear or check the pModificato and dataListener flags that FormClosing uses to decide whether to
' prompt. Option Compare Text makes every String comparison in this file case-insensitive.
Option Compare Text

#Region "Imports"

Imports devDept.Eyeshot.Translators
Imports DevComponents.DotNetBar
Imports devDept.Serialization
Imports Syncfusion.XlsIO.Implementation.XmlSerialization
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports Syncfusion.XlsIO
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.clStrumenti
Imports System.Math
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Strumenti.Tooltip
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.Archivi.NormeUNI
Imports TERMOLOG.Archivi.DIAGNOSI.camTabelle
Imports TERMOLOG.Archivi.Elementi

Imports TX.Framework.Win32
Imports TXTextControl
Imports WW
Imports TERMOLOG.Solare
Imports TERMOLOG.Archivi.progettoextensions
Imports System.Data.SqlServerCe
Imports LibraryEvidenzia
Imports devDept.Eyeshot
Imports TERMOLOG.Strumenti.PictureExtensions
Imports TERMOLOG.Strumenti.ChartExtensions
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.ComponentModel
Imports TERMOLOG.Archivi.Elementi.clCollezioneFinestre.finestraExtensionMethods
Imports TERMOLOG.Archivi.DIAGNOSI.clParametriMeteoComune
Imports C2DVettore
Imports TERMOLOG.ArchiviUI.strComponentSchedule

Imports System.Web
Imports Syncfusion.GridConverter
Imports TERMOLOG.Solare.RisultatiSolareMese
Imports Syncfusion.Drawing

#End Region

Partial Public Class frm_Finestra
    Inherits RensaTra.LogicalForm

#Region "variabili e costanti"


#End Region

#Region "funzioni e subroutine PRIVATE"

    ''' <summary>
    ''' The button itself gets an empty caption; the text argument is used only as the title of its
    ''' super tooltip. If either call fails, On Error Resume Next skips it.
    ''' </summary>
    Private Sub InitButton(ByRef bottone As DevComponents.DotNetBar.ButtonItem, text As String, icona As System.Drawing.Image, tooltip As String)
        On Error Resume Next
        TERMOLOG.Strumenti.clStrumenti.InitButton(bottone, String.Empty, icona, eImagePosition.Top)
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip, bottone, text, tooltip, Nothing)
    End Sub


    Private Sub InizializzaSchedule()
        ' Builds an automatic schedule only when none exists and at least one of the two "senza"
        ' boxes is unchecked. For example, with pSchedTot empty and both boxes checked, nothing is
        ' generated. The And and Or operators evaluate every operand.
        If pSchedTot.Count = 0 And (Not chkSenzaChiusureOscuranti.Checked Or Not chkSenzaSchermatureMobili.Checked) Then Schedule_Automatico()
    End Sub

    ''' <summary>
    ''' Fills the hidden reference table of frame materials and their densities in kg/m³.
    ''' </summary>
    Private Sub InitListRo()
        On Error Resume Next

        With ListViewRo
            .Columns.Add("", "Materiale", 120)
            .Columns.Add("", "Ro [kg/m³]", 80)
            .Width = 240
            .GridLines = True
            .View = View.Details
            .FullRowSelect = True
            .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            .GridLines = True
            .Visible = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
        End With

        With ListViewRo.Items
            .Clear()
            Dim I As ListViewItem
            I = ListViewRo.Items.Add(My.Resources.serr_Poliuretano)
            I.SubItems.Add("1200")
            I = ListViewRo.Items.Add(My.Resources.serr_PVC_profilo_vuoto)
            I.SubItems.Add("1400")
            I = ListViewRo.Items.Add(My.Resources.serr_Legno)
            I.SubItems.Add("710")
            I = ListViewRo.Items.Add(My.Resources.serr_Metallo)
            I.SubItems.Add("2700")

            ' One row for the header plus one per item at 20 pixels each, so the four materials
            ' give (4 + 1) * 20 = 100 pixels.
            ListViewRo.Height = (ListViewRo.Items.Count + 1) * 20


        End With


    End Sub


    ''' <summary>
    ''' Puts every input back to its default for a new, unsaved window. Numeric defaults assigned to
    ''' Text are converted through the current culture, so 0.6 shows as "0,6" under an Italian
    ''' locale.
    ''' </summary>
    Private Sub pulisciform()
        On Error Resume Next
        With Me
            .txtNome.Text = ""
            .txtCodice.Text = ""
            .txtNote.Text = ""
            .txthce.Text = 15
            .txthre.Text = 8
            .txthci.Text = 3
            .txthri.Text = 5
            .txtTauTrasm.Text = 0.6
            .txtRoTelaio.Text = "500"
            .txtAltezza.Text = "0"
            .txtLarghezza.Text = "0"
            .txtLarghezza2.Text = "0"
            .cmbNDivOrizz.Text = "0"
            .cmbNDivVert.Text = "0"
            .txtSpessDivOrizz.Text = "10"
            .txtSpessDivVert.Text = "10"
            .txtSpessInf.Text = "0"
            .txtSpessLatDestro.Text = "0"
            .txtSpessLatSinistro.Text = "0"
            .txtSpessSup.Text = "0"
            .txtAltezzaSopraluce.Text = "0"
            .txtAltezzaSottoluce.Text = "0"
            .txtSpessoreSopraluce.Text = "0"
            .txtSpessoreSottoluce.Text = "0"
            .txtLambdaSopraluce.Text = "0"
            .txtLambdaSottoluce.Text = "0"
            ' The commands that act on a stored record are switched off.
            .butDuplica.Enabled = False
            .butElimina.Enabled = False
            .butStampa.Enabled = False

            .cmbSpessoreIntercapedine.SelectedIndex = 0
            .cmbEmissivitaRs.SelectedIndex = 0
            .RadioNonTrattate.Checked = True

            ' In archive mode the location comes from the current project if there is one,
            ' otherwise from a fixed fallback. AggiornaIndiceZonaComune is called only after
            ' cmbComune has been set.
            If LavoroSuArchivio Then
                If progettoCorrente Is Nothing Then
                    .cmbComune.Text = "Milano"
                    .cmbLimiti.Text = My.Resources.Limiti_relativi_alla_Regione_L
                Else
                    .cmbComune.Text = progettoCorrente.Comune
                    .cmbLimiti.Text = TERMOLOG.Archivi.LimitiENormative.GETTesto_DaNomeXML(progettoCorrente.Limiti)
                End If
                AggiornaIndiceZonaComune()
                Me.cmbAnno.Text = Now.Year
            Else
                ' In project mode the location, year and limits are taken from the project and
                ' then hidden. If ProgettoCorrente is Nothing here, On Error Resume Next skips
                ' each failing line.
                Me.cmbComune.Text = ProgettoCorrente.Comune
                AggiornaIndiceZonaComune()
                Me.cmbAnno.Text = ProgettoCorrente.annoDataDIA
                .cmbLimiti.Text = TERMOLOG.Archivi.LimitiENormative.GETTesto_DaNomeXML(ProgettoCorrente.Limiti)

                Me.Label10.Visible = False
                Me.cmbComune.Visible = False
                Me.Label35.Visible = False
                Me.cmbAnno.Visible = False
                Me.Label9.Visible = False
                Me.cmbLimiti.Visible = False
            End If

            .chkTrasmittanzaSerramento.Checked = False
            .chkVerificaGgl.Checked = False
            .chkIntervento.Checked = False
            .txtboxUprima.Enabled = False
            .LabelUprima.Enabled = False
            .LabelUprimaW.Enabled = False

            ' The child controls are reset only if they have been created.
            If ctrFinestreEstivo1 IsNot Nothing Then ctrFinestreEstivo1.Reset()
            If ctrFinestreAssociazioni1 IsNot Nothing Then ctrFinestreAssociazioni1.Reset()
            If CtrDocs1 IsNot Nothing Then CtrDocs1.Reset()

        End With

    End Sub

    ''' <summary>
    ''' The padlock checkbox decides whether glazing and frame values are typed by the user or
    ''' computed. Six fields change their read-only state, but only Ug, Psi_g and Uf change
    ''' background colour.
    ''' </summary>
    Private Sub AbilitaDisabilitaVetroTelaio()
        On Error Resume Next

        txtUg.ReadOnly = Not chkIndicatiDallUtente_VetroTelaio.Checked
        txtPsi_g.ReadOnly = Not chkIndicatiDallUtente_VetroTelaio.Checked
        txtUf.ReadOnly = Not chkIndicatiDallUtente_VetroTelaio.Checked
        txtggl_sh_SU_ggl.ReadOnly = Not chkIndicatiDallUtente_VetroTelaio.Checked
        txtggl_sh_b.ReadOnly = Not chkIndicatiDallUtente_VetroTelaio.Checked
        txtggl_sh_d.ReadOnly = Not chkIndicatiDallUtente_VetroTelaio.Checked

        If chkIndicatiDallUtente_VetroTelaio.Checked Then
            txtUg.BackColor = Color.White
            txtPsi_g.BackColor = Color.White
            txtUf.BackColor = Color.White
        Else
            txtUg.BackColor = Color.WhiteSmoke
            txtPsi_g.BackColor = Color.WhiteSmoke
            txtUf.BackColor = Color.WhiteSmoke
        End If

    End Sub
    ''' <summary>
    ''' Abilita o disabilita gli oggetti sulla form per gestire il caso in cui l'utente cliccando sul lucchetto decida di utilizzare i propri valori di trasmittanza
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AbilitaDisabilitaValoriFinali()
        ' Read-only state and highlighting follow the checkbox, while the background stays white
        ' in both states.
        On Error Resume Next
        Me.txtUw_Primo.ReadOnly = Not chkIndicatiDallUtente_ValoriFinali.Checked
        Me.txtUw_Secondo.ReadOnly = Not chkIndicatiDallUtente_ValoriFinali.Checked
        Me.txtUw.Highlighted = chkIndicatiDallUtente_ValoriFinali.Checked
        Me.txtUw.TextBox.ReadOnly = Not chkIndicatiDallUtente_ValoriFinali.Checked
        Me.txtUw_corretta.Highlighted = chkIndicatiDallUtente_ValoriFinali.Checked

        txtUw_corretta.TextBox.ReadOnly = Not chkIndicatiDallUtente_ValoriFinali.Checked

        txtUw.BackColor = Color.White
        txtUw_corretta.BackColor = Color.White

        txtUw.TextBox.BackColor = Color.White
        txtUw_corretta.TextBox.BackColor = Color.White

        ' While the user supplies the final values, the CAM option cannot be changed.
        chkDisCAM.Enabled = Not chkIndicatiDallUtente_ValoriFinali.Checked

    End Sub


    ''' <summary>
    ''' Chiede il nome per duplicare la geometria attualmente presente
    ''' </summary>
    ''' <remarks></remarks>
    Public Function Duplica(Optional NomeNuovo As String = "", Optional ByVal DisperdeVerso As String = "") As String
        On Error Resume Next

        ' IDStruttura 0 means no record is loaded. The function then shows the message and returns
        ' Nothing.
        If IDStruttura = 0 Then
            MsgBox(My.Resources.Seleziona_una_struttura_dall_a, MsgBoxStyle.Information, "TERMOLOG")

        Else

            'qua ho bisogno di duplicare. La duplicazione mi serve per poter eventualmente duplicare la schedule se coincide il tipo

            Dim idStrutturaOriginale = IDStruttura

            ' The codes list starts as Nothing and is used only after GetListaNomi, which receives
            ' it as its last argument.
            Dim listaCodiciIntero As List(Of String) = Nothing
            Dim listaControlloNomi As List(Of String) = clCollezioneFinestre.GetListaNomi(Me.nomeDb, False, Nothing, listaCodiciIntero)

            Dim MakeModify As Boolean
            Dim NomeFinestra As String
            Dim frm As New frmArchiviDuplica

            ' The duplicate dialog offers the same dispersion directions as this form.
            For i As Integer = 0 To Me.cmbDisperdeVerso.Items.Count - 1
                frm.cmbVerso.Items.Add(Me.cmbDisperdeVerso.Items(i).ToString)
            Next


            frm.txtCodice.AutoCompleteCustomSource = New AutoCompleteStringCollection()
            frm.txtCodice.AutoCompleteCustomSource.AddRange(listaCodiciIntero.ToArray())

            frm.txtNome.AutoCompleteCustomSource = New AutoCompleteStringCollection()
            frm.txtNome.AutoCompleteCustomSource.AddRange(listaControlloNomi.ToArray())
            ' Autocomplete gets the lists as stored, while the dialog's duplicate-check lists get
            ' lower-cased copies.
            Dim MasterListToHumanList = listaCodiciIntero.ConvertAll(Of String)(Function(p) p.ToLower)
            Dim MasterListToHumanList2 = listaControlloNomi.ConvertAll(Of String)(Function(p) p.ToLower)

            frm.listaControlloCodici = MasterListToHumanList
            frm.listaControlloNomi = MasterListToHumanList2

            ' Proposes the current name with a suffix. For example, "Porta balcone" becomes "Porta
            ' balcone [Copia]". A new code is generated from the current one.
            frm.Nome = txtNome.Text & " [Copia]"
            frm.GeneraNuovoCodice(Me.txtCodice.Text)
            frm.Verso = cmbDisperdeVerso.Text
            ' On Cancel nothing on the form has changed yet, and Nothing is returned. On OK the
            ' chosen code and direction are written into the form before the new record is made.
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                NomeFinestra = frm.Nome
                txtCodice.Text = frm.Codice
                cmbDisperdeVerso.Text = frm.Verso
                MakeModify = frm.Modifica
                frm.Dispose()
            Else
                frm.Dispose()
                Return Nothing
            End If

            HoRegistrato_Cancellato_Qualcosa = True
            ' A non-empty DisperdeVerso argument overrides the direction chosen in the dialog.
            If DisperdeVerso <> "" Then Me.cmbDisperdeVerso.Text = DisperdeVerso
            txtNome.Text = NomeFinestra

            ' inDuplicazione stays True only while NuovaFinestra runs and is cleared again below.
            inDuplicazione = True

            ' If creation fails, the chosen name is put back. If it succeeds, the schedule is
            ' copied from the record loaded before duplication, whose id was saved before
            ' NuovaFinestra ran, to the new istanzaFinestra.Id.
            If Not NuovaFinestra() Then
                Me.txtNome.Text = NomeFinestra
            Else
                Me.cmbDisperdeVerso.Enabled = True
                Schedule_Duplica(idStrutturaOriginale, istanzaFinestra.Id)
            End If

            TabControl1.SelectedIndex = 0

            ' Clearing both change flags keeps FormClosing from asking to abandon changes right
            ' after the copy.
            pModificato = False
            dataListener.ResetListener()
            Me.txtNome.Focus()

            inDuplicazione = False

            ' When the dialog asked to edit the copy, this form is shown modally. The name
            ' returned is whatever txtNome holds after that.
            If MakeModify Then Me.ShowDialog()
            Duplica = Me.txtNome.Text
        End If
    End Function

    ''' <summary>
    ''' Returns True only when the record was deleted and the form closed. Demo mode, no loaded
    ''' record, a No answer or a failed delete all return False.
    ''' </summary>
    Public Function Elimina(MostraMessaggio As Boolean) As Boolean
        On Error Resume Next

        If VersioneDEMO Then
            TERMOLOG.Strumenti.Programma.MessaggioDEMO("")
            Return False
        End If


        Dim risposta As MsgBoxResult

        If (IDStruttura = 0) Then Return False

        ' Project-mode records used in the dispersions get the stronger warning about removing the
        ' element from them. Every other case gets the generic confirmation.
        If MostraMessaggio Then

            Dim Msg As String = My.Resources.A_seguito_dell_eliminazione_i_ & vbCr &
                             My.Resources.Confermi_l_operazione
            Dim Msg_Element As String = My.Resources.La_struttura_che_vuoi_eliminar & vbCr &
            My.Resources.Eliminando_l_elemento_cancelli

            If LavoroSuArchivio Then
                risposta = MsgBox(Msg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione)
            Else
                If StrutturaUtilizzataNelleDispersioni = True Then
                    risposta = MsgBox(Msg_Element, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione)
                Else
                    risposta = MsgBox(Msg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione)
                End If
            End If

            ' Exit Function leaves the default return value, False.
            If risposta = MsgBoxResult.No Then Exit Function
        End If

        ' The cloud copy is synced only for logical archive work.
        If isLogical() AndAlso LavoroSuArchivio Then
            TERMOLOG.Archivi.ctrCloud.SincronizzaElemento_Elimina(TERMOLOG.Archivi.Elementi.clCollezioneFinestre.RetrieveElemento(IDStruttura))
        End If
        ' The cloud deletion has to run first: RetrieveElemento looks the element up by
        ' IDStruttura, and that record is removed by the call below.
        Err.Clear()
        TERMOLOG.Archivi.Elementi.Finestra.EliminaFinestraFromID(Me.nomeDb, IDStruttura)
        ' Under On Error Resume Next, a failed delete shows only in Err.Number. The form then
        ' stays open and False is returned.
        If Err.Number <> 0 Then Return False

        HoRegistrato_Cancellato_Qualcosa = True
        ' In project mode the window is also removed from the dispersions table for the FINESTRA
        ' structure type.
        If Not LavoroSuArchivio And StrutturaUtilizzataNelleDispersioni Then
            frmTermolog.DISPERSIONI_EliminaStrutturaDaTabella(OggettoDispersioni, TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, IDStruttura)
        End If

        Me.Close()

        Return True

    End Function

    ''' <summary>
    ''' Renders the loaded record into a 155 x 125 white 24-bit bitmap and saves it in the images
    ''' folder as fin-&lt;id&gt;.bmp, for example fin-42.bmp for IDStruttura 42.
    ''' </summary>
    Public Sub DisegnaThumb()
        On Error Resume Next

        Dim Larg As Single
        Dim Haggis As Single

        Dim imgOutput As Bitmap
        Dim g As Graphics

        Larg = 155
        Haggis = 125

        imgOutput = New Bitmap(CType(Larg, Integer), CType(Haggis, Integer), Imaging.PixelFormat.Format24bppRgb)
        g = Graphics.FromImage(imgOutput)

        g.Clear(Color.White)

        Dim stamp = New FinestraPerDisegno(Me.IDStruttura, Me.nomeDb, progettoCorrente, foldertemp)
        stamp.disegna(g, Larg, Haggis, False, False, False)
        stamp = Nothing

        imgOutput.Save(Path.Combine(Folder_Immagini(), String.Format("fin-{0}.bmp", IDStruttura.ToString)))
        g.Dispose()
        imgOutput.Dispose()

    End Sub

    ''' <summary>
    ''' Copies the cavity thickness index, the emissivity index and the treatment radio into the
    ''' instance, computes Rs, and shows it with three decimals (0.1734 gives "0.173" with invariant
    ''' separators). It then refreshes the transmittance check. Nothing happens while mantieniValori
    ''' is set.
    ''' </summary>
    Private Sub DaFormAIstanza_e_Calcola_Rs()
        On Error Resume Next



        If (istanzaFinestra Is Nothing) Then Exit Sub


        If mantieniValori Then Exit Sub
        With istanzaFinestra
            .cmbSpessoreIntercapedine = cmbSpessoreIntercapedine.SelectedIndex
            .cmbEmissivitaRs = cmbEmissivitaRs.SelectedIndex
            .RadioNonTrattate = RadioNonTrattate.Checked
            .Calcola_Rs()
            txtRs.Text = Format(.Rs, "#,##0.000")
            CalcoloU_AggiornaVerificaTrasmittanza()

        End With
    End Sub

#End Region


#Region "Form"

    Private Sub frm_Finestra_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next

        ' Either flag counts as unsaved work. No cancels the close, and Yes clears both flags so
        ' the close goes ahead.
        If Me.pModificato OrElse dataListener.IsDataChanged Then
            If MsgBox(Programma.Msgbox_Abbandonare(), MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            Else
                Me.pModificato = False
                dataListener.ResetListener()
            End If
        End If

    End Sub

    Private Sub frm_Finestra_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        On Error Resume Next

        ' Shift+Enter or Ctrl+Enter alone saves through the Registra button, as if it had been
        ' clicked.
        If e.KeyCode = Keys.Enter And (Control.ModifierKeys = Keys.Shift Or Control.ModifierKeys = Keys.Control) Then
            Me.cmdRegistra.RaiseClick(eEventSource.Code)
            Exit Sub
        End If

        If e.KeyCode = Keys.Escape Then
            Me.Close()
            Exit Sub
        End If

        ' Any other key marks the form as modified, including the shortcut keys handled below.
        Me.pModificato = True

        Select Case e.KeyCode
            Case Keys.D
                If e.Control Then butDuplica.RaiseClick(eEventSource.Code)
                Exit Sub
            Case Keys.N
                If e.Control Then btnNuovo.RaiseClick(eEventSource.Code)
                Exit Sub
            Case Keys.P
                If e.Control Then butStampa.RaiseClick(eEventSource.Code)
                Exit Sub
            ' Plain Ctrl+Enter is caught above, so this case is reached only when other modifiers
            ' are held as well, such as Ctrl+Alt+Enter.
            Case Keys.Enter
                If e.Control Then cmdRegistra.RaiseClick(eEventSource.Code)
                Exit Sub
        End Select
    End Sub

    Private Sub frm_Finestra_Load(eventSender As System.Object, eventArgs As System.EventArgs) Handles MyBase.Load
        On Error Resume Next

        InitForm()

        ' A template instance, when present, is loaded only after InitForm has prepared the
        ' controls.
        If (istanzaFinestraTemplate IsNot Nothing) Then NuovaDaTemplate(Me.nomeDb)

#Region "Gestione modalità veloce"
        ' Fast mode keeps only the core input. It hides the ribbon and two panels, removes the
        ' secondary tabs if present, and opens on the geometry tab.
        If ModalitàVeloce Then
            Me.RibbonBar1.Visible = False
            Me.ExpandablePanelTrasmittanza.Visible = False
            Me.ExpandablePanelComputoCAM.Visible = False

            If Me.TabControl1.TabPages.Contains(TabPageDispersioniAssociate) Then Me.TabControl1.TabPages.Remove(TabPageDispersioniAssociate)
            If Me.TabControl1.TabPages.Contains(TabPageSchedule) Then Me.TabControl1.TabPages.Remove(TabPageSchedule)
            If Me.TabControl1.TabPages.Contains(TabPageEstivo) Then Me.TabControl1.TabPages.Remove(TabPageEstivo)
            If Me.TabControl1.TabPages.Contains(TabPageDocumenti) Then Me.TabControl1.TabPages.Remove(TabPageDocumenti)

            Me.TabControl1.SelectedTab = Me.TabPageGeometria
        End If
#End Region

    End Sub

    Private Sub frm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If Me.txtNome.Focused Or Me.txtNote.Focused Then Exit Sub  'le note possono contenere la virgola per esempio nel caso il comune si trovi a monte.  12/02/2011
        ' Outside the name and notes fields, character codes 46 and 44 (point and comma) are
        ' replaced with the program's decimal separator. For example, with "," as separator, a
        ' typed "." becomes ",".
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(TERMOLOG.Strumenti.Programma.Sep_Dec()) Then e.KeyChar = TERMOLOG.Strumenti.Programma.Sep_Dec()
        End If
    End Sub


#End Region
#Region "Controlli form"
    'PROPRIETA' VETRO TELAIO


#Region "cmbMaterialeTelaio_Vetro cmbDistanziatore_Vetro cmbProprieta_Vetro"
    Private Sub cmbMaterialeTelaio_Vetro_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbMaterialeTelaio_Vetro.SelectedIndexChanged
        On Error Resume Next
        Me.ToolTip1.SetToolTip(Me.cmbMaterialeTelaio_Vetro, Me.cmbMaterialeTelaio_Vetro.Text)
        ' Tag = 1 selects the first glazing and frame set, and any other value selects the second.
        ' Psi_g is recomputed for that set.
        DaFormAIstanza_e_Calcola_Psi_g(IIf(LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1, True, False))
    End Sub

    ''' <summary>
    ''' Pushes the solar coefficients into the instance, computes g_gl_n for the chosen set and
    ''' shows it with two decimals.
    ''' </summary>
    Private Sub DaFormAIstanza_e_Calcola_g_gl_n(primo As Boolean)
        On Error Resume Next
        If (istanzaFinestra Is Nothing) Then Exit Sub

        aggiornaIstanza_COEFF_TRASM_SOLARE()
        istanzaFinestra.Calcola_g_gl_n(primo)
        If primo Then
            txtg_gl_n.Text = Format(istanzaFinestra.primoCoeffTrasmSolare.g_gl_n, "#,##0.00")
        Else
            txtg_gl_n.Text = Format(istanzaFinestra.secondoCoeffTrasmSolare.g_gl_n, "#,##0.00")
        End If
        CalcoloU_AggiornaVerificaTrasmittanza()

    End Sub

    Private Sub DaFormAIstanza_e_Calcola_Psi_g(primo As Boolean)
        On Error Resume Next
        If (istanzaFinestra Is Nothing) Then Exit Sub

        'Mantiene Valori se attivato
        If Not mantieniValori And Not chkIndicatiDallUtente_VetroTelaio.Checked Then
            aggiornaIstanza_VETRO_TELAIO()
            istanzaFinestra.Calcola_Psi_g(primo)
        End If

        If primo Then
            'Copio semplicemente per scrivere NA se -1
            If istanzaFinestra.primoVetro.psiG <> -1 Then
                txtPsi_g.Value = istanzaFinestra.primoVetro.psiG
            Else
                txtPsi_g.Value = Nothing
            End If
        Else

            If istanzaFinestra.secondoVetro.psiG <> -1 Then
                txtPsi_g.Value = istanzaFinestra.secondoVetro.psiG
            Else
                txtPsi_g.Value = Nothing
            End If
        End If
        CalcoloU_AggiornaVerificaTrasmittanza()
    End Sub


    Private Sub cmbDistanziatore_Vetro_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbDistanziatore_Vetro.SelectedIndexChanged
        Me.ToolTip1.SetToolTip(Me.cmbDistanziatore_Vetro, Me.cmbDistanziatore_Vetro.Text)
        DaFormAIstanza_e_Calcola_Psi_g(IIf(LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1, True, False))
    End Sub


    Private Sub cmbProprieta_Vetro_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbProprieta_Vetro.SelectedIndexChanged
        On Error Resume Next
        ' With property index 2, frame material and spacer no longer apply, so both lists are
        ' disabled.
        Me.cmbMaterialeTelaio_Vetro.Enabled = Not (Me.cmbProprieta_Vetro.SelectedIndex = 2)
        Me.cmbDistanziatore_Vetro.Enabled = Not (Me.cmbProprieta_Vetro.SelectedIndex = 2)
        Me.ToolTip1.SetToolTip(Me.cmbProprieta_Vetro, Me.cmbProprieta_Vetro.Text)
        DaFormAIstanza_e_Calcola_Psi_g(IIf(LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1, True, False))
    End Sub

#End Region

#Region "txtFshut"
    Private Sub txtFshut_TextChanged(sender As Object, e As EventArgs) Handles txtFshut.TextChanged  'Aggiorno la trasmittanza corretta
        On Error Resume Next
        ' pEsci stops the recalculation from running against the instance. Text that cannot be
        ' converted leaves Fshut unchanged, but the three calculations still run in order: DR,
        ' then U'w, then the corrected Uw, which is shown.
        If Me.pEsci Then Exit Sub
        Me.istanzaFinestra.Fshut = txtFshut.Text
        Me.istanzaFinestra.Calcola_DR()
        Me.istanzaFinestra.Calcola_UprimoW()
        Me.istanzaFinestra.Calcola_Trasmittanza_Uw_corretta()
        Me.txtUw_corretta.TextBox.Value = Me.istanzaFinestra.U
        AggiornaVerificaTrasmittanza()
    End Sub
#End Region

#Region "chkIndicatiDallUtente_ValoriFinali"

    Private Sub chkIndicatiDallUtente_ValoriFinali_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkIndicatiDallUtente_ValoriFinali.CheckedChanged
        On Error Resume Next
        If (istanzaFinestra Is Nothing) Then Exit Sub

        ' The open padlock means the user supplies the final values.
        If chkIndicatiDallUtente_ValoriFinali.Checked Then
            ButLucchetto.Image = My.Resources.unlock_16
        Else
            ButLucchetto.Image = My.Resources.lock_16
        End If

        ' The instance flag is left alone while mantieniValori is set, but the controls are still
        ' enabled or disabled.
        If Not mantieniValori Then istanzaFinestra.IndicatiDallUtenteValoriFinali = chkIndicatiDallUtente_ValoriFinali.Checked

        AbilitaDisabilitaValoriFinali()

        ' Values are recomputed only when going back to computed values, so user-typed values are
        ' not overwritten.
        If Not chkIndicatiDallUtente_ValoriFinali.Checked Then CalcoloU_AggiornaVerificaTrasmittanza()

    End Sub

#End Region


#Region "txtUf"
    ''' <summary>
    ''' Same pattern as Psi_g: recompute unless frozen or user-supplied, then show the chosen set's
    ''' Uf, with -1 shown as empty.
    ''' </summary>
    Private Sub DaFormAIstanza_e_Calcola_Uf(primo As Boolean)
        On Error Resume Next
        If (istanzaFinestra Is Nothing) Then Exit Sub

        If Not mantieniValori And Not chkIndicatiDallUtente_VetroTelaio.Checked Then
            aggiornaIstanza_VETRO_TELAIO()
            istanzaFinestra.Calcola_Uf(primo)
        End If

        If primo Then
            If istanzaFinestra.primoTelaio.Uf <> -1 Then
                txtUf.Value = istanzaFinestra.primoTelaio.Uf
            Else
                txtUf.Value = Nothing
            End If
        Else
            If istanzaFinestra.secondoTelaio.Uf <> -1 Then
                txtUf.Value = istanzaFinestra.secondoTelaio.Uf
            Else
                txtUf.Value = Nothing
            End If
        End If

        CalcoloU_AggiornaVerificaTrasmittanza()
    End Sub
#End Region

#Region "cmbTelaio_UNI"

    Private Sub cmbTelaio_UNI_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbTelaio_UNI.SelectedIndexChanged
        On Error Resume Next
        ' SelectedIndex -1 (no selection, for example after the list is cleared) is ignored.
        If (Me.cmbTelaio_UNI.SelectedIndex = -1) Then Exit Sub
        Me.ToolTip1.SetToolTip(Me.cmbTelaio_UNI, Me.cmbTelaio_UNI.Text)
        ' Table 0 offers five frame materials, including metal-wood, and table 1 offers four.
        ' Either choice resets the material to the first entry. Any other index leaves the list as
        ' it was.
        Select Case cmbTelaio_UNI.SelectedIndex
            Case 0
                Me.cmbMaterialeTelaio_Telaio.Items.Clear()
                Me.cmbMaterialeTelaio_Telaio.Items.Add(My.Resources.serr_Poliuretano)
                Me.cmbMaterialeTelaio_Telaio.Items.Add(My.Resources.serr_PVC_profilo_vuoto)
                Me.cmbMaterialeTelaio_Telaio.Items.Add(My.Resources.serr_Legno)
                Me.cmbMaterialeTelaio_Telaio.Items.Add(My.Resources.serr_Metallo_Legno)
                Me.cmbMaterialeTelaio_Telaio.Items.Add(My.Resources.serr_Metallo)
                Me.cmbMaterialeTelaio_Telaio.SelectedIndex = 0
            Case 1
                Me.cmbMaterialeTelaio_Telaio.Items.Clear()
                Me.cmbMaterialeTelaio_Telaio.Items.Add(My.Resources.serr_Poliuretano)
                Me.cmbMaterialeTelaio_Telaio.Items.Add(My.Resources.serr_PVC_profilo_vuoto)
                Me.cmbMaterialeTelaio_Telaio.Items.Add(My.Resources.serr_Legno)
                Me.cmbMaterialeTelaio_Telaio.Items.Add(My.Resources.serr_Metallo)
                Me.cmbMaterialeTelaio_Telaio.SelectedIndex = 0
        End Select
    End Sub
#End Region


#End Region

End Class
