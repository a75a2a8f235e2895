' Builds a vertical side bar of dark flat buttons. Each click either raises an event for the
' hosting form or opens a pop-up menu of sub-buttons. Each pop-up panel is filled top-down by
' helpers that add docked buttons, labels and separator lines and sum their heights in the panel's
' Tag, and that total sets the panel size before the panel is wrapped in a Popup. Sub-buttons
' carry their identity in Tag (module or archive kind) or in Name (help and ticket actions), and
' one shared click handler per menu dispatches on it. A BackgroundWorker and a Timer take turns to
' poll the number of waiting support answers every fifteen minutes, and the ticket button paints
' that number as a badge.
Imports System.ComponentModel
Imports ArchiviUI.Comune
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports ArchiviUI

''' <summary>
''' NON USATO, vecchi pulsanti laterali
''' </summary>
''' <remarks></remarks>
Public Class ctrPulsantiLaterali
    ''' <summary>
    ''' One tooltip manager serves every button of the bar and of all pop-up menus;
    ''' Abbonamento_Ricaricato later looks up the licence button's tooltip in it to change its body
    ''' text.
    ''' </summary>
    Private SuperTooltip As New SuperTooltip

    ''' <summary>
    ''' Assigned once in Init_Form before any button is styled; Init_Button, Init_SubButton and
    ''' Add_Testo all read it, so styling a control before it is assigned would leave that control
    ''' without this font.
    ''' </summary>
    Private ButtonFont As Font
    ''' <summary>
    ''' Height given to every main bar button by Init_Button; the news button overrides it with 23.
    ''' </summary>
    Private Const ButtonHeight As Integer = 38 'Originale 31
    ''' <summary>
    ''' Height given to the even-indexed rows of tblPulsanti except row 0, which gets 14.
    ''' </summary>
    Private Const ButtonSpacing As Integer = 9

#Region "EVENTI"

    ''' <summary>
    ''' PONTI TERMICI: L'utente ha scelto un tipo di calcolo
    ''' </summary>
    ''' <param name="calcolo">Tipo di calcolo scelto</param>
    ''' <remarks>PONTI TERMICI</remarks>
    Event AvviaPonti(calcolo As Archivi.Elementi.PonteTermico.TIPO_CALCOLO)

    ''' <summary>
    ''' E' stato avviato un modulo
    ''' </summary>
    ''' <remarks></remarks>
    Event AvviatoModulo()

    ''' <summary>
    ''' Apre un file
    ''' </summary>
    ''' <param name="nomeFile">Eventuale file da aprire</param>
    ''' <remarks></remarks>
    Event ApriFile(nomeFile As String)

    ''' <summary>
    ''' Apre archivio licenze
    ''' </summary>
    ''' <remarks></remarks>
    Event ApriLicenza()

    ''' <summary>
    ''' Apre opzioni
    ''' </summary>
    ''' <remarks></remarks>
    Event ApriOpzioni()

    ''' <summary>
    ''' Apre Autoupdate
    ''' </summary>
    ''' <remarks></remarks>
    Event AvviaUpdate(pacchetto As Boolean)

#End Region

