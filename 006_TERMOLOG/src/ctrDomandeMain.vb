' A user control that, for a chosen intervention type, shows a title, a stacked list of question
' buttons, a module image painted over a wireframe picture, an optional video button and up to
' three example-file links. After construction, New_Load must be called to fill it, and each later
' call rebuilds the question list from buttons cached per question. A question click runs
' ControllaRisposta, which may ask for a file (storing its path in the shared wizard data) or
' check licences, and RispostaChanged is raised only when that check returns True. Example links
' raise ApriFile with the file held in their Tag, and the video button opens a video form with the
' name held in its Tag.
Imports TERMOLOG.Strumenti.Wizard
Imports System.ComponentModel
Imports TERMOLOG.Strumenti
Imports LOGICAL.Abilitazione32


Public Class ctrDomandeMain


#Region "Inizializzazione Generale"

    ''' <summary>
    ''' Raised by ButtonClick, and only after ControllaRisposta has returned True for the clicked
    ''' question.
    ''' </summary>
    Public Event RispostaChanged(domanda As TERMOLOG.Strumenti.Wizard.Domande)
    ''' <summary>
    ''' Raised by each of the three example links, carrying the file name stored in the link's Tag
    ''' by Init_LinkEsempi.
    ''' </summary>
    Public Event ApriFile(nomeFile As String)

    ''' <summary>
    ''' Question buttons are created once per question and reused on every New_Load, so their style
    ''' and Click handler are set up only once.
    ''' </summary>
    Private DictDomande As New Dictionary(Of Domande, Button)
    Private ButtonFont As Drawing.Font
    ''' <summary>
    ''' Pixel height of each question button; the spacer panels between buttons use ButtonSpacing.
    ''' </summary>
    Const ButtonHeight As Integer = 38
    Const ButtonSpacing As Integer = 9
    ''' <summary>
    ''' Stays Nothing until New_Load sets it, and PicIntervento_Paint draws nothing while it is
    ''' Nothing.
    ''' </summary>
    Private ImmagineModulo As Image = Nothing

    ''' <summary>
    ''' Horizontal offset of the module image inside PicIntervento, 44% of its width: a width of 500
    ''' gives 220.
    ''' </summary>
    Private ReadOnly Property ImmagineModulo_X As Integer
        Get
            Return PicIntervento.Width * 0.44
        End Get
    End Property

    ''' <summary>
    ''' Vertical offset at 30% of the height: a height of 400 gives 120.
    ''' </summary>
    Private ReadOnly Property ImmagineModulo_Y As Integer
        Get
            Return PicIntervento.Height * 0.3
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer, True)

        Init_Form()
    End Sub

    Private Sub Init_Form()
        Me.BackColor = Drawing.Color.White
        Me.Margin = Padding.Empty
        Me.DoubleBuffered = True

        ' These two fixed widths are added to the wireframe width later in this method to set the
        ' minimum scroll width.
        tblDomande.ColumnStyles(0).Width = 50
        tblDomande.ColumnStyles(1).Width = 600

        ButtonFont = clFont.FontStandard(15, True)
        lblTitolo.Font = clFont.FontStandard(20, True)
        lblTitolo.ForeColor = CostantiColori.NERO_TESTO

        PanelDomande.AutoSize = True

        PicIntervento.Image = My.Resources.wireframe
        PicIntervento.SizeMode = PictureBoxSizeMode.AutoSize
        ' Centres the wireframe horizontally in PanelImmagine: a panel 800 wide with an image 600
        ' wide gives X = 100.
        PicIntervento.Location = New Drawing.Point((PanelImmagine.Width / 2) - (PicIntervento.Image.Width / 2), 0)

        btnVideo.Font = clFont.FontSemiBold(16, True)
        btnVideo.TextAlign = ContentAlignment.MiddleCenter
        btnVideo.Image = Archivi.My.Resources.video_play
        btnVideo.ImageAlign = ContentAlignment.MiddleLeft
        btnVideo.TextImageRelation = TextImageRelation.ImageBeforeText
        btnVideo.FlatStyle = FlatStyle.Flat
        btnVideo.UseVisualStyleBackColor = False
        btnVideo.BackColor = CostantiColori.NERO_INTERFACCIA
        btnVideo.ForeColor = Drawing.Color.White
        btnVideo.FlatAppearance.MouseOverBackColor = CostantiColori.NERO_MOUSEOVER
        ' The pressed colour is the same as the hover colour, so pressing gives no extra visual
        ' change.
        btnVideo.FlatAppearance.MouseDownBackColor = btnVideo.FlatAppearance.MouseOverBackColor
        btnVideo.FlatAppearance.BorderSize = 0
        btnVideo.FlatAppearance.BorderColor = btnVideo.BackColor
        btnVideo.Size = New Drawing.Size(168, 35)
        btnVideo.Cursor = Cursors.Hand


        PanelImmagine.AutoSize = True


        ' Rows 0, 2 and 4 get fixed heights that match the button height and spacing values used
        ' for the question list.
        tblEsempi.RowStyles(0).Height = 38
        tblEsempi.RowStyles(2).Height = 9
        tblEsempi.RowStyles(4).Height = 9

        PicEsempio1.Image = Archivi.My.Resources.logo_TRM_20
        PicEsempio1.SizeMode = PictureBoxSizeMode.AutoSize
        ' All three example pictures show the same image instance as the first one.
        PicEsempio2.Image = PicEsempio1.Image
        PicEsempio2.SizeMode = PictureBoxSizeMode.AutoSize
        PicEsempio3.Image = PicEsempio1.Image
        PicEsempio3.SizeMode = PictureBoxSizeMode.AutoSize

        LinkEsempio1.Font = clFont.FontStandard(14, True)
        LinkEsempio2.Font = LinkEsempio1.Font
        LinkEsempio3.Font = LinkEsempio1.Font

        LinkEsempio1.ActiveLinkColor = CostantiColori.GRIGIO_206
        LinkEsempio2.ActiveLinkColor = LinkEsempio1.ActiveLinkColor
        LinkEsempio3.ActiveLinkColor = LinkEsempio1.ActiveLinkColor

        Me.AutoSize = True
        ' Minimum scroll width is 50 + 600 + wireframe width, e.g. 1350 for a 700-pixel wireframe;
        ' height 0 sets no vertical minimum.
        Dim minWidth As Integer = (tblDomande.ColumnStyles(0).Width + tblDomande.ColumnStyles(1).Width + PicIntervento.Image.Width)
        Me.AutoScrollMinSize = New Drawing.Size(minWidth, 0)
    End Sub

    Public Sub New_Load(intervento As TipoIntervento)
        ' With Resume Next, a failing step is skipped and the rest still runs; if ImmagineModulo
        ' is Nothing, the btnVideo.Location statement fails and the button keeps its previous
        ' position.
        On Error Resume Next
        lblTitolo.Text = clIntervento.InterventoTooltipEsteso(intervento)

        ImmagineModulo = clIntervento.ImmagineInterventoGrande(intervento)

        Dim listDomande As List(Of Domande) = clDomande.DomandePerIntervento(intervento)

        PanelDomande.SuspendLayout()
        ' Walks backwards because disposing a control removes it from the collection. Only the
        ' spacer panels are disposed, since the buttons live on in DictDomande and Clear just
        ' detaches them.
        For i As Integer = PanelDomande.Controls.Count - 1 To 0 Step -1
            If TypeOf PanelDomande.Controls(i) Is Panel Then PanelDomande.Controls(i).Dispose()
        Next
        PanelDomande.Controls.Clear()

        For Each dom In listDomande
            Dim btn As Button = Get_ButtonDomanda(dom)

            PanelDomande.Controls.Add(btn)

            ' Top-docked controls brought to front are laid out after the earlier ones, so buttons
            ' appear top to bottom in list order, each followed by its spacer.
            btn.Dock = DockStyle.Top
            btn.BringToFront()
            Add_Spacing(PanelDomande)
        Next
        PanelDomande.ResumeLayout()

        Init_Esempi(intervento)

        ' Forces a repaint so PicIntervento_Paint draws the newly loaded module image.
        PicIntervento.Refresh()

        ' Places the button 10 pixels left of the module image and 100 below its bottom: with
        ' offsets 220 and 120 and an image 150 high, it lands at (left + 210, 370).
        btnVideo.Location = New Drawing.Point(PicIntervento.Left + ImmagineModulo_X - 10, ImmagineModulo_Y + ImmagineModulo.Height + 100)

        Dim nomeVideo As String = clIntervento.VideoEsempioIntervento(intervento)
        btnVideo.Tag = nomeVideo
        btnVideo.Visible = Not String.IsNullOrEmpty(nomeVideo)
    End Sub

    ''' <summary>
    ''' Each tuple is (title, file). The table is hidden when the list is empty, entries past the
    ''' third are ignored, and link 1 keeps its own visibility while links 2 and 3 are shown or
    ''' hidden by count; a count of 2 shows links 1 and 2 and hides 3.
    ''' </summary>
    Private Sub Init_Esempi(intervento As TipoIntervento)
        tblEsempi.Visible = False
        Dim listaNomi As List(Of Tuple(Of String, String)) = clIntervento.FileEsempioIntervento(intervento)
      
        If listaNomi.Count > 0 Then
            Dim item As Tuple(Of String, String) = listaNomi.Item(0)
            Init_LinkEsempi(LinkEsempio1, item.Item2, item.Item1)
            If listaNomi.Count > 1 Then
                item = listaNomi.Item(1)
                Init_LinkEsempi(LinkEsempio2, item.Item2, item.Item1)
                PicEsempio2.Visible = True
                LinkEsempio2.Visible = True
            Else
                PicEsempio2.Visible = False
                LinkEsempio2.Visible = False
            End If

            If listaNomi.Count > 2 Then
                item = listaNomi.Item(2)
                Init_LinkEsempi(LinkEsempio3, item.Item2, item.Item1)
                PicEsempio3.Visible = True
                LinkEsempio3.Visible = True
            Else
                PicEsempio3.Visible = False
                LinkEsempio3.Visible = False
            End If

            tblEsempi.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' The link text is a resource prefix followed by the title, and the Tag keeps the file for the
    ''' LinkClicked handler.
    ''' </summary>
    Private Sub Init_LinkEsempi(ByRef link As LinkLabel, file As String, titolo As String)
        On Error Resume Next
        link.Text = Archivi.My.Resources.String31 & titolo
        link.Tag = file

    End Sub

    ''' <summary>
    ''' Only a question not yet in DictDomande gets a new, initialised button; later calls return
    ''' the cached one.
    ''' </summary>
    Private Function Get_ButtonDomanda(domanda As Domande) As Button
        On Error Resume Next
        If Not DictDomande.ContainsKey(domanda) Then
            Dim btn As New Button
            Init_ButtonDomanda(btn, domanda)
            DictDomande.Add(domanda, btn)
        End If
        Return DictDomande(domanda)
    End Function

    Private Sub Init_ButtonDomanda(ByRef btn As Button, domanda As Domande)
        On Error Resume Next
        ' The question is stored as an Integer and converted back to Domande in ButtonClick.
        btn.Tag = CInt(domanda)
        btn.Text = clDomande.DomandaToString(domanda)
        btn.TextAlign = ContentAlignment.MiddleLeft
        btn.Font = ButtonFont
        btn.FlatStyle = FlatStyle.Flat
        btn.UseVisualStyleBackColor = False
        btn.Height = ButtonHeight
        btn.Margin = Padding.Empty
        btn.BackColor = Me.BackColor
        btn.ForeColor = CostantiColori.NERO_TESTO
        btn.FlatAppearance.MouseOverBackColor = CostantiColori.GRIGIO_CHIARO
        btn.FlatAppearance.MouseDownBackColor = CostantiColori.VERDE_D2EAD2
        btn.FlatAppearance.BorderSize = 1
        btn.FlatAppearance.BorderColor = CostantiColori.GRIGIO_206

        AddHandler btn.Click, AddressOf ButtonClick
    End Sub

    ''' <summary>
    ''' Adds a fixed-height spacer docked under the last control; the next New_Load disposes it.
    ''' </summary>
    Private Sub Add_Spacing(ByRef panel As Panel)
        On Error Resume Next
        Dim pnl As New Panel
        pnl.Height = ButtonSpacing
        pnl.Margin = Padding.Empty

        panel.Controls.Add(pnl)
        pnl.Dock = DockStyle.Top
        pnl.BringToFront()
    End Sub

