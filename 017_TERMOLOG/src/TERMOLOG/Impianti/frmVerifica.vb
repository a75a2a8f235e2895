' Runs a check window with three views (radiators, panels, fan coils), each a verification control
' filled from the plant, building and calculation data held by Ig1. Ig1 must be assigned before
' the form loads, since Load and the tab handler read it. Each control is loaded at most once,
' tracked by the pok flags. The last chosen view index is saved to a temp file on closing and read
' back on the next Load to reopen that view.
Namespace TERMOLOG.Impianti
Public Class frmVerifica
    Public Event VisualizzaElemento(ByVal sender As Object, ByVal e As Strumenti.EventArgsImpianti)
    Public Ig1 As TERMOLOG.IG.IG
    Dim pokrad As Boolean
    Dim pokpan As Boolean
    Dim pokvent As Boolean

    Sub New()

        ' This call is required by the designer.

        On Error Resume Next

        InitializeComponent()

        ' N0 rounds to whole numbers, so a supply temperature of 70.6 shows as 71. All three
        ' labels get the same text because they share one supply temperature and ΔT. With On Error
        ' Resume Next, a failure reading these values skips that line and leaves its label
        ' unchanged.
        lblInfoRAD.Text = String.Format("Temperatura di mandata {0}°C con ΔT={1} °", Archivi.ClGlobal.impi.TMandata.ToString("N0"), Archivi.ClGlobal.impi.DeltaT.ToString("N0"))
        lblInfoPAN.Text = String.Format("Temperatura di mandata {0}°C con ΔT={1} °", Archivi.ClGlobal.impi.TMandata.ToString("N0"), Archivi.ClGlobal.impi.DeltaT.ToString("N0"))
        lblInfoVENT.Text = String.Format("Temperatura di mandata {0}°C con ΔT={1} °", Archivi.ClGlobal.impi.TMandata.ToString("N0"), Archivi.ClGlobal.impi.DeltaT.ToString("N0"))
    End Sub

    Private Sub frmVerifica_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
    End Sub

    Private Sub frmVerifica_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim f As String
        On Error Resume Next
        ' If the file holds text CInt cannot convert, the error is skipped and pLastIndex keeps
        ' its default 0. The radiator view is then tried first.
        f = System.IO.Path.Combine(Archivi.ClGlobal.folderTemp, "lastemitter.txt")
        If System.IO.File.Exists(f) Then
            pLastIndex = CInt(System.IO.File.ReadAllText(f))
            ' Each case exits only when the plant has that emitter type. Otherwise control falls
            ' through to the fixed order below. Case 0 loads the radiator control but does not
            ' call the tab handler, so the panels are not switched for it.
            Select Case pLastIndex
                Case 0
                    If Ig1.pImpianto.HaElemento(Archivi.clClasseBase.E_TIPO_OGGETTO.RADIATORE) Then
                        pokrad = True
                        ctrVerificaRAD.New_Load(Ig1.pImpianto, Ig1.pEdificio, Ig1.pCalcoliImpianto)
                        Exit Sub
                    End If
                Case 1
                    If Ig1.pImpianto.HaElemento(Archivi.clClasseBase.E_TIPO_OGGETTO.PANNELLO) Then
                        pokpan = True
                        ctrVerificaPAN.New_Load(Ig1.pImpianto, Ig1.pEdificio, Ig1.pCalcoliImpianto)
                        ' The tab handler is called directly to show the panel view and bold its
                        ' tab. pokpan is already True, so the control is not loaded a second time.
                        LinkLabel1_LinkClicked(TABPan, New LinkLabelLinkClickedEventArgs(New LinkLabel.Link))
                        Exit Sub
                    End If
                Case 2
                    If Ig1.pImpianto.HaElemento(Archivi.clClasseBase.E_TIPO_OGGETTO.VENTILCONVETTORE) Then
                        CtrVerificaVENT.New_Load(Ig1.pImpianto, Ig1.pEdificio, Ig1.pCalcoliImpianto)
                        pokvent = True
                        LinkLabel1_LinkClicked(TABVent, New LinkLabelLinkClickedEventArgs(New LinkLabel.Link))
                        Exit Sub
                    End If
            End Select
        End If

        ' Without a usable saved index, panels come before radiators, which come before fan coils.
        ' Only the first type present is loaded. The other controls wait until their tab is
        ' clicked.
        If Ig1.pImpianto.HaElemento(Archivi.clClasseBase.E_TIPO_OGGETTO.PANNELLO) Then
            pokpan = True
            ctrVerificaPAN.New_Load(Ig1.pImpianto, Ig1.pEdificio, Ig1.pCalcoliImpianto)
            LinkLabel1_LinkClicked(TABPan, New LinkLabelLinkClickedEventArgs(New LinkLabel.Link))
        ElseIf Ig1.pImpianto.HaElemento(Archivi.clClasseBase.E_TIPO_OGGETTO.RADIATORE) Then
            pokrad = True
            ctrVerificaRAD.New_Load(Ig1.pImpianto, Ig1.pEdificio, Ig1.pCalcoliImpianto)
        ElseIf Ig1.pImpianto.HaElemento(Archivi.clClasseBase.E_TIPO_OGGETTO.VENTILCONVETTORE) Then
            CtrVerificaVENT.New_Load(Ig1.pImpianto, Ig1.pEdificio, Ig1.pCalcoliImpianto)
            pokvent = True
            LinkLabel1_LinkClicked(TABVent, New LinkLabelLinkClickedEventArgs(New LinkLabel.Link))
        End If

    End Sub

    ''' <summary>
    ''' Only the radiator control's event is passed on to the form's own VisualizzaElemento
    ''' subscribers.
    ''' </summary>
    Private Sub CtrRisultati1_VisualizzaElemento(ByVal sender As Object, ByVal e As Strumenti.EventArgsImpianti) Handles ctrVerificaRAD.VisualizzaElemento
        RaiseEvent VisualizzaElemento(sender, e)
    End Sub

    Private pLastIndex As Integer

    ''' <summary>
    ''' One handler serves all three tabs and uses Select Case True to match the sender. It shows
    ''' one panel, hides the other two, loads that control on first use, bolds only the chosen tab,
    ''' and records the index that is saved on close.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles TABRad.LinkClicked, TABPan.LinkClicked, TABVent.LinkClicked
        On Error Resume Next
        ' Layout is suspended so the visibility and font changes are applied in a single layout
        ' pass.
        Me.SuspendLayout()

        Select Case True
            Case sender Is Me.TABRad
                PanelRAD.Visible = True
                PanelPAN.Visible = False
                PanelVENT.Visible = False
                If Not pokrad Then
                    Me.ctrVerificaRAD.New_Load(Ig1.pImpianto, Ig1.pEdificio, Ig1.pCalcoliImpianto)
                End If
                pokrad = True
                Me.TABRad.Font = Strumenti.Programma.fontNuovo12Bold
                Me.TABPan.Font = Strumenti.Programma.fontNuovo12
                Me.TABVent.Font = Strumenti.Programma.fontNuovo12
                pLastIndex = 0
            Case sender Is Me.TABPan
                PanelRAD.Visible = False
                PanelPAN.Visible = True
                PanelVENT.Visible = False
                If Not pokpan Then
                    Me.ctrVerificaPAN.New_Load(Ig1.pImpianto, Ig1.pEdificio, Ig1.pCalcoliImpianto)
                End If
                pokpan = True
                Me.TABPan.Font = Strumenti.Programma.fontNuovo12Bold
                Me.TABRad.Font = Strumenti.Programma.fontNuovo12
                Me.TABVent.Font = Strumenti.Programma.fontNuovo12
                pLastIndex = 1
            Case sender Is Me.TABVent
                PanelRAD.Visible = False
                PanelPAN.Visible = False
                PanelVENT.Visible = True
                If Not pokvent Then
                    Me.CtrVerificaVENT.New_Load(Ig1.pImpianto, Ig1.pEdificio, Ig1.pCalcoliImpianto)
                End If
                pokvent = True
                Me.TABVent.Font = Strumenti.Programma.fontNuovo12Bold
                Me.TABRad.Font = Strumenti.Programma.fontNuovo12
                Me.TABPan.Font = Strumenti.Programma.fontNuovo12
                pLastIndex = 2
        End Select

        Me.ResumeLayout()
    End Sub

    Private Sub frmVerifica_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim f As String
        On Error Resume Next
        f = System.IO.Path.Combine(Archivi.ClGlobal.folderTemp, "lastemitter.txt")
        ' The saved index is read back by the next Load. Any write error is skipped, and the form
        ' still closes.
        System.IO.File.WriteAllText(f, pLastIndex.ToString)
    End Sub
End Class
End Namespace