#Region "FORM"

    Sub New()
        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Runs after InitializeComponent because it styles the designer-created buttons and table
        ' rows, which must already exist.
        Init_Form()

    End Sub


    ''' <summary>
    ''' Styles the bar, attaches tooltips to the main buttons and starts ticket polling. The order
    ''' matters: ButtonFont and BackColor come first because Init_Button copies both, and the news
    ''' button is styled before its font is copied to the ticket button.
    ''' </summary>
    Private Sub Init_Form()

        ' A failing step is skipped and the next one still runs, so one missing resource does not
        ' stop the rest of the bar from being styled.
        On Error Resume Next

        ButtonFont = Strumenti.clFont.FontStandard(14, False)

        Me.BackColor = Strumenti.CostantiColori.NERO_INTERFACCIA

        ' Configures the shared tooltip manager before Init_Button registers tooltips on it.
        Strumenti.Tooltip.Tooltip_InitSuperTooltip(SuperTooltip)

        ' The second argument is only the tooltip heading and the third is the tooltip body;
        ' Init_Button does not set the button's text, which keeps whatever the designer gave it.
        Init_Button(btnNuovo, Archivi.My.Resources.Nuovo0, Archivi.My.Resources.String1, My.Resources.start_nuovo)
        Init_Button(btnApri, Archivi.My.Resources.Apri, Archivi.My.Resources.String2, My.Resources.start_apri)
        Init_Button(btnArchivio, Archivi.My.Resources.Archivio, Archivi.My.Resources.String3, My.Resources.start_archivio)
        ' The licence tooltip body is built here with False; Abbonamento_Ricaricato rebuilds it
        ' with True after a subscription reload.
        Init_Button(btnLicenza, "Licenza", Strumenti.Programma.LabelLicenzaText(False), My.Resources.start_licenza)
        Init_Button(btnAiuto, Archivi.My.Resources.Opzioni, "Scarica il pacchetto di aggiornamento e consulta " &
                    "le opzioni di TERMOLOG", My.Resources.gear_solid_23)
        Init_Button(btnVideocorso, Archivi.My.Resources.videocorso, My.Resources.intervento_videocorso_tooltip, My.Resources.start_videocorso)
        Init_Button(btnTicketRapido, Archivi.My.Resources.Aiuto, "Apri un ticket rapido all'assistenza o richiedi l'affiancamento di un tutor " &
                    "esperto", My.Resources.start_help)
        Init_Button(btnCTI, "Certificato CTI", "Scarica il certificato CTI di TERMOLOG", My.Resources.start_cti)
        ' Uses the reduced variant: no image, bold 9-point font, height 23 and a green background.
        Init_ButtonNovita(btnNovità, "Novità", "Consulta le novità degli aggiornamenti di TERMOLOG")


        ' Copies the bold 9-point font just assigned to the news button, so this line must stay
        ' after Init_ButtonNovita.
        btnTicketRapido.Font = btnNovità.Font

        ' Visits only even row indices. With RowCount 7 it visits 0, 2, 4 and 6, giving row 0 a
        ' height of 14 and rows 2, 4 and 6 the ButtonSpacing of 9; odd rows keep their designer
        ' heights.
        For i As Integer = 0 To tblPulsanti.RowCount - 1 Step 2
            If i = 0 Then
                tblPulsanti.RowStyles(i).Height = 14
            Else
                tblPulsanti.RowStyles(i).Height = ButtonSpacing
            End If
        Next

        ' Last step, so the polling worker starts only after the ticket button it updates has been
        ' styled.
        Init_Ticket()

    End Sub

    ''' <summary>
    ''' Gives a main bar button its flat dark look, hover colour, image and tooltip; txt serves only
    ''' as the tooltip heading. The border size is zero and the border colour equals the back
    ''' colour, so no outline shows; hover and pressed share one lighter shade.
    ''' </summary>
    Private Sub Init_Button(ByRef btn As Button, txt As String, tip As String, img As Image)

        On Error Resume Next

        btn.Font = ButtonFont

        btn.FlatStyle = FlatStyle.Flat
        btn.UseVisualStyleBackColor = False

        btn.Height = ButtonHeight
        ' Copies the control's own colour, which Init_Form must set before calling this.
        btn.BackColor = Me.BackColor
        btn.ForeColor = Color.White

        btn.FlatAppearance.MouseOverBackColor = Strumenti.CostantiColori.NERO_CHIARO
        btn.FlatAppearance.MouseDownBackColor = btn.FlatAppearance.MouseOverBackColor
        btn.FlatAppearance.BorderSize = 0
        btn.FlatAppearance.BorderColor = btn.BackColor

        btn.Image = img
        btn.ImageAlign = ContentAlignment.MiddleCenter

        ' A null or empty tip leaves the button without a tooltip.
        If Not String.IsNullOrEmpty(tip) Then
            Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip, btn, txt, tip, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Runs the standard styling first and then overrides font, height and colour; these overrides
    ''' take effect only because they come after Init_Button.
    ''' </summary>
    Private Sub Init_ButtonNovita(ByRef btn As Button, txt As String, tip As String)
        On Error Resume Next

        Init_Button(btn, txt, tip, Nothing)
        btn.Font = Strumenti.clFont.FontBold(9, False)

        btn.Height = 23
        btn.BackColor = Strumenti.CostantiColori.VERDE_91CD87
    End Sub


    ''' <summary>
    ''' Styles buttons that live inside pop-up panels. The colours are the reverse of the main bar:
    ''' lighter background, bar colour on hover. Text and image sit on the left, and AutoSize lets
    ''' the font decide the height that callers add to the panel's running total.
    ''' </summary>
    Private Sub Init_SubButton(ByRef btn As Button, img As Image)

        On Error Resume Next

        btn.TextAlign = ContentAlignment.MiddleLeft

        btn.Font = ButtonFont

        btn.FlatStyle = FlatStyle.Flat
        btn.UseVisualStyleBackColor = False


        btn.BackColor = Strumenti.CostantiColori.NERO_CHIARO
        btn.ForeColor = Color.White

        btn.FlatAppearance.MouseOverBackColor = Me.BackColor
        btn.FlatAppearance.MouseDownBackColor = btn.FlatAppearance.MouseOverBackColor
        btn.FlatAppearance.BorderSize = 0
        btn.FlatAppearance.BorderColor = btn.BackColor

        ' Assigning Nothing to the Padding structure gives its default value, so the margin
        ' becomes zero on every side.
        btn.Margin = Nothing

        btn.AutoSize = True

        btn.Image = img
        btn.ImageAlign = ContentAlignment.MiddleLeft
        btn.TextImageRelation = TextImageRelation.ImageBeforeText

    End Sub


    ''' <summary>
    ''' Appends a 2-pixel separator line to a pop-up panel and adds its height to the panel's Tag.
    ''' Tag must already hold a number, which is why each menu builder sets it to 0 before the first
    ''' addition.
    ''' </summary>
    Private Function Add_Line(ByRef panel As Panel) As Line
        On Error Resume Next

        Dim line1 As New Line

        line1.Thickness = 2
        line1.Height = line1.Thickness
        line1.LineAlignment = eItemAlignment.Far
        line1.BackColor = Strumenti.CostantiColori.NERO_CHIARO
        line1.ForeColor = Strumenti.CostantiColori.NERO_MOUSEOVER
        panel.Controls.Add(line1)
        panel.Tag += line1.Height
        ' WinForms docks controls from the back of the z-order first, so docking to the top and
        ' then bringing the line to the front places it below everything added before it.
        line1.Dock = DockStyle.Top
        line1.BringToFront()
        Add_Line = line1
    End Function

    ''' <summary>
    ''' Appends a left-aligned white text label to a panel and returns it for further styling.
    ''' Unlike Add_Line, it does not add to the panel's Tag, so the caller must add the label's
    ''' height once that height is final, as AggiungiMyTutor does.
    ''' </summary>
    Private Function Add_Testo(ByRef panel As Panel, ByVal text As String) As Label
        On Error Resume Next

        Dim lblStep As New Label

        lblStep.Text = text
        lblStep.TextAlign = ContentAlignment.MiddleLeft

        lblStep.Font = ButtonFont
        lblStep.AutoSize = True

        lblStep.BackColor = Strumenti.CostantiColori.NERO_CHIARO
        lblStep.ForeColor = Color.White
        lblStep.Padding = New Padding(5, 0, 0, 0)

        panel.Controls.Add(lblStep)
        lblStep.Dock = DockStyle.Top
        lblStep.BringToFront()
        Add_Testo = lblStep

    End Function


    ''' <summary>
    ''' Public hook for the host to call after the subscription data changes; it replaces the body
    ''' of the licence button's tooltip. If the lookup fails, the error is skipped and the tooltip
    ''' keeps its old text.
    ''' </summary>
    Public Sub Abbonamento_Ricaricato()
        On Error Resume Next

        SuperTooltip.GetSuperTooltip(btnLicenza).BodyText = Strumenti.Programma.LabelLicenzaText(True)

    End Sub

#End Region

