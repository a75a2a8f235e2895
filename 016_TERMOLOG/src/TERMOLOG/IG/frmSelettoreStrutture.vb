' Shows one structure-picker control at a time inside PanelMain and chooses which one from the
' public fields tipoStruttura, tipoOpaca and Lucernari. New_Load creates each picker the first
' time it is needed, configures it once, and on later calls only brings it to the front. The next
' and previous events from any picker move those three fields one step around a fixed cycle of
' seven pickers and call New_Load again. Selection and change events from the pickers are passed
' up to the form's owner as Selezionata and Modifica. On resize the window size and each created
' picker's Preferite and Migliorate are copied into the general options and saved.
Namespace TERMOLOG.IG
Public Class frmSelettoreStrutture

  ''' <summary>
  ''' One WithEvents field per picker kind, left Nothing until New_Load first shows that kind; the
  ''' Handles clauses below wire each one's events as soon as it is assigned.
  ''' </summary>
  Private WithEvents ctrSelFin As ctrSelettoreStrutture
    Private WithEvents ctrSelLuc As ctrSelettoreStrutture
    Private WithEvents ctrSelPar As ctrSelettoreStrutture
    Private WithEvents ctrSelPav As ctrSelettoreStrutture
    Private WithEvents ctrSelSof As ctrSelettoreStrutture
    Private WithEvents ctrSelCop As ctrSelettoreStrutture
    Private WithEvents ctrSelPor As ctrSelettoreStrutture
    ''' <summary>
    ''' Points at whichever picker New_Load showed last. It is not WithEvents, so it adds no second
    ''' event wiring; ctrSel_Modifica uses it to reload the visible picker.
    ''' </summary>
    Private ctrSel As ctrSelettoreStrutture

    ''' <summary>
    ''' The caller sets these fields before calling New_Load. The navigation handlers below also
    ''' rewrite them, so after navigating they describe the picker now on screen.
    ''' </summary>
    Public tipoStruttura As Archivi.clProprietaProgetto.E_TIPO_STRUTTURA
    Public tipoOpaca As Archivi.clProprietaProgetto.E_TIPO_OPACA
    Public tipoPrecalcolata As Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA
    ''' <summary>
    ''' Only read when tipoStruttura is Superficiale, where it picks ctrSelLuc over ctrSelFin. It
    ''' also makes the relayed events append "-" to the selected index.
    ''' </summary>
    Public Lucernari As Boolean
    ''' <summary>
    ''' Last index received from a picker's Selezionato or Modifica event.
    ''' </summary>
    Public Selezione As Integer
    ''' <summary>
    ''' These events pass a string as sender: the selected index, followed by "-" when Lucernari is
    ''' True.
    ''' </summary>
    Public Event Selezionata(sender As Object, e As EventArgs)
    Public Event Modifica(sender As Object, e As EventArgs)
    Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Call initform()
    End Sub

    ''' <summary>
    ''' TopMost keeps this selector above the other windows of the application. The border settings
    ''' are applied once, at construction.
    ''' </summary>
    Private Sub initform()
        Me.TopMost = True
        Me.InnerBorderVisibility = False
        Me.BorderThickness = 2
        Me.BorderColor = Color.Silver
    End Sub

    ''' <summary>
    ''' Each branch follows the same pattern. The first visit creates the picker, docks it to fill
    ''' PanelMain and sets its type fields. It then copies its Preferite and Migliorate from the
    ''' general options and calls its own New_Load, so those values are in place before it loads.
    ''' Last it sets the two tooltips, which name its neighbours in the navigation cycle. On later
    ''' visits only BringToFront, ctrSel and the caption run. On Error Resume Next means a failing
    ''' statement is skipped and the rest still runs.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next
        ' If tipoStruttura or tipoOpaca matches none of the cases, nothing changes and the
        ' previously shown picker stays in front.
        Select Case tipoStruttura
            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Superficiale
                If Lucernari Then
                    If Me.ctrSelLuc Is Nothing Then
                        Me.ctrSelLuc = New ctrSelettoreStrutture
                        Me.ctrSelLuc.Dock = DockStyle.Fill
                        Me.PanelMain.Controls.Add(Me.ctrSelLuc)
                        Me.ctrSelLuc.tipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Superficiale
                        Me.ctrSelLuc.Preferite = Strumenti.Programma.opzioniGenerali.IG.Selettore_Preferiti_Luc
                        Me.ctrSelLuc.Migliorate = Strumenti.Programma.opzioniGenerali.IG.Selettore_Migliorate_Luc
                        Me.ctrSelLuc.New_Load()
                        Me.ctrSelLuc.Tooltips("torna ai SERRAMENTI", "vai alle PARETI")
                    End If
                    ' Every picker already created stays docked Fill in PanelMain. The z-order
                    ' alone decides which one is visible, so this call is what switches the view.
                    Me.ctrSelLuc.BringToFront()
                    Me.ctrSel = ctrSelLuc
                    Me.Text = "Disegna un LUCERNARIO"
                Else
                    If Me.ctrSelFin Is Nothing Then
                        Me.ctrSelFin = New ctrSelettoreStrutture
                        Me.ctrSelFin.Dock = DockStyle.Fill
                        Me.PanelMain.Controls.Add(Me.ctrSelFin)
                        Me.ctrSelFin.tipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Superficiale
                        Me.ctrSelFin.Preferite = Strumenti.Programma.opzioniGenerali.IG.Selettore_Preferiti_Fin
                        Me.ctrSelFin.Migliorate = Strumenti.Programma.opzioniGenerali.IG.Selettore_Migliorate_Fin
                        Me.ctrSelFin.New_Load()
                        Me.ctrSelFin.Tooltips("torna alle PORTE", "vai ai LUCERNARI")
                    End If
                    Me.ctrSelFin.BringToFront()
                    Me.ctrSel = ctrSelFin
                    Me.Text = "Disegna un SERRAMENTO"
                End If
            ' For opaque structures tipoPrecalcolata is set to the member with the same name as
            ' tipoOpaca before the picker's own New_Load.
            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                Select Case tipoOpaca
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.Parete
                        If Me.ctrSelPar Is Nothing Then
                            Me.ctrSelPar = New ctrSelettoreStrutture
                            Me.ctrSelPar.Dock = DockStyle.Fill
                            Me.PanelMain.Controls.Add(Me.ctrSelPar)
                            Me.ctrSelPar.tipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                            Me.ctrSelPar.tipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.Parete
                            Me.ctrSelPar.tipoPrecalcolata = Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.Parete
                            Me.ctrSelPar.Preferite = Strumenti.Programma.opzioniGenerali.IG.Selettore_Preferiti_Par
                            Me.ctrSelPar.Migliorate = Strumenti.Programma.opzioniGenerali.IG.Selettore_Migliorate_Par
                            Me.ctrSelPar.New_Load()
                            Me.ctrSelPar.Tooltips("torna ai LUCERNARI", "vai ai PAVIMENTI")
                        End If
                        Me.ctrSel = ctrSelPar
                        Me.ctrSelPar.BringToFront()
                        Me.Text = "Disegna una PARETE"
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.Pavimento
                        If Me.ctrSelPav Is Nothing Then
                            Me.ctrSelPav = New ctrSelettoreStrutture
                            Me.ctrSelPav.Dock = DockStyle.Fill
                            Me.PanelMain.Controls.Add(Me.ctrSelPav)
                            Me.ctrSelPav.tipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                            Me.ctrSelPav.tipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.Pavimento
                            Me.ctrSelPav.tipoPrecalcolata = Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.Pavimento
                            Me.ctrSelPav.Preferite = Strumenti.Programma.opzioniGenerali.IG.Selettore_Preferiti_Pav
                            Me.ctrSelPav.Migliorate = Strumenti.Programma.opzioniGenerali.IG.Selettore_Migliorate_Pav
                            Me.ctrSelPav.New_Load()
                            Me.ctrSelPav.Tooltips("torna alle PARETI", "vai ai SOFFITTI")
                        End If
                        Me.ctrSel = ctrSelPav
                        Me.ctrSelPav.BringToFront()
                        Me.Text = "Disegna un PAVIMENTO"
                    ' Divisorio_Verticale is served by ctrSelSof and by the Sof option fields,
                    ' with the caption shown below.
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.Divisorio_Verticale
                        If Me.ctrSelSof Is Nothing Then
                            Me.ctrSelSof = New ctrSelettoreStrutture
                            Me.ctrSelSof.Dock = DockStyle.Fill
                            Me.PanelMain.Controls.Add(Me.ctrSelSof)
                            Me.ctrSelSof.tipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                            Me.ctrSelSof.tipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.Divisorio_Verticale
                            Me.ctrSelSof.tipoPrecalcolata = Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.Divisorio_Verticale
                            Me.ctrSelSof.Preferite = Strumenti.Programma.opzioniGenerali.IG.Selettore_Preferiti_Sof
                            Me.ctrSelSof.Migliorate = Strumenti.Programma.opzioniGenerali.IG.Selettore_Migliorate_Sof
                            Me.ctrSelSof.New_Load()
                            Me.ctrSelSof.Tooltips("torna ai PAVIMENTI", "vai alle COPERTURE")
                        End If
                        Me.ctrSel = ctrSelSof
                        Me.ctrSelSof.BringToFront()
                        Me.Text = "Disegna un SOFFITTO"
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.Copertura
                        If Me.ctrSelCop Is Nothing Then
                            Me.ctrSelCop = New ctrSelettoreStrutture
                            Me.ctrSelCop.Dock = DockStyle.Fill
                            Me.PanelMain.Controls.Add(Me.ctrSelCop)
                            Me.ctrSelCop.tipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                            Me.ctrSelCop.tipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.Copertura
                            Me.ctrSelCop.tipoPrecalcolata = Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.Copertura
                            Me.ctrSelCop.Preferite = Strumenti.Programma.opzioniGenerali.IG.Selettore_Preferiti_Cop
                            Me.ctrSelCop.Migliorate = Strumenti.Programma.opzioniGenerali.IG.Selettore_Migliorate_Cop
                            Me.ctrSelCop.New_Load()
                            Me.ctrSelCop.Tooltips("torna ai SOFFITTI", "vai alle PORTE")
                        End If
                        Me.ctrSel = ctrSelCop
                        Me.ctrSelCop.BringToFront()
                        Me.Text = "Disegna una COPERTURA"

                    ' E_PORTE is the last opaque kind. Its forward tooltip points back to the
                    ' windows picker, which closes the cycle.
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.E_PORTE
                        If Me.ctrSelPor Is Nothing Then
                            Me.ctrSelPor = New ctrSelettoreStrutture
                            Me.ctrSelPor.Dock = DockStyle.Fill
                            Me.PanelMain.Controls.Add(Me.ctrSelPor)
                            Me.ctrSelPor.tipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                            Me.ctrSelPor.tipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.E_PORTE
                            Me.ctrSelPor.tipoPrecalcolata = Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PORTE
                            Me.ctrSelPor.Preferite = Strumenti.Programma.opzioniGenerali.IG.Selettore_Preferiti_Por
                            Me.ctrSelPor.Migliorate = Strumenti.Programma.opzioniGenerali.IG.Selettore_Migliorate_Por
                            Me.ctrSelPor.New_Load()
                            Me.ctrSelPor.Tooltips("torna alle COPERTURE", "vai ai SERRAMENTI")
                        End If
                        Me.ctrSel = ctrSelPor
                        Me.ctrSelPor.BringToFront()
                        Me.Text = "Disegna una PORTA"

                End Select
        End Select


    End Sub


    ''' <summary>
    ''' Raised by whichever picker's list changed. The sender's text is converted to an integer
    ''' index. If that conversion fails, On Error Resume Next leaves Selezione at its old value and
    ''' the event is still raised. Example: sender "12" with Lucernari True gives Selezione = 12 and
    ''' raises Modifica with "12-". The visible picker is then reloaded so it shows the change.
    ''' </summary>
    Private Sub ctrSel_Modifica(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctrSelFin.Modifica, ctrSelPor.Modifica, ctrSelSof.Modifica, ctrSelCop.Modifica, ctrSelLuc.Modifica, ctrSelPar.Modifica, ctrSelPav.Modifica
        On Error Resume Next
        Selezione = CInt(sender.ToString)
        Dim add As String = ""
        If Me.Lucernari Then add = "-"
        RaiseEvent Modifica((Me.Selezione.ToString & add), e)
        ' ctrSel is always set here, because a picker can only raise events after New_Load has
        ' created it and assigned ctrSel in the same pass.
        ctrSel.New_Load()
    End Sub

    ''' <summary>
    ''' Same conversion and "-" suffix as ctrSel_Modifica, but it raises Selezionata and does not
    ''' reload the picker.
    ''' </summary>
    Private Sub ctrSel_Selezionato(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctrSelFin.Selezionato, ctrSelPor.Selezionato, ctrSelSof.Selezionato, ctrSelCop.Selezionato, ctrSelLuc.Selezionato, ctrSelPar.Selezionato, ctrSelPav.Selezionato
        On Error Resume Next
        Selezione = CInt(sender.ToString)
        Dim add As String = ""
        If Me.Lucernari Then add = "-"
        RaiseEvent Selezionata((Me.Selezione.ToString & add), e)
    End Sub

    ''' <summary>
    ''' Moves one step forward along the cycle Superficiale without Lucernari, Superficiale with
    ''' Lucernari, Parete, Pavimento, Divisorio_Verticale, Copertura, E_PORTE, then back to the
    ''' start. New_Load then shows the matching picker. Example: on the skylights picker, Next sets
    ''' STRUTTURA_OPACA with Parete, Lucernari False, and ctrSelPar appears.
    ''' </summary>
    Private Sub ctrSelFin_NextStru(sender As Object, e As EventArgs) Handles ctrSelFin.NextStru, ctrSelLuc.NextStru, ctrSelPar.NextStru, ctrSelPav.NextStru, ctrSelSof.NextStru, ctrSelCop.NextStru, ctrSelPor.NextStru
        On Error Resume Next
        Select Case tipoStruttura
            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Superficiale
                If Lucernari Then
                    tipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                    tipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.Parete
                    tipoPrecalcolata = Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.Parete
                    Lucernari = False
                Else
                    tipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Superficiale
                    Lucernari = True
                End If
            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                ' Cleared for every opaque step, so leaving E_PORTE lands on the windows picker
                ' and not on the skylights picker.
                Lucernari = False
                Select Case tipoOpaca
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.Parete
                        tipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.Pavimento
                        tipoPrecalcolata = Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.Pavimento
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.Pavimento
                        tipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.Divisorio_Verticale
                        tipoPrecalcolata = Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.Divisorio_Verticale
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.Divisorio_Verticale
                        tipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.Copertura
                        tipoPrecalcolata = Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.Copertura
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.Copertura
                        tipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.E_PORTE
                        tipoPrecalcolata = Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PORTE
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.E_PORTE
                        ' tipoOpaca is left at E_PORTE here. New_Load ignores tipoOpaca when
                        ' tipoStruttura is Superficiale, and the stale value has no effect.
                        tipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Superficiale
                End Select
        End Select
        ' Shows the picker chosen above, creating it if this is its first visit.
        Me.New_Load()
    End Sub

    ''' <summary>
    ''' Exact reverse of ctrSelFin_NextStru. From the windows picker it wraps to E_PORTE, and from
    ''' the skylights picker it goes back to the windows picker. Example: on Pavimento, Prev sets
    ''' tipoOpaca to Parete and ctrSelPar comes to the front.
    ''' </summary>
    Private Sub ctrSelFin_PrevStru(sender As Object, e As EventArgs) Handles ctrSelFin.PrevStru, ctrSelLuc.PrevStru, ctrSelPar.PrevStru, ctrSelPav.PrevStru, ctrSelSof.PrevStru, ctrSelCop.PrevStru, ctrSelPor.PrevStru
        Select Case tipoStruttura
            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Superficiale
                If Lucernari Then
                    tipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Superficiale
                    Lucernari = False
                Else
                    Lucernari = False
                    tipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                    tipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.E_PORTE
                    tipoPrecalcolata = Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PORTE
                End If

            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                Select Case tipoOpaca
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.Parete
                        ' Going back from Parete leaves the opaque group. Lucernari is set True so
                        ' the skylights picker is shown, mirroring the forward step from skylights
                        ' to Parete.
                        Lucernari = True
                        tipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Superficiale
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.Pavimento
                        tipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.Parete
                        tipoPrecalcolata = Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.Parete
                        Lucernari = False
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.Divisorio_Verticale
                        tipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.Pavimento
                        tipoPrecalcolata = Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.Pavimento
                        Lucernari = False
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.Copertura
                        tipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.Divisorio_Verticale
                        tipoPrecalcolata = Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.Divisorio_Verticale
                        Lucernari = False
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.E_PORTE
                        tipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.Copertura
                        tipoPrecalcolata = Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.Copertura
                        Lucernari = False

                End Select
        End Select
        Me.New_Load()
    End Sub

    ''' <summary>
    ''' Any picker can close the selector. Hide keeps the form and every created picker alive, so a
    ''' later Show returns to the same picker and state.
    ''' </summary>
    Private Sub ctrSelFin_ExitForm(sender As Object, e As EventArgs) Handles ctrSelFin.ExitForm, ctrSelLuc.ExitForm, ctrSelPar.ExitForm, ctrSelPav.ExitForm, ctrSelSof.ExitForm, ctrSelCop.ExitForm, ctrSelPor.ExitForm
        Me.Hide()
    End Sub

    ''' <summary>
    ''' ResizeEnd also fires when the user finishes moving the window, so moves save the options
    ''' too. Only pickers that have been created are copied back. The option values of kinds never
    ''' shown keep what was loaded at startup. On Error Resume Next lets a failing copy be skipped
    ''' without stopping the save.
    ''' </summary>
    Private Sub frmSelettoreStrutture_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        On Error Resume Next
        Strumenti.Programma.opzioniGenerali.IG.Selettore_W = Me.Width
        Strumenti.Programma.opzioniGenerali.IG.Selettore_H = Me.Height
        If Me.ctrSelFin IsNot Nothing Then
            Strumenti.Programma.opzioniGenerali.IG.Selettore_Preferiti_Fin = Me.ctrSelFin.Preferite
            Strumenti.Programma.opzioniGenerali.IG.Selettore_Migliorate_Fin = Me.ctrSelFin.Migliorate
        End If
        If Me.ctrSelLuc IsNot Nothing Then
            Strumenti.Programma.opzioniGenerali.IG.Selettore_Preferiti_Luc = Me.ctrSelLuc.Preferite
            Strumenti.Programma.opzioniGenerali.IG.Selettore_Migliorate_Luc = Me.ctrSelLuc.Migliorate
        End If
        If Me.ctrSelPar IsNot Nothing Then
            Strumenti.Programma.opzioniGenerali.IG.Selettore_Preferiti_Par = Me.ctrSelPar.Preferite
            Strumenti.Programma.opzioniGenerali.IG.Selettore_Migliorate_Par = Me.ctrSelPar.Migliorate
        End If
        If Me.ctrSelPav IsNot Nothing Then
            Strumenti.Programma.opzioniGenerali.IG.Selettore_Preferiti_Pav = Me.ctrSelPav.Preferite
            Strumenti.Programma.opzioniGenerali.IG.Selettore_Migliorate_Pav = Me.ctrSelPav.Migliorate
        End If
        If Me.ctrSelSof IsNot Nothing Then
            Strumenti.Programma.opzioniGenerali.IG.Selettore_Preferiti_Sof = Me.ctrSelSof.Preferite
            Strumenti.Programma.opzioniGenerali.IG.Selettore_Migliorate_Sof = Me.ctrSelSof.Migliorate
        End If
        If Me.ctrSelCop IsNot Nothing Then
            Strumenti.Programma.opzioniGenerali.IG.Selettore_Preferiti_Cop = Me.ctrSelCop.Preferite
            Strumenti.Programma.opzioniGenerali.IG.Selettore_Migliorate_Cop = Me.ctrSelCop.Migliorate
        End If
        If Me.ctrSelPor IsNot Nothing Then
            Strumenti.Programma.opzioniGenerali.IG.Selettore_Preferiti_Por = Me.ctrSelPor.Preferite
            Strumenti.Programma.opzioniGenerali.IG.Selettore_Migliorate_Por = Me.ctrSelPor.Migliorate
        End If
        ' Writes the general options, including the values just copied, so size and picker
        ' settings persist beyond this session.
        Strumenti.OpzioniNew.Salva()
    End Sub
End Class
End Namespace
