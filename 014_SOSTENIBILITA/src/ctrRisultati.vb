' Builds the sustainability results page from the project's before ("Ante") and after ("Post")
' results, choosing which result sections to show, loading each one and relaying child events to
' the container. New_Load sets layout, visibility and content. MostraRaccomandazioni swaps one
' section for a recommendations panel and back, keeping the scroll position. Fotografa empties and
' recreates the temp "immagini" folder and then calls Fotografa on each section that New_Load
' would show. The save-scenario button copies whatever that folder holds into a numbered scenario
' folder, so it depends on Fotografa having run first.
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti.Tooltip
Imports SOSTENIBILITA.ProgettoSostenibilita

Public Class ctrRisultati

#Region "Campi"
    ''' <summary>
    ''' Re-raised with this control as sender whenever the interventions section raises its own
    ''' Seleziona.
    ''' </summary>
    Event Seleziona(sender As Object, e As EventArgs)
    ''' <summary>
    ''' Re-raised with this control as sender whenever the interventions-costs section raises
    ''' VaiACosti.
    ''' </summary>
    Event VaiACosti(sender As Object, e As EventArgs)
    ''' <summary>
    ''' Untyped, so it is used late-bound (.visible, .height): it holds the section that the
    ''' recommendations panel replaced, and it is not cleared when the panel closes.
    ''' </summary>
    Dim controlloNascosto
    ''' <summary>
    ''' Positive vertical scroll offset saved before the swap, so that both opening and closing the
    ''' panel can return to it.
    ''' </summary>
    Dim pPosizioneScrollBar As Point
#End Region