#Region "MODULI"

    ''' <summary>
    ''' Created by Init_Moduli on the first click of btnNuovo and reused on later clicks.
    ''' </summary>
    Private PopupModuli As RensaTra.Classi.Popup
    ''' <summary>
    ''' Its Tag holds the running height while Init_Moduli fills it.
    ''' </summary>
    Private PanelModuli As Panel

    ''' <summary>
    ''' Builds the new-project menu. Separator lines split the modules into groups, and each
    ''' Add_Button_Modulo docks one button and adds its height to PanelModuli.Tag. The summed Tag
    ''' becomes the panel height, with a fixed width of 300, before the panel is handed to the
    ''' Popup.
    ''' </summary>
    Private Sub Init_Moduli()

        PanelModuli = New Panel
        PanelModuli.BackColor = Strumenti.CostantiColori.NERO_CHIARO
        ' Must be numeric before Add_Line and Add_Button_Modulo add heights to it.
        PanelModuli.Tag = 0

        ' A title passed here replaces the default label; modules called without one show their
        ' name in upper case.
        Add_Button_Modulo(Strumenti.Moduli.Modulo.Certificatore, "APE in tutta Italia")

        Add_Line(PanelModuli)
        Add_Button_Modulo(Strumenti.Moduli.Modulo.SuperBonus, "Pratiche ENEA")
        Add_Button_Modulo(Strumenti.Moduli.Modulo.Progettista, "Legge 10")
        Add_Button_Modulo(Strumenti.Moduli.Modulo.DinamicoOrario)
        Add_Button_Modulo(Strumenti.Moduli.Modulo.PontiFem)
        Add_Button_Modulo(Strumenti.Moduli.Modulo.ESTIVO)
        Add_Button_Modulo(Strumenti.Moduli.Modulo.CAM)

        Add_Line(PanelModuli)
        Add_Button_Modulo(Strumenti.Moduli.Modulo.SolareTerm)
        Add_Button_Modulo(Strumenti.Moduli.Modulo.SolareFoto)

        Add_Line(PanelModuli)
        Add_Button_Modulo(Strumenti.Moduli.Modulo.Diagnosi)
        Add_Button_Modulo(Strumenti.Moduli.Modulo.DiagnosiDinamica)
        Add_Button_Modulo(Strumenti.Moduli.Modulo.Contabilizzazione)

        Add_Line(PanelModuli)
        Add_Button_Modulo(Strumenti.Moduli.Modulo.PdcSmart, "POMPE DI CALORE Smart")
        Add_Button_Modulo(Strumenti.Moduli.Modulo.Pdc)
        Add_Button_Modulo(Strumenti.Moduli.Modulo.Impianti)
        Add_Button_Modulo(Strumenti.Moduli.Modulo.INAIL)
        Add_Button_Modulo(Strumenti.Moduli.Modulo.Gas)
        Add_Button_Modulo(Strumenti.Moduli.Modulo.Camini)
        Add_Button_Modulo(Strumenti.Moduli.Modulo.Antincendio)

        Add_Line(PanelModuli)
        Add_Button_Modulo(Strumenti.Moduli.Modulo.Green)

        ' Five 2-pixel separators and twenty buttons give a height of 10 plus twenty times the
        ' button height, for example 610 for buttons 30 pixels tall.
        PanelModuli.Size = New Size(300, PanelModuli.Tag)

        PopupModuli = New RensaTra.Classi.Popup(PanelModuli, True, True)

    End Sub


    ''' <summary>
    ''' Creates one module button, docks it below the earlier ones and adds its AutoSize height to
    ''' PanelModuli.Tag, so the order of calls is the order shown in the menu.
    ''' </summary>
    Private Sub Add_Button_Modulo(m As Strumenti.Moduli.Modulo, Optional titolo As String = "")

        On Error Resume Next

        Dim btnMod As New Button
        Init_Button_Modulo(btnMod, m, titolo)
        PanelModuli.Controls.Add(btnMod)
        btnMod.Dock = DockStyle.Top
        btnMod.BringToFront()


        PanelModuli.Tag += btnMod.Height
    End Sub

    ''' <summary>
    ''' The module stored in Tag is what btnModulo_Click reads back. The tooltip heading is taken
    ''' from btn.Text after the Select, so a relabelled button shows its new label in the tooltip
    ''' too.
    ''' </summary>
    Private Sub Init_Button_Modulo(ByRef btn As Button, m As Strumenti.Moduli.Modulo, Optional titolo As String = "")

        On Error Resume Next

        btn.Tag = m

        ' With no title passed, the text becomes the result of ModuloToString for the module, in
        ' upper case.
        If String.IsNullOrEmpty(titolo) Then titolo = Strumenti.Moduli.ModuloToString(m).ToUpper

        btn.Text = titolo
        Init_SubButton(btn, Nothing)

        Dim tooltip As String = String.Empty

        Select Case m

            Case Strumenti.Moduli.Modulo.Certificatore
                tooltip = Archivi.My.Resources.Inizia_una_nuova_certificazion

            Case Strumenti.Moduli.Modulo.SuperBonus
                tooltip = Archivi.My.Resources.Inizia_una_nuova_relazione_di_ & " per gli incentivi fiscali"

            Case Strumenti.Moduli.Modulo.Progettista
                tooltip = Archivi.My.Resources.Inizia_una_nuova_relazione_di_

            Case Strumenti.Moduli.Modulo.DinamicoOrario
                tooltip = "Inizia una nuova relazione di calcolo dinamico orario"

            Case Strumenti.Moduli.Modulo.ESTIVO
                tooltip = Archivi.My.Resources.Inizia_un_nuovo_progetto_estiv

            Case Strumenti.Moduli.Modulo.PontiFem
                tooltip = Archivi.My.Resources.Calcola_un_nuovo_ponte_termico

            Case Strumenti.Moduli.Modulo.CAM
                tooltip = "Inizia una nuova relazione sui Criteri Ambientali Minimi"

            Case Strumenti.Moduli.Modulo.SolareTerm
                tooltip = Archivi.My.Resources.Progetta_un_impianto_solare_te

            Case Strumenti.Moduli.Modulo.SolareFoto
                tooltip = Archivi.My.Resources.Progetta_un_impianto_solare_fo

                'Modifica per COMUNITA ENERGETICHE
                If Strumenti.AbilitazioneCache.Cache.AbilitatoComunitaEnergetiche(True) Then
                    ' Only the label changes; Tag still holds SolareFoto, so a click launches the
                    ' same module.
                    btn.Text = "COMUNITÀ ENERGETICHE"
                End If

            Case Strumenti.Moduli.Modulo.Diagnosi
                tooltip = Archivi.My.Resources.Inizia_una_nuova_diagnosi_ener

            Case Strumenti.Moduli.Modulo.DiagnosiDinamica
                tooltip = Archivi.My.Resources.Inizia_una_nuova_diagnosi_ener & " dinamica"

            Case Strumenti.Moduli.Modulo.Contabilizzazione
                tooltip = Archivi.My.Resources.Inizia_un_nuovo_progetto_di_co

            Case Strumenti.Moduli.Modulo.PdcSmart
                tooltip = "Inizia il progetto di una pompa di calore per un appartamento con Pompe di calore Smart"

            Case Strumenti.Moduli.Modulo.Pdc
                tooltip = "Inizia il progetto di un impianto in pompa di calore"

            Case Strumenti.Moduli.Modulo.Impianti
                tooltip = Archivi.My.Resources.Inizia_un_nuovo_impianto

            Case Strumenti.Moduli.Modulo.INAIL
                tooltip = Archivi.My.Resources.Inizia_un_nuovo_progetto_INAIL

            Case Strumenti.Moduli.Modulo.Gas
                tooltip = Archivi.My.Resources.Inizia_un_nuovo_progetto_di_re

            Case Strumenti.Moduli.Modulo.Camini
                tooltip = Archivi.My.Resources.Inizia_un_nuovo_progetto_di_ca

            Case Strumenti.Moduli.Modulo.Antincendio
                tooltip = "Inizia una nuova pratica antincendio"

            Case Strumenti.Moduli.Modulo.Green 'Modifica del 05/05/2025
                tooltip = "Inizia un progetto di sostenibilità"

        End Select


        ' Modules not listed in the Select keep an empty tooltip string and get no tooltip.
        If Not String.IsNullOrEmpty(tooltip) Then Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip, btn, btn.Text, tooltip, Nothing)

        ' All module buttons share one handler, which tells them apart by Tag.
        AddHandler btn.Click, AddressOf btnModulo_Click

    End Sub

    ''' <summary>
    ''' Closes the menu, then runs the chosen module through a chain of enablement checks. Each
    ''' special case either launches the module and raises AvviatoModulo, or stops. For example,
    ''' choosing Pdc shows a notice; if it returns True the module becomes PdcSmart, which must
    ''' still pass the PdcSmart check and the generic package check below before it launches.
    ''' </summary>
    Private Sub btnModulo_Click(sender As Object, e As EventArgs)

        PopupModuli.Close()

        ' Late-bound read of the module value set by Init_Button_Modulo.
        Dim m As Strumenti.Moduli.Modulo = sender.tag

        If m = Strumenti.Moduli.Modulo.Pdc Then
            If Strumenti.Programma.MessaggioPDCnonDisponibile(Me.ParentForm) Then
                m = Strumenti.Moduli.Modulo.PdcSmart
            Else
                Exit Sub
            End If
        End If

        '18/11/2013
        If m = Strumenti.Moduli.Modulo.PontiFem AndAlso Not Strumenti.AbilitazioneCache.Cache.AbilitatoPontiTermiciFEM(True) Then
            ' Without the FEM enablement, the thermal-bridge choice falls back to the ABACO_CESTEC
            ' calculation type, handed to the host through AvviaPonti; AvviatoModulo is not raised
            ' on this path.
            RaiseEvent AvviaPonti(Archivi.Elementi.PonteTermico.TIPO_CALCOLO.ABACO_CESTEC)
            Exit Sub
        End If

        '19/10/2015
        If m = Strumenti.Moduli.Modulo.DiagnosiDinamica AndAlso Not Strumenti.AbilitazioneCache.Cache.AbilitatoMotoreDinamico(True) Then
            ' Users enabled for diagnosis are checked against the dynamic engine module, and
            ' others against the dynamic-diagnosis bundle. Each path launches only when its check
            ' returns True and then exits, bypassing the generic check.
            If Strumenti.Abilitazione.AbilitatoDiagnosi(False) Then
                If Strumenti.AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Strumenti.Abilitazione.E_MODULI_DALNOTIX.MotoreDinamico, True) Then
                    Strumenti.Moduli.ModuloAvvia(m, "", False)
                    RaiseEvent AvviatoModulo()
                End If
                Exit Sub
            Else
                'NB questo è usato anche in ostellionline
                If Strumenti.AbilitazioneCache.Cache.BundleAbilitato_MessaggioGOPRO(Strumenti.Abilitazione.E_BUNDLE.DIAGNOSI_DINAMICA, True) Then
                    Strumenti.Moduli.ModuloAvvia(m, "", False)
                    RaiseEvent AvviatoModulo()
                End If
                Exit Sub

            End If
        End If

        ' PdcSmart, including a Pdc choice converted above, needs its own enablement; without it a
        ' missing-package message is shown and nothing starts.
        If m = Strumenti.Moduli.Modulo.PdcSmart AndAlso Not Strumenti.AbilitazioneCache.Cache.AbilitatoPDCSmart(True) Then
            Strumenti.Programma.MessaggioGOPRO_ONLINE_MancaAbilitazionePacchetto(Strumenti.Abilitazione.E_BUNDLE.PDC_SMART)
            Exit Sub
        End If

        ' Generic path: the module is mapped to the package entry that governs it, and the check
        ' on that entry decides whether to launch.
        Dim modabilitazione As Strumenti.Abilitazione.E_MODULI_DALNOTIX = Strumenti.Moduli.GetModuloPacchetto(m)

        If Strumenti.AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(modabilitazione, True) Then

            ' AvviatoModulo follows a launch call on every path of this handler, so the host is
            ' told only about modules that were started.
            Strumenti.Moduli.ModuloAvvia(m, "", False)

            RaiseEvent AvviatoModulo()

        End If

    End Sub


    ''' <summary>
    ''' Builds the module menu on first use and opens it beside the button.
    ''' </summary>
    Private Sub btnNuovo_Click(sender As Object, e As EventArgs) Handles btnNuovo.Click

        If PopupModuli Is Nothing Then Init_Moduli()

        PopupModuli.Show(btnNuovo.PointToScreen(New Point(btnNuovo.Right, 0)))

    End Sub

