' Handles the main form's drawing toolbar and its file toolbar. Most drawing buttons first return
' the view to 2D if 3D is checked, then pass an insertion mode to Ig1.Modo_Cambia and call
' IG_SpegniToolbar. The shading and insulation buttons do not start a mode. They rewrite a code
' inside each target structure's Proprietà.Dizionario string, either on the selected structures
' or, after confirmation, on every matching structure of every level, and then redraw.
' Toolbar_PredisponiStruttura builds and places the structure-picker panel, and
' btnDisegna_Strutture_Click opens one of two archive panels directly above that picker. The file
' buttons save, open, import, share, convert, or save a numbered copy and launch SOSTENIBILITA.exe
' on it.
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.SuperGrid
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Servizi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.clMaterialeStratigrafia
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports TERMOLOG.Strumenti.Programma
Imports System.Windows.Forms.DataVisualization.Charting
Imports TERMOLOG.IG
Imports TERMOLOG.Archivi.Catasto
Imports Syncfusion.DocIO.DLS
Imports TERMOLOG.Archivi.Edificio
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Graphics
Imports devDept.Eyeshot.Labels
Imports TERMOLOG.Strumenti.Programma.dizionari
Imports System.Windows.Forms
Imports System.Xml
Imports Newtonsoft.Json
Imports TERMOLOG.XCAD2D
Imports TERMOLOG.Servizi.clGreen.ft
Imports Syncfusion.Windows.Forms

Partial Public Class frmMain
    Inherits Syncfusion.WinForms.Controls.SfForm