#Region "Inizializzazione"
    Sub New()
        InitializeComponent()
        ' Must follow InitializeComponent, because the tooltips attach to buttons that the
        ' designer code creates.
        initForm()
    End Sub
    Private Sub initForm()
        ' A tooltip that fails to attach is skipped silently and the control still loads.
        On Error Resume Next
        Tooltip_CreaSuper(btnConfronta_Nuovo, "SALVA", "Salva i risultati attuali per poterli confrontare con un altro scenario di progetto", Nothing)
        Tooltip_CreaSuper(btnConfronta_Analizza, "ANALIZZA", "Analizza gli scenari di progetto che hai salvato", Nothing)
    End Sub
    ''' <summary>
    ''' True when either result set has a geothermal heat-pump generator; Post is searched only when
    ''' Ante has none. New_Load and Fotografa both use it for the geothermal section.
    ''' </summary>
    Private Function hoDettagli() As Boolean
        Dim ris = frmMain.ilProgetto.RisultatiAnte.Generatori.Find(Function(p) p.Tipo = clSostenibilita_Generatore.E_TIPO_GENERATORE.PompaGeotermica)
        If (ris Is Nothing) Then
            ris = frmMain.ilProgetto.RisultatiPost.Generatori.Find(Function(p) p.Tipo = clSostenibilita_Generatore.E_TIPO_GENERATORE.PompaGeotermica)
        End If
        Return (ris IsNot Nothing)
    End Function
    ''' <summary>
    ''' Order matters: layouts are computed first, then visibility is set, the solar sections are
    ''' reset, and only then is every section loaded, including hidden ones. With On Error Resume
    ''' Next, a failing step is skipped and the rest still run.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next

        Dim haGeotermico = hoDettagli()

        CtrRisultati_Geometria1.CalcolaLayout()
        CtrRisultati_ImpattoAmbientale1.CalcolaLayout()
        CtrRisultati_Fabbisogni1.CalcolaLayout()
        CtrRisultati_Consumi1.CalcolaLayout()
        CtrRisultati_Geotermica1.CalcolaLayout()
        CtrRisultati_PareteVentilata1.CalcolaLayout()
        CtrRisultati_TettoVerde1.CalcolaLayout()
        CtrRisultati_SolareFv1.CalcolaLayout()
        CtrRisultati_SolareTh1.CalcolaLayout()
        CtrRisultati_Illuminazione1.CalcolaLayout()

        ' visibilita' di alcune sezioni
        CtrRisultati_Fabbisogni1.Visible = frmMain.ilProgetto.haFabbisogni
        CtrRisultati_ImpattoAmbientale1.Visible = frmMain.ilProgetto.haGeneratori
        CtrRisultati_Consumi1.Visible = frmMain.ilProgetto.haGeneratori()
        CtrRisultati_Geotermica1.Visible = haGeotermico
        ' Both Post values must be positive: a reduction of 0.3 with an average of 0 hides the
        ' section. And evaluates both sides.
        CtrRisultati_PareteVentilata1.Visible = frmMain.ilProgetto.RisultatiPost.PareteVentilata_RiduzioneApporti > 0.0F And frmMain.ilProgetto.RisultatiPost.PareteVentilata_SMedio > 0.0F
        ' Shown when either scenario has a panel: Ante with 0 thermal panels and Post with 2 gives
        ' True.
        CtrRisultati_SolareTh1.Visible = frmMain.ilProgetto.RisultatiAnte.PannelliTh.Count > 0 OrElse frmMain.ilProgetto.RisultatiPost.PannelliTh.Count > 0
        CtrRisultati_SolareFv1.Visible = frmMain.ilProgetto.RisultatiAnte.PannelliFv.Count > 0 OrElse frmMain.ilProgetto.RisultatiPost.PannelliFv.Count > 0
        CtrRisultati_Colonnine1.Visible = frmMain.ilProgetto.RisultatiAnte.Colonnine.Count > 0 OrElse frmMain.ilProgetto.RisultatiPost.Colonnine.Count > 0
        CtrRisultati_TettoVerde1.Visible = frmMain.ilProgetto.RisultatiAnte.TettiVerdi.Count > 0 OrElse frmMain.ilProgetto.RisultatiPost.TettiVerdi.Count > 0
        CtrRisultati_Illuminazione1.Visible = frmMain.ilProgetto.RisultatiAnte.HaRelamping OrElse frmMain.ilProgetto.RisultatiPost.HaRelamping

        ' Solar sections are reset before being reloaded, so their data comes only from the
        ' New_Load calls below.
        CtrRisultati_SolareFv1.Reset()
        CtrRisultati_SolareTh1.Reset()

        ' The interventions sections have no visibility rule here and are always loaded.
        CtrRisultati_Interventi1.New_Load()
        CtrRisultati_Interventi_Costi1.New_Load()
        CtrRisultati_Geometria1.New_Load()
        CtrRisultati_ImpattoAmbientale1.New_Load()
        CtrRisultati_Fabbisogni1.New_Load()
        CtrRisultati_Consumi1.New_load()
        CtrRisultati_Geotermica1.New_load()
        CtrRisultati_PareteVentilata1.New_Load()
        CtrRisultati_TettoVerde1.New_Load()
        CtrRisultati_SolareFv1.New_Load()
        CtrRisultati_SolareTh1.New_Load()
        CtrRisultati_Colonnine1.New_Load()
        CtrRisultati_Illuminazione1.New_Load()

    End Sub
    ''' <summary>
    ''' Focused is true only when this control itself holds focus, so focus inside a child section
    ''' returns False.
    ''' </summary>
    Public Function hafocus() As Boolean
        On Error Resume Next
        If Me.Focused Then Return True
        Return False
    End Function
    ''' <summary>
    ''' Returns False whatever the focus state.
    ''' </summary>
    Public Overloads Function hasFocus() As Boolean

        Return False
    End Function
    ''' <summary>
    ''' AutoScrollPosition reads back negative coordinates; Math.Abs turns a 300-pixel scroll (-300)
    ''' into (0, 300), the positive form the setter expects. X is always 0.
    ''' </summary>
    Public Function GetPosizioneScrollBar() As Point
        Dim pos As Point = New Point(0, Math.Abs(AutoScrollPosition.Y))
        Return pos
    End Function
    ''' <summary>
    ''' Counterpart of GetPosizioneScrollBar: takes the positive offset it produced and scrolls back
    ''' to it.
    ''' </summary>
    Public Function SetPosizioneScrollBar(p As Point) As Point
        AutoScrollPosition = p
    End Function
    ''' <summary>
    ''' Toggles the panel. When it is open, chi is ignored and the hidden section comes back. When
    ''' it is closed, chi picks the section to replace and the recommendation scope to show; if chi
    ''' matches no case, no section is hidden and the panel stays closed.
    ''' </summary>
    Public Sub MostraRaccomandazioni(chi As Object)
        On Error Resume Next

        ' Layout is suspended so the hide and show happen in one pass, and it resumes before the
        ' scroll is restored so the offset applies to the final layout.
        SuspendLayout()
        If CtrRaccomandazioni1.Visible Then
            If controlloNascosto IsNot Nothing Then
                CtrRaccomandazioni1.Visible = False
                controlloNascosto.visible = True
                ResumeLayout()
                AutoScrollPosition = pPosizioneScrollBar
            End If
        Else
            ' Math.Abs for the same reason as in GetPosizioneScrollBar.
            pPosizioneScrollBar = New Point(0, Math.Abs(AutoScrollPosition.Y))
            ' Select Case True compares references, so only the exact section instances match;
            ' each case differs only in the section and its Ambito.
            Select Case True
                Case chi Is CtrRisultati_Geometria1
                    ' The panel takes the section's index in the child collection, so it is laid
                    ' out where the section was.
                    Me.Controls.SetChildIndex(CtrRaccomandazioni1, Me.Controls.IndexOf(CtrRisultati_Geometria1))
                    CtrRisultati_Geometria1.Visible = False
                    controlloNascosto = CtrRisultati_Geometria1
                    ' Every scope gets the whole project list; the Ambito set next decides which
                    ' part the panel shows.
                    CtrRaccomandazioni1.raccomandazioni = frmMain.ilProgetto.Raccomandazioni
                    CtrRaccomandazioni1.Ambito = clSostenibilita_Raccomandazione.E_AMBITO.generale
                    CtrRaccomandazioni1.New_Load()
                    CtrRaccomandazioni1.Visible = True
                Case chi Is CtrRisultati_Fabbisogni1
                    Me.Controls.SetChildIndex(CtrRaccomandazioni1, Me.Controls.IndexOf(CtrRisultati_Fabbisogni1))
                    CtrRisultati_Fabbisogni1.Visible = False
                    controlloNascosto = CtrRisultati_Fabbisogni1
                    CtrRaccomandazioni1.raccomandazioni = frmMain.ilProgetto.Raccomandazioni
                    CtrRaccomandazioni1.Ambito = clSostenibilita_Raccomandazione.E_AMBITO.edificio
                    CtrRaccomandazioni1.New_Load()
                    CtrRaccomandazioni1.Visible = True
                Case chi Is CtrRisultati_TettoVerde1
                    Me.Controls.SetChildIndex(CtrRaccomandazioni1, Me.Controls.IndexOf(CtrRisultati_TettoVerde1))
                    CtrRisultati_TettoVerde1.Visible = False
                    controlloNascosto = CtrRisultati_TettoVerde1
                    CtrRaccomandazioni1.raccomandazioni = frmMain.ilProgetto.Raccomandazioni
                    CtrRaccomandazioni1.Ambito = clSostenibilita_Raccomandazione.E_AMBITO.tettoverde
                    CtrRaccomandazioni1.New_Load()
                    CtrRaccomandazioni1.Visible = True
                Case chi Is CtrRisultati_PareteVentilata1
                    Me.Controls.SetChildIndex(CtrRaccomandazioni1, Me.Controls.IndexOf(CtrRisultati_PareteVentilata1))
                    CtrRisultati_PareteVentilata1.Visible = False
                    controlloNascosto = CtrRisultati_PareteVentilata1
                    CtrRaccomandazioni1.raccomandazioni = frmMain.ilProgetto.Raccomandazioni
                    CtrRaccomandazioni1.Ambito = clSostenibilita_Raccomandazione.E_AMBITO.facciataventilata
                    CtrRaccomandazioni1.New_Load()
                    CtrRaccomandazioni1.Visible = True
                Case chi Is CtrRisultati_Consumi1
                    Me.Controls.SetChildIndex(CtrRaccomandazioni1, Me.Controls.IndexOf(CtrRisultati_Consumi1))
                    CtrRisultati_Consumi1.Visible = False
                    controlloNascosto = CtrRisultati_Consumi1
                    CtrRaccomandazioni1.raccomandazioni = frmMain.ilProgetto.Raccomandazioni
                    CtrRaccomandazioni1.Ambito = clSostenibilita_Raccomandazione.E_AMBITO.generatore
                    CtrRaccomandazioni1.New_Load()
                    CtrRaccomandazioni1.Visible = True
                Case chi Is CtrRisultati_SolareFv1
                    Me.Controls.SetChildIndex(CtrRaccomandazioni1, Me.Controls.IndexOf(CtrRisultati_SolareFv1))
                    CtrRisultati_SolareFv1.Visible = False
                    controlloNascosto = CtrRisultati_SolareFv1
                    CtrRaccomandazioni1.raccomandazioni = frmMain.ilProgetto.Raccomandazioni
                    CtrRaccomandazioni1.Ambito = clSostenibilita_Raccomandazione.E_AMBITO.fotovoltaico
                    CtrRaccomandazioni1.New_Load()
                    CtrRaccomandazioni1.Visible = True
                Case chi Is CtrRisultati_SolareTh1
                    Me.Controls.SetChildIndex(CtrRaccomandazioni1, Me.Controls.IndexOf(CtrRisultati_SolareTh1))
                    CtrRisultati_SolareTh1.Visible = False
                    controlloNascosto = CtrRisultati_SolareTh1
                    CtrRaccomandazioni1.raccomandazioni = frmMain.ilProgetto.Raccomandazioni
                    CtrRaccomandazioni1.Ambito = clSostenibilita_Raccomandazione.E_AMBITO.solaretermico
                    CtrRaccomandazioni1.New_Load()
                    CtrRaccomandazioni1.Visible = True
                Case chi Is CtrRisultati_Colonnine1
                    Me.Controls.SetChildIndex(CtrRaccomandazioni1, Me.Controls.IndexOf(CtrRisultati_Colonnine1))
                    CtrRisultati_Colonnine1.Visible = False
                    controlloNascosto = CtrRisultati_Colonnine1
                    CtrRaccomandazioni1.raccomandazioni = frmMain.ilProgetto.Raccomandazioni
                    CtrRaccomandazioni1.Ambito = clSostenibilita_Raccomandazione.E_AMBITO.colonnine
                    CtrRaccomandazioni1.New_Load()
                    CtrRaccomandazioni1.Visible = True
                Case chi Is CtrRisultati_Geotermica1
                    Me.Controls.SetChildIndex(CtrRaccomandazioni1, Me.Controls.IndexOf(CtrRisultati_Geotermica1))
                    CtrRisultati_Geotermica1.Visible = False
                    controlloNascosto = CtrRisultati_Geotermica1
                    CtrRaccomandazioni1.raccomandazioni = frmMain.ilProgetto.Raccomandazioni
                    CtrRaccomandazioni1.Ambito = clSostenibilita_Raccomandazione.E_AMBITO.geotermia
                    CtrRaccomandazioni1.New_Load()
                    CtrRaccomandazioni1.Visible = True
                Case chi Is CtrRisultati_Illuminazione1
                    Me.Controls.SetChildIndex(CtrRaccomandazioni1, Me.Controls.IndexOf(CtrRisultati_Illuminazione1))
                    CtrRisultati_Illuminazione1.Visible = False
                    controlloNascosto = CtrRisultati_Illuminazione1
                    CtrRaccomandazioni1.raccomandazioni = frmMain.ilProgetto.Raccomandazioni
                    CtrRaccomandazioni1.Ambito = clSostenibilita_Raccomandazione.E_AMBITO.relamping
                    CtrRaccomandazioni1.New_Load()
                    CtrRaccomandazioni1.Visible = True
            End Select
            ' The panel takes the hidden section's height, so the page length stays the same and
            ' the saved scroll offset still points to the same place.
            CtrRaccomandazioni1.Height = controlloNascosto.height
            ResumeLayout()
            AutoScrollPosition = pPosizioneScrollBar
        End If
    End Sub
    ''' <summary>
    ''' Runs only when the control has a handle and is visible; otherwise nothing happens, and the
    ''' images from the last run are kept.
    ''' </summary>
    Public Sub Fotografa()
        On Error Resume Next

        If Me.IsHandleCreated And Me.Visible Then

            'gli usercontrol nascono minchioneccamente con width pari a 150. 
            CtrRisultati_PareteVentilata1.Width = CtrRisultati_Geometria1.Width
            ' Geometria is the reference width every other section copies before capture.
            CtrRisultati_Fabbisogni1.Width = CtrRisultati_Geometria1.Width
            CtrRisultati_ImpattoAmbientale1.Width = CtrRisultati_Geometria1.Width
            CtrRisultati_Consumi1.Width = CtrRisultati_Geometria1.Width
            CtrRisultati_Geotermica1.Width = CtrRisultati_Geometria1.Width
            CtrRisultati_TettoVerde1.Width = CtrRisultati_Geometria1.Width
            CtrRisultati_SolareFv1.Width = CtrRisultati_Geometria1.Width
            CtrRisultati_SolareTh1.Width = CtrRisultati_Geometria1.Width
            CtrRisultati_Colonnine1.Width = CtrRisultati_Geometria1.Width
            CtrRisultati_PareteVentilata1.Width = CtrRisultati_Geometria1.Width
            CtrRisultati_Illuminazione1.Width = CtrRisultati_Geometria1.Width


            ' rimozione delle immagini precedenti
            Dim cartella = Path.Combine(ClGlobal.folderTemp, "immagini")
            ' Recursive delete and then recreate, so images of sections now hidden do not carry
            ' over into a saved scenario.
            If Directory.Exists(cartella) Then
                Directory.Delete(cartella, True)
            End If
            If Not Directory.Exists(cartella) Then
                Directory.CreateDirectory(cartella)
            End If

            ' Geometry is always captured; each other section is captured under the same condition
            ' New_Load uses for its visibility, and the two must change together.
            CtrRisultati_Geometria1.Fotografa()
            If frmMain.ilProgetto.haGeneratori() Then
                CtrRisultati_ImpattoAmbientale1.Fotografa()
                CtrRisultati_Consumi1.Fotografa()
            End If
            If frmMain.ilProgetto.haFabbisogni() Then
                CtrRisultati_Fabbisogni1.Fotografa()
            End If
            If hoDettagli() Then
                CtrRisultati_Geotermica1.Fotografa()
            End If
            If frmMain.ilProgetto.RisultatiPost.PareteVentilata_RiduzioneApporti > 0.0F And frmMain.ilProgetto.RisultatiPost.PareteVentilata_SMedio > 0.0F Then
                CtrRisultati_PareteVentilata1.Fotografa()
            End If
            If frmMain.ilProgetto.RisultatiAnte.TettiVerdi.Count > 0 OrElse frmMain.ilProgetto.RisultatiPost.TettiVerdi.Count > 0 Then
                CtrRisultati_TettoVerde1.Fotografa()
            End If
            If frmMain.ilProgetto.RisultatiAnte.PannelliFv.Count > 0 OrElse frmMain.ilProgetto.RisultatiPost.PannelliFv.Count > 0 Then
                CtrRisultati_SolareFv1.Fotografa()
            End If
            If frmMain.ilProgetto.RisultatiAnte.PannelliTh.Count > 0 OrElse frmMain.ilProgetto.RisultatiPost.PannelliTh.Count > 0 Then
                CtrRisultati_SolareTh1.Fotografa()
            End If
            If frmMain.ilProgetto.RisultatiAnte.Colonnine.Count > 0 OrElse frmMain.ilProgetto.RisultatiPost.Colonnine.Count > 0 Then
                CtrRisultati_Colonnine1.Fotografa()
            End If
            If frmMain.ilProgetto.RisultatiAnte.HaRelamping OrElse frmMain.ilProgetto.RisultatiPost.HaRelamping Then
                CtrRisultati_Illuminazione1.Fotografa()
            End If
        End If
    End Sub
