' Shows the results of a retrofit scenario for the plant in pImpianto, with one comparison control
' each for radiators, panels and ventilconvettori, all fed the same pImpianto, pEdificio and
' calcolo. The caller must set these three fields before the form loads, since Load and every
' Mostra method read them. The radiator control is built in the constructor, while the other two
' are created only when first shown. The tab links switch between the three panels, and the print
' button writes a Word report and raises ricaricaMenùStampa.
Imports TERMOLOG.Archivi

Namespace TERMOLOG.Impianti
Public Class frmRisultatiScenario


    Public Event ricaricaMenùStampa()

    Public pImpianto As Archivi.clImpianto2
    Public pEdificio As Archivi.Edificio.Edificio
    Public calcolo As Archivi.clCalcoliImpianto
    ''' <summary>
    ''' Created with the form and docked into PanelRAD in the constructor, unlike ctrP and ctrV,
    ''' which stay Nothing until first shown.
    ''' </summary>
    Private ctrR As New ctrConfrontaRadiatori
    Private ctrP As ctrConfrontaPannelli
    Private ctrV As ctrConfrontaVentilconvettori
    ''' <summary>
    ''' These flags record which controls already received New_Load, so that switching tabs loads
    ''' each one only once.
    ''' </summary>
    Private pokrad As Boolean
    Private pokpan As Boolean
    Private pokvent As Boolean


    Public Sub New()
        On Error Resume Next
        InitializeComponent()
        '
        ctrR.CreateControl()
        ctrR.Dock = DockStyle.Fill
        Me.PanelRAD.Controls.Add(ctrR)

    End Sub

    Private Sub frmRisultatiScenario_Load(sender As Object, e As System.EventArgs) Handles Me.Load

        Dim testo As String

        Select Case True
            Case Not pImpianto.Scenario_Isolamento And pImpianto.Scenario_SostGen
                testo = "Simulazione della sostituzione del generatore: Temperatura di mandata "
            Case pImpianto.Scenario_Isolamento And Not pImpianto.Scenario_SostGen
                GoTo salta
            Case pImpianto.Scenario_Isolamento And pImpianto.Scenario_SostGen
