' Sets up the floor-structure editing form: the constructor fills the fixed choice lists,
' configures panels, tooltips and cost fields, then loads the record through InizializzaForm while
' a change listener is suspended. The Load and Shown handlers close the form when the property has
' no floors or ceilings or when no report database is available. The listener's change flag later
' decides whether closing asks for confirmation. Key handlers swap '.' and ',' for the decimal
' separator and map Shift/Ctrl+Enter to the save command and Escape to closing.
Option Compare Text

Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.BonusFiscali
Imports TERMOLOG.Strumenti.GenericFunctions
Imports RensaTra.Controlli
Imports RensaTra.HelperUserControl.HelperTextBox

Partial Friend Class frm_Pavimento

    Inherits RensaTra.LogicalForm

    Public WithEvents Label81 As Label
    Public WithEvents txtCodice As TextBox
    Public WithEvents txtMite As Label
    Public WithEvents lblMite As Label
    Public WithEvents Label82 As Label
    Public WithEvents Label115 As Label
    Public WithEvents txtCostoTotale As Label
    Public WithEvents Label83 As Label
    Public WithEvents Label84 As Label
    Public WithEvents Label86 As Label
    Public WithEvents Label87 As Label
    Public WithEvents Label88 As Label
    Public WithEvents Label89 As Label

    ''' <summary>
    ''' Watches the controls registered from this form; FormClosing reads IsDataChanged to decide
    ''' whether unsaved edits must be confirmed.
    ''' </summary>
    Private WithEvents dataListener As DataChangeListener

    Public Property MotoreOrario As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016

    ''' <summary>
    ''' Rappresenta la Categoria di interevento MiTE selezionata 
    ''' </summary>
    Private ReadOnly Property CategoriaMiTESelezionata As Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE
        Get
            ' With no selection the property returns -1 converted to the enum rather than a
            ' category, so callers have to test for -1 first.
            If cmbMite.SelectedIndex < 0 Then
                Return -1
            End If
            ' Assumes every combo item is a Strumenti.clElementoCombo whose Id holds the category
            ' value; any other item type makes the cast fail.
            Return CType(CType(cmbMite.SelectedItem, Strumenti.clElementoCombo).Id, TERMOLOG.Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE)
        End Get
    End Property
    Sub New(ByVal _progettoCorrente As clProgetto, ByVal id As Long, ByVal _Owner As Form, ByVal _StrutturaUtilizzataNelleDispersioni As Boolean, folder As String, _oggettoDispersioni As ctrDispersioni)

        ' Chiamata richiesta dalla finestra di progettazione.
        Me.InitializeComponent()

        ' Kept for the Shown handler, which uses this folder to look up the current report
        ' database.
        pFolderTemp = folder

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        'creo il progetto temporaneo che la generica classe progetto corrente.
        Me.pProgettoCorrente = _progettoCorrente

        Me.Owner = _Owner


        'Inizializzo la SuperTooltip
        SuperTooltip = New DevComponents.DotNetBar.SuperTooltip
        Strumenti.Tooltip.Tooltip_InitSuperTooltip(SuperTooltip)


        'Modifica Aprile 2016:apertura di default dei pannelli !
        Strumenti.RibbonControl.initExpandable(ExpandablePanelDatiGenerali, True, True, True)
        ' Only the general-data panel gets True as its second argument, matching the panel opened
        ' by default; the other three pass False.
        Strumenti.RibbonControl.initExpandable(ExpandablePanelTrasmittanza, False, True, True)
        Strumenti.RibbonControl.initExpandable(ExpandablePanelIsolamento, False, True, True)
        Strumenti.RibbonControl.initExpandable(ExpandablePanelComputo, False, True, True)

        'gestione del tooltip
        tipAreaPavimento.SetMsgTip(Strumenti.Programma.File_Tooltip, "000054_Strutture_TerrenoArea", Strumenti.Programma.Folder_ImmaginiHelp)
        tipAreaPerimetrale.SetMsgTip(Strumenti.Programma.File_Tooltip, "000056_Strutture_TerrenoAreaPerimetrale", Strumenti.Programma.Folder_ImmaginiHelp)
        tipLarghezzaPerimetrale.SetMsgTip(Strumenti.Programma.File_Tooltip, "000055_Strutture_TerrenoLarghezzaPerimetrale", Strumenti.Programma.Folder_ImmaginiHelp)
        tipLarghezzaIsolamento.SetMsgTip(Strumenti.Programma.File_Tooltip, "000058_Strutture_TerrenoLarghezzaIsolamento", Strumenti.Programma.Folder_ImmaginiHelp)
        tipEscludiLambda.SetMsgTip(Strumenti.Programma.File_Tooltip, "000060_Strutture_TerrenoEscludi", Strumenti.Programma.Folder_ImmaginiHelp)
        tipProfonditaFalda.SetMsgTip(Strumenti.Programma.File_Tooltip, "000057_Strutture_TerrenoProfonditaFalda", Strumenti.Programma.Folder_ImmaginiHelp)
        tipVelocitaVento.SetMsgTip(Strumenti.Programma.File_Tooltip, "000059_Strutture_TerrenoVelocitaVento", Strumenti.Programma.Folder_ImmaginiHelp)
        tipIntervento.SetMsgTip(Strumenti.Programma.File_Tooltip, "000061_Strutture_VerificaHprimoT", Strumenti.Programma.Folder_ImmaginiHelp)
        tipVerificheAuto.SetMsgTip(Strumenti.Programma.File_Tooltip, "000062_Strutture_SottoporreVerifica", Strumenti.Programma.Folder_ImmaginiHelp)
        tipPerimetro.SetMsgTip(Strumenti.Programma.File_Tooltip, "000131_Strutture_TerrenoPerimetro", Strumenti.Programma.Folder_ImmaginiHelp)

        ' The three cost fields share one numeric setup, with Single.MaxValue as the first bound
        ' argument.
        InitNumericTextbox(txtCostoMite, Single.MaxValue, 2, 0)
        InitNumericTextbox(txtCostoNonMite, Single.MaxValue, 2, 0)
        InitNumericTextbox(txtCostoIVA, Single.MaxValue, 2, 0)

        ' The form's controls are registered before the listener is suspended, so filling the
        ' lists and loading values below are not counted as user edits.
        dataListener = New DataChangeListener
        dataListener.RegistraControllo(Me)
        'in fase di inizializzazione sospendo i listener e li riattivo solo a inizializzazione avvenuta
        dataListener.SospendiListener()

        ' Each list is cleared and then filled in a fixed order, so an entry is identified by its
        ' position; reordering these lines changes what each index refers to.
        Me.cmbTipo.Items.Clear()
        Me.cmbTipo.Items.Add("Pavimento appoggiato su terreno (controterra)")
        Me.cmbTipo.Items.Add("Pavimento su spazio aerato (intercapedine)")
        Me.cmbTipo.Items.Add("Piano interrato riscaldato")
        Me.cmbTipo.Items.Add("Piano interrato non riscaldato")
        Me.cmbTipo.Items.Add("Piano interrato e ambiente riscaldato sovrastante con solaio sotto il piano campagna")
        Me.cmbTipo.Items.Add("Piano interrato costituito da ambienti affiancati riscaldati e non riscaldati")

        Me.cmbTipoIsol.Items.Clear()
        Me.cmbTipoIsol.Items.Add("Pavimento non isolato o uniformemente isolato")
        Me.cmbTipoIsol.Items.Add("Pavimento con isolamento perimetrale orizzontale")
        Me.cmbTipoIsol.Items.Add("Pavimento con isolamento perimetrale verticale")

        Me.cmbGw.Items.Clear()
        Me.cmbGw.Items.Add(">= 1 metro")
        ' Index 0 is the ">= 1 metro" case and index 1 the "< 1 metro" case.
        Me.cmbGw.Items.Add("< 1 metro")

        Me.cmbProtezioneVento.Items.Clear()
        Me.cmbProtezioneVento.Items.Add("Protetta (centro città)")
        Me.cmbProtezioneVento.Items.Add("Media(periferia)")
        Me.cmbProtezioneVento.Items.Add("Esposta (zone rurali)")

        'Rif. 22/04/2014
        Me.pStrutturaUtilizzataNelleDispersioni = _StrutturaUtilizzataNelleDispersioni
        Me.pOggettoDispersioni = _oggettoDispersioni

        'Rif. 03/09/2014
        If pProgettoCorrente.SoloCERTIFICAZIONE Then
            ' Certificate-only projects hide both the transmittance checkbox and the checks panel.
            chkTrasmittanza.Visible = False
            Me.PanelVerifiche.Visible = False
        End If

        ' The cost panel is shown only when both global flags are set.
        Me.ExpandablePanelComputo.Visible = ClGlobal.prog.SuperBonusProgettista AndAlso ClGlobal.prog.CostiMiTE

        ' CInt throws an OverflowException for ids outside the Integer range; -1 is the value the
        ' Shown handler treats as a new floor.
        Me.IDPavimento = CInt(id)
        ' The dynamic tab is removed for non-dynamic projects, so code that touches
        ' TabPageDinamico in these projects finds it missing from TabControl1.
        If (Not pProgettoCorrente.isDinamico) Then Me.TabControl1.TabPages.Remove(Me.TabPageDinamico)

        InizializzaForm()
        'se arrivo qui , l'inizializzazione è avvenuta
        'e posso attivare il listener
        dataListener.AttivaListener()

    End Sub

    Private Sub frm_Aggetto_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If (dataListener.IsDataChanged) Then
            If MsgBox(Strumenti.Programma.Msgbox_Abbandonare(), MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then
                ' Answering No keeps the form open with its edits; answering Yes resets the
                ' listener so that a later close attempt does not ask again.
                e.Cancel = True
                Exit Sub
            Else
                'resetto il listener per eventuali chiusure del form multiple successive di verifica
                dataListener.ResetListener()
            End If
        End If
    End Sub

    Private Sub frm_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' The name field is skipped so that a name can contain a literal '.' or ','.
        If txtNome.Focused = True Then Exit Sub
        ' Codes 46 and 44 are '.' and ','. Either key is rewritten to the separator from Sep_Dec:
        ' with "," as the separator, typing "." inserts ",".
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If e.KeyChar.ToString.Equals(Strumenti.Programma.Sep_Dec()) = False Then e.KeyChar = CChar(Strumenti.Programma.Sep_Dec())
        End If
    End Sub
    'Verifica la presenza dei pavimenti all'interno della proprietà
    Private Sub frm_Pavimento_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Any error in this handler is ignored and does not stop the form from loading.
        On Error Resume Next
        ' When the count called with True is 0 there is nothing to assign the floor to, so the
        ' user is informed and the form closes.
        If Me.pProgettoCorrente.IstanzaProprieta.ContaPavimentiSoffitti(True) = 0 Then
            MsgBox(My.Resources.Attenzione_devi_selezionare_o_, MsgBoxStyle.Information, "TERMOLOG")
            Me.Close()
        End If

    End Sub

    Private Sub frm_Pavimento_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        On Error Resume Next
        ' Without a current report database the transmittance cannot be calculated, and Exit Sub
        ' keeps focus from being set on a closing form.
        If Strumenti.Programma.Nome_dbRelazioneCorrente(Me.pFolderTemp) = "" Then
            MsgBox(My.Resources.Per_calcolare_la_trasmittanza_, MsgBoxStyle.Information)
            Me.Close()
            Exit Sub
        End If

        ' -1 means a new floor, so editing starts from the type choice; an existing floor starts
        ' from its name.
        If Me.IDPavimento = -1 Then
            Me.cmbTipo.Focus()
        Else
            Me.txtNome.Focus()
        End If
    End Sub

    Private Sub frm_Pavimento_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        On Error Resume Next
        ' Matches Enter with exactly Shift or exactly Control held, not both at once. Raising the
        ' click from code runs the same save path as the button, and Escape triggers the
        ' FormClosing confirmation.
        If e.KeyCode = Keys.Enter And (ModifierKeys = Keys.Shift Or ModifierKeys = Keys.Control) Then
            cmdRegistra.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
        Else
            If e.KeyCode = Keys.Escape Then
                Me.Close()
            End If
        End If
    End Sub

End Class
