' Builds and runs a tabbed module for a fire-prevention case. The first tab item is a collapse
' checkbox, and after it comes one page per TIPO_PIN value except NonDefinito, so the code treats
' a tab index minus one as the TIPO_PIN value. Init_Controllo creates the pages and SettaControllo
' supplies each page's content control. ReLoad styles the strip once, then shows only the PINs
' that RichiestoPIN requires for the case's Attivita and Categoria. Tab changes save or block
' pending edits on the page being left, and reload the page being entered. The checkbox switches
' between full horizontal tabs and a collapsed view that shows only the current tab.
Imports LOGICAL_Strumenti
Imports DevComponents.DotNetBar.Rendering

Public Class ctrModuli
    Inherits LOGICAL_ControlliBase.Controlli.LogicalTabControl

    ''' <summary>
    ''' Two-line rich-text tab title: a bold heading and a smaller subtitle. For example, heading
    ''' "Prevenzione incendi" with subtitle "Attività 12" gives &lt;b&gt;Prevenzione
    ''' incendi&lt;/b&gt;&lt;br/&gt;&lt;font size='12'&gt;Attività 12&lt;/font&gt;.
    ''' </summary>
    Const format As String = "<b>{0}</b><br/><font size='12'>{1}</font>"

    ''' <summary>
    ''' Set once the tab strip and its items have been styled, so later reloads skip the styling
    ''' pass.
    ''' </summary>
    Private graficaPersonalizzata As Boolean = False

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form
        InitializeComponent()

        ' Width 1500 makes the control scroll horizontally whenever it is narrower than that.
        ' Height 0 sets no vertical minimum.
        Me.AutoScrollMinSize = New System.Drawing.Size(1500, 0)

        Me.RegistraModifiche = False
    End Sub

    Protected Overrides Sub Init_Controllo()
        ' Impostazione della collocazione delle schede/pagine
        Me.TabAlignment = DevComponents.DotNetBar.eTabStripAlignment.Top

        ' Inizializzazione e impostazioni dei componenti aggiuntivi
        ' al tabcontrol
        Call Me.InitPulsanteComprimi()

        ' The collapse checkbox was added just above, so each page created here lands at index PIN
        ' value plus one, the offset that ReLoad, SettaControllo, SetTabText and Stampa rely on.
        For Each PIN As TERMOLOG.Archivi.Antincendio.Pratica.TIPO_PIN In System.[Enum].GetValues(GetType(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_PIN))
            If PIN = TERMOLOG.Archivi.Antincendio.Pratica.TIPO_PIN.NonDefinito Then Continue For

            Dim titolo As String = [String].Empty
            Dim tooltip As String = [String].Empty

            ' The Attivita page takes its subtitle and tooltip from the current case's code and
            ' description. Every other page takes them from DescrizionePIN and the enum's
            ' description text.
            If PIN = TERMOLOG.Archivi.Antincendio.Pratica.TIPO_PIN.Attivita Then
                titolo = String.Format(format, "Prevenzione incendi", "Attività " & clPratica.Archivio.Pratica.Codice)
                tooltip = clPratica.Archivio.Pratica.Descrizione
            Else
                titolo = String.Format(format, TERMOLOG.Archivi.Antincendio.Pratica.DescrizionePIN(PIN, True), LOGICAL_Strumenti.Utility.Enumeratori.Enumeratori.GetEnumDescription(PIN))
                tooltip = TERMOLOG.Archivi.Antincendio.Pratica.DescrizionePIN(PIN, False)
            End If

            Call Me.AddTabPage(titolo, Nothing)
            ' AddTabPage appends, so the last tab is the page just created.
            Me.Tab.Tabs(Me.Tab.Tabs.Count - 1).Tooltip = tooltip
        Next

        ' The base initialisation runs only after all pages exist.
        MyBase.Init_Controllo()
    End Sub

    ''' <summary>
    ''' Personalizza grafiche legate all'uso del tabcontrol
    ''' </summary>
    Private Sub PersonalizzaGrafica()
        ' Any failing styling statement is skipped, and execution continues with the next one.
        On Error Resume Next

        ' Already styled, so only the first page is reselected or refreshed through New_Load_Soft.
        If Me.graficaPersonalizzata Then
            ' Se la grafica è stata già personalizzata,
            ' esci senza ulteriori modifiche
            Call Me.New_Load_Soft()
            Exit Sub
        Else
            ' The control stays hidden while styling. This also stops OnTabChanged from reloading
            ' page content during the pass.
            Me.Visible = False
            Me.SuspendLayout()

            With Me.Tab
                ' Diamo al controllo una forma
                ' più consona all'ambiente Logical
                .Font = New System.Drawing.Font(clGlobal.Font.Swis_Lt_BT, 14)
                .TabFont = .Font
                .SelectedTabFont = New System.Drawing.Font(clGlobal.Font.Swis_Lt_BT, 18)
                .TabStripColor.Background = New SuperTabLinearGradientColorTable(clGlobal.Colori.Programma_SCURISSIMO)
                .TabHorizontalSpacing = 10
                .TabVerticalSpacing = 1
                .ItemPadding = New System.Windows.Forms.Padding(0)
                .FixedTabSize = Size.Empty
                .ControlBox.Visible = True
                .ControlBox.CloseBox.Visible = False
                .ControlBox.MenuBox.AutoHide = False
                .ControlBox.MenuBox.ShowTabsOnly = True
            End With

            ' Impostazione schede...
            For Each itm As DevComponents.DotNetBar.BaseItem In Me.Tab.Tabs
                ' The collapse checkbox is not a SuperTabItem, so it keeps its own look.
                If TypeOf itm IsNot DevComponents.DotNetBar.SuperTabItem Then Continue For

                With DirectCast(itm, DevComponents.DotNetBar.SuperTabItem)
                    .Image = Nothing
                    ' Same fixed size that ShowTabs restores after a collapse.
                    .FixedTabSize = New Size(280, 55)
                    With .TabColor.[Default]
                        .Selected.Background = New SuperTabLinearGradientColorTable(clGlobal.Colori.BIANCO_FUMO)
                        .Selected.InnerBorder = clGlobal.Colori.Programma_SCURISSIMO
                        .Selected.OuterBorder = clGlobal.Colori.Programma_SCURISSIMO
                        .Selected.Text = clGlobal.Colori.Programma_SCURISSIMO

                        .Normal.Background = New SuperTabLinearGradientColorTable(clGlobal.Colori.Programma_SCURISSIMO)
                        .Normal.InnerBorder = clGlobal.Colori.Programma_SCURISSIMO
                        .Normal.OuterBorder = clGlobal.Colori.Programma_SCURISSIMO
                        .Normal.Text = clGlobal.Colori.BIANCO

                        .MouseOver.Background = New SuperTabLinearGradientColorTable(clGlobal.Colori.BIANCO_FUMO)
                        .MouseOver.InnerBorder = clGlobal.Colori.Programma_SCURISSIMO
                        .MouseOver.OuterBorder = clGlobal.Colori.Programma_SCURISSIMO
                        .MouseOver.Text = clGlobal.Colori.Programma_SCURISSIMO

                        .SelectedMouseOver.Background = New SuperTabLinearGradientColorTable(clGlobal.Colori.BIANCO_FUMO)
                        .SelectedMouseOver.InnerBorder = clGlobal.Colori.Programma_SCURISSIMO
                        .SelectedMouseOver.OuterBorder = clGlobal.Colori.Programma_SCURISSIMO
                        .SelectedMouseOver.Text = clGlobal.Colori.Programma_SCURISSIMO

                    End With
                End With
            Next

            Me.ResumeLayout()
            Me.Visible = True

            ' Set only at the end, so a pass that never gets here is repeated on the next ReLoad.
            Me.graficaPersonalizzata = True
        End If
    End Sub

    ''' <summary>
    ''' Brings the user back to the first page, index 1.
    ''' </summary>
    Public Overrides Sub New_Load_Soft()
        Me.Cursor = Cursors.WaitCursor

        ' Assigning a different index raises the tab-change events, and OnTabChanged refreshes the
        ' page. When that page is already selected no change event fires, so its control is
        ' refreshed directly.
        If Me.Tab.SelectedTabIndex <> 1 Then
            Me.Tab.SelectedTabIndex = 1
        Else
            Me.SelectedTab.Controllo.New_Load_Soft()
        End If

        Me.Cursor = Cursors.Default
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        Call PersonalizzaGrafica()

        ' Tab 0 is the collapse checkbox. It is unchecked on every reload, so the module reopens
        ' in the expanded layout.
        With DirectCast(Me.Tab.Tabs(0), DevComponents.DotNetBar.CheckBoxItem)
            If .Checked Then .SetChecked(False, DevComponents.DotNetBar.eEventSource.Code)
        End With

        Me.Tab.SuspendLayout()

        ' The loop starts at 1 to skip the checkbox. Each page is shown only if RichiestoPIN
        ' requires it for the case's current Attivita and Categoria.
        For idx As UInt16 = 1 To Me.Tab.Tabs.Count - 1
            Dim scheda = Me.Tab.Tabs(idx)

            Me.Tab.Tabs(idx).Visible = TERMOLOG.Archivi.Antincendio.Pratica.RichiestoPIN(idx - 1, clPratica.Archivio.Pratica.Attivita, clPratica.Archivio.Pratica.Categoria)

            ' The case code may have changed since Init_Controllo, so the Attivita title and
            ' tooltip are rebuilt here.
            If idx - 1 = TERMOLOG.Archivi.Antincendio.Pratica.TIPO_PIN.Attivita Then
                Me.Tab.Tabs(idx).Text = String.Format(format, "Prevenzione incendi", "Attività " & clPratica.Archivio.Pratica.Codice)
                Me.Tab.Tabs(idx).Tooltip = clPratica.Archivio.Pratica.Descrizione
            End If
        Next

        Me.Tab.ResumeLayout()
    End Sub

    Public Overrides Function Controlla() As Boolean
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    ''' <summary>
    ''' Maps a tab index to the content control for its PIN, using the same minus-one offset. An
    ''' index with no matching PIN gets an empty base control.
    ''' </summary>
    Protected Overrides Function SettaControllo(tabPage As Integer) As LOGICAL_ControlliBase.Controlli.LogicalUserControl

        Select Case tabPage - 1
            Case TERMOLOG.Archivi.Antincendio.Pratica.TIPO_PIN.Attivita
                Return New Antincendio.ctrPratica
            Case TERMOLOG.Archivi.Antincendio.Pratica.TIPO_PIN.PIN_1
                Return New Antincendio.ctrPIN1
            Case TERMOLOG.Archivi.Antincendio.Pratica.TIPO_PIN.PIN_2
                Return New Antincendio.ctrPIN2
            Case TERMOLOG.Archivi.Antincendio.Pratica.TIPO_PIN.PIN_2_1
                Return New Antincendio.ctrPIN21
            Case TERMOLOG.Archivi.Antincendio.Pratica.TIPO_PIN.PIN_2_2
                Return New Antincendio.ctrPIN22
            Case TERMOLOG.Archivi.Antincendio.Pratica.TIPO_PIN.PIN_2_3
                Return New Antincendio.ctrPIN23
            Case TERMOLOG.Archivi.Antincendio.Pratica.TIPO_PIN.PIN_2_4
                Return New Antincendio.ctrPIN24
            Case TERMOLOG.Archivi.Antincendio.Pratica.TIPO_PIN.PIN_2_5
                Return New Antincendio.ctrPIN25
            Case TERMOLOG.Archivi.Antincendio.Pratica.TIPO_PIN.PIN_3
                Return New Antincendio.ctrPIN3
            Case TERMOLOG.Archivi.Antincendio.Pratica.TIPO_PIN.PIN_3_1
                Return New Antincendio.ctrPIN31
            Case TERMOLOG.Archivi.Antincendio.Pratica.TIPO_PIN.PIN_4
                Return New Antincendio.ctrPIN4
            Case TERMOLOG.Archivi.Antincendio.Pratica.TIPO_PIN.PIN_5
                Return New Antincendio.ctrPIN5
            Case TERMOLOG.Archivi.Antincendio.Pratica.TIPO_PIN.PIN_6
                Return New Antincendio.ctrPIN6
            Case TERMOLOG.Archivi.Antincendio.Pratica.TIPO_PIN.PIN_7
                Return New Antincendio.ctrPIN7
            Case TERMOLOG.Archivi.Antincendio.Pratica.TIPO_PIN.Stampa
                Return New Antincendio.ctrStampa
            Case Else
                Return New LOGICAL_ControlliBase.Controlli.LogicalUserControl
        End Select
    End Function

    ''' <summary>
    ''' Unsaved edits on the page being left are validated first. Valid edits are saved. Invalid
    ''' ones set e.Cancel, which keeps the user on the old page. A page without changes is left
    ''' freely.
    ''' </summary>
    Protected Overrides Sub OnTabChanging(e As DevComponents.DotNetBar.SuperTabStripSelectedTabChangingEventArgs)
        If TypeOf e.OldValue Is LOGICAL_ControlliBase.Controlli.SuperTabPage Then
            With DirectCast(e.OldValue, LOGICAL_ControlliBase.Controlli.SuperTabPage)
                If .HaModifiche Then
                    If .Controlla() Then
                        .Registra()
                    Else
                        e.Cancel = True
                    End If
                End If
            End With
        End If

        MyBase.OnTabChanging(e)
    End Sub

    Protected Overrides Sub OnTabChanged(e As DevComponents.DotNetBar.SuperTabStripSelectedTabChangedEventArgs)

        ' Nothing is reloaded while the control is hidden, as during the styling pass.
        If Me.Visible Then
            If TypeOf e.NewValue Is LOGICAL_ControlliBase.Controlli.SuperTabPage Then
                With DirectCast(e.NewValue, LOGICAL_ControlliBase.Controlli.SuperTabPage)
                    ' Only pages whose control has already loaded are refreshed, because other
                    ' PINs' pages may have changed its data. PIN controls get ReLoad(True). Any
                    ' other control gets ReLoad(False) followed by New_Load_Soft.
                    If .Controllo.Loaded Then
                        ' Se il controllo era già stato caricato, aggiorna
                        ' in quanto potrebbero esserci stati cambiamenti dovuti
                        ' alle interazioni tra i PIN
                        If TypeOf .Controllo Is Antincendio.ctrPINBase Then
                            .ReLoad(True)
                        Else
                            .ReLoad(False)
                            .Controllo.New_Load_Soft()
                        End If
                    End If
                End With
            End If
        End If

        MyBase.OnTabChanged(e)
    End Sub

    ''' <summary>
    ''' Crea e imposta il pulsante custom alla destra 
    ''' delle schede/tabpage che consente di comprimere le stesse
    ''' (solo icone) e quindi di avere più spazio per visualizzare
    ''' il contenuto
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitPulsanteComprimi()
        ' Any failing statement is skipped, so a missing image resource does not stop the button
        ' from being added.
        On Error Resume Next

        Dim chkCollapse As New DevComponents.DotNetBar.CheckBoxItem

        With chkCollapse
            ' The checked state, meaning collapsed, shows the open image, and the unchecked state
            ' shows the close image.
            .CheckBoxImageChecked = My.Resources.apri_piccola
            .CheckBoxImageUnChecked = My.Resources.chiudi_piccola
            .CheckSignSize = New System.Drawing.Size(10, 10)
            .Size = .CheckSignSize
            .Stretch = True
            .CheckBoxPosition = DevComponents.DotNetBar.eCheckBoxPosition.Right
            .Cursor = Cursors.Hand
            .Tooltip = "Nascondi"
        End With

        ' Added before any page, which puts it at tab index 0.
        Me.Tab.Tabs.Add(chkCollapse)

        AddHandler chkCollapse.CheckedChanged, AddressOf chkCollapse_CheckedChanged
    End Sub

    ''' <summary>
    ''' Writes the title of tab index as either the heading only (corto) or the full two-line
    ''' format. The PIN is index minus one.
    ''' </summary>
    Private Sub SetTabText(ByVal index As Integer, ByVal corto As Boolean)
        Dim pin As TERMOLOG.Archivi.Antincendio.Pratica.TIPO_PIN = index - 1
        Dim titolo As String = [String].Empty

        If pin = TERMOLOG.Archivi.Antincendio.Pratica.TIPO_PIN.Attivita Then
            If corto Then
                titolo = "Prevenzione incendi"
            Else
                titolo = String.Format(format, "Prevenzione incendi", "Attività " & clPratica.Archivio.Pratica.Codice)
            End If
        Else
            If corto Then
                titolo = TERMOLOG.Archivi.Antincendio.Pratica.DescrizionePIN(pin, True)
            Else
                titolo = String.Format(format, TERMOLOG.Archivi.Antincendio.Pratica.DescrizionePIN(pin, True), LOGICAL_Strumenti.Utility.Enumeratori.Enumeratori.GetEnumDescription(pin))
            End If
        End If

        Me.Tab.Tabs(index).Text = titolo
    End Sub

    ''' <summary>
    ''' Permette di rendere le schede visibili
    ''' rendendole orizzontali e di dimensione fissa
    ''' in questo modo esse sono molto più riconoscibili/leggibili
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ShowTabs()
        ' Any failing statement is skipped, so a failure on one tab does not stop the rest.
        On Error Resume Next

        Me.SuspendLayout()

        With Me.Tab
            .HorizontalText = True

            ' Only the selected tab needs its long title back. HideTabs changed no other tab's
            ' text.
            SetTabText(.SelectedTabIndex, False)

            For idx As UInt16 = 1 To .Tabs.Count - 1
                DirectCast(.Tabs(idx), DevComponents.DotNetBar.SuperTabItem).FixedTabSize = New System.Drawing.Size(280, 55)

                ' The selected tab is already visible. Every other page goes back to the
                ' visibility that RichiestoPIN gives.
                If idx <> Me.Tab.SelectedTabIndex Then
                    .Tabs(idx).Visible = TERMOLOG.Archivi.Antincendio.Pratica.RichiestoPIN(idx - 1, clPratica.Archivio.Pratica.Attivita, clPratica.Archivio.Pratica.Categoria)
                End If
            Next
        End With

        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Permette di nascondere le schede rendendole verticali 
    ''' e senza l'impostazione della dimensione fissa
    ''' consentendo di sfruttare meglio l'area di lavoro
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub HideTabs()
        ' Any failing statement is skipped, so a failure on one tab does not stop the rest.
        On Error Resume Next

        Me.SuspendLayout()

        With Me.Tab
            .HorizontalText = False

            ' Vertical text with an automatic size suits the short heading-only title.
            SetTabText(.SelectedTabIndex, True)

            For idx As UInt16 = 1 To .Tabs.Count - 1
                DirectCast(.Tabs(idx), DevComponents.DotNetBar.SuperTabItem).FixedTabSize = Size.Empty

                ' Collapsed view: every page except the current one is hidden, which leaves room
                ' for the content.
                If idx <> Me.Tab.SelectedTabIndex Then
                    .Tabs(idx).Visible = False
                End If
            Next
        End With

        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Stampa la scheda corrente
    ''' </summary>
    ''' <remarks></remarks>
    Public Overloads Sub Stampa()
        ' Chooses the print routine from the selected page's PIN. For other PINs, printing happens
        ' only if the page's control derives from ctrPINBase.
        Select Case CType(Me.Tab.SelectedTabIndex - 1, TERMOLOG.Archivi.Antincendio.Pratica.TIPO_PIN)
            Case TERMOLOG.Archivi.Antincendio.Pratica.TIPO_PIN.Attivita
                CType(Me.SelectedTab.Controllo, Antincendio.ctrPratica).Stampa()
            Case TERMOLOG.Archivi.Antincendio.Pratica.TIPO_PIN.Stampa
                CType(Me.SelectedTab.Controllo, Antincendio.ctrStampa).Stampa()
            Case Else
                If TypeOf Me.SelectedTab.Controllo Is Antincendio.ctrPINBase Then
                    CType(Me.SelectedTab.Controllo, Antincendio.ctrPINBase).Stampa()
                End If
        End Select
    End Sub

    Private Sub chkCollapse_CheckedChanged(sender As Object, e As DevComponents.DotNetBar.CheckBoxChangeEventArgs)

        If e.NewChecked.Checked Then
            HideTabs()
        Else
            ShowTabs()
        End If

        ' The tooltip names the action the next click performs: "Mostra" when collapsed,
        ' "Nascondi" when expanded.
        e.NewChecked.Tooltip = IIf(e.NewChecked.Checked, "Mostra", "Nascondi")

    End Sub

End Class
