' Sets up the Metro-style ribbon and archive tiles of the main plant form, keeps the window
' caption in step with the open plant file, and runs the plant calculation and shows its results.
' initForm_Metro styles the ribbon bars, then sets each tile's colour, image, title, tooltip,
' alignment and indent. form_AggiornaCaptionMDI builds the caption from pNomeImpiantoCorrente and
' the plants licence check. Calcolo prepares Ig1's plant data, builds a new clCalcoliImpianto,
' runs the full calculation and loads the results into a ctrRisultati control that is created once
' and then reused. Every method here uses On Error Resume Next, so a failing statement is skipped
' and execution carries on with the next one.
Imports DevComponents.DotNetBar

Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Impianti
Imports System.Data.SqlServerCe

Namespace TERMOLOG.Impianti
Partial Public Class frmMainImpianti
    Inherits DevComponents.DotNetBar.RibbonForm


    ''' <summary>
    ''' Pure styling. Because of On Error Resume Next, a missing resource or a failing call skips
    ''' only that assignment and leaves the rest of the setup in place.
    ''' </summary>
    Private Sub initForm_Metro()
        On Error Resume Next

        ' Every ribbon bar of the Home, Impianto and Archivi tabs goes through the same
        ' program-wide routine before the tiles are styled.
        Programma.init_Form_SistemaRibbonBar(Me.RibbonBarHome_File)
        Programma.init_Form_SistemaRibbonBar(Me.RibbonBarHome_Gestione)
        Programma.init_Form_SistemaRibbonBar(Me.RibbonBarHome_Supporto)
        Programma.init_Form_SistemaRibbonBar(Me.RibbonBarHome_Last)
        Programma.init_Form_SistemaRibbonBar(Me.RibbonBarImpianto_Elementi)
        Programma.init_Form_SistemaRibbonBar(Me.RibbonBarImpianto_Seleziona)
        Programma.init_Form_SistemaRibbonBar(Me.RibbonBarImpianto_Calcolo)
        Programma.init_Form_SistemaRibbonBar(Me.RibbonBarImpianto_Last)
        Programma.init_Form_SistemaRibbonBar(Me.RibbonBarArchivi_Last)
        Programma.init_Form_SistemaRibbonBar(Me.RibbonBarArchivi_Archivi)

        ' -------------------------------------------------------------------------------------
        Formattazione.PreparaPiastrella(MetroTileItemAnagrafica, Color.FromArgb(86, 133, 174), ContentAlignment.MiddleLeft)

        ' All visible tiles share the RGB colour 86,133,174 with middle-left content, which
        ' matches the ImageTextAlignment set further down.
        Formattazione.PreparaPiastrella(MetroTileItemRadiatori, Color.FromArgb(86, 133, 174), ContentAlignment.MiddleLeft)
        Formattazione.PreparaPiastrella(MetroTileItemPannelli, Color.FromArgb(86, 133, 174), ContentAlignment.MiddleLeft)
        Formattazione.PreparaPiastrella(MetroTileItemTubi, Color.FromArgb(86, 133, 174), ContentAlignment.MiddleLeft)
        Formattazione.PreparaPiastrella(MetroTileItemVentil, Color.FromArgb(86, 133, 174), ContentAlignment.MiddleLeft)
        Formattazione.PreparaPiastrella(MetroTileItemGeneratore, Color.FromArgb(86, 133, 174), ContentAlignment.MiddleLeft)
        Formattazione.PreparaPiastrella(MetroTileItemCurve, Color.FromArgb(86, 133, 174), ContentAlignment.MiddleLeft)
        Formattazione.PreparaPiastrella(MetroTileItemT, Color.FromArgb(86, 133, 174), ContentAlignment.MiddleLeft)

        Formattazione.PreparaPiastrella(MetroTileItemRubinetti, Color.FromArgb(86, 133, 174), ContentAlignment.MiddleLeft)
        Formattazione.PreparaPiastrella(MetroTileItemPavimento, Color.FromArgb(86, 133, 174), ContentAlignment.MiddleLeft)
        Formattazione.PreparaPiastrella(MetroTileItemValvole, Color.FromArgb(86, 133, 174), ContentAlignment.MiddleLeft)
        Formattazione.PreparaPiastrella(MetroTileItemCollettori, Color.FromArgb(86, 133, 174), ContentAlignment.MiddleLeft)
        Formattazione.PreparaPiastrella(MetroTileItemValvoleDetentori, Color.FromArgb(86, 133, 174), ContentAlignment.MiddleLeft)

        ' This is the four-argument FromArgb, so 16 is the alpha value. Vetro gets a mostly
        ' transparent version of the same colour, with its content at the top left.
        Formattazione.PreparaPiastrella(MetroTileItemVetro, Color.FromArgb(16, 86, 133, 174), ContentAlignment.TopLeft)

        Formattazione.PreparaPiastrella(MetroTileItemWeb, Color.FromArgb(86, 133, 174), ContentAlignment.MiddleLeft)



        ItemContainerArchivi.TitleStyle.TextColor = Color.FromArgb(192, 192, 192)
        ItemContainerArchivi.TitleStyle.Font = New Font("Arial", 13, FontStyle.Regular)
        ' cMinutiUpdateTicketRapidi is also the horizontal image indent of every tile below, so
        ' changing it moves both the container padding and the tile images.
        ItemContainerArchivi.BackgroundStyle.PaddingBottom = cMinutiUpdateTicketRapidi


        ' The Anagrafica image comes from the TERMOLOG.Archivi resources. The other tile images
        ' are read through this namespace's My.Resources.
        MetroTileItemAnagrafica.Image = TERMOLOG.Archivi.My.Resources.anagrafica


        MetroTileItemGeneratore.Image = My.Resources.Resources.generatori_24


        MetroTileItemPavimento.Image = My.Resources.Resources.pavimenti_24

        MetroTileItemRadiatori.Image = My.Resources.radiatore_impianto_24
        MetroTileItemPannelli.Image = My.Resources.pannelli_radianti_impianto_24
        MetroTileItemVentil.Image = My.Resources.ventilconvettore_impianto_24
        MetroTileItemTubi.Image = My.Resources.tubo_impianto_24
        MetroTileItemCurve.Image = My.Resources.tubo_curva_24
        MetroTileItemT.Image = My.Resources.tubo_T_24
        MetroTileItemRubinetti.Image = My.Resources.rubinetto_impianto_24


        MetroTileItemValvole.Image = My.Resources.valvola_impianto_24
        MetroTileItemCollettori.Image = My.Resources.raccordo_24
        MetroTileItemValvoleDetentori.Image = My.Resources.detentore_24

        ' The titles set here are padded with leading spaces further down. The padding prepends to
        ' whatever TitleText holds, so it must run after these assignments.
        MetroTileItemAnagrafica.TitleText = My.Resources.Anagrafica

        MetroTileItemRadiatori.TitleText = My.Resources.Radiatore
        MetroTileItemPannelli.TitleText = My.Resources.Pannello
        MetroTileItemVentil.TitleText = My.Resources.Ventilconvettore
        MetroTileItemTubi.TitleText = My.Resources.Tubo
        MetroTileItemGeneratore.TitleText = My.Resources.Generatore
        MetroTileItemCurve.TitleText = My.Resources.Curva
        MetroTileItemT.TitleText = My.Resources.T

        MetroTileItemRubinetti.TitleText = My.Resources.Rubinetto
        MetroTileItemPavimento.TitleText = My.Resources.Pavimento
        MetroTileItemValvole.TitleText = My.Resources.Valvole

        MetroTileItemCollettori.TitleText = My.Resources.Collettore
        MetroTileItemValvoleDetentori.TitleText = My.Resources.Valvole_Detentori


        ' Only the tiles titled above get a tooltip. Vetro, Web and Generatore's hidden state are
        ' left as they are.
        MetroTileItemAnagrafica.Tooltip = My.Resources.Aggiunge_una_persona_o_impresa
        MetroTileItemRadiatori.Tooltip = My.Resources.Aggiunge_un_Radiatore_all_arch
        MetroTileItemPannelli.Tooltip = My.Resources.Aggiunge_un_Pannello_all_archi
        MetroTileItemVentil.Tooltip = My.Resources.Aggiunge_un_Ventilconvettore_a0
        MetroTileItemTubi.Tooltip = My.Resources.Aggiunge_un_Tubo_all_archivio
        MetroTileItemGeneratore.Tooltip = My.Resources.Aggiunge_un_Generatore_all_arc
        MetroTileItemCurve.Tooltip = My.Resources.Aggiunge_una_Curva_all_archivi
        MetroTileItemT.Tooltip = My.Resources.Aggiunge_una_T_all_archivio
        MetroTileItemRubinetti.Tooltip = My.Resources.Aggiunge_un_Rubinetto_all_arch
        MetroTileItemPavimento.Tooltip = My.Resources.Aggiunge_un_Pavimento_all_arch
        MetroTileItemValvole.Tooltip = My.Resources.Aggiunge_una_Valvola_all_archi
        MetroTileItemCollettori.Tooltip = My.Resources.Aggiunge_un_Collettore_all_arc
        MetroTileItemValvoleDetentori.Tooltip = My.Resources.Aggiunge_una_Valvola_Detentore


        ' Vetro, Web and Generatore are hidden, yet the alignment, indent, title padding and
        ' cursor steps below still apply to them. They are ready if they are made visible again.
        MetroTileItemVetro.Visible = False
        MetroTileItemWeb.Visible = False

        MetroTileItemGeneratore.Visible = False

        MetroTileItemAnagrafica.ImageTextAlignment = ContentAlignment.MiddleLeft
        MetroTileItemRadiatori.ImageTextAlignment = ContentAlignment.MiddleLeft
        MetroTileItemPannelli.ImageTextAlignment = ContentAlignment.MiddleLeft
        MetroTileItemVentil.ImageTextAlignment = ContentAlignment.MiddleLeft
        MetroTileItemTubi.ImageTextAlignment = ContentAlignment.MiddleLeft
        MetroTileItemGeneratore.ImageTextAlignment = ContentAlignment.MiddleLeft
        MetroTileItemCurve.ImageTextAlignment = ContentAlignment.MiddleLeft
        MetroTileItemT.ImageTextAlignment = ContentAlignment.MiddleLeft
        MetroTileItemRubinetti.ImageTextAlignment = ContentAlignment.MiddleLeft
        MetroTileItemPavimento.ImageTextAlignment = ContentAlignment.MiddleLeft
        MetroTileItemValvole.ImageTextAlignment = ContentAlignment.MiddleLeft
        MetroTileItemCollettori.ImageTextAlignment = ContentAlignment.MiddleLeft
        MetroTileItemValvoleDetentori.ImageTextAlignment = ContentAlignment.MiddleLeft
        MetroTileItemVetro.ImageTextAlignment = ContentAlignment.MiddleLeft
        MetroTileItemWeb.ImageTextAlignment = ContentAlignment.MiddleLeft

        ' Each image is moved right by cMinutiUpdateTicketRapidi pixels, with no vertical shift.
        MetroTileItemAnagrafica.ImageIndent = New System.Drawing.Point(cMinutiUpdateTicketRapidi, 0)
        MetroTileItemRadiatori.ImageIndent = New System.Drawing.Point(cMinutiUpdateTicketRapidi, 0)
        MetroTileItemPannelli.ImageIndent = New System.Drawing.Point(cMinutiUpdateTicketRapidi, 0)
        MetroTileItemVentil.ImageIndent = New System.Drawing.Point(cMinutiUpdateTicketRapidi, 0)
        MetroTileItemTubi.ImageIndent = New System.Drawing.Point(cMinutiUpdateTicketRapidi, 0)
        MetroTileItemGeneratore.ImageIndent = New System.Drawing.Point(cMinutiUpdateTicketRapidi, 0)
        MetroTileItemCurve.ImageIndent = New System.Drawing.Point(cMinutiUpdateTicketRapidi, 0)
        MetroTileItemT.ImageIndent = New System.Drawing.Point(cMinutiUpdateTicketRapidi, 0)
        MetroTileItemRubinetti.ImageIndent = New System.Drawing.Point(cMinutiUpdateTicketRapidi, 0)
        MetroTileItemPavimento.ImageIndent = New System.Drawing.Point(cMinutiUpdateTicketRapidi, 0)
        MetroTileItemValvole.ImageIndent = New System.Drawing.Point(cMinutiUpdateTicketRapidi, 0)
        MetroTileItemCollettori.ImageIndent = New System.Drawing.Point(cMinutiUpdateTicketRapidi, 0)
        MetroTileItemValvoleDetentori.ImageIndent = New System.Drawing.Point(cMinutiUpdateTicketRapidi, 0)
        MetroTileItemVetro.ImageIndent = New System.Drawing.Point(cMinutiUpdateTicketRapidi, 0)
        MetroTileItemWeb.ImageIndent = New System.Drawing.Point(cMinutiUpdateTicketRapidi, 0)

        Dim pStringa As String
        ' Ten spaces are put in front of each title so the text starts to the right of the
        ' left-aligned image. For example, "Tubo" becomes ten spaces followed by "Tubo". Vetro and
        ' Web are not titled in this method, so their current titles get the spaces added in
        ' front.
        pStringa = "          "
        MetroTileItemAnagrafica.TitleText = pStringa & MetroTileItemAnagrafica.TitleText
        MetroTileItemRadiatori.TitleText = pStringa & MetroTileItemRadiatori.TitleText
        MetroTileItemVentil.TitleText = pStringa & MetroTileItemVentil.TitleText
        MetroTileItemPannelli.TitleText = pStringa & MetroTileItemPannelli.TitleText
        MetroTileItemTubi.TitleText = pStringa & MetroTileItemTubi.TitleText
        MetroTileItemGeneratore.TitleText = pStringa & MetroTileItemGeneratore.TitleText
        MetroTileItemCurve.TitleText = pStringa & MetroTileItemCurve.TitleText
        MetroTileItemT.TitleText = pStringa & MetroTileItemT.TitleText
        MetroTileItemRubinetti.TitleText = pStringa & MetroTileItemRubinetti.TitleText
        MetroTileItemPavimento.TitleText = pStringa & MetroTileItemPavimento.TitleText
        MetroTileItemValvole.TitleText = pStringa & MetroTileItemValvole.TitleText
        MetroTileItemCollettori.TitleText = pStringa & MetroTileItemCollettori.TitleText
        MetroTileItemValvoleDetentori.TitleText = pStringa & MetroTileItemValvoleDetentori.TitleText
        MetroTileItemVetro.TitleText = pStringa & MetroTileItemVetro.TitleText
        MetroTileItemWeb.TitleText = pStringa & MetroTileItemWeb.TitleText


        ' Only these five tiles get the hand cursor; the others keep their default cursor.
        MetroTileItemAnagrafica.Cursor = Cursors.Hand
        MetroTileItemGeneratore.Cursor = Cursors.Hand
        MetroTileItemPavimento.Cursor = Cursors.Hand
        MetroTileItemVetro.Cursor = Cursors.Hand
        MetroTileItemWeb.Cursor = Cursors.Hand

    End Sub


    ''' <summary>
    ''' The caption depends on pNomeImpiantoCorrente and on AbilitatoImpianti(True). IIf evaluates
    ''' both branches, so NomeProgrammaLite is called even for the branch that is not used.
    ''' </summary>
    Private Sub form_AggiornaCaptionMDI()
        On Error Resume Next
        Dim pStr As String
        ' With no plant open, the module/version text is appended only when the plants module is
        ' enabled. When it is not enabled, the program name stands alone.
        If pNomeImpiantoCorrente = "" Then
            Me.Text = IIf(AbilitazioneCache.Cache.AbilitatoImpianti(True), Programma.NomeProgrammaLite("") & My.Resources._modulo_IMPIANTI_Versione_dimo, Programma.NomeProgrammaLite(""))
        Else
            pStr = pNomeImpiantoCorrente
            ' Keeps only the part after the last backslash, for example "C:\Lavori\Casa.imp" gives
            ' "Casa.imp". With no backslash, LastIndexOf returns -1, so Substring(0) keeps the
            ' whole string.
            pStr = pStr.Substring(pStr.LastIndexOf("\") + 1)
            ' The dot test and the cut at the last dot both run on the file-name part only.
            If pStr.Contains(".") Then
                ' Cuts at the last dot only, so "Casa.imp" gives "Casa" and "a.b.imp" gives "a.b".
                ' The demo text goes after the program name when the module is not enabled.
                Me.Text = IIf(AbilitazioneCache.Cache.AbilitatoImpianti(True) = False, Programma.NomeProgrammaLite("") & My.Resources._Versione_dimostrativa, Programma.NomeProgrammaLite("")) & My.Resources._modulo_IMPIANTI & pStr.Substring(0, pStr.LastIndexOf("."))
            Else
                ' A name without a dot is shown unchanged after the module text.
                Me.Text = IIf(AbilitazioneCache.Cache.AbilitatoImpianti(True) = False, Programma.NomeProgrammaLite("") & My.Resources._Versione_dimostrativa, Programma.NomeProgrammaLite("")) & My.Resources._modulo_IMPIANTI & pStr
            End If

        End If

        ' Repaints at once so the new caption shows even while the caller keeps the UI thread
        ' busy.
        Me.Refresh()

    End Sub


    'chiama Calcolo passando True per avere il comportamento di default
    Private Sub Calcolo2()
        Calcolo(True)
    End Sub
    ''' <summary>
    ''' SeiInIG only decides whether Ig1 switches to its results group and refreshes at the end. The
    ''' calculation and results loading run either way.
    ''' </summary>
    Private Sub Calcolo(ByVal SeiInIG As Boolean)

        On Error Resume Next


        ' An expired trial shows the demo message and computes nothing.
        If Programma.IsProva() And Programma.ProvaScaduta() Then
            Programma.MessaggioDEMO("")
        Else
            ' If the calculation module check fails, the method returns before touching the plant,
            ' leaving Ig1 and the results control untouched.
            If AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.CALCOLO, False) = False Then Exit Sub

            ' These four steps run on Ig1's plant before the calculation object is built from it,
            ' so the calculation starts from the adjusted plant rather than the raw one.
            Me.Ig1.pImpianto.Armonizza()

            Me.Ig1.Impianti_EliminaTubiNulli()
            Me.Ig1.Impianti_AggiornaAreePannelli()
            Me.Ig1.pImpianto.RicalcolaCodici()

            ' A new clCalcoliImpianto is created on every run and replaces the previous one held
            ' by Ig1.
            Me.Ig1.pCalcoliImpianto = New TERMOLOG.Archivi.clCalcoliImpianto(Me.Ig1.pImpianto)
            ' The virtual generator exists from here until after New_Load, so the tree, the full
            ' calculation and the results loading all see it.
            Me.Ig1.pCalcoliImpianto.CreaGeneratoreVirtuale()
            Me.Ig1.pCalcoliImpianto.calcolo_CreaAlbero(False)
            ' The plant's own Usa442 flag is passed first. The three remaining flags are fixed at
            ' True, False, False for this entry point.
            Me.Ig1.pCalcoliImpianto.EffettuaCalcoloCompleto(Me.Ig1.pImpianto.Usa442, True, False, False)

            ' The results control is created lazily on the first calculation, docked to fill the
            ' form and added once. Later runs reuse the same instance.
            If ctrRisultatiCalcolo1 Is Nothing Then
                ctrRisultatiCalcolo1 = New ctrRisultati
                ctrRisultatiCalcolo1.Dock = DockStyle.Fill
                Me.Controls.Add(ctrRisultatiCalcolo1)
            End If

            ' BringToFront lifts it above the other fill-docked content. DoEvents lets the form
            ' process pending messages, such as painting, before the results are loaded.
            ctrRisultatiCalcolo1.BringToFront()
            Application.DoEvents()

            ' Receives the plant, the building and the just-computed calculation object, all taken
            ' from Ig1.
            ctrRisultatiCalcolo1.New_Load(Me.Ig1.pImpianto, Me.Ig1.pEdificio, Me.Ig1.pCalcoliImpianto)

            'queste cose si fanno qui perché altrimenti dovrebbe fare il ricalcolo dell'albero ad ogni passaggio in ee
            Me.Ig1.pCalcoliImpianto.EliminaGeneratoreVirtuale()

            ' Set after every completed calculation, whether or not SeiInIG is True.
            Me.Ig1.MostraSconnessi = True


            ' With SeiInIG False, Ig1 keeps its current group and is not refreshed here.
            If SeiInIG Then
                Me.Ig1.GroupBar_GoTo_Risultati()
                Me.Ig1.Aggiorna(False)
            End If
        End If
    End Sub


End Class
End Namespace