#End Region


#Region "ARCHIVIO"

    ''' <summary>
    ''' Created by Init_Archivio on the first click of btnArchivio and reused afterwards.
    ''' </summary>
    Private PopupArchivio As RensaTra.Classi.Popup
    Private PanelArchivio As Panel

    ''' <summary>
    ''' Builds the archive menu from a list of numeric kinds, 200 pixels wide, summing heights in
    ''' PanelArchivio.Tag as the module menu does. A separator goes before kinds 0, 13, 103, 104 and
    ''' 999, so the list appears as six groups: 15, 14 | 0, 10, 9 | 104, 100, 101, 102 | 13 | 103 |
    ''' 999.
    ''' </summary>
    Private Sub Init_Archivio()

        PanelArchivio = New Panel
        PanelArchivio.BackColor = Strumenti.CostantiColori.NERO_CHIARO
        PanelArchivio.Tag = 0

        ' The array order is the on-screen order, and each value also becomes the button's Tag,
        ' which btnSubArchivio_Click dispatches on.
        Dim tipi As Integer() = {15, 14, 0, 10, 9, 104, 100, 101, 102, 13, 103, 999}

        For Each i As Integer In tipi
            Select Case i

                Case 0, 13, 103, 104, 999

                    Add_Line(PanelArchivio)

            End Select

            Dim btnSub As New Button
            Init_Button_Archivio(btnSub, i)
            PanelArchivio.Controls.Add(btnSub)
            btnSub.Dock = DockStyle.Top
            btnSub.BringToFront()

            PanelArchivio.Tag += btnSub.Height
        Next

        PanelArchivio.Size = New Size(200, PanelArchivio.Tag)

        PopupArchivio = New RensaTra.Classi.Popup(PanelArchivio, True, True)



    End Sub


    ''' <summary>
    ''' Stores the kind in Tag and picks the label for it; Init_SubButton then applies the pop-up
    ''' styling.
    ''' </summary>
    Private Sub Init_Button_Archivio(ByRef btn As Button, tipo As Integer)

        On Error Resume Next

        btn.Tag = tipo

        Select Case tipo

            Case 15
                btn.Text = Archivi.My.Resources.anagrafica2
                btn.Image = Archivi.My.Resources.anagrafica_16


            Case 14
                btn.Text = Archivi.My.Resources.comuni_
                btn.Image = Archivi.My.Resources.comune_16

            Case 0 'strutture
                btn.Text = Archivi.My.Resources.Strutture
                btn.Image = Archivi.My.Resources.parete_16

            Case 10
                btn.Text = "Materiali"
                btn.Image = Archivi.My.Resources.materiali_16

            Case 9
                btn.Text = Archivi.My.Resources.Generatore
                btn.Image = Archivi.My.Resources.generatore_16

            Case 13
                btn.Text = Archivi.My.Resources.Limiti
                btn.Image = Archivi.My.Resources.limiti_16

            Case 100
                btn.Text = Archivi.My.Resources.Pannelli
                btn.Image = Archivi.My.Resources.pannelli_16

            Case 101
                btn.Text = Archivi.My.Resources.Impianti
                btn.Image = Archivi.My.Resources.impianto_16

            Case 102
                btn.Text = "Combustibili"
                btn.Image = Archivi.My.Resources.combustibili_16

            Case 103
                btn.Text = "Testi"
                btn.Image = Archivi.My.Resources.testo_piccolo

            Case 104
                btn.Text = "Accumuli"
                btn.Image = Archivi.My.Resources.accumulo_16


            Case 999
                btn.Text = "Cloud di TERMOLOG"

        End Select

        Init_SubButton(btn, Nothing)

        AddHandler btn.Click, AddressOf btnSubArchivio_Click


    End Sub

    ''' <summary>
    ''' Kinds 100 to 104 and 999 open their dedicated windows. Every other kind goes to
    ''' Archivio_View as a frmView.ETIPOSTRUTTURA, with nuovo and EsciSubitoDopo both False, so only
    ''' a held Ctrl key opens a new entry directly.
    ''' </summary>
    Private Sub btnSubArchivio_Click(sender As Object, e As EventArgs)

        On Error Resume Next

        ' Closed first so the pop-up does not stay above the modal window opened next.
        PopupArchivio.Close()

        Dim tipo As Integer = sender.tag

        Select Case tipo

            Case 100
                ArchivioSolare_View()

            Case 101
                ArchivioImpianti_View()

            Case 102
                ArchivioCombustibili_View()

            Case 103
                ArchivioTesti_View()

            Case 104
                ArchivioAccumuli_View()

            Case 999
                Archivio_Cloud()

            Case Else
                Archivio_View(False, tipo, False, False, False, False)

        End Select

    End Sub

    ''' <summary>
    ''' Builds the archive menu on first use and opens it beside the button.
    ''' </summary>
    Private Sub btnArchivio_Click(sender As Object, e As EventArgs) Handles btnArchivio.Click

        If PopupArchivio Is Nothing Then Init_Archivio()

        PopupArchivio.Show(btnArchivio.PointToScreen(New Point(btnArchivio.Right, 0)))

    End Sub


    ''' <summary>
    ''' The Using block disposes the cloud dialog once it closes.
    ''' </summary>
    Private Sub Archivio_Cloud()
        On Error Resume Next

        Using cloud As New frmCloud
            cloud.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' Opens the archive window for one kind as a modal dialog and disposes it after closing. A new
    ''' entry starts directly when nuovo is True or Ctrl alone is held, because the comparison binds
    ''' tighter than Or. EsciSubitoDopo asks the window to close after that entry, and Abaco, Suisse
    ''' and FEM are passed on only for kind 5.
    ''' </summary>
    Private Sub Archivio_View(nuovo As Boolean, cosa As frmView.ETIPOSTRUTTURA, EsciSubitoDopo As Boolean, Optional Abaco As Boolean = False, Optional Suisse As Boolean = False, Optional FEM As Boolean = False)


        On Error Resume Next

        ' A project on a temporary folder is created on every call and handed to the windows that
        ' take one.
        Dim temp As String = Strumenti.Programma.Folder_Temp2()

        Dim prog As New Archivi.clProgetto(temp, True)

        Select Case cosa

            ' Kinds 15 and 14 use helper routines instead of a view window: Ctrl or nuovo opens
            ' creation of a new record, otherwise the search and edit list opens.
            Case 15

                If Control.ModifierKeys = Keys.Control Or nuovo Then
                    Archivi.Anagrafiche.helperPersone.NuovaAnagrafica()
                Else
                    Archivi.Anagrafiche.helperPersone.MostraRicercaEModificaAnagrafica(True)
                End If

            Case 14

                If Control.ModifierKeys = Keys.Control Or nuovo Then
                    HelperComune.Mostra_NuovoComune(Me)
                Else
                    HelperComune.Mostra_ArchivioComuni(Me)
                End If

            Case 13

                Dim vw As New frmLimitiPersonalizzati(prog)

                vw.NuovaSubito = Control.ModifierKeys = Keys.Control Or nuovo
                vw.EsciDopoNuova = EsciSubitoDopo
                vw.Owner = Me.ParentForm()
                vw.ShowDialog(Me)

                vw.Dispose()

            ' Kinds 10 and 11 pass an empty last argument to frmView, while kind 5 and the generic
            ' case pass the temporary folder.
            Case 10, 11

                Dim vw As New frmView(Strumenti.Programma.Nome_db(), Nothing, prog, cosa, Me.ParentForm, "")

                vw.Owner = Me.ParentForm()
                vw.NuovaSubito = Control.ModifierKeys = Keys.Control Or nuovo
                vw.EsciDopoNuova = EsciSubitoDopo
                vw.nomeDB = Strumenti.Programma.Nome_db()

                vw.ShowDialog(Me)
                vw.Dispose()

            Case 9

                Dim g As New ArchiviUI.frmGeneratoriNew
                g.Owner = Me.ParentForm()
                g.NuovaSubito = Control.ModifierKeys = Keys.Control Or nuovo
                g.EsciDopoNuova = EsciSubitoDopo
                g.ShowDialog(Me)
                g.Dispose()


            Case 5

                Dim vw As New frmView(Strumenti.Programma.Nome_db(), Nothing, prog, cosa, Me.ParentForm, temp)
                vw.Owner = Me.ParentForm()
                vw.Abaco = Abaco
                vw.Suisse = Suisse
                vw.FEM = FEM
                vw.NuovaSubito = Control.ModifierKeys = Keys.Control Or nuovo
                vw.EsciDopoNuova = EsciSubitoDopo
                vw.nomeDB = Strumenti.Programma.Nome_db()

                vw.ShowDialog(Me)
                vw.Dispose()

            Case Else

                Dim vw As New frmView(Strumenti.Programma.Nome_db(), Nothing, prog, cosa, Me.ParentForm, temp)

                vw.Owner = Me.ParentForm()
                vw.NuovaSubito = Control.ModifierKeys = Keys.Control Or nuovo
                vw.EsciDopoNuova = EsciSubitoDopo
                vw.nomeDB = Strumenti.Programma.Nome_db()

                vw.ShowDialog(Me)
                vw.Dispose()

        End Select

    End Sub


    ''' <summary>
    ''' Only the Ctrl key sets NuovaSubito here, since this entry takes no nuovo argument.
    ''' </summary>
    Private Sub ArchivioSolare_View()

        On Error Resume Next

        Dim vw As New TERMOLOG.Solare.frmView(TERMOLOG.Solare.ctrAlberoPannelli.ETIPOSTRUTTURA.PANNELLOSOLARE, Strumenti.Programma.Folder_Temp2(), False)

        vw.NuovaSubito = Control.ModifierKeys = Keys.Control

        vw.ShowDialog(Me)

        vw.Dispose()

    End Sub

    Private Sub ArchivioImpianti_View()
        On Error Resume Next

        Dim vw As New TERMOLOG.Impianti.frmView(Termolog.Impianti.frmView.E_VIEW.GENERATORI)
        vw.ShowDialog(Me)
        vw.Dispose()
    End Sub

    Private Sub ArchivioCombustibili_View()

        On Error Resume Next

        ' The fuel list is opened with Nothing for the project, unlike Archivio_View.
        Dim vw As New frmView(Strumenti.Programma.Nome_db(), Nothing, Nothing, frmView.ETIPOSTRUTTURA.COMBUSTIBILI, Me.ParentForm, "")

        vw.Owner = Me.ParentForm()
        vw.nomeDB = Strumenti.Programma.Nome_db()
        vw.ShowDialog(Me)

        vw.Dispose()


    End Sub

    Private Sub ArchivioTesti_View()

        On Error Resume Next

        Dim vw As New Archivi.frmArchivioTestiNew(True, "")
        vw.Owner = Me.ParentForm()
        vw.ShowDialog(Me)
        vw.Dispose()

    End Sub


    Private Sub ArchivioAccumuli_View()

        On Error Resume Next

        Dim vw As New Archivi.frmArchivioAccumuli()
        vw.Owner = Me.ParentForm()
        vw.ShowDialog(Me)
        vw.Dispose()

    End Sub

#End Region

#Region "AIUTO"

    ''' <summary>
    ''' Created by Init_Aiuto on the first click of btnAiuto and reused afterwards.
    ''' </summary>
    Private PopupAiuto As RensaTra.Classi.Popup
    Private PanelAiuto As Panel

    ''' <summary>
    ''' Builds the help menu, 500 pixels wide, with eight buttons identified by Name. Only the
    ''' components-installer entry passes beginGroup True, so the single separator is drawn just
    ''' above it.
    ''' </summary>
    Private Sub Init_Aiuto()

        PanelAiuto = New Panel
        PanelAiuto.BackColor = Strumenti.CostantiColori.NERO_CHIARO
        PanelAiuto.Tag = 0

        AggiungiAiuto(btnHelpOpzioni, "Opzioni di TERMOLOG", "Visualizza le opzioni di TERMOLOG")
        AggiungiAiuto(btnHelpCorsi, My.Resources.String16, My.Resources.String17)
        AggiungiAiuto(btnHelpManuale, My.Resources.String18, My.Resources.String19)
        ' The label is the version text, which AggiungiAiuto strips of HTML tags before display.
        AggiungiAiuto(btnHelpUpdate, Strumenti.Programma.LabelVersioneText(), My.Resources.Controlla)
        AggiungiAiuto(btnHelpPacchetto, My.Resources.String20, My.Resources.String21)
        AggiungiAiuto(btnHelpInfo, My.Resources.String22 & " TERMOLOG", My.Resources.Mostra_delle_informazioni_rapi)
        AggiungiAiuto(btnHelpInstallaVcRedist, "Installa componenti aggiuntivi", "Installa dei componenti aggiuntivi di Windows", True)
        AggiungiAiuto(btnHelpOnBoarding, "Ripristina archivio alle impostazioni iniziali", "Ripristina archivio alle impostazioni iniziali", False)

        PanelAiuto.Size = New Size(500, PanelAiuto.Tag)

        PopupAiuto = New RensaTra.Classi.Popup(PanelAiuto, True, True)

    End Sub

    ''' <summary>
    ''' Adds one help button whose Name is the key that btnSubAiuto_Click matches. Its text has HTML
    ''' tags removed, and the tooltip heading reuses the cleaned text. With beginGroup True, a
    ''' separator goes above the button.
    ''' </summary>
    Private Sub AggiungiAiuto(nome As String, txt As String, Optional tip As String = "", Optional beginGroup As Boolean = False)

        On Error Resume Next

        If beginGroup Then Add_Line(PanelAiuto)

        Dim btnAiuto As New Button
        btnAiuto.Name = nome
        btnAiuto.Text = Strumenti.ControlliStringhe.HTML_RimuoviTag(txt)
        Init_SubButton(btnAiuto, Nothing)

        If Not String.IsNullOrEmpty(tip) Then
            Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip, btnAiuto, btnAiuto.Text, tip, Nothing)
        End If


        PanelAiuto.Controls.Add(btnAiuto)
        btnAiuto.Dock = DockStyle.Top
        btnAiuto.BringToFront()

        AddHandler btnAiuto.Click, AddressOf btnSubAiuto_Click

        ' Same running-height bookkeeping as the other menus; PanelAiuto.Tag was set to 0 by
        ' Init_Aiuto.
        PanelAiuto.Tag += btnAiuto.Height
    End Sub


    ''' <summary>
    ''' Nome pulsante OPZIONI
    ''' </summary>
    Private Const btnHelpOpzioni As String = "btnHelpOpzioni"

    ''' <summary>
    ''' Nome pulsante FORUM
    ''' </summary>
    Private Const btnHelpForum As String = "btnHelpForum"

    ''' <summary>
    ''' Nome pulsante CORSI (Guida passo passo)
    ''' </summary>
    Private Const btnHelpCorsi As String = "btnHelpCorsi"

    ''' <summary>
    ''' Nome pulsante MANUALE
    ''' </summary>
    Private Const btnHelpManuale As String = "btnHelpManuale"

    ''' <summary>
    ''' Nome pulsante AGGIORNAMENTO
    ''' </summary>
    Private Const btnHelpUpdate As String = "btnHelpUpdate"
    ''' <summary>
    ''' Name key for the update-package entry; btnSubAiuto_Click raises AvviaUpdate(True) for it.
    ''' </summary>
    Private Const btnHelpPacchetto As String = "btnHelpPacchetto"

    ''' <summary>
    ''' Nome pulsante INFORMAZIONI
    ''' </summary>
    Private Const btnHelpInfo As String = "btnHelpInfo"


    ''' <summary>
    ''' Nome pulsante AFFIANCAMENTO
    ''' </summary>
    Private Const btnHelpAffiancamento As String = "btnHelpAffiancamento"

    ''' <summary>
    ''' Nome pulsante INSTALLA COMPONENTI AGGIUNTIVI
    ''' </summary>
    Private Const btnHelpInstallaVcRedist As String = "btnHelpInstallaVcRedist"

    ''' <summary>
    ''' Nome pulsante ONBOARDING
    ''' </summary>
    Private Const btnHelpOnBoarding As String = "btnHelpOnBoarding"

    ''' <summary>
    ''' Dispatches on the clicked button's Name, which matches one of the constants above. A Name
    ''' not listed falls through, so the click only closes the pop-up.
    ''' </summary>
    Private Sub btnSubAiuto_Click(sender As Object, e As EventArgs)

        On Error Resume Next

        PopupAiuto.Close()

        Dim qualepulsante As String = sender.name

        Select Case qualepulsante

            Case btnHelpOpzioni
                RaiseEvent ApriOpzioni()

            Case btnHelpCorsi

                Strumenti.Programma.LanciaEventi()

            Case btnHelpManuale

                Strumenti.Supporto.HelpFast("Manuale_TERMOLOG.pdf")

            Case btnHelpUpdate
                ' False asks the host for the normal update, while the package entry below passes
                ' True.
                RaiseEvent AvviaUpdate(False)

            Case btnHelpPacchetto
                RaiseEvent AvviaUpdate(True)

            Case btnHelpInfo
                Strumenti.Programma.Home_LanciaInfoProgramma(False)

            Case btnHelpInstallaVcRedist
                Strumenti.Supporto.InstallaVCRedist()

            Case btnHelpOnBoarding
                Strumenti.Programma.Termolog_AvviaOnBoarding()

        End Select

    End Sub

    ''' <summary>
    ''' Builds the help menu on first use and opens it beside the button.
    ''' </summary>
    Private Sub btnAiuto_Click(sender As Object, e As EventArgs) Handles btnAiuto.Click

        If PopupAiuto Is Nothing Then Init_Aiuto()

        PopupAiuto.Show(btnAiuto.PointToScreen(New Point(btnAiuto.Right, 0)))

    End Sub

#End Region

#Region "TICKET"

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below attach DoWork, RunWorkerCompleted and Tick.
    ''' </summary>
    WithEvents BackgroundWorkerTicket As BackgroundWorker
    WithEvents TimerTicket As Timer
    Const TempoRiletturaTicket As Integer = 15


    ''' <summary>
    ''' Built by Init_Ticket when the control is constructed, unlike the other menus, which wait for
    ''' their first click.
    ''' </summary>
    Private PopupTicket As RensaTra.Classi.Popup
    Private PanelTicket As Panel

    ''' <summary>
    ''' Sets the waiting-answer count in the ticket button's Tag to 0, creates the timer and starts
    ''' the first poll at once. It then builds the ticket menu: the ticket entry, a tutor block
    ''' between two separators, and the FAQ and video-channel entries, 250 pixels wide.
    ''' </summary>
    Private Sub Init_Ticket()
        On Error Resume Next

        btnTicketRapido.Tag = 0

        TimerTicket = New Timer
        ' 900000 ms is 15 × 60 × 1000, so fifteen minutes pass between the end of one poll and the
        ' start of the next.
        TimerTicket.Interval = 900000 'ms = 15 min
        BackgroundWorkerTicket = New BackgroundWorker()
        ' The timer is not started here; RunWorkerCompleted starts it, so two polls never run at
        ' once.
        BackgroundWorkerTicket.RunWorkerAsync()

        PanelTicket = New Panel
        PanelTicket.BackColor = Strumenti.CostantiColori.NERO_CHIARO
        PanelTicket.Tag = 0

        AggiungiTicket(btnHelpTicket, "Apri TICKET", Archivi.My.Resources.String52)

        Add_Line(PanelTicket)

        AggiungiMyTutor()

        Add_Line(PanelTicket)

        AggiungiTicket(btnHelpFaq, "FAQ", My.Resources.String11)
        AggiungiTicket(btnHelpYoutube, "Canale YouTube", My.Resources.String13)

        PanelTicket.Size = New Size(250, PanelTicket.Tag)

        PopupTicket = New RensaTra.Classi.Popup(PanelTicket, True, True)

    End Sub


    ''' <summary>
    ''' Aggiunge un pulsante
    ''' </summary>
    ''' <param name="nome">nome del pulsante</param>
    ''' <param name="txt">Testo del pulsante</param>
    ''' <param name="tip">Testo nel tooltip. Se omesso non viene creato il tooltip</param>
    ''' <remarks></remarks>
    Private Function AggiungiTicket(nome As String, txt As String, Optional tip As String = "") As Button

        On Error Resume Next

        Dim btnAiuto As New Button
        btnAiuto.Name = nome
        btnAiuto.Text = txt
        Init_SubButton(btnAiuto, Nothing)

        If Not String.IsNullOrEmpty(tip) Then
            Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip, btnAiuto, btnAiuto.Text, tip, Nothing)
        End If

        ' Docked and brought to the front like the other menu entries, so buttons appear in the
        ' order they are added.
        PanelTicket.Controls.Add(btnAiuto)
        btnAiuto.Dock = DockStyle.Top
        btnAiuto.BringToFront()


        AddHandler btnAiuto.Click, AddressOf btnSubTicket_Click

        PanelTicket.Tag += btnAiuto.Height

        ' Returned so AggiungiMyTutor can recolour the tutor buttons.
        Return btnAiuto

    End Function

    ''' <summary>
    ''' Adds a two-label heading and two offer buttons on a black background. The labels get fixed
    ''' heights of 50 and 30, added to PanelTicket.Tag by hand because Add_Testo does not count
    ''' them; AggiungiTicket counts the buttons itself.
    ''' </summary>
    Private Sub AggiungiMyTutor()
        On Error Resume Next

        Dim c As Color = Color.Black

        Dim t As Label = Add_Testo(PanelTicket, "Vuoi un tecnico esperto" & vbNewLine & "che ti segua passo passo?")
        t.BackColor = c
        ' AutoSize is turned off before the height is set; otherwise the label would size itself
        ' to its text and the fixed height would not hold.
        t.AutoSize = False
        t.Height = 50
        PanelTicket.Tag += t.Height

        t = Add_Testo(PanelTicket, "Scegli My Tutor")
        t.BackColor = c
        t.Font = Strumenti.clFont.FontSemiBold(14, False)
        t.AutoSize = False
        t.Height = 30
        PanelTicket.Tag += t.Height


        With AggiungiTicket(btnHelpTutor1, "Acquista 1 ora a € 140")
            .BackColor = c
        End With

        With AggiungiTicket(btnHelpTutor3, "Acquista 3 ore a € 349")
            .BackColor = c
        End With

    End Sub


    ''' <summary>
    ''' Nome pulsante TICKET
    ''' </summary>
    Private Const btnHelpTicket As String = "btnHelpTicket"

    ''' <summary>
    ''' Name keys of the one-hour and three-hour offers; btnSubTicket_Click passes True and False to
    ''' OffertaMyTutor for them.
    ''' </summary>
    Private Const btnHelpTutor1 As String = "btnHelpTutor1"
    Private Const btnHelpTutor3 As String = "btnHelpTutor3"


    ''' <summary>
    ''' Nome pulsante FAQ
    ''' </summary>
    Private Const btnHelpFaq As String = "btnHelpFaq"

    ''' <summary>
    ''' Nome pulsante YOUTUBE
    ''' </summary>
    Private Const btnHelpYoutube As String = "btnHelpYoutube"

    ''' <summary>
    ''' Same Name-based dispatch as the help menu; the pop-up is closed before the chosen action
    ''' runs.
    ''' </summary>
    Private Sub btnSubTicket_Click(sender As Object, e As EventArgs)

        On Error Resume Next

        PopupTicket.Close()

        Dim qualepulsante As String = sender.name

        Select Case qualepulsante

            Case btnHelpTicket
                TicketRapidi()

            Case btnHelpTutor1
                OffertaMyTutor(True)

            Case btnHelpTutor3
                OffertaMyTutor(False)

            Case btnHelpFaq
                Strumenti.Programma.LanciaFAQ()

            Case btnHelpYoutube
                Strumenti.Programma.LanciaYoutube()

        End Select

    End Sub

    ''' <summary>
    ''' Three guards run in order, each showing a message and stopping: trial version, no internet
    ''' connection, customer code read as zero. Only when all three pass is the polling timer
    ''' stopped and the quick-ticket flow opened.
    ''' </summary>
    Private Sub TicketRapidi()

        On Error Resume Next

        If Strumenti.Programma.IsProva Then
            MsgBox("Funzione non disponibile nella prova", vbInformation + vbOKOnly, My.Resources.Attenzione)
            Exit Sub
        End If

        Dim error1 As Boolean = False
        Dim comp As String = ""

        'SEGNALO O AVVISAVO DI ENTRARE ONLINE???
        If Not Strumenti.Programma.ConnessoInternet(error1, comp) Then
            MsgBox(Archivi.My.Resources.E_necessaria_una_connessione_a, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        If Strumenti.Abilitazione.CodiceClienteStrong = 0 Then
            MsgBox("Non riesco a leggere il tuo codice cliente. Chiudi TERMOLOG e riavvialo", MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        ' Stopping the timer prevents further ticks; a poll already running will still restart it
        ' when it completes.
        TimerTicket.Stop()

        Strumenti.Supporto.TicketRapidi()

    End Sub


    ''' <summary>
    ''' Same three guards as TicketRapidi. oraSingola True requests the one-hour offer and False the
    ''' three-hour one, with a fixed origin label passed along.
    ''' </summary>
    Private Sub OffertaMyTutor(oraSingola As Boolean)

        On Error Resume Next

        If Strumenti.Programma.IsProva Then
            MsgBox("Il Servizio di Affiancamento tecnico non è disponibile nella versione in prova di TERMOLOG", MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        Dim error1 As Boolean = False
        Dim comp As String = ""
        'SEGNALO O AVVISAVO DI ENTRARE ONLINE???
        If Not Strumenti.Programma.ConnessoInternet(error1, comp) Then
            MsgBox(Archivi.My.Resources.E_necessaria_una_connessione_a, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        If Strumenti.Abilitazione.CodiceClienteStrong = 0 Then
            MsgBox("Non riesco a leggere il tuo codice cliente. Chiudi TERMOLOG e riavvialo", MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        Strumenti.Supporto.OffertaMyTutor(oraSingola, "MAIN TERMOLOG")

    End Sub

    ''' <summary>
    ''' Runs on a worker thread, and only when online and not in the trial. It reads the cloud login
    ''' settings, optionally routes the web service through a proxy, and stores the service's count
    ''' of waiting ticket answers in the ticket button's Tag for the Paint handler. An error leaves
    ''' Tag unchanged.
    ''' </summary>
    Private Sub BackgroundWorkerTicket_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerTicket.DoWork

        On Error Resume Next

        Dim error1 As Boolean = False
        Dim comp As String = ""

        'SEGNALO O AVVISAVO DI ENTRARE ONLINE???
        If Strumenti.Programma.ConnessoInternet(error1, comp) AndAlso Not Strumenti.Programma.IsProva() Then

            Dim ws As New Strumenti.it.logical.www4.Service1

            Dim servername As String = ""
            Dim porta As String = ""
            Dim utente As String = ""
            Dim pwd As String = ""
            ' comp was filled by the connection check and is cleared before the login settings are
            ' loaded into it.
            comp = ""
            Dim UrlSoap As String = ""
            Dim modo As Boolean

            Strumenti.Abilitazione.Cloud_CaricaInfoLogin(comp, UrlSoap, modo, servername, porta, utente, pwd, "")

            ' modo True means a proxy is configured, and the service is then routed through it.
            If modo Then

                Dim proxyPers As New System.Net.WebProxy(servername)
                ' The port replaces the one in the proxy address only when porta is numeric and
                ' the address was parsed. For example, an address on port 80 with porta "8080"
                ' becomes the same host on port 8080.
                If IsNumeric(porta) AndAlso proxyPers.Address IsNot Nothing Then
                    Dim ub As New UriBuilder(proxyPers.Address)
                    ub.Port = CInt(porta)
                    proxyPers.Address = ub.Uri
                End If

                ' Without a user name, the process's default credentials are sent to the proxy.
                If String.IsNullOrEmpty(utente) Then
                    proxyPers.UseDefaultCredentials = True
                Else
                    proxyPers.Credentials = New System.Net.NetworkCredential(utente, pwd)
                End If

                ws.Proxy = proxyPers

            End If

            ' The service's answer is stored as it comes; the Paint handler uses it only if it is
            ' numeric.
            btnTicketRapido.Tag = ws.getTicketAnswerWaitingPerPacchetto(Strumenti.Abilitazione.CodiceClienteStrong, "TERMOLOG")

        End If

    End Sub

    ''' <summary>
    ''' Starting the timer only here makes the cycle run as poll, fifteen-minute wait, poll again,
    ''' with at most one poll in flight.
    ''' </summary>
    Private Sub BackgroundWorkerTicket_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BackgroundWorkerTicket.RunWorkerCompleted

        On Error Resume Next

        TimerTicket.Start()

    End Sub

    ''' <summary>
    ''' The timer is stopped before the worker starts, so it cannot tick again while the poll runs.
    ''' </summary>
    Private Sub TimerTicket_Tick(sender As Object, e As EventArgs) Handles TimerTicket.Tick

        On Error Resume Next

        TimerTicket.Stop()
        BackgroundWorkerTicket.RunWorkerAsync()

    End Sub

    Private Sub btnTicketRapido_Click(sender As Object, e As EventArgs) Handles btnTicketRapido.Click

        'NE SCEGLI UNO SERVIZIO OPPURE RICHIEDI UN TICKET

        If PopupTicket Is Nothing Then Init_Aiuto()

        ' Shows the ticket menu beside the ticket button.
        PopupTicket.Show(btnTicketRapido.PointToScreen(New Point(btnTicketRapido.Right, 0)))

    End Sub

    ''' <summary>
    ''' Draws a red badge with the waiting-answer count over the ticket button. A non-numeric Tag,
    ''' or a count of zero or less, draws nothing. Counts above 9 show as 9, so 12 waiting answers
    ''' display as 9 and one digit always fits the 14-pixel circle.
    ''' </summary>
    Private Sub btnTicketRapido_Paint(sender As Object, e As PaintEventArgs) Handles btnTicketRapido.Paint

        On Error Resume Next

        If Not IsNumeric(btnTicketRapido.Tag) Then Exit Sub

        Dim numero As Integer = btnTicketRapido.Tag

        If numero > 0 Then

            If numero > 9 Then numero = 9

            ' The circle starts 22 pixels left of the button's Right value and 4 pixels down; the
            ' digit is drawn 2 pixels further right and 1 pixel higher so it sits inside the
            ' circle.
            Dim r As New RectangleF(btnTicketRapido.Right - 22, 4, 14, 14)
            e.Graphics.FillEllipse(Brushes.Red, r)
            e.Graphics.DrawString(numero, btnTicketRapido.Font, Brushes.White, btnTicketRapido.Right - 20, 3)

        End If

    End Sub

#End Region

    Private Sub btnApri_Click(sender As Object, e As EventArgs) Handles btnApri.Click

        ' The empty name leaves the choice of file to the host handling ApriFile.
        RaiseEvent ApriFile(String.Empty)

    End Sub

    Private Sub btnLicenza_Click(sender As Object, e As EventArgs) Handles btnLicenza.Click

        RaiseEvent ApriLicenza()

    End Sub

    Private Sub btnVideocorso_Click(sender As Object, e As EventArgs) Handles btnVideocorso.Click

        Strumenti.Supporto.AvviaVideoCorso()

    End Sub

    Private Sub btnCTI_Click(sender As Object, e As EventArgs) Handles btnCTI.Click

        Strumenti.Programma.LanciaCertificatoCTI()

    End Sub

    Private Sub btnNovità_Click(sender As Object, e As EventArgs) Handles btnNovità.Click

        Strumenti.Autoupdate.MostraNovita()

    End Sub

    ''' <summary>
    ''' Draws the label in white at (2, 1) with the button's bold font, plus a white underline 5
    ''' pixels above the bottom edge spanning almost the full width.
    ''' </summary>
    Private Sub btnNovità_Paint(sender As Object, e As PaintEventArgs) Handles btnNovità.Paint

        e.Graphics.DrawString("Novità", btnNovità.Font, Brushes.White, New PointF(2, 1))
        e.Graphics.DrawLine(Pens.White, 3, btnNovità.Height - 5, btnNovità.Width - 4, btnNovità.Height - 5)

    End Sub

End Class
