' Edits the clAnteOperam record of the current project, held in ClGlobal.prog.AnteOperam: two
' counts, the global energy class, a winter and a summer quality indicator, and whether each of
' six services is present. The constructor calls InitForm, which loads the three indicator images,
' builds two combo boxes in code, sets tooltips and registers the control and both combos with a
' DataChangeListener. New_Load copies the stored values into the controls while the listener is
' suspended, and Registra writes them back and resets the listener. Modificato then reports
' whether anything changed since the last load or save. The quality and class properties keep the
' indicator images and the class label in step with the selected value.
Imports RensaTra.Controlli
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clCertificazione_Immagini_Legge90

Namespace BonusFiscali
Public Class ctrAnteOperam

    ''' <summary>
    ''' Created at the end of InitForm. New_Load suspends and reactivates it, Registra resets it,
    ''' and Modificato reads it.
    ''' </summary>
    Private dataListener As DataChangeListener


    ''' <summary>
    ''' Filled in InitForm with images resized to 100. The quality setters show one of them as the
    ''' background of tblInverno or tblEstate.
    ''' </summary>
    Private FACCINA_Bassa As Image
    Private FACCINA_Media As Image
    Private FACCINA_Alta As Image

    ''' <summary>
    ''' Created in InitForm and used here only to hold the selected quality as an item index. Both
    ''' are registered with the listener, so a change of index can count as a modification.
    ''' </summary>
    Private cmbInverno As ComboBox
    Private cmbEstate As ComboBox


    Public Sub New()
        InitializeComponent()
        InitForm()
    End Sub

    ''' <summary>
    ''' False until InitForm has created the listener; after that it is whatever the listener
    ''' reports.
    ''' </summary>
    Public ReadOnly Property Modificato() As Boolean
        Get
            If dataListener Is Nothing Then Return False
            Return dataListener.IsDataChanged
        End Get
    End Property

    ''' <summary>
    ''' The getter casts SelectedIndex straight to the enum, so it depends on the items keeping the
    ''' order Alto, Medio, Basso. It returns BASSO before the combo exists, and -1 when no item is
    ''' selected. The setter selects the index and then shows the matching image; a value other than
    ''' ALTO, MEDIO or BASSO leaves the image as it was.
    ''' </summary>
    Private Property QualitaInverno() As E_INDICATORE_PRESTAZIONI_ENERGETICHE
        Get
            If cmbInverno Is Nothing Then Return E_INDICATORE_PRESTAZIONI_ENERGETICHE.BASSO
            Return cmbInverno.SelectedIndex
        End Get
        Set(ByVal value As E_INDICATORE_PRESTAZIONI_ENERGETICHE)
            cmbInverno.SelectedIndex = value
            Select Case value
                Case E_INDICATORE_PRESTAZIONI_ENERGETICHE.ALTO : tblInverno.BackgroundImage = FACCINA_Alta
                Case E_INDICATORE_PRESTAZIONI_ENERGETICHE.MEDIO : tblInverno.BackgroundImage = FACCINA_Media
                Case E_INDICATORE_PRESTAZIONI_ENERGETICHE.BASSO : tblInverno.BackgroundImage = FACCINA_Bassa
            End Select
        End Set

    End Property

    ''' <summary>
    ''' Same logic as QualitaInverno, applied to cmbEstate and tblEstate.
    ''' </summary>
    Private Property QualitaEstate() As E_INDICATORE_PRESTAZIONI_ENERGETICHE
        Get
            If cmbEstate Is Nothing Then Return E_INDICATORE_PRESTAZIONI_ENERGETICHE.BASSO
            Return cmbEstate.SelectedIndex
        End Get
        Set(ByVal value As E_INDICATORE_PRESTAZIONI_ENERGETICHE)
            cmbEstate.SelectedIndex = value
            Select Case value
                Case E_INDICATORE_PRESTAZIONI_ENERGETICHE.ALTO : tblEstate.BackgroundImage = FACCINA_Alta
                Case E_INDICATORE_PRESTAZIONI_ENERGETICHE.MEDIO : tblEstate.BackgroundImage = FACCINA_Media
                Case E_INDICATORE_PRESTAZIONI_ENERGETICHE.BASSO : tblEstate.BackgroundImage = FACCINA_Bassa
            End Select
        End Set
    End Property


    ''' <summary>
    ''' The getter returns the first checked radio, testing from A4 down to G; if none is checked it
    ''' returns G. The setter checks the matching radio and then always refreshes the label.
    ''' </summary>
    Private Property Classe() As E_CLASSE
        Get

            Select Case True
                Case radioClasseA4.Checked : Return E_CLASSE.A4
                Case radioClasseA3.Checked : Return E_CLASSE.A3
                Case radioClasseA2.Checked : Return E_CLASSE.A2
                Case radioClasseA1.Checked : Return E_CLASSE.A1
                Case radioClasseB.Checked : Return E_CLASSE.B
                Case radioClasseC.Checked : Return E_CLASSE.C
                Case radioClasseD.Checked : Return E_CLASSE.D
                Case radioClasseE.Checked : Return E_CLASSE.E
                Case radioClasseF.Checked : Return E_CLASSE.F
                Case radioClasseG.Checked : Return E_CLASSE.G
                Case Else : Return E_CLASSE.G
            End Select
        End Get
        Set(ByVal value As E_CLASSE)

            Select Case value
                Case E_CLASSE.A4 : radioClasseA4.Checked = True
                Case E_CLASSE.A3 : radioClasseA3.Checked = True
                Case E_CLASSE.A2 : radioClasseA2.Checked = True
                Case E_CLASSE.A1 : radioClasseA1.Checked = True
                Case E_CLASSE.B : radioClasseB.Checked = True
                Case E_CLASSE.C : radioClasseC.Checked = True
                Case E_CLASSE.D : radioClasseD.Checked = True
                Case E_CLASSE.E : radioClasseE.Checked = True
                Case E_CLASSE.F : radioClasseF.Checked = True
                Case E_CLASSE.G : radioClasseG.Checked = True
            End Select

            ' Called here as well because setting Checked to the value it already has raises no
            ' CheckedChanged event, and the label would otherwise stay unchanged.
            ScriviClasse(value)
        End Set
    End Property


    ''' <summary>
    ''' Under On Error Resume Next, a failure in one lookup skips only that assignment; the other
    ''' line still runs.
    ''' </summary>
    Private Sub ScriviClasse(ByVal value As E_CLASSE)
        On Error Resume Next

        lblClasseSelezionata.Text = E_CLASSE_GetDescriptionFromEnum(value)
        lblClasseSelezionata.ForeColor = Get_Colore_From_Classe(value)

    End Sub


    Private Sub InitForm()
        On Error Resume Next

        ' The same target size is passed to Ridimensiona for all three images.
        Dim V As Integer = 100

        FACCINA_Bassa = Strumenti.Immagini.Ridimensiona(clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_Qualita_BASSA(), V)
        FACCINA_Media = Strumenti.Immagini.Ridimensiona(clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_Qualita_MEDIA(), V)
        FACCINA_Alta = Strumenti.Immagini.Ridimensiona(clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_Qualita_ALTA(), V)


        cmbInverno = New ComboBox()
        ' This item order fixes the index mapping that the quality properties cast directly: 0
        ' Alto, 1 Medio, 2 Basso.
        cmbInverno.Items.AddRange(New Object() {My.Resources.Alto, My.Resources.Medio, My.Resources.Basso})

        ' Both indicator tables take the size of the resized low image, and the background is
        ' centred within it.
        tblInverno.Size = FACCINA_Bassa.Size
        tblInverno.BackgroundImageLayout = ImageLayout.Center

        ' The transparent, hand-cursor panels act as click targets for each level; the Click
        ' handlers at the end set the quality.
        pnlInvernoAlto.BackColor = Color.Transparent
        pnlInvernoAlto.Cursor = Cursors.Hand
        ToolTip1.SetToolTip(pnlInvernoAlto, My.Resources.Alto)

        pnlInvernoMedio.BackColor = Color.Transparent
        pnlInvernoMedio.Cursor = Cursors.Hand

        ToolTip1.SetToolTip(pnlInvernoMedio, My.Resources.Medio)

        pnlInvernoBasso.BackColor = Color.Transparent
        pnlInvernoBasso.Cursor = Cursors.Hand
        ToolTip1.SetToolTip(pnlInvernoBasso, My.Resources.Basso)

        cmbEstate = New ComboBox()
        cmbEstate.Items.AddRange(New Object() {My.Resources.Alto, My.Resources.Medio, My.Resources.Basso})

        tblEstate.Size = FACCINA_Bassa.Size
        tblEstate.BackgroundImageLayout = ImageLayout.Center

        pnlEstateAlto.BackColor = Color.Transparent
        pnlEstateAlto.Cursor = Cursors.Hand
        ToolTip1.SetToolTip(pnlEstateAlto, My.Resources.Alto)

        pnlEstateMedio.BackColor = Color.Transparent
        pnlEstateMedio.Cursor = Cursors.Hand
        ToolTip1.SetToolTip(pnlEstateMedio, My.Resources.Medio)

        pnlEstateBasso.BackColor = Color.Transparent
        pnlEstateBasso.Cursor = Cursors.Hand
        ToolTip1.SetToolTip(pnlEstateBasso, My.Resources.Basso)

        picH.Image = My.Resources.riscaldamento_24
        ToolTip1.SetToolTip(picH, My.Resources.Climatizzazione_invernale)
        ToolTip1.SetToolTip(radioH_SI, My.Resources.Servizio_di_riscaldamento_pres)
        ToolTip1.SetToolTip(radioH_NO, My.Resources.Servizio_di_riscaldamento_asse)

        picW.Image = My.Resources.Resources.acs3_24
        ToolTip1.SetToolTip(picW, My.Resources.Acqua_calda_sanitaria)
        ToolTip1.SetToolTip(radioW_SI, My.Resources.Servizio_di_acs_pres)
        ToolTip1.SetToolTip(radioW_NO, My.Resources.Servizio_di_acs_ass)

        picC.Image = My.Resources.raffrescamento_24
        ToolTip1.SetToolTip(picC, My.Resources.Climatizzazione_estiva)
        ToolTip1.SetToolTip(radioC_SI, My.Resources.Servizio_di_raffrescamento_pres)
        ToolTip1.SetToolTip(radioC_NO, My.Resources.Servizio_di_raffrescamento_ass)

        picV.Image = My.Resources.ventilazione_24
        ToolTip1.SetToolTip(picV, My.Resources.Ventilazione_meccanica)

        ToolTip1.SetToolTip(radioV_SI, My.Resources.Servizio_di_ventilazione_pres)
        ToolTip1.SetToolTip(radioV_NO, My.Resources.Servizio_di_ventilazione_ass)

        picL.Image = My.Resources.illuminazione_24
        ToolTip1.SetToolTip(picL, My.Resources.Illuminazione)
        ToolTip1.SetToolTip(radioL_SI, My.Resources.Servizio_di_illuminazione_pres)
        ToolTip1.SetToolTip(radioL_NO, My.Resources.Servizio_di_illuminazione_ass)

        picT.Image = My.Resources.Resources.trasporto_24
        ToolTip1.SetToolTip(picT, My.Resources.Trasporto_persone_o_cose)
        ToolTip1.SetToolTip(radioT_SI, My.Resources.Servizio_di_trasporto_pres)
        ToolTip1.SetToolTip(radioT_NO, My.Resources.Servizio_di_trasporto_ass)

        ' Scales the width of PicClasse to keep the aspect ratio of the
        ' PrestazioneEnergeticaGlobale image at the current height. For example, an image 200 wide
        ' and 400 high, with PicClasse 300 high, gives 200*300/400 = 150, so the width becomes
        ' 160.
        Dim V0 = CInt(CSng(My.Resources.PrestazioneEnergeticaGlobale.Width * PicClasse.Height) / CSng(My.Resources.PrestazioneEnergeticaGlobale.Height))
        PicClasse.Width = V0 + 10

        ToolTip1.SetToolTip(radioClasseA4, My.Resources.Classe_energetica_globale & " A4")
        ToolTip1.SetToolTip(radioClasseA3, My.Resources.Classe_energetica_globale & " A3")
        ToolTip1.SetToolTip(radioClasseA2, My.Resources.Classe_energetica_globale & " A2")
        ToolTip1.SetToolTip(radioClasseA1, My.Resources.Classe_energetica_globale & " A1")
        ToolTip1.SetToolTip(radioClasseB, My.Resources.Classe_energetica_globale & " B")
        ToolTip1.SetToolTip(radioClasseC, My.Resources.Classe_energetica_globale & " C")
        ToolTip1.SetToolTip(radioClasseD, My.Resources.Classe_energetica_globale & " D")
        ToolTip1.SetToolTip(radioClasseE, My.Resources.Classe_energetica_globale & " E")
        ToolTip1.SetToolTip(radioClasseF, My.Resources.Classe_energetica_globale & " F")
        ToolTip1.SetToolTip(radioClasseG, My.Resources.Classe_energetica_globale & " G")

        ' Done last, after every control has been set up.
        dataListener = New DataChangeListener()
        dataListener.RegistraControllo(Me)
        dataListener.RegistraControllo(cmbInverno)
        dataListener.RegistraControllo(cmbEstate)
    End Sub

    ''' <summary>
    ''' Must be called after construction. It reads the shared project object each time, so it also
    ''' reloads values after outside changes. The listener is suspended so that these programmatic
    ''' assignments are not taken as user edits.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next

        dataListener.SospendiListener()

        ' A count outside its numeric control's range is set to the nearest limit of that range.
        ' For example, NrUI = 0 is below txtUI's minimum of 1 and becomes 1.
        tbl.SuspendLayout()
        Dim aa As clAnteOperam = ClGlobal.prog.AnteOperam

        ' NumericUpDown throws when given a value outside its range, so each count is clamped
        ' first.
        txtUI.Value = Math.Min(Math.Max(aa.NrUI, txtUI.Minimum), txtUI.Maximum)
        txtPertinenze.Value = Math.Min(Math.Max(aa.NrPertinenze, txtPertinenze.Minimum), txtPertinenze.Maximum)

        ' These setters also update the radio buttons, the class label, the combo indexes and the
        ' indicator images.
        Classe = aa.Classe
        QualitaInverno = aa.QualitàInverno
        QualitaEstate = aa.QualitàEstate

        ' Each service has a SI/NO pair, and exactly one of the two is checked from the stored
        ' Boolean.
        If aa.RISC_Presente Then radioH_SI.Checked = True Else radioH_NO.Checked = True
        If aa.ACS_Presente Then radioW_SI.Checked = True Else radioW_NO.Checked = True
        If aa.RAFF_Presente Then radioC_SI.Checked = True Else radioC_NO.Checked = True
        If aa.VENT_Presente Then radioV_SI.Checked = True Else radioV_NO.Checked = True
        If aa.ILL_Presente Then radioL_SI.Checked = True Else radioL_NO.Checked = True
        If aa.TRA_Presente Then radioT_SI.Checked = True Else radioT_NO.Checked = True

        ' Clears only the local reference; the project object itself is left unchanged.
        aa = Nothing

        tbl.ResumeLayout()
        tbl.Visible = True


        ' Messages already queued by the loading above are processed before listening resumes.
        Application.DoEvents()
        dataListener.AttivaListener()

    End Sub

    ''' <summary>
    ''' Writes the controls back into the same ClGlobal.prog.AnteOperam object, then resets the
    ''' listener so Modificato returns to False. With On Error Resume Next, a failed assignment is
    ''' skipped and the remaining ones, including the reset, still run.
    ''' </summary>
    Public Sub Registra()
        On Error Resume Next

        Dim a As clAnteOperam = ClGlobal.prog.AnteOperam

        a.NrUI = txtUI.Value
        a.NrPertinenze = txtPertinenze.Value

        a.Classe = Classe
        a.QualitàInverno = QualitaInverno
        a.QualitàEstate = QualitaEstate

        ' Only the SI radio is read, so a checked NO and a pair with neither checked both store
        ' False.
        a.RISC_Presente = radioH_SI.Checked
        a.ACS_Presente = radioW_SI.Checked
        a.RAFF_Presente = radioC_SI.Checked
        a.VENT_Presente = radioV_SI.Checked
        a.ILL_Presente = radioL_SI.Checked
        a.TRA_Presente = radioT_SI.Checked
        a = Nothing

        dataListener.ResetListener()

    End Sub

    ''' <summary>
    ''' Each panel click goes through the quality property, which moves the combo index and swaps
    ''' the image together.
    ''' </summary>
    Private Sub pnlInvernoAlto_Click(sender As Object, e As EventArgs) Handles pnlInvernoAlto.Click
        QualitaInverno = E_INDICATORE_PRESTAZIONI_ENERGETICHE.ALTO
    End Sub

    Private Sub pnlInvernoMedio_Click(sender As Object, e As EventArgs) Handles pnlInvernoMedio.Click
        QualitaInverno = E_INDICATORE_PRESTAZIONI_ENERGETICHE.MEDIO
    End Sub

    Private Sub pnlInvernoBasso_Click(sender As Object, e As EventArgs) Handles pnlInvernoBasso.Click
        QualitaInverno = E_INDICATORE_PRESTAZIONI_ENERGETICHE.BASSO

    End Sub

    Private Sub pnlEstateAlto_Click(sender As Object, e As EventArgs) Handles pnlEstateAlto.Click

        QualitaEstate = E_INDICATORE_PRESTAZIONI_ENERGETICHE.ALTO

    End Sub

    Private Sub pnlEstateMedio_Click(sender As Object, e As EventArgs) Handles pnlEstateMedio.Click

        QualitaEstate = E_INDICATORE_PRESTAZIONI_ENERGETICHE.MEDIO

    End Sub

    Private Sub pnlEstateBasso_Click(sender As Object, e As EventArgs) Handles pnlEstateBasso.Click

        QualitaEstate = E_INDICATORE_PRESTAZIONI_ENERGETICHE.BASSO

    End Sub

    ''' <summary>
    ''' This handler runs both for the radio being unchecked and for the one being checked. Because
    ''' the class is recomputed from the current radio states each time, the label ends on the final
    ''' selection.
    ''' </summary>
    Private Sub radioClasse_CheckedChanged(sender As Object, e As EventArgs) Handles radioClasseD.CheckedChanged, radioClasseC.CheckedChanged, radioClasseB.CheckedChanged, radioClasseA4.CheckedChanged, radioClasseA3.CheckedChanged, radioClasseA2.CheckedChanged, radioClasseA1.CheckedChanged, radioClasseG.CheckedChanged, radioClasseF.CheckedChanged, radioClasseE.CheckedChanged
        ScriviClasse(Classe)
    End Sub
End Class
End Namespace