#End Region

#Region "Raccomandazioni"
    ''' <summary>
    ''' The panel is open when it can be closed, so passing Nothing takes the restore branch of
    ''' MostraRaccomandazioni.
    ''' </summary>
    Private Sub CtrRaccomandazioni1_chiudi(sender As Object, e As EventArgs) Handles CtrRaccomandazioni1.chiudi
        MostraRaccomandazioni(Nothing)
    End Sub
#End Region

    Private Sub CtrRisultati_Interventi1_Seleziona(sender As Object, e As EventArgs) Handles CtrRisultati_Interventi1.Seleziona
        RaiseEvent Seleziona(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' One handler serves both buttons, and sender picks the branch.
    ''' </summary>
    Private Sub btnConfronta_Nuovo_Click(sender As Object, e As EventArgs) Handles btnConfronta_Nuovo.Click, btnConfronta_Analizza.Click
        On Error Resume Next

        Select Case True
            Case sender Is btnConfronta_Nuovo
                Dim frm As New frmScenario
                ' Cancelling the comment dialog saves nothing and creates no folder.
                If frm.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Return

                'qui creo la cartella e copio le immagici
                Dim j As Integer
                Dim folderscenario As String = ""
                ' Takes the first free slot from scenario_1 to scenario_20 and creates it at once:
                ' if 1 and 2 exist, scenario_3 is used. If all 20 exist, folderscenario stays
                ' empty.
                For j = 1 To 20
                    Dim cartella = Path.Combine(ClGlobal.folderTemp, "scenario_" & j)
                    If Not Directory.Exists(cartella) Then
                        folderscenario = cartella
                        Directory.CreateDirectory(cartella)
                        Exit For
                    End If
                Next
                If folderscenario <> "" Then

                    Dim files() As String
                    Dim nomeFile As String
                    ' Copies the files the last Fotografa call left in "immagini"; the target
                    ' folder is new, so File.Copy without overwrite meets no clashes.
                    files = Directory.GetFiles(Path.Combine(ClGlobal.folderTemp, "immagini")).Clone
                    For Each pathname In files
                        If File.Exists(pathname) Then
                            nomeFile = Path.GetFileName(pathname)
                            nomeFile = Path.Combine(folderscenario, nomeFile)
                            File.Copy(pathname, nomeFile)
                        End If
                    Next

                    ' salva commmento
                    nomeFile = Path.Combine(folderscenario, "commento.txt")
                    ' The dialog's comment is stored next to the images as commento.txt.
                    System.IO.File.WriteAllText(nomeFile, frm.commento)
                Else
                    MsgBox("Devi cancellare qualche scenario. Ne hai registrati 20", vbInformation, "Attenzione")
                End If

            Case sender Is btnConfronta_Analizza
                ' Opens the saved-scenarios dialog modally; its result is not used.
                Dim frm As New frmScenari
                frm.ShowDialog()
        End Select
    End Sub
    ''' <summary>
    ''' Relays the costs section's request as this control's VaiACosti event.
    ''' </summary>
    Private Sub CtrRisultati_Interventi_Costi1_VaiACosti(sender As Object, e As EventArgs) Handles CtrRisultati_Interventi_Costi1.VaiACosti
        RaiseEvent VaiACosti(Me, New EventArgs)
    End Sub
End Class