#End Region

#Region "Ciclo Domande"

    ''' <summary>
    ''' Decides whether a clicked question may proceed. Cases that take no Return in their branch
    ''' fall out of the Select to Return True, e.g. the dynamic-engine question when that engine is
    ''' already enabled.
    ''' </summary>
    Private Function ControllaRisposta(domanda As Domande) As Boolean
        On Error Resume Next
        Select Case domanda
            Case Domande.Progetto_CaricaStruttura_Xml
                Return ChiediFile("Xml")

            Case Domande.Progetto_CaricaStruttura_IFC
                Return ChiediFile("IFC")

            Case Domande.Progetto_EstraiStruttura_Xml
                Return ChiediFile("Xml")

            Case Domande.Carichi_Solidale_ImportIFC
                Return ChiediFile("IFC")

            Case Domande.Carichi_Solidale_Xml
                Return ChiediFile("Xml")

            Case Domande.Superbonus_Asseverazione, Domande.Superbonus_Titoli_ElencoCondomini, Domande.Superbonus_FineLavoriVigili
                Return Cache.SuperbonusAbilitato_MessaggioGOPRO(True)

            Case Domande.Superbonus_VariazioneCreditoIVA
                Return Cache.ModuloAbilitato_MessaggioGOPRO(E_MODULI_DALNOTIX.Varypiuimposta_e_Cedicredito, True)

            Case Domande.Diagnosi_RisparmioCarburante_Dinamico
                ' When the dynamic engine is missing, the check depends on diagnosis access: with
                ' it, only the engine module is checked, and without it the whole
                ' dynamic-diagnosis bundle is checked.
                If Not Cache.AbilitatoMotoreDinamico(True) Then
                    If Abilitazione.AbilitatoDiagnosi(False) Then
                        Return Cache.ModuloAbilitato_MessaggioGOPRO(E_MODULI_DALNOTIX.MotoreDinamico, True)
                    Else
                        Return Cache.BundleAbilitato_MessaggioGOPRO(E_BUNDLE.DIAGNOSI_DINAMICA, True)
                    End If

                End If

            Case Domande.Diagnosi_RisparmioCarburante_ImportStruttura_IFC
                Return ChiediFile("IFC")

            Case Domande.Diagnosi_RisparmioCarburante_ImportStruttura_XML
                Return ChiediFile("Xml")

            Case Domande.Comunita_Progetto_CaldaiePdc
                ' Needs both MessaggioPDCnonDisponibile and the PDC Smart check to pass; either
                ' failing returns False.
                If Programma.MessaggioPDCnonDisponibile(Me.ParentForm) Then
                    If Not Cache.AbilitatoPDCSmart(True) Then
                        Programma.MessaggioGOPRO_ONLINE_MancaAbilitazionePacchetto(E_BUNDLE.ProduzioneEfficiente)
                        Return False
                    End If
                Else
                    Return False
                End If

            Case Domande.Comunita_Progetto_Impianti
                If Not Cache.AbilitatoPDCSmart(True) Then
                    Programma.MessaggioGOPRO_ONLINE_MancaAbilitazionePacchetto(E_BUNDLE.ProduzioneEfficiente)
                    Return False
                End If

            Case Domande.Comunita_Sottotetto_Ins, Domande.Comunita_Sottotetto_Sos, Domande.Comunita_Impianto_Fotovoltaico
                ' When the bundle check passes, the result is the community-energy check.
                If Cache.BundleAbilitato_MessaggioGOPRO(E_BUNDLE.COMUNITA_ENERGETICHE, True) Then
                    Return Cache.AbilitatoComunitaEnergetiche(True)
                End If

            Case Domande.Verifica_32_SchedaSemplificata, Domande.Verifica_32_SchedaCompleta
                Return Cache.ModuloAbilitato_MessaggioGOPRO(E_MODULI_DALNOTIX.FD_Tribrid, True)

            Case Domande.Verifica_32_Solare
                ' The module check applies only when neither SOLARE nor ACS is enabled; either one
                ' being enabled lets the question through.
                If Not Strumenti.Moduli.ModuloAbilitato(Strumenti.Moduli.Modulo.SOLARE) AndAlso Not Strumenti.Moduli.ModuloAbilitato(Strumenti.Moduli.Modulo.ACS) Then
                    Return Cache.ModuloAbilitato_MessaggioGOPRO(E_MODULI_DALNOTIX.Resolare, True)
                End If

            Case Domande.Verifica_32_Temperature_Ambiente
                Return Cache.ModuloAbilitato_MessaggioGOPRO(E_MODULI_DALNOTIX.Termometria_VMC, True)

            Case Domande.Verifica_32_Portefinestre
                Return Cache.ModuloAbilitato_MessaggioGOPRO(E_MODULI_DALNOTIX.RiuSkylight, True)

            Case Domande.Verifica_32_AltezzaNPSH
                ' The module check runs only when none of ACS, DISSABBIATORE and SOLARE is
                ' enabled.
                If Not Strumenti.Moduli.ModuloAbilitato(Strumenti.Moduli.Modulo.ACS) AndAlso Not Strumenti.Moduli.ModuloAbilitato(Strumenti.Moduli.Modulo.DISSABBIATORE) AndAlso Not Strumenti.Moduli.ModuloAbilitato(Strumenti.Moduli.Modulo.SOLARE) Then
                    Return Cache.ModuloAbilitato_MessaggioGOPRO(E_MODULI_DALNOTIX.Varypiuimposta_e_Cedicredito, True)
                End If

            Case Domande.Verifica_32_RendimentoTotale, Domande.Verifica_32_Pressione, Domande.Verifica_32_Assorbimento
                Return Cache.ModuloAbilitato_MessaggioGOPRO(E_MODULI_DALNOTIX.TERMOSCAN_GAS_Verifica_sicurezza, True)

            Case Domande.Verifica_32_Dichiarazione
                Return Cache.ModuloAbilitato_MessaggioGOPRO(E_MODULI_DALNOTIX.Docsicurezza, True)

            Case Domande.Verifica_CollaudoVMC_ZoneClimatiche, Domande.Verifica_CollaudoVMC_Standard
                Return Cache.ModuloAbilitato_MessaggioGOPRO(E_MODULI_DALNOTIX.Collaudo_VMC, True)

        End Select

        Return True
    End Function

    ''' <summary>
    ''' Builds a single-extension filter, e.g. "IFC (*.IFC)|*.IFC". On OK it writes the path to
    ''' clWizardone.DatiWizard.FileName and returns True, and on cancel it returns False; the dialog
    ''' is disposed on both paths.
    ''' </summary>
    Private Function ChiediFile(ext As String) As Boolean
        On Error Resume Next

        Dim frm As New OpenFileDialog
        frm.Title = String.Format(My.Resources.String30, ext)
        frm.Filter = $"{ext} (*.{ext})|*.{ext}"
        frm.InitialDirectory = Programma.Folder_Progetti()
        frm.CheckFileExists = True
        frm.CheckPathExists = True
        If frm.ShowDialog() = DialogResult.OK Then
            clWizardone.DatiWizard.FileName = frm.FileName
            frm.Dispose()
            Return True
        End If

        frm.Dispose()
        Return False
    End Function