salta:
        End Select

        lblX1.Visible = pImpianto.Scenario_SostGen
        lblX1_1.Visible = pImpianto.Scenario_SostGen
        lblX1_2.Visible = pImpianto.Scenario_SostGen
        lblX1_T.Visible = pImpianto.Scenario_SostGen

        ' TMandata 70.4 with DeltaT 10 gives "70° con ∆T=10 →", because N0 rounds to whole
        ' numbers.
        lblX1_1.Text = String.Format("{0}° con ∆T={1} →", pImpianto.TMandata.ToString("N0"), pImpianto.DeltaT.ToString("N0"))
        lblX1_2.Text = String.Format(" {0}° con ∆T={1}", pImpianto.Scenario_TMandata.ToString("N0"), pImpianto.Scenario_DeltaT.ToString("N0"))
        lblX2.Visible = pImpianto.Scenario_Isolamento
        lblX2_info.Visible = pImpianto.Scenario_Isolamento
        lblX2_info.Text = String.Format("Riduzione della potenza dispersa del {0}%", pImpianto.Scenario_IsolamentoGrado.ToString("N0"))

        Dim okok As Boolean
        ' From here on, any error is skipped and the next line runs, so a failing HaElemento or
        ' load does not stop the form from opening.
        On Error Resume Next
        okok = pImpianto.HaElemento(clClasseBase.E_TIPO_OGGETTO.control_Pannello)
        ' Priority order: panels are checked first, radiators only if there are no panels, and
        ' ventilconvettori only if neither is present. Only the first type found is loaded at
        ' open.
        If okok Then
            pokpan = True
            MostraPannelli()
            ' Calling the tab handler with TABPan as sender shows PanelPAN and bolds its link.
            ' pokpan is already True, so the handler does not load the control a second time.
            LinkLabel1_LinkClicked(TABPan, New LinkLabelLinkClickedEventArgs(New LinkLabel.Link))

        Else
            okok = pImpianto.HaElemento(clClasseBase.E_TIPO_OGGETTO.control_radiatore)
            If okok Then
                pokrad = True
                MostraRadiatori()

            Else
                okok = pImpianto.HaElemento(clClasseBase.E_TIPO_OGGETTO.control_ventilconvettore)
                If okok Then
                    MostraVentilconvettori()
                    ' The flag is set before the handler call so that the handler skips a second
                    ' New_Load.
                    pokvent = True
                    LinkLabel1_LinkClicked(TABVent, New LinkLabelLinkClickedEventArgs(New LinkLabel.Link))
                End If

            End If

        End If
    End Sub

    Private Sub MostraRadiatori()
        ctrR.New_Load(pImpianto, pEdificio, calcolo)
    End Sub

    Private Sub MostraPannelli()
        On Error Resume Next
        ' Lazy creation: the control is added to its panel and docked on the first call only.
        ' Later calls just reload its data.
        If ctrP Is Nothing Then
            ctrP = New ctrConfrontaPannelli
            Me.PanelPAN.Controls.Add(ctrP)
            ctrP.Dock = DockStyle.Fill
        End If
        ctrP.New_Load(pImpianto, pEdificio, calcolo)
    End Sub

    Private Sub MostraVentilconvettori()
        On Error Resume Next
        If ctrV Is Nothing Then
            ctrV = New ctrConfrontaVentilconvettori
            Me.PanelVEN.Controls.Add(ctrV)
            ctrV.Dock = DockStyle.Fill
        End If
        ctrV.New_Load(pImpianto, pEdificio, calcolo)
    End Sub

    ''' <summary>
    ''' One handler serves all three links. Select Case True matches the sender by reference, then
    ''' shows only that link's panel, loads its control if not yet loaded, and bolds that link.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles TABRad.LinkClicked, TABPan.LinkClicked, TABVent.LinkClicked
        On Error Resume Next
        Select Case True
            Case sender Is TABRad
                Me.PanelRAD.Visible = True
                Me.PanelPAN.Visible = False
                Me.PanelVEN.Visible = False
                If pokrad = False Then
                    MostraRadiatori()
                End If
                pokrad = True
                TABRad.Font = Strumenti.Programma.fontNuovo12Bold
                TABPan.Font = Strumenti.Programma.fontNuovo12
                TABVent.Font = Strumenti.Programma.fontNuovo12
            Case sender Is TABPan
                Me.PanelRAD.Visible = False
                Me.PanelPAN.Visible = True
                Me.PanelVEN.Visible = False
                If pokpan = False Then
                    MostraPannelli()
                End If
                pokpan = True
                TABPan.Font = Strumenti.Programma.fontNuovo12Bold
                TABRad.Font = Strumenti.Programma.fontNuovo12
                TABVent.Font = Strumenti.Programma.fontNuovo12
            Case sender Is TABVent
                Me.PanelRAD.Visible = False
                Me.PanelPAN.Visible = False
                Me.PanelVEN.Visible = True
                If pokvent = False Then
                    MostraVentilconvettori()
                End If
                pokvent = True
                TABVent.Font = Strumenti.Programma.fontNuovo12Bold
                TABRad.Font = Strumenti.Programma.fontNuovo12
                TABPan.Font = Strumenti.Programma.fontNuovo12
        End Select

    End Sub

    Private Sub btnStampa_Click(sender As Object, e As EventArgs) Handles btnStampa.Click
        ' In demo mode a message is shown and nothing is printed.
        If Strumenti.Programma.VersioneDEMO Then
            MsgBox(Strumenti.Programma.StringaDemo, MsgBoxStyle.Information, My.Resources.Attenzione0)
            Exit Sub
        End If

        If Not Strumenti.AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Strumenti.Abilitazione.E_MODULI_DALNOTIX.CalcolaLog, False) Then Exit Sub
        '
        Dim intervento As New InterventoPerStampa
        Dim pathi, pathc As String
        Dim cont As Integer

        ' The {0} placeholder takes the date and {1} a counter.
        pathi = IO.Path.Combine(ClGlobal.folderTemp, "Impianti_Retrofit_{0}_{1}.docx")
        ' Picks the first counter from 1 to 100 without an existing file. For example, if _1 and
        ' _2 exist, the report goes to _3. If all 100 exist, pathc stays at _100, which is deleted
        ' below and written again.
        For cont = 1 To 100
            pathc = String.Format(pathi, Now.ToString("dd-MM-yyyy"), cont.ToString)
            If IO.File.Exists(pathc) Then
            Else
                Exit For
            End If
        Next
        Dim nomefile = IO.Path.GetFileName(pathc)

        ' The same file name is also used under the system temp folder, where the copy that gets
        ' opened is placed.
        Dim savepathc = IO.Path.Combine(IO.Path.GetTempPath, nomefile)

        If IO.File.Exists(pathc) Then
            IO.File.Delete(pathc)
        End If

        intervento.stampa(pathc, pImpianto)

        ' The copy is made and opened only if stampa actually produced the file. The menu-reload
        ' event is raised in either case.
        If IO.File.Exists(pathc) Then
            IO.File.Copy(pathc, savepathc, True)
            If IO.File.Exists(savepathc) Then
                Process.Start(savepathc)
            End If
        End If
        '
        RaiseEvent ricaricaMenùStampa()

    End Sub

End Class
End Namespace
