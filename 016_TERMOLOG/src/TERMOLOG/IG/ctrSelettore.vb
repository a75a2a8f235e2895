' Hosts up to seven ctrSelettoreStruttureVerticale panels inside PanelMain, one per structure
' category, and shows one at a time. New_Load reads tipoStruttura, tipoOpaca and Lucernari,
' creates the matching panel the first time it is needed, brings it to the front and points ctrSel
' at it. This class re-raises each panel's Modifica and Selezionato events with a numeric
' identifier, adding "-" for skylights. NextStru and PrevStru move the three selection fields one
' step around a fixed ring of categories and then call New_Load again. Callers set the public
' fields before calling New_Load.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.IG
''' <summary>
''' Me.Text serves as a caption naming the active category, and PanelMain is the container every
''' panel is docked into.
''' </summary>
Public Class ctrSelettore

    ''' <summary>
    ''' Each of these fields holds one panel and stays Nothing until New_Load first needs that
    ''' category. Panels must be assigned through these WithEvents fields, not through locals,
    ''' because the shared Handles clauses below wire every panel the moment it is stored here.
    ''' </summary>
    Private WithEvents ctrSelFin As ctrSelettoreStruttureVerticale
    Private WithEvents ctrSelLuc As ctrSelettoreStruttureVerticale
    Private WithEvents ctrSelPar As ctrSelettoreStruttureVerticale
    Private WithEvents ctrSelPav As ctrSelettoreStruttureVerticale
    Private WithEvents ctrSelSof As ctrSelettoreStruttureVerticale
    Private WithEvents ctrSelCop As ctrSelettoreStruttureVerticale
    Private WithEvents ctrSelPor As ctrSelettoreStruttureVerticale

    ''' <summary>
    ''' Refers to the panel New_Load last brought forward. It has no WithEvents, so events arrive
    ''' only through the seven fields above. It stays Nothing until New_Load first matches a
    ''' category.
    ''' </summary>
    Private ctrSel As ctrSelettoreStruttureVerticale


    ''' <summary>
    ''' These fields, together with Lucernari, choose the category. Under Chiusura_Trasparente,
    ''' Lucernari picks between ctrSelFin and ctrSelLuc. Under Divisorio_Verticale, tipoOpaca picks
    ''' the panel. The navigation handlers keep tipoPrecalcolata in step with tipoOpaca, but
    ''' New_Load itself never reads it.
    ''' </summary>
    Public tipoStruttura As TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA
    Public tipoOpaca As TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_OPACA
    Public tipoPrecalcolata As TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA

    ''' <summary>
    ''' Separates skylights from windows, which share tipoStruttura Chiusura_Trasparente. It also
    ''' decides whether forwarded identifiers carry the "-" suffix.
    ''' </summary>
    Public Lucernari As Boolean

    ''' <summary>
    ''' Holds the last identifier parsed from a panel event's sender. Because the handlers run under
    ''' On Error Resume Next, a sender that fails CInt leaves the previous value in place.
    ''' </summary>
    Public Selezione As Integer

    ''' <summary>
    ''' Both events pass a String as sender rather than this control. For example, an identifier of
    ''' 12 with Lucernari set is sent as "12-", and as "12" without it.
    ''' </summary>
    Event Selezionata(ByVal sender As Object, ByVal e As EventArgs)
    Event Modifica(ByVal sender As Object, ByVal e As EventArgs)


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Call initform()

    End Sub

    Private Sub initform()

    End Sub

    ''' <summary>
    ''' Delegates to whichever panel is active, so New_Load must have set ctrSel before this is
    ''' called.
    ''' </summary>
    Public Sub Trova(ByVal nome As String)
        ctrSel.Trova(nome)

    End Sub

    ''' <summary>
    ''' Panels are configured only when created, so the Preferite and Migliorate options from
    ''' opzioniGenerali.IG take effect at first creation only. Later calls just bring the cached
    ''' panel forward and set the caption. If no case matches, ctrSel and the caption stay as they
    ''' were.
    ''' </summary>
    Public Sub New_Load()

        ' An error in any step skips only that statement, so the remaining configuration,
        ' BringToFront and the caption still run.
        On Error Resume Next

        Select Case tipoStruttura

            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Chiusura_Trasparente

                If Lucernari Then

                    ' Category settings are assigned before the panel's own New_Load so that it
                    ' loads with them. Tooltips then receives the names of the previous and next
                    ' categories in the navigation ring.
                    If ctrSelLuc Is Nothing Then

                        ctrSelLuc = New ctrSelettoreStruttureVerticale
                        ctrSelLuc.Dock = DockStyle.Fill
                        PanelMain.Controls.Add(ctrSelLuc)
                        ctrSelLuc.tipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Chiusura_Trasparente
                        ctrSelLuc.Preferite = TERMOLOG.Strumenti.Programma.opzioniGenerali.IG.Selettore_Preferiti_Luc
                        ctrSelLuc.Migliorate = TERMOLOG.Strumenti.Programma.opzioniGenerali.IG.Selettore_Migliorate_Luc
                        ' Only the skylight panel gets Lucernari set. Otherwise it is configured
                        ' exactly like ctrSelFin.
                        ctrSelLuc.Lucernari = True
                        ctrSelLuc.New_Load()
                        ctrSelLuc.Tooltips("torna ai SERRAMENTI", "vai ai PAVIMENTI")

                    End If
                    ctrSelLuc.BringToFront()
                    ctrSel = ctrSelLuc
                    Me.Text = "Disegna un LUCERNARIO"

                Else

                    If ctrSelFin Is Nothing Then

                        ctrSelFin = New ctrSelettoreStruttureVerticale

                        ctrSelFin.Dock = DockStyle.Fill
                        PanelMain.Controls.Add(ctrSelFin)
                        ctrSelFin.tipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Chiusura_Trasparente
                        ctrSelFin.Preferite = TERMOLOG.Strumenti.Programma.opzioniGenerali.IG.Selettore_Preferiti_Fin
                        ctrSelFin.Migliorate = TERMOLOG.Strumenti.Programma.opzioniGenerali.IG.Selettore_Migliorate_Fin
                        ctrSelFin.New_Load()
                        ctrSelFin.Tooltips("torna alle PARETI", "vai ai LUCERNARI")

                    End If
                    ctrSelFin.BringToFront()
                    ctrSel = ctrSelFin
                    Me.Text = "Disegna un SERRAMENTO"

                End If

            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Divisorio_Verticale

                ' The five tipoOpaca values map to ctrSelPar, ctrSelPav, ctrSelSof, ctrSelCop and
                ' ctrSelPor. Each panel also receives the E_TIPO_PRECALCOLATA member of the same
                ' name.
                Select Case tipoOpaca

                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.Chiusura_Verticale

                        If ctrSelPar Is Nothing Then

                            ctrSelPar = New ctrSelettoreStruttureVerticale

                            ctrSelPar.Dock = DockStyle.Fill
                            PanelMain.Controls.Add(ctrSelPar)
                            ctrSelPar.tipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Divisorio_Verticale
                            ctrSelPar.tipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.Chiusura_Verticale
                            ctrSelPar.tipoPrecalcolata = Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.Chiusura_Verticale
                            ctrSelPar.Preferite = TERMOLOG.Strumenti.Programma.opzioniGenerali.IG.Selettore_Preferiti_Par
                            ctrSelPar.Migliorate = TERMOLOG.Strumenti.Programma.opzioniGenerali.IG.Selettore_Migliorate_Par
                            ctrSelPar.New_Load()
                            ctrSelPar.Tooltips("torna alle PORTE", "vai ai SERRAMENTI")

                        End If
                        ctrSel = ctrSelPar
                        ctrSelPar.BringToFront()
                        Me.Text = "Disegna una PARETE"

                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.Chiusura_Trasparente

                        If ctrSelPav Is Nothing Then

                            ctrSelPav = New ctrSelettoreStruttureVerticale

                            ctrSelPav.Dock = DockStyle.Fill
                            PanelMain.Controls.Add(ctrSelPav)
                            ctrSelPav.tipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Divisorio_Verticale
                            ctrSelPav.tipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.Chiusura_Trasparente
                            ctrSelPav.tipoPrecalcolata = Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.Chiusura_Trasparente
                            ctrSelPav.Preferite = TERMOLOG.Strumenti.Programma.opzioniGenerali.IG.Selettore_Preferiti_Pav
                            ctrSelPav.Migliorate = TERMOLOG.Strumenti.Programma.opzioniGenerali.IG.Selettore_Migliorate_Pav
                            ctrSelPav.New_Load()
                            ctrSelPav.Tooltips("torna ai LUCERNARI", "vai ai SOFFITTI")

                        End If
                        ctrSel = ctrSelPav
                        ctrSelPav.BringToFront()
                        Me.Text = "Disegna un PAVIMENTO"

                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.Solaio_Copertura

                        If ctrSelSof Is Nothing Then

                            ctrSelSof = New ctrSelettoreStruttureVerticale

                            ctrSelSof.Dock = DockStyle.Fill
                            PanelMain.Controls.Add(ctrSelSof)
                            ctrSelSof.tipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Divisorio_Verticale
                            ctrSelSof.tipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.Solaio_Copertura
                            ctrSelSof.tipoPrecalcolata = Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.Solaio_Copertura
                            ctrSelSof.Preferite = TERMOLOG.Strumenti.Programma.opzioniGenerali.IG.Selettore_Preferiti_Sof
                            ctrSelSof.Migliorate = TERMOLOG.Strumenti.Programma.opzioniGenerali.IG.Selettore_Migliorate_Sof
                            ctrSelSof.New_Load()
                            ctrSelSof.Tooltips("torna ai PAVIMENTI", "vai alle COPERTURE")


                        End If
                        ctrSel = ctrSelSof
                        ctrSelSof.BringToFront()
                        Me.Text = "Disegna un SOFFITTO"

                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.Copertura

                        If ctrSelCop Is Nothing Then

                            ctrSelCop = New ctrSelettoreStruttureVerticale

                            ctrSelCop.Dock = DockStyle.Fill
                            PanelMain.Controls.Add(ctrSelCop)
                            ctrSelCop.tipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Divisorio_Verticale
                            ctrSelCop.tipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.Copertura
                            ctrSelCop.tipoPrecalcolata = Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.Copertura
                            ctrSelCop.Preferite = TERMOLOG.Strumenti.Programma.opzioniGenerali.IG.Selettore_Preferiti_Cop
                            ctrSelCop.Migliorate = TERMOLOG.Strumenti.Programma.opzioniGenerali.IG.Selettore_Migliorate_Cop
                            ctrSelCop.New_Load()
                            ctrSelCop.Tooltips("torna ai SOFFITTI", "vai alle PORTE")

                        End If
                        ctrSel = ctrSelCop
                        ctrSelCop.BringToFront()
                        Me.Text = "Disegna una COPERTURA"

                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.Contro_Terra

                        If ctrSelPor Is Nothing Then

                            ctrSelPor = New ctrSelettoreStruttureVerticale

                            ctrSelPor.Dock = DockStyle.Fill
                            PanelMain.Controls.Add(ctrSelPor)
                            ctrSelPor.tipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Divisorio_Verticale
                            ctrSelPor.tipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.Contro_Terra
                            ctrSelPor.tipoPrecalcolata = Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.Contro_Terra
                            ctrSelPor.Preferite = TERMOLOG.Strumenti.Programma.opzioniGenerali.IG.Selettore_Preferiti_Por
                            ctrSelPor.Migliorate = TERMOLOG.Strumenti.Programma.opzioniGenerali.IG.Selettore_Migliorate_Por
                            ctrSelPor.New_Load()
                            ctrSelPor.Tooltips("torna alle COPERTURE", "vai alle PARETI")

                        End If
                        ctrSel = ctrSelPor
                        ctrSelPor.BringToFront()
                        Me.Text = "Disegna una PORTA"

                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Resets only the panels that already exist, because ?. skips those never created. ctrSel and
    ''' the selection fields are left unchanged.
    ''' </summary>
    Public Sub Reset()
        ctrSelFin?.Reset()
        ctrSelLuc?.Reset()
        ctrSelPar?.Reset()
        ctrSelPav?.Reset()
        ctrSelSof?.Reset()
        ctrSelCop?.Reset()
        ctrSelPor?.Reset()


    End Sub

    ''' <summary>
    ''' The structure timestamp is captured before Modifica is raised so it can be compared after
    ''' listeners return. If a listener changed gb_lastDataStrutture, the reloaded active panel
    ''' selects the most recent structure. Reloading must follow the RaiseEvent, or the panel would
    ''' not show what the listener saved.
    ''' </summary>
    Private Sub ctrSel_Modifica(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctrSelFin.Modifica, ctrSelLuc.Modifica, ctrSelPar.Modifica, ctrSelPav.Modifica, ctrSelSof.Modifica, ctrSelCop.Modifica, ctrSelPor.Modifica

        On Error Resume Next
        ' If the sender's text is not numeric, this assignment is skipped and the event is raised
        ' with the earlier Selezione.
        Selezione = CInt(sender.ToString)
        Dim suff As String = ""
        If Lucernari Then suff = "-"
        Dim oldDate As DateTime = Archivi.ClGlobal.prog.IstanzaProprieta.gb_lastDataStrutture
        RaiseEvent Modifica(Selezione.ToString & suff, e)
        ctrSel.New_Load()
        If oldDate <> Archivi.ClGlobal.prog.IstanzaProprieta.gb_lastDataStrutture Then ctrSel.SelezionaPiùRecente()


    End Sub

    ''' <summary>
    ''' Forwards a selection with the same identifier-plus-suffix format as Modifica, but without
    ''' reloading the panel.
    ''' </summary>
    Private Sub ctrSel_Selezionato(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctrSelFin.Selezionato, ctrSelLuc.Selezionato, ctrSelPar.Selezionato, ctrSelPav.Selezionato, ctrSelSof.Selezionato, ctrSelCop.Selezionato, ctrSelPor.Selezionato

        On Error Resume Next
        Selezione = CInt(sender.ToString)
        Dim suff As String = ""
        If Lucernari Then suff = "-"
        RaiseEvent Selezionata(Selezione.ToString & suff, e)


    End Sub


    ''' <summary>
    ''' Advances around the forward ring ctrSelPar, ctrSelFin, ctrSelLuc, ctrSelPav, ctrSelSof,
    ''' ctrSelCop, ctrSelPor and back to ctrSelPar. Only the fields change here, and New_Load at the
    ''' end shows the new panel, creating it if needed. For example, from floors
    ''' (Divisorio_Verticale with Chiusura_Trasparente), tipoOpaca becomes Solaio_Copertura and
    ''' New_Load shows ctrSelSof.
    ''' </summary>
    Private Sub ctrSelFin_NextStru(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctrSelFin.NextStru, ctrSelLuc.NextStru, ctrSelPar.NextStru, ctrSelPav.NextStru, ctrSelSof.NextStru, ctrSelCop.NextStru, ctrSelPor.NextStru

        On Error Resume Next

        Select Case tipoStruttura

            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Chiusura_Trasparente
                ' Floors come after skylights and are a Divisorio_Verticale with tipoOpaca
                ' Chiusura_Trasparente. Lucernari is cleared so that later forwarded identifiers
                ' lose the "-" suffix.
                If Lucernari Then
                    tipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Divisorio_Verticale
                    tipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.Chiusura_Trasparente
                    tipoPrecalcolata = Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.Chiusura_Trasparente
                    Lucernari = False
                Else
                    ' Going from windows to skylights keeps the structure type and only sets
                    ' Lucernari.
                    tipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Chiusura_Trasparente
                    Lucernari = True
                End If


            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Divisorio_Verticale
                ' None of the opaque targets is a skylight, so Lucernari is cleared before the
                ' inner choice.
                Lucernari = False
                Select Case tipoOpaca
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.Chiusura_Verticale
                        ' From walls only tipoStruttura changes, and tipoOpaca keeps
                        ' Chiusura_Verticale. New_Load ignores tipoOpaca under
                        ' Chiusura_Trasparente, and stepping back from windows rewrites it anyway.
                        tipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Chiusura_Trasparente
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.Chiusura_Trasparente
                        tipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.Solaio_Copertura
                        tipoPrecalcolata = Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.Solaio_Copertura
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.Solaio_Copertura
                        tipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.Copertura
                        tipoPrecalcolata = Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.Copertura
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.Copertura
                        tipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.Contro_Terra
                        tipoPrecalcolata = Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.Contro_Terra
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.Contro_Terra
                        tipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Divisorio_Verticale
                        tipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.Chiusura_Verticale
                        tipoPrecalcolata = Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.Chiusura_Verticale
                End Select

        End Select

        New_Load()

    End Sub


    ''' <summary>
    ''' Walks the same ring in reverse, so each step undoes the matching NextStru step. For example,
    ''' from ctrSelPor tipoOpaca returns to Copertura and New_Load shows ctrSelCop.
    ''' </summary>
    Private Sub ctrSelFin_PrevStru(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctrSelFin.PrevStru, ctrSelLuc.PrevStru, ctrSelPar.PrevStru, ctrSelPav.PrevStru, ctrSelSof.PrevStru, ctrSelCop.PrevStru, ctrSelPor.PrevStru

        Select Case tipoStruttura

            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Chiusura_Trasparente
                If Lucernari Then
                    ' From skylights the structure type stays the same, and clearing Lucernari
                    ' below is what turns skylights into windows.
                    tipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Chiusura_Trasparente
                Else
                    tipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Divisorio_Verticale
                    tipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.Chiusura_Verticale
                    tipoPrecalcolata = Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.Chiusura_Verticale
                End If
                ' Runs after either branch, so the step always lands on a non-skylight category:
                ' windows from skylights, walls from windows.
                Lucernari = False


            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Divisorio_Verticale
                Select Case tipoOpaca
                    ' From walls the previous category is doors. Lucernari is not touched, so it
                    ' keeps its current value, which is False when walls were reached through the
                    ' ring.
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.Chiusura_Verticale
                        tipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Divisorio_Verticale
                        tipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.Contro_Terra
                        tipoPrecalcolata = Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.Contro_Terra
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.Chiusura_Trasparente
                        ' From floors the previous category is skylights. tipoOpaca is left at
                        ' Chiusura_Trasparente, which New_Load ignores under a
                        ' Chiusura_Trasparente structure.
                        Lucernari = True
                        tipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Chiusura_Trasparente
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.Solaio_Copertura
                        tipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.Chiusura_Trasparente
                        tipoPrecalcolata = Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.Chiusura_Trasparente
                        Lucernari = False
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.Copertura
                        tipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.Solaio_Copertura
                        tipoPrecalcolata = Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.Solaio_Copertura
                        Lucernari = False
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.Contro_Terra
                        tipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.Copertura
                        tipoPrecalcolata = Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.Copertura
                        Lucernari = False

                End Select


        End Select

        New_Load()

    End Sub

    ''' <summary>
    ''' Hides the window instead of closing it, so the created panels and the selection fields
    ''' persist until it is shown again.
    ''' </summary>
    Private Sub ctrSelFin_ExitForm(sender As Object, e As EventArgs) Handles ctrSelFin.ExitForm, ctrSelLuc.ExitForm, ctrSelPar.ExitForm, ctrSelPav.ExitForm, ctrSelSof.ExitForm, ctrSelCop.ExitForm, ctrSelPor.ExitForm
        Me.Hide()
    End Sub

End Class
End Namespace