#End Region


#Region "Handels"

    Private Sub ButtonClick(sender As Object, e As EventArgs)
        ' Tag is read late-bound and turned back into the question value set by
        ' Init_ButtonDomanda.
        Dim dom As Domande = CInt(sender.tag)
        If ControllaRisposta(dom) Then RaiseEvent RispostaChanged(dom)
    End Sub

    ''' <summary>
    ''' Draws the module image at its own size over the wireframe, at the percentage offsets from
    ''' the two properties.
    ''' </summary>
    Private Sub PicIntervento_Paint(sender As Object, e As PaintEventArgs) Handles PicIntervento.Paint
        If ImmagineModulo IsNot Nothing Then
            Dim posizione As New Drawing.Rectangle(New Drawing.Point(ImmagineModulo_X, ImmagineModulo_Y), ImmagineModulo.Size)
            e.Graphics.DrawImage(ImmagineModulo, posizione)
        End If
    End Sub

    ''' <summary>
    ''' Shared by all three links, so the file comes from whichever link raised the event.
    ''' </summary>
    Private Sub LinkEsempio1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkEsempio1.LinkClicked, LinkEsempio2.LinkClicked, LinkEsempio3.LinkClicked
        RaiseEvent ApriFile(sender.tag)
    End Sub

    Private Sub btnVideo_Click(sender As Object, e As EventArgs) Handles btnVideo.Click
        ' Each click opens a new, modeless, topmost video form using the name stored in the
        ' button's Tag.
        Dim frm As New Strumenti.frmVideo
        frm.AvviaVideo(btnVideo.Tag, String.Empty)

        frm.TopMost = True
        frm.ShowInTaskbar = True
        frm.Show()
    End Sub

#End Region

End Class
