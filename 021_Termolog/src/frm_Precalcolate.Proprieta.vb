' Edits one precalculated structure record, either in the shared archive or in the current
' project's database. The constructor picks the database and the display mode from the archive
' flag, sets up numeric inputs and the change listener, and enables controls according to the
' project's intervention type. Elimina and Duplica both work on IDStruttura. Deletion removes the
' record and keeps the cloud copy and the dispersion table aligned; duplication asks for a new
' name and code, clears the ID and saves through Struttura_Registra. The listener stays suspended
' from just before initForm until the end of the constructor.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports RensaTra
Imports System.Windows.Forms
Imports System.Drawing
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi

Partial Public Class frm_Precalcolate
    Inherits LogicalForm

    Private Property pSetFocus As Boolean


#Region "Proprieta"

    ''' <summary>
    ''' Structure kind received from the constructor; it defaults to E_PARETE when the caller omits
    ''' it.
    ''' </summary>
    Private Property cosa As frmTermolog.E_QUALE_STRUTTURA
    Public Property IDStruttura As Integer
    ''' <summary>
    ''' Set to True only after a successful delete, so the caller can tell whether the data behind
    ''' it changed.
    ''' </summary>
    Public Property HoRegistrato_Cancellato_Qualcosa As Boolean = False
    ''' <summary>
    ''' Chosen once in the constructor: Programma.Nome_db in archive mode, otherwise
    ''' clGlobal.File_DB. Every list, delete and path query in this class uses it.
    ''' </summary>
    Private Property nomeDb As String
    ''' <summary>
    ''' In archive mode it is True when AbilitazioneCache.Cache.AbilitatoCerOPro(True) is False; in
    ''' project mode it copies SoloCERTIFICAZIONE. When True, the transmittance panel and the
    ''' verifications panel are hidden.
    ''' </summary>
    Private Property VisualizzaComeCERTIFICATORE As Boolean
    Private Property IndiceZonaComune As Integer = -1
    Private Property ControllareComuneELimiti As Boolean = False
    ''' <summary>
    ''' In project mode, True locks the direction, type and layout combos. It also makes Elimina
    ''' show the stronger warning and remove the structure from the dispersion table.
    ''' </summary>
    Private Property StrutturaUtilizzataNelleDispersioni As Boolean = False
    Private Property oggettoDispersioni As ctrDispersioni = Nothing
    Public Property DevoMigliorare As Boolean
    ''' <summary>
    ''' Holds the constructor's versoDispDefault; -1 is the default when none is given.
    ''' </summary>
    Private pVersoDispDefault As Integer = -1
    Private WithEvents dataListener As Controlli.DataChangeListener
    Private Property pModificato As Boolean
    Private Property LavoroSuArchivio As Boolean

    Public Property RadioCTI As Boolean

    Public Property cmbTipo_CTI As Integer
    Public Property cmbStruttura_CTI As Integer
    Public Property cmbSpessore_CTI As Integer
    Public Property cmbZona_CTI As Integer
    Public Property cmbAnno_CTI As Integer

    Public Property cmbStruttura_StruCoibentate_CTI As Integer
    Public Property cmbSpessore_StruCoibentate_CTI As Integer

