' User control for the cooling settings of a heat pump generator: it shows and edits the design
' outdoor and indoor temperatures and whether the outdoor one is fixed. It wraps the
' CtrPompaDiCalore1 and CtrGEN_DatiIntervento1 child controls. The generator instance is read
' through CtrPompaDiCalore1, so Init must run before anything else touches it. Init loads the
' values into the controls, and RegistraGeneratore writes them back, first here and then through
' both children. The archive button lets the user replace the pump data with a stored generator
' while keeping its identity fields.
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.ClGlobal
Imports RensaTra.Controlli
Imports DevComponents.Editors.IntegerInput
Imports System.Windows.Forms
Imports TERMOLOG.Archivi

Public Class ctrGEN_PompaRaffrescamento


    Private pProgettoCorrente As clProgetto
    Private pFolderTemp As String = ""
    Private pEdificio As Edificio.Edificio

    ''' <summary>
    ''' Watches only the temperature panel; the children track their own edits. It stays Nothing in
    ''' designer mode, which is why Modificato checks it first.
    ''' </summary>
    Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener

    Public ReadOnly Property Modificato As Boolean
        Get
            If dataListener Is Nothing Then Return False
            Return (dataListener.IsDataChanged OrElse Me.CtrPompaDiCalore1.Modificato OrElse Me.CtrGEN_DatiIntervento1.Modificato)
        End Get
    End Property

    Public ReadOnly Property istanzaGeneratore As clPompaDiCalore
        Get
            Return Me.CtrPompaDiCalore1.istanzaGeneratore
        End Get
    End Property

    Public Sub New()
        Me.InitializeComponent()
        If Me.DesignMode Then Return

        dataListener = New DataChangeListener

        dataListener.RegistraControllo(Me.ExpandablePanelTemperatureRAFF)
        ' Suspended while the panel is set up so that initial values are not counted as user
        ' edits; it is reactivated at the end of the constructor.
        dataListener.SospendiListener()

        ExpandablePanelTemperatureRAFF.TitleText = My.Resources._font_size_11_Temperature_di_p
        ExpandablePanelTemperatureRAFF.TitleHeight = 40
        Strumenti.RibbonControl.initExpandable(Me.ExpandablePanelTemperatureRAFF, True, False, True)

        tipTFissa.SetMsgTip(Strumenti.Programma.File_Tooltip, "000103_Generatori_PDCRaff_TemperaturaEsterna", Strumenti.Programma.Folder_ImmaginiHelp)


        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtTint.TextBox, 100, 1, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtTest.TextBox, 100, 1, 0)

        dataListener.AttivaListener()


    End Sub

    Public Sub AggiornaTesto_LabelTemperature()
        ' Errors are skipped, so a missing generator leaves the labels and fields untouched
        ' instead of throwing.
        On Error Resume Next

        Me.lblTEsterna.Text = istanzaGeneratore.RAFF_Stampa_Label_TEsterna
        Me.lblTInterna.Text = istanzaGeneratore.RAFF_Stampa_Label_TInterna

        ' Picks default temperatures from the source/sink pairing, and only the first true flag
        ' applies. For example, air-to-water gives outdoor 35 and indoor 7. If no flag is set, the
        ' fields keep their current values. These defaults overwrite whatever the user typed.
        If istanzaGeneratore.RAFF_bool_ARIA_ARIA Then
            Me.txtTest.TextBox.Value = 35
            Me.txtTint.TextBox.Value = 19
        ElseIf istanzaGeneratore.RAFF_bool_ARIA_ACQUA Then
            Me.txtTest.TextBox.Value = 35
            Me.txtTint.TextBox.Value = 7
        ElseIf istanzaGeneratore.RAFF_bool_ACQUA_ARIA Then
            Me.txtTest.TextBox.Value = 30
            Me.txtTint.TextBox.Value = 19
        ElseIf istanzaGeneratore.RAFF_bool_ACQUA_ACQUA Then
            Me.txtTest.TextBox.Value = 30
            Me.txtTint.TextBox.Value = 7
        End If

        ' Places the panel 5 pixels past the wider label. For example, labels ending at 120 and
        ' 150 give Left = 155.
        Me.PanelTemp2.Left = Math.Max(lblTEsterna.Left + lblTEsterna.Width, lblTInterna.Left + lblTInterna.Width) + 5
    End Sub

    Public Sub Init(_istanzaGeneratore As clPompaDiCalore)
        Me.dataListener.SospendiListener()

        Me.SuspendLayout()

        pEdificio = ClGlobal.edificio
        pFolderTemp = ClGlobal.folderTemp
        pProgettoCorrente = ClGlobal.prog


        ' Must run first, because istanzaGeneratore is read from this child and is used on the
        ' following lines.
        Me.CtrPompaDiCalore1.Init(_istanzaGeneratore, Nothing)
        Me.CtrPompaDiCalore1.CambiaModo(False, True, False, False)


        CtrGEN_DatiIntervento1.init(_istanzaGeneratore, Nothing)

        Me.lblTITOLO.Text = istanzaGeneratore.Appartenenza_Categoria_Produzione(pEdificio, pProgettoCorrente)

        Me.CtrPompaDiCalore1.Mostra()

        Me.MostraGeneratore_QuestaForm()

        Me.CtrPompaDiCalore1.AutoScrollPosition = New Point(0, 0)
        Me.ExpandablePanelTemperatureRAFF.Focus()
        Me.AutoScrollPosition = New Point(0, 0)

        Me.ResumeLayout()

        Me.dataListener.AttivaListener()

        ' Must come after AttivaListener, because FlipModificato does nothing while the listener
        ' is suspended.
        Me.FlipModificato(False)
        Me.CtrPompaDiCalore1.FlipModificato(False)


    End Sub


    Private Sub MostraGeneratore_QuestaForm()
        On Error Resume Next

        Me.AggiornaTesto_LabelTemperature()

        ' Saved values replace the defaults from AggiornaTesto_LabelTemperature only when they are
        ' positive. A stored 0 leaves the default in place.
        If istanzaGeneratore.RAFF_Tint > 0 Then Me.txtTint.TextBox.Value = istanzaGeneratore.RAFF_Tint
        If istanzaGeneratore.RAFF_Test > 0 Then Me.txtTest.TextBox.Value = istanzaGeneratore.RAFF_Test

        Me.chkTEsternaFissa.Checked = istanzaGeneratore.RAFF_bool_Test_Fissa

    End Sub

    Public Sub FlipModificato(Valore As Boolean)

        If Me.dataListener.IsSospeso Then Return
        ' Only False has an effect, resetting the change tracking; True is ignored.
        If Not Valore Then Me.dataListener.ResetListener()

    End Sub

    Private Function Registra()
        ' Because errors are skipped, a failed assignment below still lets the function return
        ' True.
        On Error Resume Next

        Dim esito = False

        If Not controlliCampi() Then Return esito

        ' Marks the generator as serving the cooling service before its cooling temperatures are
        ' stored.
        istanzaGeneratore.Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C

        istanzaGeneratore.RAFF_Tint = CDbl(Me.txtTint.TextBox.Value)
        istanzaGeneratore.RAFF_Test = CDbl(Me.txtTest.TextBox.Value)
        istanzaGeneratore.RAFF_bool_Test_Fissa = Me.chkTEsternaFissa.Checked

        esito = True

        Return esito
    End Function

    Private Function controlliCampi() As Boolean

        Return True
    End Function

    Public Function RegistraXML(GUID_XML As String) As Boolean

        On Error Resume Next
        istanzaGeneratore.SalvaXML(GUID_XML)

        ' Success means SalvaXML raised no error.
        Return Err.Number = 0
    End Function

    Public Function RegistraGeneratore() As Boolean
        Dim Esito = False

        ' This control is saved first, then the children, stopping at the first failure. Change
        ' flags are cleared only when all three succeed.
        If Not Registra() Then
            Return Esito
        End If

        'le sottomaschere
        If Not Me.CtrPompaDiCalore1.Registra("") Then Return Esito
        If Not Me.CtrGEN_DatiIntervento1.RegistraGeneratore() Then Return Esito

        Me.FlipModificato(False)
        Me.CtrPompaDiCalore1.FlipModificato(False)

        Esito = True
        Return Esito
    End Function

    Public Sub SelezionaGeneratoreDaArchivio(id As Integer)
        On Error Resume Next
        Dim db = Strumenti.Programma.Nome_db
        Dim gx As TERMOLOG.Archivi.Elementi.Generatore

        gx = New TERMOLOG.Archivi.Elementi.Generatore
        gx.RetrieveFromId(db, id)

        ' An archive record without heat pump data leaves the current generator unchanged.
        If gx.PompaCalore = "" Then Return

        Dim nomeGeneratore As String
        Dim categoriaGX As clGeneratoreBase_XML.E_CATEGORIA_GENERATORE
        Dim GUID_appartenenza As String
        Dim Servizio As Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica


        ' FromXMLNew reloads the whole instance, so name, category, owner GUID and service are
        ' captured here and category, owner and service are restored afterwards; the name is read
        ' but not written back.
        nomeGeneratore = Me.istanzaGeneratore.NomeGeneratore
        categoriaGX = Me.istanzaGeneratore.categoria
        GUID_appartenenza = Me.istanzaGeneratore.GUID_appartenenza
        Servizio = Me.istanzaGeneratore.Servizio

        Me.istanzaGeneratore.FromXMLNew(gx.PompaCalore)
        Me.istanzaGeneratore.categoria = categoriaGX
        Me.istanzaGeneratore.GUID_appartenenza = GUID_appartenenza
        Me.istanzaGeneratore.Servizio = Servizio


        Me.istanzaGeneratore.Marca = gx.Marca
        Me.istanzaGeneratore.Modello = gx.Nome
        Me.istanzaGeneratore.Descrizione = gx.Descrizione

        Me.CtrPompaDiCalore1.Mostra()

        ' CambiaTipoPompa can reset the fuel combo, so its text is saved before the call and
        ' restored after it.
        Dim tipoCombustibileAttuale = Me.CtrPompaDiCalore1.cmbTipoCombustibile.Text
        Me.CtrPompaDiCalore1.CambiaTipoPompa()
        Me.CtrPompaDiCalore1.cmbTipoCombustibile.Text = tipoCombustibileAttuale

    End Sub

    Private Sub chkTEsternaFissa_CheckedChanged(sender As Object, e As EventArgs) Handles chkTEsternaFissa.CheckedChanged
        On Error Resume Next
        ' The outdoor temperature field is editable only while the fixed-temperature box is
        ' checked.
        Me.txtTest.Enabled = Me.chkTEsternaFissa.Checked

    End Sub

    Private Sub CtrPompaDiCalore1_Energia_Cambiata() Handles CtrPompaDiCalore1.Energia_Cambiata
        ' A change of energy type can change the pairing flags, so labels and default temperatures
        ' are recomputed.
        Me.AggiornaTesto_LabelTemperature()
    End Sub

    Private Sub btnArchivioGeneratori_Click(sender As Object, e As EventArgs) Handles btnArchivioGeneratori.Click
        On Error Resume Next

        Dim edi = ClGlobal.edificio
        Dim prog = ClGlobal.prog
        Dim centrale As cl_CentraleTermica
        Dim tipoFluido As Integer


        Dim lista As List(Of String)
        lista = Nothing

        ' Looks up the plant this generator belongs to among the active plants, matched by its
        ' owner GUID.
        centrale = edi.Get_CentraliTermiche_Attive(prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", lista).Find(Me.istanzaGeneratore.GUID_appartenenza)

        ' Fluid filter for the dialog: 1 for a water-side pump, otherwise 0 when the plant has no
        ' air handling unit, otherwise -1.
        tipoFluido = -1

        If (Me.CtrPompaDiCalore1.Fluido = clPompaDiCalore.E_FluidoPompa.x_acqua) Then
            tipoFluido = 1
        ElseIf Not centrale.boolUTA Then
            tipoFluido = 0
        End If

        Using msg As New ArchiviUI.frmGeneratoriNew(True, ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.POMPEDICALORE, tipoFluido, True, False, centrale, False)
            msg.StoSelezionandoGeneratore = True
            msg.SoloRaffrescamento = True
            msg.ShowDialog()

            ' Any non-zero selected id counts as a selection and triggers loading from the
            ' archive.
            If msg.idSelezione Then
                Me.SelezionaGeneratoreDaArchivio(msg.idSelezione)
            End If
        End Using

        centrale = Nothing

    End Sub

End Class
