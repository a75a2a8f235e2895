' Builds and runs one wizard step where the user picks building elements to improve, and offers
' four extra action buttons. Init fills a panel with five picture checkboxes (wall, floor, roof,
' ceiling, windows) and records them in ListaInterventi. It then adds the action buttons, whose
' shared click handler raises SuperBonus, Importa or Modello to the host, or opens the bonus
' poster. New_Load, the default indexer and Registra all read ListaInterventi, so Init must have
' run first for them to see the checkboxes.
Imports DevComponents.DotNetBar
Imports RensaTra
Imports RensaTra.Wizard
Imports TERMOLOG.Strumenti

Namespace BonusFiscali
Friend Class ctrInterventi
    Implements IWizardable

#Region "PROPRIETA"

    ''' <summary>
    ''' The first five values become toggleable checkboxes and the last four become action buttons;
    ''' Init walks the values in declared order, so this order is the order of the panel items.
    ''' </summary>
    Enum TipoIntervento
        Parete
        Pavimento
        Copertura
        Soffitto
        Finestra
        Superbonus
        Importa
        Nuovo
        Tabella
    End Enum

#End Region

#Region "Funzioni e metodi grafici"

    ''' <summary>
    ''' Built only by Init, one entry per structural kind (five in all); the action kinds never have
    ''' an entry.
    ''' </summary>
    Private ListaInterventi As Dictionary(Of TipoIntervento, CheckBoxItem)
    ''' <summary>
    ''' For the five structural kinds, Checked yields the "_ok" picture and Unchecked the plain one;
    ''' Finestra maps to the "serramenti" images. The four action kinds ignore the state and always
    ''' return their single picture.
    ''' </summary>
    Public Shared Function ImmagineIntervento(ByVal i As TipoIntervento, ByVal state As System.Windows.Forms.CheckState) As Image

        Select Case i
            Case TipoIntervento.Parete
                Select Case state
                    Case Windows.Forms.CheckState.Checked
                        Return My.Resources.bonx_parete_ok
                    Case Windows.Forms.CheckState.Unchecked
                        Return My.Resources.bonx_parete
                End Select

            Case TipoIntervento.Pavimento
                Select Case state
                    Case Windows.Forms.CheckState.Checked
                        Return My.Resources.bonx_pavimento_ok
                    Case Windows.Forms.CheckState.Unchecked
                        Return My.Resources.bonx_pavimento
                End Select

            Case TipoIntervento.Copertura
                Select Case state
                    Case Windows.Forms.CheckState.Checked
                        Return My.Resources.bonx_copertura_ok
                    Case Windows.Forms.CheckState.Unchecked
                        Return My.Resources.bonx_copertura
                End Select

            Case TipoIntervento.Soffitto
                Select Case state
                    Case Windows.Forms.CheckState.Checked
                        Return My.Resources.bonx_soffitto_ok
                    Case Windows.Forms.CheckState.Unchecked
                        Return My.Resources.bonx_soffitto
                End Select

            Case TipoIntervento.Finestra
                Select Case state
                    Case Windows.Forms.CheckState.Checked
                        Return My.Resources.bonx_serramenti_ok
                    Case Windows.Forms.CheckState.Unchecked
                        Return My.Resources.bonx_serramenti
                End Select

            Case TipoIntervento.Superbonus
                Return My.Resources.bonx_SUPERBONUS

            Case TipoIntervento.Importa
                Return My.Resources.bonx_importa

            Case TipoIntervento.Nuovo
                Return My.Resources.bonx_nuovo

            Case TipoIntervento.Tabella
                Return My.Resources.bonx_tabella
        End Select

        ' Reached when a structural kind is asked for with CheckState.Indeterminate, or for a
        ' value outside the enum.
        Return Nothing
    End Function

    ''' <summary>
    ''' Opens the poster in an Archivi.frmWeb window shown non-modally; Onbtn_Click calls this for
    ''' the Tabella button, and any error while opening is skipped by On Error Resume Next.
    ''' </summary>
    Public Shared Sub MostraTabellaDetrazioni()

        On Error Resume Next

        Dim f As New Archivi.frmWeb("https://docs.example/ebook/2021_ENEA_Poster_Bonus_Detrazioni_Fiscali.pdf")
        f.Text = "POSTER dei bonus fiscali"
        f.Show()

    End Sub

    ' Variabile indicizzata per ottenere informazioni sugli interventi
    Default Public ReadOnly Property InterventoSelezionato(ByVal i As TipoIntervento) As Boolean
        Get
            ' Before Init the dictionary is Nothing, so every kind reads as not selected; action
            ' kinds, having no entry, also always give False.
            If ListaInterventi Is Nothing Then Return False
            If ListaInterventi.ContainsKey(i) = True Then
                Return ListaInterventi.Item(i).Checked
            End If
            Return False
        End Get
    End Property

#End Region

#Region "IWIZARDABLE: INIT, DESCRIZIONE, TITOLO, SKIP"
    Public ReadOnly Property Descrizione() As String Implements IWizardable.Descrizione
        Get
            Return "Seleziona le strutture che vuoi migliorare e premi Avanti. " &
                "TERMOLOG esegue per te le verifiche di legge e controlla l'accesso alle detrazioni."
        End Get
    End Property

    Public ReadOnly Property Titolo() As String Implements IWizardable.Titolo
        Get
            Return "INTERVENTI RAPIDI"
        End Get
    End Property
    Public Property Skip As Boolean Implements IWizardable.Skip
    ''' <summary>
    ''' Runs each time the step is loaded and unchecks every checkbox, so the step always opens with
    ''' no intervention selected.
    ''' </summary>
    Public Shadows Sub New_Load() Implements IWizardable.New_Load

        On Error Resume Next

        For Each k In ListaInterventi.Keys
            ListaInterventi.Item(k).CheckState = CheckState.Unchecked
        Next

    End Sub

    ''' <summary>
    ''' A new dictionary is created and the panel items are cleared, so a second call replaces the
    ''' earlier checkboxes rather than adding duplicates.
    ''' </summary>
    Private Sub Init() Implements IWizardable.Init

        On Error Resume Next

        ' Inizializza le varianti degli interventi
        '-------------------------------------------------------------
        Me.ListaInterventi = New Dictionary(Of TipoIntervento, CheckBoxItem)

        PanelInterventi.Style = eDotNetBarStyle.OfficeXP
        PanelInterventi.AutoScroll = True
        PanelInterventi.LayoutOrientation = eOrientation.Vertical
        PanelInterventi.MultiLine = True
        ' Wider spacing (50) on a primary screen over 1400 pixels wide, otherwise 20; the same
        ' value feeds the size calculation below.
        PanelInterventi.ItemSpacing = IIf(Screen.PrimaryScreen.Bounds.Width > 1400, 50, 20)
        PanelInterventi.BackgroundStyle.Border = eStyleBorderType.None
        PanelInterventi.BackgroundStyle.BorderColor = Me.BackColor
        PanelInterventi.Font = New Font("Arial", 10, FontStyle.Regular)

        ' Layout is suspended until the EndUpdate at the end, so these two calls must stay paired.
        PanelInterventi.BeginUpdate()
        PanelInterventi.Items.Clear()

        ' Init dei bottoni: TIPOLOGIE DI INTERVENTO
        '------------------------------------------------------------
        Dim btn_pareti As CheckBoxItem = Nothing

        ' Continue For skips the four action kinds, leaving exactly five checkboxes created here.
        For Each i As TipoIntervento In [Enum].GetValues(GetType(TipoIntervento))
            Select Case i
                Case TipoIntervento.Superbonus, TipoIntervento.Importa, TipoIntervento.Nuovo, TipoIntervento.Tabella
                    Continue For
            End Select

            ' The variable is reused for every checkbox. After the loop it still holds the last
            ' one (Finestra), and all sizes below are taken from that checkbox's unchecked image.
            btn_pareti = New CheckBoxItem
            InitCheckBox(btn_pareti, i)
            PanelInterventi.Items.Add(btn_pareti)

            ' Aggiungilo al dizionario degli interventi disponibili
            Me.ListaInterventi.Add(i, btn_pareti)
        Next

        ' Width is three image widths plus two spacings plus 30, and height is seven thirds of an
        ' image height plus two spacings plus 20. With a 100x100 image and spacing 20, that gives
        ' 300+40+30 = 370 wide and 233.33+40+20 = 293.33, stored as 293, high.
        PanelInterventi.Size = New Size(btn_pareti.CheckBoxImageUnChecked.Width * 3 + PanelInterventi.ItemSpacing * 2 + 30, _
                                        btn_pareti.CheckBoxImageUnChecked.Height * 7 / 3 + PanelInterventi.ItemSpacing * 2 + 20)

        ' Init dei bottoni: valutazione delle agevolazioni fiscali
        '-----------------------------------------------------------------
        Dim ccontainer As ItemContainer = New ItemContainer
        ccontainer.VerticalItemAlignment = eVerticalItemsAlignment.Middle
        ccontainer.HorizontalItemAlignment = eHorizontalItemsAlignment.Center
        ' The container is 6 pixels larger than one image each way, and the Superbonus button
        ' inside is fixed to exactly the image size and centred.
        ccontainer.FixedSize = New Size(btn_pareti.CheckBoxImageUnChecked.Width + 6, btn_pareti.CheckBoxImageUnChecked.Height + 6)
        PanelInterventi.Items.Add(ccontainer)

        Dim btn_secondari As New ButtonItem
        InitButton(btn_secondari, TipoIntervento.Superbonus)
        ccontainer.SubItems.Add(btn_secondari)
        btn_secondari.FixedSize = btn_pareti.CheckBoxImageUnChecked.Size

        ' With a 100x100 image, fix_size_big is 106x33 and fix_size_small is 100x27, from
        ' (100-20)/3 = 26.67. The three remaining action containers and their buttons all reuse
        ' these two sizes.
        Dim fix_size_big As New Size(btn_pareti.CheckBoxImageUnChecked.Width + 6, btn_pareti.CheckBoxImageUnChecked.Height / 3)
        Dim fix_size_small As New Size(btn_pareti.CheckBoxImageUnChecked.Width, (btn_pareti.CheckBoxImageUnChecked.Height - 20) / 3)

        btn_pareti = Nothing

        ' Init dei bottoni: importazione da modello LT
        '-----------------------------------------------------------------
        ccontainer = New ItemContainer
        ccontainer.VerticalItemAlignment = eVerticalItemsAlignment.Top
        ccontainer.HorizontalItemAlignment = eHorizontalItemsAlignment.Center
        ccontainer.FixedSize = fix_size_big
        PanelInterventi.Items.Add(ccontainer)

        Dim btn_importa As New ButtonItem
        InitButton(btn_importa, TipoIntervento.Importa)
        ccontainer.SubItems.Add(btn_importa)
        btn_importa.FixedSize = fix_size_small

        ' Init dei bottoni: avvio nuova versione
        '------------------------------------------------------------
        ccontainer = New ItemContainer
        ccontainer.VerticalItemAlignment = eVerticalItemsAlignment.Top
        ccontainer.HorizontalItemAlignment = eHorizontalItemsAlignment.Center
        ccontainer.FixedSize = fix_size_big
        PanelInterventi.Items.Add(ccontainer)

        Dim btn_nuovo As New ButtonItem
        InitButton(btn_nuovo, TipoIntervento.Nuovo)
        ccontainer.SubItems.Add(btn_nuovo)
        btn_nuovo.FixedSize = fix_size_small

        ' Init dei bottoni: poster dei bonus fiscali
        '-------------------------------------------------------------
        ccontainer = New ItemContainer
        ccontainer.VerticalItemAlignment = eVerticalItemsAlignment.Top
        ccontainer.HorizontalItemAlignment = eHorizontalItemsAlignment.Center
        ccontainer.FixedSize = fix_size_big
        PanelInterventi.Items.Add(ccontainer)

        Dim btn_tabella As New ButtonItem
        InitButton(btn_tabella, TipoIntervento.Tabella)
        ccontainer.SubItems.Add(btn_tabella)
        btn_tabella.FixedSize = fix_size_small

        btn_secondari = Nothing

        PanelInterventi.EndUpdate()

    End Sub

#End Region

    ''' <summary>
    ''' Validation run before the wizard moves on. Only the checkbox values of the dictionary are
    ''' counted, so pressing action buttons never satisfies it; with none checked the user is warned
    ''' and False blocks the step.
    ''' </summary>
    Public Shadows Function Registra() As Boolean Implements IWizardable.Registra

        On Error Resume Next

        ' Verifica che sia stato attivato almeno un intervento
        If Me.ListaInterventi.Values.Where(Function(x) x.CheckState = System.Windows.Forms.CheckState.Checked).Count = 0 Then
            MsgBox(My.Resources.Seleziona_un_tipo_di_intervento, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Return False
        End If

        Return True

    End Function

    Public Shadows Sub Help() Implements IWizardable.Help

        ' The manual path is built from Programma.Folder_Manuale plus a fixed file name.
        Supporto.Supporto_LanciaManuale(IO.Path.Combine(Programma.Folder_Manuale, "Manuale_BONUS_FISCALI.pdf"))

    End Sub

#Region "Eventi Init"

#Region "classe/interfaccia IWIZARDABLE"

    ' Init dei bottoni
    '------------------------
    Private Sub InitButton(ByRef btn As ButtonItem, ByVal i As TipoIntervento)

        On Error Resume Next

        ' Concatenating the enum with & gives its numeric value, so Superbonus becomes "btn_5".
        ' Tag keeps the enum itself, and Onbtn_Click compares it.
        btn.Name = "btn_" & i
        btn.Tag = i
        btn.Cursor = System.Windows.Forms.Cursors.Hand

        btn.ButtonStyle = eButtonStyle.ImageAndText
        btn.Style = eDotNetBarStyle.OfficeXP
        btn.ColorTable = eButtonColor.OrangeWithBackground
        btn.ImagePosition = eImagePosition.Top
        ' Action kinds ignore the state argument, so passing Unchecked here just selects their
        ' only picture.
        btn.Image = ImmagineIntervento(i, Windows.Forms.CheckState.Unchecked)

        Select Case i
            Case TipoIntervento.Superbonus
                btn.Text = String.Empty
                btn.Tooltip = "Valuta l'accesso alle agevolazioni fiscali"
            Case TipoIntervento.Importa
                btn.Text = "Importa da TERMOLOG"
                btn.Tooltip = "Importa i dati di intervento da un APE o progetto"
            Case TipoIntervento.Nuovo
                btn.Text = "Crea un NUOVO FILE"
                btn.Tooltip = "Crea un modello personalizzato di intervento"
            Case TipoIntervento.Tabella
                btn.Text = "Consulta il POSTER<br/>DEI BONUS FISCALI"
                btn.Tooltip = "Consulta il poster riepilogativo delle diverse forme di agevolazione"
        End Select

        ' Every action button shares one handler, which tells them apart only by Tag.
        AddHandler btn.Click, AddressOf Onbtn_Click

    End Sub

    ' Init dei checkbox
    '-----------------------------------------------------------
    Private Sub InitCheckBox(ByRef check As CheckBoxItem, ByVal i As TipoIntervento)

        On Error Resume Next

        ' Named numerically like the buttons, for example "check_0" for Parete. Text is left
        ' empty, so the picture and tooltip alone identify the element.
        check.Name = "check_" & i
        check.Tag = i
        check.Cursor = System.Windows.Forms.Cursors.Hand
        check.CheckBoxPosition = eCheckBoxPosition.Bottom
        check.Text = String.Empty

        Select Case i
            Case TipoIntervento.Parete
                check.Tooltip = "Intervento di sostituzione su una o più pareti"
            Case TipoIntervento.Pavimento
                check.Tooltip = "Intervento di sostituzione del pavimento"
            Case TipoIntervento.Copertura
                check.Tooltip = "Intervento di sostituzione della copertura"
            Case TipoIntervento.Soffitto
                check.Tooltip = "Intervento di sostituzione del soffitto"
            Case TipoIntervento.Finestra
                check.Tooltip = "Intervento di sostituzione dei serramenti"
        End Select

        ' Configurazione del button
        '---------------------------------------------------------------------------------
        check.CheckBoxImageUnChecked = ImmagineIntervento(i, Windows.Forms.CheckState.Unchecked)
        ' The item swaps between these two pictures as it toggles, so the "_ok" image is what
        ' shows a selection.
        check.CheckBoxImageChecked = ImmagineIntervento(i, CheckState.Checked)
        check.CheckState = CheckState.Unchecked

    End Sub

#End Region

#End Region

#Region "Eventi Public"

    ''' <summary>
    ''' Raised only from Onbtn_Click for the host to handle; Modello corresponds to the Nuovo
    ''' button, and Tabella has no event because it is handled here.
    ''' </summary>
    Public Event SuperBonus As EventHandler
    Public Event Importa As EventHandler
    Public Event Modello As EventHandler

#End Region

#Region "Eventi Private"

    Private Sub Onbtn_Click(sender As Object, e As EventArgs)

        On Error Resume Next

        ' sender is typed Object, so Tag is read late-bound and compared with the enum. The four
        ' tests are independent, but each button carries one Tag, so one click triggers at most
        ' one action.
        If sender.tag = TipoIntervento.Superbonus Then RaiseEvent SuperBonus(Me, e)
        If sender.tag = TipoIntervento.Importa Then RaiseEvent Importa(Me, e)
        If sender.tag = TipoIntervento.Nuovo Then RaiseEvent Modello(Me, e)
        If sender.tag = TipoIntervento.Tabella Then MostraTabellaDetrazioni()

    End Sub

#End Region

End Class
End Namespace