#End Region

    ''' <summary>
    ''' Returns -1 cast to the enum when nothing is selected, so callers must handle a value outside
    ''' the defined categories. Otherwise it converts the Id of the selected clElementoCombo with
    ''' CInt.
    ''' </summary>
    Private ReadOnly Property CategoriaMiTESelezionata As Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE
        Get
            If cmbMite.SelectedIndex < 0 Then
                Return CType(-1, Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE)
            Else
                Return CType(CInt(CType(cmbMite.SelectedItem, clElementoCombo).Id), Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE)
            End If
        End Get
    End Property

    Public Sub New(id As Long, Archivio As Boolean, _Owner As Form, _StrutturaUtilizzataNelleDispersioni As Boolean, _oggettoDispersioni As ctrDispersioni, Optional _cosa As frmTermolog.E_QUALE_STRUTTURA = frmTermolog.E_QUALE_STRUTTURA.E_PARETE, Optional versoDispDefault As Integer = -1, Optional _nome As String = "")


        InitializeComponent()


        ' Must be set first, because nearly every later step in the constructor branches on it.
        LavoroSuArchivio = Archivio

        Owner = _Owner
        If LavoroSuArchivio Then
            VisualizzaComeCERTIFICATORE = Not AbilitazioneCache.Cache.AbilitatoCerOPro(True)
        Else
            VisualizzaComeCERTIFICATORE = clGlobal.prog.SoloCERTIFICAZIONE
        End If
        StrutturaUtilizzataNelleDispersioni = _StrutturaUtilizzataNelleDispersioni
        oggettoDispersioni = _oggettoDispersioni
        ToolStrip1.Renderer = New MyRendererToolbarPiatta

        SuperTooltip = New DevComponents.DotNetBar.SuperTooltip()
        Tooltip_InitSuperTooltip(SuperTooltip)


        btnScegliImg.Image = Archivi.My.Resources.apri_16
        btnCancellaImg.Image = Archivi.My.Resources.elimina_16
        btnModificaImg.Image = Archivi.My.Resources.modifica_16

        RibbonControl.initExpandable(ExpandablePanelDatiGenerali, True, True, True)
        RibbonControl.initExpandable(ExpandablePanelTrasmittanza, False, True, True)
        RibbonControl.initExpandable(ExpandablePanelComputo, False, True, True)
        tipIntervento.SetMsgTip(File_Tooltip(), "000061_Strutture_VerificaHprimoT", Folder_ImmaginiHelp())


        tipVerificheAuto.SetMsgTip(File_Tooltip(), "000062_Strutture_SottoporreVerifica", Folder_ImmaginiHelp())
        tipVerificheAuto.Visible = Not LavoroSuArchivio
        tipIntervento.Visible = Not LavoroSuArchivio

        ' The twelve fields txtU0 to txtU11 get the same settings as txtValore, and the three cost
        ' fields share Single.MaxValue with two decimals.
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtCapacita.TextBox, 100000, DecimaliCapacita, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtValore.TextBox, 10, DecimaliU, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtU0, 10, DecimaliU, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtU1, 10, DecimaliU, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtU2, 10, DecimaliU, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtU3, 10, DecimaliU, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtU4, 10, DecimaliU, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtU5, 10, DecimaliU, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtU6, 10, DecimaliU, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtU7, 10, DecimaliU, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtU8, 10, DecimaliU, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtU9, 10, DecimaliU, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtU10, 10, DecimaliU, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtU11, 10, DecimaliU, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtYie, 99, DecimaliR, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtSpessore.TextBox, 2000, DecimaliSpessori, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtCostoMite, Single.MaxValue, 2, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtCostoNonMite, Single.MaxValue, 2, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtCostoIVA, Single.MaxValue, 2, 0)

        ' The listener is registered on the whole form before initForm runs. That is why it is
        ' suspended further down while the controls are being filled.
        dataListener = New Controlli.DataChangeListener
        Call dataListener.RegistraControllo(Me)

        ' A structure already used in the project's dispersions keeps the direction, type and
        ' layout fixed while editing; the padlock button is shown only in that case.
        If (Not LavoroSuArchivio) And (StrutturaUtilizzataNelleDispersioni) Then

            cmbDisperdeVerso.Enabled = False
            cmbTipo.Enabled = False
            cmbDisposizione.Enabled = False


        End If

        ButLucchetto.Visible = (Not LavoroSuArchivio) And (StrutturaUtilizzataNelleDispersioni)

        Me.cosa = _cosa
        If Archivio Then
            nomeDb = Programma.Nome_db
        Else
            nomeDb = clGlobal.File_DB
        End If

        Me.pVersoDispDefault = versoDispDefault

        ' Setup runs with the listener suspended; it is reactivated only as the last step of the
        ' constructor. IDStruttura is assigned after PreparaPerNuova, so the id passed in is what
        ' remains set.
        dataListener.SospendiListener()
        initForm()
        PreparaPerNuova()
        pctImmagine.Image = Archivi.My.Resources.copertina
        IDStruttura = CInt(id)


        ExpandablePanelTrasmittanza.Visible = Not (VisualizzaComeCERTIFICATORE)

        chkIntervento.Visible = Not LavoroSuArchivio
        CmbIsolamento.Visible = Not LavoroSuArchivio
        lblisolamento.Visible = Not LavoroSuArchivio
        PanelTrasmittanza.Visible = LavoroSuArchivio

        PanelVerifiche.Visible = Not (VisualizzaComeCERTIFICATORE)


        RiempiNomi_Opache(txtNome)
        RiempiNomi_RicavatoDa(txtValoreRicavatoDa)


        Dim c As New AutoCompleteStringCollection()

        ' Each stored path fills both the dropdown items and the custom autocomplete source. When
        ' GetPercorsi returns Nothing, the combo is left without either.
        Dim l As List(Of String) = Archivi.Elementi.clCollezionePrecalcolate.GetPercorsi(nomeDb, False)

        If Not l Is Nothing Then
            For k As Integer = 0 To l.Count - 1
                c.Add(l(k))
                txtPercorso.Items.Add(l(k))
            Next
            txtPercorso.DropDownHeight = 200
            txtPercorso.AutoCompleteSource = AutoCompleteSource.CustomSource
            txtPercorso.AutoCompleteMode = AutoCompleteMode.Suggest
            txtPercorso.AutoCompleteCustomSource = c

        End If


        ' Sets the four controls by intervention type. For example, energy requalification of the
        ' envelope enables all four, while new construction disables only chkIntervento. Any value
        ' not listed disables all four, and with no project loaded they keep their designer state.
        If Not clGlobal.prog Is Nothing Then
            Select Case clGlobal.prog.TipoIntervento_Legge90
                Case TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello, _
                       TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello, _
                       TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione

                    CmbIsolamento.Enabled = True
                    lblisolamento.Enabled = True
                    chkIntervento.Enabled = False
                    chkTrasmittanza.Enabled = True

                Case TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro

                    CmbIsolamento.Enabled = True
                    lblisolamento.Enabled = True
                    chkIntervento.Enabled = True
                    chkTrasmittanza.Enabled = True

                Case TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente, _
                       TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico, _
                       TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.Nessuno, _
                       TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.manutenzione_straordinaria_o_altro_intervento_su_parte_dell_involucro

                    CmbIsolamento.Enabled = False
                    lblisolamento.Enabled = False
                    chkIntervento.Enabled = True
                    chkTrasmittanza.Enabled = False

                Case Else
                    lblisolamento.Enabled = False
                    CmbIsolamento.Enabled = False
                    chkIntervento.Enabled = False
                    chkTrasmittanza.Enabled = False
            End Select
        End If


        ' Bonus-only projects drop the transmittance panel and the ENEA and UNI TS tabs. Each tab
        ' is checked with Contains before it is removed.
        If Not LavoroSuArchivio AndAlso Not clGlobal.prog Is Nothing Then

            If clGlobal.prog.SoloBonusFiscali Then

                ExpandablePanelTrasmittanza.Visible = False

                If TabControlAdv1.TabPages.Contains(TabPageAdv3) Then   '   dati ENEA
                    TabControlAdv1.TabPages.Remove(TabPageAdv3)
                End If

                If TabControlAdv1.TabPages.Contains(TabPageAdv4) Then   '   UNI TS
                    TabControlAdv1.TabPages.Remove(TabPageAdv4)
                End If

            End If

        End If

        MostraNascondiPannelloComputo()


        ' A non-empty name from the caller overrides whatever PreparaPerNuova left in txtNome.
        If _nome <> "" Then txtNome.Text = _nome

        dataListener.AttivaListener()
    End Sub

    ''' <summary>
    ''' The cost panel appears only in project mode, when both SuperBonusProgettista and CostiMiTE
    ''' are True; in archive mode it is always hidden.
    ''' </summary>
    Private Sub MostraNascondiPannelloComputo()

        Dim abilita As Boolean = False

        If Not LavoroSuArchivio AndAlso clGlobal.prog IsNot Nothing Then
            abilita = clGlobal.prog.SuperBonusProgettista AndAlso clGlobal.prog.CostiMiTE
        End If


        ExpandablePanelComputo.Visible = abilita

    End Sub
    ''' <summary>
    ''' Fills in missing Yie and capacity values and returns a note for each estimate, or an empty
    ''' string when nothing was changed. Example: with U = 0.40 and Yie = 0, Yie becomes 0.20. A
    ''' zero capacity becomes 50 whenever U is positive. With On Error Resume Next, a failing read
    ''' skips ahead instead of aborting.
    ''' </summary>
    Private Function calcolaYeC() As String
        On Error Resume Next
        calcolaYeC = String.Empty
        Dim U As Double = txtValore.TextBox.Value
        Dim Yie As Double = txtYie.Value

        If U > 0 And Yie = 0 Then
            txtYie.Value = U * 0.5
            calcolaYeC += "Yie calcolato con fattore di attenuazione di 0.5. "
        End If

        Dim C As Double = txtCapacita.TextBox.Value

        If U > 0 And C = 0 Then   'in Kj/m2*k
            txtCapacita.TextBox.Value = "50"
            calcolaYeC += "Capacità termica stimata."
        End If
    End Function



    ''' <summary>
    ''' Returns False in the demo version, for a record not yet saved (IDStruttura = 0), when the
    ''' user answers No, or when the database delete fails. On success it closes the form and
    ''' returns True.
    ''' </summary>
    Public Function Elimina(MostraMessaggio As Boolean) As Boolean
        On Error Resume Next
        If Programma.VersioneDEMO Then
            MessaggioDEMO("")
            Return False
        End If


        If IDStruttura = 0 Then Return False

        If MostraMessaggio Then
            Dim s As MsgBoxResult

            Dim DatoCherimuoveSeiCertoSequelemento As String = My.Resources.A_seguito_dell_eliminazione_i_ & vbCr & My.Resources.Confermi_l_operazione


            Dim DatoRimuoveSeiCertoSequelemento2 As String = My.Resources.La_struttura_che_vuoi_eliminar & vbCr & My.Resources.Eliminando_l_elemento_cancelli
            ' The archive and plain project structures get the generic warning. A project
            ' structure used in the dispersions gets the message about losing its dispersion
            ' entries.
            If LavoroSuArchivio Then

                s = MsgBox(DatoCherimuoveSeiCertoSequelemento, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione)

            Else
                If StrutturaUtilizzataNelleDispersioni Then
                    s = MsgBox(DatoRimuoveSeiCertoSequelemento2, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione)

                Else
                    s = MsgBox(DatoCherimuoveSeiCertoSequelemento, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione)

                End If


            End If
            If s = MsgBoxResult.No Then Return False
        End If


        ' Cloud sync runs before the local delete, while the record can still be retrieved by
        ' IDStruttura.
        If Programma.isLogical AndAlso LavoroSuArchivio Then
            ctrCloud.SincronizzaElemento_Elimina(Archivi.Elementi.clCollezionePrecalcolate.RetrieveElemento(IDStruttura))
        End If

        If Not Archivi.Elementi.clCollezionePrecalcolate.Elimina(nomeDb, IDStruttura, Nothing) Then Return False

        HoRegistrato_Cancellato_Qualcosa = True

        ' Also removes the deleted structure's rows from the dispersion table, so the dispersions
        ' keep no reference to it.
        If (Not LavoroSuArchivio) And (StrutturaUtilizzataNelleDispersioni) Then
            frmTermolog.DISPERSIONI_EliminaStrutturaDaTabella(oggettoDispersioni, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, IDStruttura)
        End If

        Close()

        Return True
    End Function

    ''' <summary>
    ''' Returns the copy's name, or Nothing if no structure is loaded, the dialog is cancelled or
    ''' the chosen name is empty. DisperdeVerso, when given, overrides the direction picked in the
    ''' dialog.
    ''' </summary>
    Public Function Duplica(Optional ByVal NomeNuovo As String = "", Optional DisperdeVerso As String = "") As String
        On Error Resume Next
        If IDStruttura = 0 Then
            MsgBox(My.Resources.Seleziona_una_struttura_dall_a, MsgBoxStyle.Information, "TERMOLOG")
            Return Nothing
        End If

        Dim nome As String
        Dim ModificaAttivata As Boolean


        Dim ElencoCodici As List(Of String) = Nothing
        ' ElencoCodici starts as Nothing and is filled by this call alongside the returned names;
        ' both lists feed the dialog.
        Dim ElencoNomi As List(Of String) = Archivi.Elementi.clCollezionePrecalcolate.GetListaNomi(nomeDb, False, Nothing, ElencoCodici)


        Dim frm As New frmArchiviDuplica

        For iX As Integer = 0 To cmbDisperdeVerso.Items.Count - 1
            frm.cmbVerso.Items.Add(cmbDisperdeVerso.Items(iX).ToString)

        Next

        frm.txtCodice.AutoCompleteCustomSource = New AutoCompleteStringCollection

        frm.txtCodice.AutoCompleteCustomSource.AddRange(ElencoCodici.ToArray)

        frm.txtNome.AutoCompleteCustomSource = New AutoCompleteStringCollection

        frm.txtNome.AutoCompleteCustomSource.AddRange(ElencoNomi.ToArray)

        ' Autocomplete keeps the original casing, while the duplicate-check lists are lowercased
        ' afterwards, so a name that differs only in case counts as taken.
        ElencoCodici = ElencoCodici.ConvertAll(Function(p) p.ToLower)
        ElencoNomi = ElencoNomi.ConvertAll(Function(p) p.ToLower)

        frm.listaControlloCodici = ElencoCodici
        frm.listaControlloNomi = ElencoNomi

        ' The proposed name is the current one with " [Copia]" appended, and the dialog generates
        ' a new code from the current code.
        frm.Nome = txtNome.Text & " [Copia]"
        frm.GeneraNuovoCodice(txtCodice.Text)
        frm.Verso = cmbDisperdeVerso.Text
        If frm.ShowDialog = DialogResult.OK Then

            nome = frm.Nome
            txtCodice.Text = frm.Codice
            cmbDisperdeVerso.Text = frm.Verso
            ModificaAttivata = frm.Modifica
        Else
            frm.Dispose()
            Return Nothing

        End If
        frm.Dispose()
        If nome = "" Then Return Nothing

        txtNome.Text = nome

        If DisperdeVerso <> "" Then
            cmbDisperdeVerso.Text = DisperdeVerso
        End If
        ' Clearing the ID before Struttura_Registra makes the save create a new record instead of
        ' targeting the source structure's ID.
        IDStruttura = 0
        If Not Struttura_Registra() Then
            txtNome.Text = nome
        Else
            '   aggiorno il form
            cmbDisperdeVerso.Enabled = True
            ' After a successful save the form shows the copy, so the combos locked for a
            ' structure used in dispersions are enabled again.
            cmbTipo.Enabled = True
            cmbDisposizione.Enabled = True

        End If

        ' When the user asked to edit the copy, the form is reopened modally on the new record
        ' before the name is returned.
        If ModificaAttivata Then Call ShowDialog()


        Return txtNome.Text

    End Function


End Class