#Region "Disegno"
    ' Disegno
    Private Sub btnDisegna_Aggettov_Click(sender As Object, e As EventArgs) Handles btnDisegna_AggettoV.Click
        ' The 2D handler is called directly, so it unchecks 3D, checks 2D and calls
        ' TRED_Visualizza_3D(False) before the insertion mode is set; every insertion button below
        ' repeats this pattern.
        If btnDisegna_3D.Checked Then btnDisegna_2D_Click(btnDisegna_2D, New System.EventArgs)
        Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_INSERT_AGGETTOV)
        IG_SpegniToolbar()
    End Sub
    Private Sub btnDisegna_Ostacolo_Click(sender As Object, e As EventArgs) Handles btnDisegna_Ostacolo.Click
        If btnDisegna_3D.Checked Then btnDisegna_2D_Click(btnDisegna_2D, New System.EventArgs)
        Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_INSERT_OSTACOLO)
        IG_SpegniToolbar()
    End Sub
    Private Sub btnDisegna_Centrale_Click(sender As Object, e As EventArgs) Handles btnDisegna_Centrale_Gas.Click, btnDisegna_Centrale_Biomassa.Click, btnDisegna_Centrale_PDC.Click, btnDisegna_Centrale_PDC_ACS.Click, btnDisegna_Centrale_Boiler.Click
        If btnDisegna_3D.Checked Then btnDisegna_2D_Click(btnDisegna_2D, New System.EventArgs)
        ' The clicked plant button is kept in the form field plastPulsante before the mode
        ' changes.
        plastPulsante = sender
        Dim n As String = ""
        ' Select Case
        Select Case True
            Case sender Is btnDisegna_Centrale_Gas : n = "Caldaia a gas"
            Case sender Is btnDisegna_Centrale_Biomassa : n = "Caldaia a biomassa"
            Case sender Is btnDisegna_Centrale_PDC : n = "Pompa di calore"
            Case sender Is btnDisegna_Centrale_PDC_ACS : n = "Pompa di calore per ACS"
            Case sender Is btnDisegna_Centrale_Boiler : n = "Boiler elettrico"
        End Select
        ' The preset name is assigned before Modo_Cambia, so it is already set when the
        ' central-plant insertion mode begins.
        Ig1.preset_Nome = n
        Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_INSERT_CENTRALE)
        IG_SpegniToolbar()
    End Sub
    Private Sub btnDisegna_ILLUMINAZIONE_Click(sender As Object, e As EventArgs) Handles btnDisegna_Illuminazione.Click
        If btnDisegna_3D.Checked Then btnDisegna_2D_Click(btnDisegna_2D, New System.EventArgs)
        Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_ILLUMINAZIONE)
        IG_SpegniToolbar()
    End Sub
    Private Sub btnDisegna_Colonnina_Click(sender As Object, e As EventArgs) Handles btnDisegna_Colonnina.Click
        If btnDisegna_3D.Checked Then btnDisegna_2D_Click(btnDisegna_2D, New System.EventArgs)
        Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_COLONNINA)
        IG_SpegniToolbar()
    End Sub
    Private Sub btnDisegna_SolareTermico_Click(sender As Object, e As EventArgs) Handles btnDisegna_SolareTermico.Click
        If btnDisegna_3D.Checked Then btnDisegna_2D_Click(btnDisegna_2D, New System.EventArgs)
        Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_INSERT_PANNELLO_TERMICO)
        IG_SpegniToolbar()
    End Sub
    Private Sub btnDisegna_PHV_Click(sender As Object, e As EventArgs) Handles btnDisegna_PHV.Click
        If btnDisegna_3D.Checked Then btnDisegna_2D_Click(btnDisegna_2D, New System.EventArgs)
        Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_INSERT_PANNELLO_FOTOVOLTAICO)
        IG_SpegniToolbar()
    End Sub
    Private Sub btnDisegna_Albero_Click(sender As Object, e As EventArgs) Handles btnDisegna_Albero.Click
        If btnDisegna_3D.Checked Then btnDisegna_2D_Click(btnDisegna_2D, New System.EventArgs)
        Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_INSERT_ALBERO)
        IG_SpegniToolbar()
    End Sub
    Private Sub btnDisegna_Commento_Click(sender As Object, e As EventArgs) Handles btnDisegna_Commento.Click
        If btnDisegna_3D.Checked Then btnDisegna_2D_Click(btnDisegna_2D, New System.EventArgs)
        Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_CALLOUT)
        IG_SpegniToolbar()
    End Sub
    Private Sub btnDisegna_Schermature_Veneziane_Click(sender As Object, e As EventArgs) Handles btnDisegna_Schermature_Veneziane.Click, btnDisegna_Schermature_Persiane.Click, btnDisegna_Schermature_Tapparelle.Click, btnDisegna_Schermature_Frangisole.Click, btnDisegna_Schermature_Avvolgibile.Click, btnDisegna_Schermature_Interna.Click
        ' Any runtime error, for example from Substring, skips only that statement, and the
        ' handler still reaches the redraw at the end.
        On Error Resume Next
        Dim nome As String = ""
        ' The six handled buttons each match a case, so these defaults remain only if the handler
        ' is called with another sender.
        Dim cod As String = "0"
        ' Select Case
        Select Case True
            Case sender Is btnDisegna_Schermature_Persiane : nome = "le persiane" : cod = "1"
            Case sender Is btnDisegna_Schermature_Tapparelle : nome = "le tapparelle" : cod = "2"
            Case sender Is btnDisegna_Schermature_Frangisole : nome = "i frangisole" : cod = "3"
            Case sender Is btnDisegna_Schermature_Veneziane : nome = "le tende alla veneziana" : cod = "4"
            Case sender Is btnDisegna_Schermature_Avvolgibile : nome = "le tende avvolgibili" : cod = "5"
            Case sender Is btnDisegna_Schermature_Interna : nome = "le tende interne" : cod = "6"
        End Select

        Dim ok As Boolean
        ' In the selection branch, each selected id is looked up only among the structures of the
        ' current level, and ids not found there are skipped.
        If Ig1.Seleziona_QualcosaèSelezionato(5) Then
            Dim L As List(Of String) = Ig1.Selezione_GetLista
            For Each x As String In L
                Dim s As ElementiGrafici.Struttura = Ig1.pEdificio.Livelli.Item(Ig1.Livelli_LivelloCorrente).Strutture.Find(x)
                If s Is Nothing Then Continue For
                ' An empty Dizionario is first given defaults, so the following Substring(1) has a
                ' string to work on; if it is still empty, Substring raises an error and the
                ' assignment is skipped.
                If s.Proprietà.Dizionario = "" Then IG_SettaDefaultSuStruttura(s)
                ' Only the first character is replaced by the shading code; e.g. the tapparelle
                ' button ("2") turns "0xyz" into "2xyz", and a second button press simply
                ' overwrites it.
                s.Proprietà.Dizionario = cod & s.Proprietà.Dizionario.Substring(1)
            Next

            IG_resettaStile()
        Else
            ' With nothing selected, answering Yes applies the code to every structure for which
            ' IsFinestra is true, on all levels rather than only the current one.
            If MsgBox(String.Format("Non hai selezionato nessun elemento. Vuoi applicare la schermatura a tutti i serramenti?", nome), vbQuestion + vbYesNo, cTxtAttenzione) = vbYes Then
                For i As Integer = 0 To Ig1.pEdificio.Livelli.Count - 1
                    For Each w As ElementiGrafici.Struttura In Ig1.pEdificio.Livelli.Item(i).Strutture
                        If w.IsFinestra() = False Then Continue For
                        If w.Proprietà.Dizionario = "" Then IG_SettaDefaultSuStruttura(w)
                        w.Proprietà.Dizionario = cod & w.Proprietà.Dizionario.Substring(1)
                    Next
                Next

                IG_resettaStile(False)
                ok = True
            End If
            ' ok stays False only when the user answered No, so the hint about selecting elements
            ' first appears only in that case.
            If ok = False Then MsgBox(String.Format("Selezione gli elementi a cui vuoi applicare {0}, poi usa il comando", nome), vbInformation, cTxtAttenzione)
        End If
        ' The Elemento toggle is cleared and, only in this handler, Pannello_Cambia runs before
        ' Ig1.Aggiorna redraws.
        btnDisegna_Elemento.Checked = False
        IG_SpegniToolbar()
        Pannello_Cambia()
        Ig1.Aggiorna()
    End Sub
    Private Sub btnDisegna_Isolamento_Cappotto_Click(sender As Object, e As EventArgs) Handles btnDisegna_Isolamento_Cappotto.Click, btnDisegna_Isolamento_Riflettente.Click, btnDisegna_PareteVentilata.Click
        On Error Resume Next
        Dim nome As String = ""
        Dim cod As String = "0"
        ' Select Case
        Select Case True
            ' The cappotto writes "4" as the first character, while the ventilated wall and the
            ' reflective material share code "3", which takes the other branch below.
            Case sender Is btnDisegna_Isolamento_Cappotto : nome = "il cappotto" : cod = "4"
            Case sender Is btnDisegna_PareteVentilata : nome = "la parete ventilata" : cod = "3"
            Case sender Is btnDisegna_Isolamento_Riflettente : nome = "il materiale riflettente" : cod = "3"
        End Select

        Dim ok As Boolean
        If Ig1.Seleziona_QualcosaèSelezionato(2) Then
            Dim L As List(Of String) = Ig1.Selezione_GetLista
            For Each x As String In L
                Dim s As ElementiGrafici.Struttura = Ig1.pEdificio.Livelli.Item(Ig1.Livelli_LivelloCorrente).Strutture.Find(x)
                If s Is Nothing Then Continue For
                If s.Proprietà.Dizionario = "" Then IG_SettaDefaultSuStruttura(s)
                ' For code "3" the first character is left alone: the string keeps everything
                ' before index cmbCENTRALE, gets "1", and continues from index cmbIGEDIFICIO. Only
                ' when the second constant is the first plus one is exactly one character
                ' replaced.
                If cod = "3" Then
                    s.Proprietà.Dizionario = s.Proprietà.Dizionario.Substring(0, cmbCENTRALE) & "1" & s.Proprietà.Dizionario.Substring(cmbIGEDIFICIO)
                Else
                    s.Proprietà.Dizionario = cod & s.Proprietà.Dizionario.Substring(1)
                End If
            Next

            IG_resettaStile()
        Else
            If MsgBox(String.Format("Non hai selezionato nessun elemento. Vuoi applicare l'isolamento a tutte le pareti che disperdono verso l'esterno?", nome), vbQuestion + vbYesNo, cTxtAttenzione) = vbYes Then
                For i As Integer = 0 To Ig1.pEdificio.Livelli.Count - 1
                    For Each w As ElementiGrafici.Struttura In Ig1.pEdificio.Livelli.Item(i).Strutture
                        If w.IsParete() = False Then Continue For
                        ' Without a selection, only walls whose Verso equals "esterno", compared
                        ' case-insensitively, are changed. Internal walls are left alone.
                        If w.Verso.ToLower <> "esterno" Then Continue For
                        If w.Proprietà.Dizionario = "" Then IG_SettaDefaultSuStruttura(w)
                        If cod = "3" Then
                            w.Proprietà.Dizionario = w.Proprietà.Dizionario.Substring(0, cmbCENTRALE) & "1" & w.Proprietà.Dizionario.Substring(cmbIGEDIFICIO)
                        Else
                            w.Proprietà.Dizionario = cod & w.Proprietà.Dizionario.Substring(1)
                        End If
                    Next
                Next

                IG_resettaStile(False)
                ok = True
            End If
            If ok = False Then MsgBox(String.Format("Selezione gli elementi a cui vuoi applicare {0}, poi usa il comando", nome), vbInformation, cTxtAttenzione)
        End If
        ' Unlike the shading handler, this one does not call Pannello_Cambia before redrawing.
        btnDisegna_Elemento.Checked = False
        IG_SpegniToolbar()
        Ig1.Aggiorna()
    End Sub

    Private Sub btnDisegna_Locale_Click(sender As Object, e As EventArgs) Handles btnDisegna_Locale.Click
        If btnDisegna_3D.Checked Then btnDisegna_2D_Click(btnDisegna_2D, New System.EventArgs)
        Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_INSERT_LOCALE)
        IG_SpegniToolbar()

    End Sub
    Private Sub btnDisegna_Parete_Click(sender As Object, e As EventArgs) Handles btnDisegna_Parete.Click
        If btnDisegna_3D.Checked Then btnDisegna_2D_Click(btnDisegna_2D, New System.EventArgs)
        Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_INSERT_MURO)
        IG_SpegniToolbar()
    End Sub
    Private Sub btnDisegna_Finestra_Click(sender As Object, e As EventArgs) Handles btnDisegna_Finestra.Click
        If btnDisegna_3D.Checked Then btnDisegna_2D_Click(btnDisegna_2D, New System.EventArgs)
        Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_INSERT_FINESTRA)
        IG_SpegniToolbar()
    End Sub
    Private Sub btnDisegna_Pavimento_Click(sender As Object, e As EventArgs) Handles btnDisegna_Pavimento.Click
        If btnDisegna_3D.Checked Then btnDisegna_2D_Click(btnDisegna_2D, New System.EventArgs)
        Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_INSERT_PAVIMENTIO)
        IG_SpegniToolbar()
    End Sub
    Private Sub btnDisegna_Soffitto_Click(sender As Object, e As EventArgs) Handles btnDisegna_Soffitto.Click
        If btnDisegna_3D.Checked Then btnDisegna_2D_Click(btnDisegna_2D, New System.EventArgs)
        Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_INSERT_SOFFITTO)
        IG_SpegniToolbar()
    End Sub
    Private Sub btnDisegna_TettoVerde_Click(sender As Object, e As EventArgs) Handles btnDisegna_TettoVerde.Click
        If btnDisegna_3D.Checked Then btnDisegna_2D_Click(btnDisegna_2D, New System.EventArgs)
        Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_INSERT_TETTOVERDE)
        IG_SpegniToolbar()

    End Sub
    Private Sub btnDisegna_Copertura_Click(sender As Object, e As EventArgs) Handles btnDisegna_Copertura.Click
        If btnDisegna_3D.Checked Then btnDisegna_2D_Click(btnDisegna_2D, New System.EventArgs)
        ' This global option is set to 1 before entering roof insertion and stays at that value
        ' after the mode ends.
        Programma.opzioniGenerali.IG.FinestraProprieta = 1
        Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_INSERT_COPERTURA)
        IG_SpegniToolbar()

    End Sub
    Private Sub btnDisegna_CampoGeotermico_Click(sender As Object, e As EventArgs) Handles btnDisegna_CampoGeotermico.Click
        If btnDisegna_3D.Checked Then btnDisegna_2D_Click(btnDisegna_2D, New System.EventArgs)
        Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_INSERT_CAMPO_GEOTERMICO)
        IG_SpegniToolbar()

    End Sub

    Private Sub btnDisegno_Zoom_Click(sender As Object, e As EventArgs) Handles btnDisegna_Zoom.Click
        ' Zoom does not switch the view to 2D and does not touch the toolbar state.
        Ig1.Zoom_Tutto()
    End Sub


    Private Sub btnDisegna_Elemento_Click(sender As Object, e As EventArgs) Handles btnDisegna_Elemento.Click
        On Error Resume Next
        IG_SpegniToolbar()
        IG_TogliCheck(sender)

        ' The panel opens 5 pixels to the right of the command panel.
        PanelDisegno_InvolucroExt.Left = PanelDisegno_Comandi.Left + PanelDisegno_Comandi.Width + 5
        ' On forms shorter than 950 pixels it is centred vertically on Ig1, e.g. Ig1 height 800
        ' and panel height 300 give Top 250; taller forms align it with the command panel.
        If Me.Size.Height < 950 Then
            PanelDisegno_InvolucroExt.Top = CInt(Ig1.Height / 2 - PanelDisegno_InvolucroExt.Height / 2)
        Else
            PanelDisegno_InvolucroExt.Top = PanelDisegno_Comandi.Top
        End If
        ' Visibility follows the toggle's Checked state, so a second click hides the panel again.
        PanelDisegno_InvolucroExt.Visible = btnDisegna_Elemento.Checked
        PanelDisegno_InvolucroExt.BringToFront()

    End Sub
    Private Sub btnDisegna_3D_Click(sender As Object, e As EventArgs) Handles btnDisegna_3D.Click
        On Error Resume Next
        IG_SpegniToolbar()
        IG_TogliCheck(sender)

        ' The 3D and 2D buttons are set explicitly as an exclusive pair, whatever IG_TogliCheck
        ' did to them.
        btnDisegna_3D.Checked = True
        btnDisegna_2D.Checked = False

        Ig1.TRED_Visualizza_3D(True)
    End Sub
    Private Sub btnDisegna_2D_Click(sender As Object, e As EventArgs) Handles btnDisegna_2D.Click
        On Error Resume Next
        IG_SpegniToolbar()
        IG_TogliCheck(sender)

        btnDisegna_3D.Checked = False
        btnDisegna_2D.Checked = True

        Ig1.TRED_Visualizza_3D(False)
    End Sub

    Private Sub btnDisegna_Strutture_Click(sender As Object, e As EventArgs) Handles btnDisegna_ArchvioStrutture.Click
        On Error Resume Next
        IG_SpegniToolbar()

        ' The picker's altro value of 2 selects the ArchivioS variant; every other value uses the
        ' standard archive panel.
        If ctrPannello_SelezionaStruttura.altro = 2 Then
            ' Each archive panel is created on first use, added once to SplitContainerMain.Panel1,
            ' and reused on later clicks.
            If Me.ctrPannello_ArchivioS Is Nothing Then
                Me.ctrPannello_ArchivioS = New ctrPannelloComandi_ArchivioStruttureS
                Me.ctrPannello_ArchivioS.CreateControl()
                Me.SplitContainerMain.Panel1.Controls.Add(Me.ctrPannello_ArchivioS)
            End If

            ' Top is the picker's Top minus the panel's own height, so the archive sits directly
            ' above the picker with the same left edge and width.
            Me.ctrPannello_ArchivioS.Location = New System.Drawing.Point(PanelDisegno_SelezionaStruttura.Left, PanelDisegno_SelezionaStruttura.Top - ctrPannello_ArchivioS.Height)
            Me.ctrPannello_ArchivioS.Width = PanelDisegno_SelezionaStruttura.Width
            Me.ctrPannello_ArchivioS.BringToFront()
            ' The panel is loaded with the picker's current tipo, so Toolbar_PredisponiStruttura
            ' must have run first.
            ctrPannello_ArchivioS.New_Load(ctrPannello_SelezionaStruttura.tipo)
            Me.ctrPannello_ArchivioS.Visible = True
        Else
            If Me.ctrPannello_Archivio Is Nothing Then
                Me.ctrPannello_Archivio = New ctrPannelloComandi_ArchivioStrutture
                Me.ctrPannello_Archivio.CreateControl()
                Me.SplitContainerMain.Panel1.Controls.Add(Me.ctrPannello_Archivio)
            End If

            Dim t As Single = (ctrPannello_Archivio.Width - btnDisegna_ArchvioStrutture.Width) / 2
            Me.ctrPannello_Archivio.Location = New System.Drawing.Point(PanelDisegno_SelezionaStruttura.Left, PanelDisegno_SelezionaStruttura.Top - ctrPannello_Archivio.Height)
            Me.ctrPannello_Archivio.Width = PanelDisegno_SelezionaStruttura.Width
            Me.ctrPannello_Archivio.BringToFront()
            ' The standard panel gets the same placement as the ArchivioS branch and is loaded
            ' with the same tipo.
            ctrPannello_Archivio.New_Load(ctrPannello_SelezionaStruttura.tipo)
            Me.ctrPannello_Archivio.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Prepares the structure picker for a type of structure. It is created, loaded and docked to
    ''' fill PanelDisegno_SelezionaStruttura only the first time.
    ''' </summary>
    Private Sub Toolbar_PredisponiStruttura(tipo As String, altro As E_TIPO_STRUTTURA)
        On Error Resume Next
        If Me.ctrPannello_SelezionaStruttura Is Nothing Then
            Me.ctrPannello_SelezionaStruttura = New ctrPannelloComandi_PulsanteConMenu
            Me.ctrPannello_SelezionaStruttura.CreateControl()
            Me.ctrPannello_SelezionaStruttura.New_Load()
            Me.ctrPannello_SelezionaStruttura.Dock = DockStyle.Fill
            Me.PanelDisegno_SelezionaStruttura.Controls.Add(Me.ctrPannello_SelezionaStruttura)
        End If

        ' Because the control fills the panel, its width is the panel's width. This centres the
        ' panel in Ig1, e.g. width 1000 and panel 400 give Left 300, and Top leaves 30 pixels
        ' above Ig1's bottom edge.
        PanelDisegno_SelezionaStruttura.Left = CInt(Ig1.Width / 2 - Me.ctrPannello_SelezionaStruttura.Width / 2)
        PanelDisegno_SelezionaStruttura.Top = Ig1.Height - PanelDisegno_SelezionaStruttura.Height - 30
        Me.ctrPannello_SelezionaStruttura.BringToFront()

        Me.ctrPannello_SelezionaStruttura.tipo = tipo
        Me.ctrPannello_SelezionaStruttura.altro = altro
        Me.ctrPannello_SelezionaStruttura.ig1 = Me.Ig1
        Me.ctrPannello_SelezionaStruttura.lista = Ig1.Inserimento_GetLista

        ' New_Load runs a second time here, after tipo, altro, ig1 and lista are assigned, so the
        ' reload works on the new values.
        Me.ctrPannello_SelezionaStruttura.New_Load()

        ' Select Case
        Select Case tipo.ToLower
            Case "pareti"
                ' The cappotto option is shown only for "pareti", in any letter case, and only
                ' when Sostenibilita_TipoIntervento is 0. With no project loaded, MostraCappotto
                ' is not called at all.
                If Not ilProgetto Is Nothing Then Me.ctrPannello_SelezionaStruttura.MostraCappotto(ilProgetto.Sostenibilita_TipoIntervento = 0)
            Case Else
                Me.ctrPannello_SelezionaStruttura.MostraCappotto(False)
        End Select

        ' An empty insertion list disables the panel, the picker and the archive button together;
        ' any entry enables all three.
        PanelDisegno_SelezionaStruttura.Enabled = Me.ctrPannello_SelezionaStruttura.lista.Count > 0
        Me.ctrPannello_SelezionaStruttura.Enabled = Me.ctrPannello_SelezionaStruttura.lista.Count > 0
        Me.btnDisegna_ArchvioStrutture.Enabled = Me.ctrPannello_SelezionaStruttura.lista.Count > 0
        PanelDisegno_SelezionaStruttura.BringToFront()

    End Sub

    Private Sub btnToolbarSave_SalvaConNomeEAvvia_Click(sender As Object, e As EventArgs) Handles btnToolbarSave_SalvaConNomeEAvvia.Click
        On Error Resume Next
        ' The copy is made only if the save succeeds.
        If IO_Salva(False) = True Then
            Dim nf As String = nomeFileSostenibilita
            Dim fpath As String = System.IO.Path.GetDirectoryName(nf)
            Dim fname As String = System.IO.Path.GetFileNameWithoutExtension(nf)

            ' The names " (1)" up to " (1000)" are tried in order and the first free one receives
            ' the copy, e.g. casa.SntX becomes "casa (1).SntX", or "casa (2).SntX" if that exists.
            ' If all 1000 exist, nothing is copied or launched.
            Dim i As Integer = 1
            Dim trovato As Boolean
            Do
                nf = System.IO.Path.Combine(fpath, fname & String.Format(" ({0}).SntX", i.ToString))
                If System.IO.File.Exists(nf) = False Then
                    System.IO.File.Copy(nomeFileSostenibilita, nf)
                    trovato = True
                    Exit Do
                End If
                i += 1
            Loop While i <= 1000
            If trovato = True Then

                ' Both arguments are quoted so that paths containing spaces each reach
                ' SOSTENIBILITA.exe as one argument. The executable is taken from the
                ' application's own folder and receives the copy and then the temp folder.
                nf = String.Concat(ControlChars.Quote, nf, ControlChars.Quote)
                fpath = String.Concat(ControlChars.Quote, GetTempFolder, ControlChars.Quote)
                System.Diagnostics.Process.Start(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "SOSTENIBILITA.exe"), nf & " " & fpath)
            End If
        End If
    End Sub

    Private Sub btnToolbarSave_SalvaConNomeEConverti_Click(sender As Object, e As EventArgs) Handles btnToolbarSave_SalvaConNomeEConverti.Click
        On Error Resume Next

        ' forzo id zona di tutti i locali a 1
        For i As Integer = 0 To Ig1.pEdificio.Livelli.Count - 1
            For k As Integer = 0 To Ig1.pEdificio.Livelli.Item(i).Strutture.Count - 1
                Dim s As ElementiGrafici.Struttura = Ig1.pEdificio.Livelli.Item(i).Strutture.Item(k)
                If s.IsLocale Then
                    s.idZona = 1
                End If
            Next
        Next

        ' An uncalculated project needs confirmation. Answering No leaves the handler before the
        ' dialog and before saving, while Yes runs the calculation through the Calcola button's
        ' click.
        If ilProgetto.Calcolato = False Then

            Dim ris As MsgBoxResult = MsgBox("Per l'esportazione è necessario aver calcolato l'edificio. Vuoi farlo ora?", vbQuestion + vbYesNo, "TERMOLOG")
            If (ris = MsgBoxResult.No) Then Exit Sub

            btnPannello_Calcola.PerformClick()
        End If

        Dim dlg As New frmEsportaRelXCerX
        ' Only on OK are the structures extracted for the chosen state, the model rebuilt and the
        ' conversion run, in that order.
        If dlg.ShowDialog = DialogResult.OK Then
            Calcola_EstraiStrutture(dlg.statoDiFatto)
            IG_RicavaModello()
            Dim a As New SOSTENIBILITA.ProgettoSostenibilita.clSostenibilita_Converti With {.sostenibilita = ilProgetto}
            a.Converti(dlg.RelX, dlg.statoDiFatto)
        End If

        ' The project is saved whether or not the export dialog was confirmed, keeping the idZona
        ' values forced above.
        IO_Salva(False)

    End Sub
    Private Sub btnToolbarSave_Nuovo_Click(sender As Object, e As EventArgs) Handles btnToolbarSave_Nuovo.Click, btnToolbarSave_Apri.Click, btnToolbarSave_ApriRecenti.Click, btnToolbarSave_ImportaDXF.Click, btnToolbarSave_Importagbxml.Click, btnToolbarSave_ImportaIFC.Click, btnToolbarSave_Condividi.Click, btnToolbarSave_VideoCORSO.Click, btnToolbarSave_Note.Click, btnToolbarSave_Licenza.Click
        ' Select Case
        Select Case True
            ' One handler dispatches ten toolbar buttons by sender identity, and buttons not
            ' listed in a Case do nothing.
            Case sender Is btnToolbarSave_Nuovo : IO_Nuovo()

            Case sender Is btnToolbarSave_Apri
                IO_Apri()
            Case sender Is btnToolbarSave_ApriRecenti
                ' Once executed, this error handler stays active for the rest of the procedure.
                ' Since only one Case runs per click, it affects only the recent-files path.
                On Error Resume Next
                Dim dlg As New frmApriFile
                If dlg.ShowDialog() = DialogResult.OK Then
                    Dim nomeFile As String = dlg.nomefile
                    IO_Apri(nomeFile)
                End If
            Case sender Is btnToolbarSave_Condividi
                ' Sharing always saves first and stops if the save fails, so the attachment is the
                ' just-saved sostenibilità file.
                If IO_Salva(False) = False Then Exit Sub

                Me.Cursor = Cursors.WaitCursor
                Dim mail As New TERMOLOG.Strumenti.SendFileTo.MAPI()
                mail.AddAttachment(nomeFileSostenibilita)
                mail.SendMailPopup("Condivisione di " & System.IO.Path.GetFileName(nomeFileSostenibilita), "")
                Me.Cursor = Cursors.Default

            Case sender Is btnToolbarSave_ImportaDXF
                ' An empty path from ChiediFile is treated as cancelled, and nothing is imported;
                ' the gbXML and IFC cases use the same check.
                Dim percorsofile = ChiediFile(Folder_Progetti, "Disegni (*.dwg;*.dxf)|*.dwg;*.dxf")
                If percorsofile <> "" Then
                    Ig1.DXF_Importa(percorsofile)
                End If

            Case sender Is btnToolbarSave_Importagbxml
                Dim percorsofile = ChiediFile(Folder_Progetti, "gbXML (*.xml)|*.xml")
                If percorsofile <> "" Then
                    ' After a successful gbXML import, wall intersections are computed level by
                    ' level on ClGlobal.edificio, and dispersions are calculated after all levels
                    ' are done.
                    If (TERMOLOG.IG.Helper_gbXML.gbXML_Importa(percorsofile, TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(TERMOLOG.Archivi.ClGlobal.folderTemp), False)) Then
                        Importazione_ConcludiEdEsponi()
                        For i As Integer = 0 To ClGlobal.edificio.Livelli.Count - 1
                            Ig1.helper_CalcolaIntersezioniFraMuri(False, i)
                        Next
                        Ig1.Dispersioni_Calcola()
                    End If
                End If

            Case sender Is btnToolbarSave_ImportaIFC
                Dim percorsofile = ChiediFile(Folder_Progetti, "IFC (*.ifc)|*.ifc")
                If percorsofile <> "" Then
                    Ig1.IFC_ImportaIFC(percorsofile)
                End If

            Case sender Is btnToolbarSave_VideoCORSO
                AvviaVideoCorsoGreen()

            Case sender Is btnToolbarSave_Note
                ' A project object is created in the temp folder if none exists yet, so the notes
                ' dialog always has a Revisioni list, and the project is saved after the dialog
                ' closes.
                If ClGlobal.prog Is Nothing Then
                    ClGlobal.prog = New clProgetto(TERMOLOG.Archivi.ClGlobal.folderTemp)
                End If

                Dim Dlg As New TERMOLOG.Archivi.frmNote(TERMOLOG.Archivi.ClGlobal.folderTemp)
                Dlg.LeRevisioni = ClGlobal.prog.Revisioni
                Dlg.ShowDialog()
                Dlg.Dispose()
                ClGlobal.prog.Salva(False)

            Case sender Is btnToolbarSave_Licenza
                Me.Cursor = Cursors.WaitCursor
                Licenza()
                Me.Cursor = Cursors.Default
        End Select
    End Sub
    Private Sub btnToolbarSave_Salva_Click(sender As Object, e As EventArgs) Handles btnToolbarSave_Salva.Click, btnToolbarSave_SalvaConNome.Click
        ' Select Case
        Select Case True
            ' Save and Save-as differ only in the flag passed to IO_Salva; any other sender falls
            ' into the empty Case Else and does nothing.
            Case sender Is btnToolbarSave_Salva
                IO_Salva(False)
            Case sender Is btnToolbarSave_SalvaConNome
                IO_Salva(True)
            Case Else

        End Select
    End Sub


#End Region


End Class
