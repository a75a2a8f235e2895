' Runs the law-compliance checks behind the deduction control's verification tabs and drives the
' virtual-assistant picture that reflects how many checks fail. Verifica_Progetto_L90 picks one of
' two engines from a project flag, runs a per-table routine for each check table, then sets the
' tab icon from the overall result. Each per-table routine resets and refills that table's grid
' through a writer object, records whether the check is required, stores a Verificato or
' NonVerificato state and then saves the grid. Selection changes and clicks on the assistant
' panels pick the active control by ModalitàL90 and refresh panel visibility and image. Most
' routines run under On Error Resume Next, so a failing step is skipped and execution goes on;
' only the per-table routines read Err to detect a failed write.
Imports Termolog
Imports TERMOLOG.VerificheDiLegge
Imports TERMOLOG.Archivi
Imports TABELLE = TERMOLOG.VerificheDiLegge.clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE


Namespace Global.Termolog.BonusFiscali
Partial Public Class ctrDetrazioni
    Inherits System.Windows.Forms.UserControl




    ''' <summary>
    ''' Names the tabs of the deduction control; SelezionatoTabEventHandler carries one of these
    ''' values.
    ''' </summary>
    Public Enum E_TAB_DETRAZIONI
        Bonus
        Massimali
        Verifiche
        Verifiche90
        Calcolo
        Opzioni
    End Enum

    Public Delegate Sub RicaricaRisultatiEventHandler(GUIDUI As String, daNrCert As Integer, cosa As ctrRisultati_Legge90.E_RISULTATO)
    Public Delegate Sub SelezionatoTabEventHandler(tab As E_TAB_DETRAZIONI)
    Public Delegate Sub VaiErroreEventHandler(tab As frmErrori.E_ERRORE, tag As String)

#Region "Verifiche"

    ''' <summary>
    ''' Runs every check table for the law-90 tab and sets its icon. The engine depends on
    ''' IsVerificatoMotoreCENED2: the CENED2 path covers fourteen tables and takes the overall
    ''' result from the CENED2 instance, while the other path covers eighteen, adding Dlgs199,
    ''' DGP162, EmiliaRomagna and Piemonte.
    ''' </summary>
    Private Sub Verifica_Progetto_L90()

        On Error Resume Next

        ' Starts False, so a failure before it is assigned leaves the icon in the not-verified
        ' state.
        Dim Verificato As Boolean = False

        If ClGlobal.prog.IsVerificatoMotoreCENED2 Then

            Verifica_Progetto_CENED2(CtrVerifiche90, IstanzaVerificheCENED2, TABELLE.Congruità)
            Verifica_Progetto_CENED2(CtrVerifiche90, IstanzaVerificheCENED2, TABELLE.Condensa)
            Verifica_Progetto_CENED2(CtrVerifiche90, IstanzaVerificheCENED2, TABELLE.Inerzia_Termica)
            Verifica_Progetto_CENED2(CtrVerifiche90, IstanzaVerificheCENED2, TABELLE.Strutture)
            Verifica_Progetto_CENED2(CtrVerifiche90, IstanzaVerificheCENED2, TABELLE.Partizioni_Interne)
            Verifica_Progetto_CENED2(CtrVerifiche90, IstanzaVerificheCENED2, TABELLE.HprimoT)
            Verifica_Progetto_CENED2(CtrVerifiche90, IstanzaVerificheCENED2, TABELLE.ASoleEst)
            Verifica_Progetto_CENED2(CtrVerifiche90, IstanzaVerificheCENED2, TABELLE.Trasmissione_Solare)
            Verifica_Progetto_CENED2(CtrVerifiche90, IstanzaVerificheCENED2, TABELLE.Ep)
            Verifica_Progetto_CENED2(CtrVerifiche90, IstanzaVerificheCENED2, TABELLE.Caldaia)
            Verifica_Progetto_CENED2(CtrVerifiche90, IstanzaVerificheCENED2, TABELLE.Eta)
            Verifica_Progetto_CENED2(CtrVerifiche90, IstanzaVerificheCENED2, TABELLE.Muffa)
            Verifica_Progetto_CENED2(CtrVerifiche90, IstanzaVerificheCENED2, TABELLE.Dlgs28)
            Verifica_Progetto_CENED2(CtrVerifiche90, IstanzaVerificheCENED2, TABELLE.Milano)

            Verificato = IstanzaVerificheCENED2.Verificato

        Else

            Verifica_Progetto_L90(CtrVerifiche90, IstanzaVerifiche90, TABELLE.Congruità)
            Verifica_Progetto_L90(CtrVerifiche90, IstanzaVerifiche90, TABELLE.Condensa)
            Verifica_Progetto_L90(CtrVerifiche90, IstanzaVerifiche90, TABELLE.Inerzia_Termica)
            Verifica_Progetto_L90(CtrVerifiche90, IstanzaVerifiche90, TABELLE.Strutture)
            Verifica_Progetto_L90(CtrVerifiche90, IstanzaVerifiche90, TABELLE.Partizioni_Interne)
            Verifica_Progetto_L90(CtrVerifiche90, IstanzaVerifiche90, TABELLE.HprimoT)
            Verifica_Progetto_L90(CtrVerifiche90, IstanzaVerifiche90, TABELLE.ASoleEst)
            Verifica_Progetto_L90(CtrVerifiche90, IstanzaVerifiche90, TABELLE.Trasmissione_Solare)
            Verifica_Progetto_L90(CtrVerifiche90, IstanzaVerifiche90, TABELLE.Ep)
            Verifica_Progetto_L90(CtrVerifiche90, IstanzaVerifiche90, TABELLE.Caldaia)
            Verifica_Progetto_L90(CtrVerifiche90, IstanzaVerifiche90, TABELLE.Eta)
            Verifica_Progetto_L90(CtrVerifiche90, IstanzaVerifiche90, TABELLE.Muffa)
            Verifica_Progetto_L90(CtrVerifiche90, IstanzaVerifiche90, TABELLE.Dlgs28)
            Verifica_Progetto_L90(CtrVerifiche90, IstanzaVerifiche90, TABELLE.Dlgs199)
            Verifica_Progetto_L90(CtrVerifiche90, IstanzaVerifiche90, TABELLE.DGP162)
            Verifica_Progetto_L90(CtrVerifiche90, IstanzaVerifiche90, TABELLE.EmiliaRomagna)
            Verifica_Progetto_L90(CtrVerifiche90, IstanzaVerifiche90, TABELLE.Piemonte)
            Verifica_Progetto_L90(CtrVerifiche90, IstanzaVerifiche90, TABELLE.Milano)

            ' Stops at the first entry that is not verified, so the overall result is True only
            ' when every entry is; an empty dictionary leaves it False.
            For Each v In IstanzaVerifiche90.Values
                Verificato = v.Verificato
                If Verificato = False Then Exit For
            Next

        End If

        SettaIconaVerifiche(Verificato)

    End Sub


    ''' <summary>
    ''' Refills one table's grid from the law-90 instances and records its state, in a fixed order:
    ''' freeze and reset the grid, write the rows, set the required flag, hide row 1, resume
    ''' drawing, store the state, save.
    ''' </summary>
    Private Sub Verifica_Progetto_L90(ByRef iRisultati As VerificheDiLegge.IRisultatiVerifiche, IstanzaVerifica As Dictionary(Of String, VerificheDiLegge.clVerificheLegge90), tipoVerifica As TABELLE)

        On Error Resume Next

        Dim errori_verifiche As New List(Of RensaTra.Classi.clErrore)

        ' BeginUpdate comes before InitGrid so that the reset and the refill are drawn only once,
        ' at EndUpdate.
        iRisultati(tipoVerifica).Grid.BeginUpdate()

        iRisultati(tipoVerifica).InitGrid()

        Dim instanceL90 As clCompilaVerificheDiLegge_90_Singola
        Dim Verificato As Boolean = False

        instanceL90 = New clCompilaVerificheDiLegge_90_Singola(iRisultati(tipoVerifica))
        instanceL90.ScriviVerificheDiLegge(tipoVerifica, IstanzaVerifica.Values.ToList, StepProgress.Progress, StepProgress.LabelStato)
        ' An exception from the writer is swallowed by On Error Resume Next, so Err.Number is the
        ' only sign that the write failed; it is read right after the call for that reason.
        Dim scritturaRiuscita As Boolean = (Err.Number = 0)

        errori_verifiche.AddRange(instanceL90.errori_verifiche)

        For Each verifica90 As clVerificheLegge90 In IstanzaVerifica.Values

            If verifica90 Is Nothing Then Continue For

            ' Reads the writer's flag, not the entry's own: the result is True when at least one
            ' non-Nothing entry exists and the writer reports VerificaRichiesta, and stays False
            ' for an empty dictionary or one holding only Nothing.
            Verificato = Verificato OrElse instanceL90.VerificaRichiesta

        Next

        iRisultati.VerificaRichiesta(tipoVerifica) = Verificato
        iRisultati(tipoVerifica).Grid.HideRows(1) = True 'ocultamiento de la "columna" fo/for 

        iRisultati(tipoVerifica).Grid.EndUpdate()

        ' Dlgs199 alone has a special case: when the project's DataDIA_DLgs199 flag is False, the
        ' table is marked Verificato with a fixed note, whatever errors the writer collected.
        If tipoVerifica = TABELLE.Dlgs199 Then

            If ClGlobal.prog.DataDIA_DLgs199 = False Then
                Verifica(iRisultati, tipoVerifica, clBonusFiscali.STATO_VERIFICA.Verificato, "Obbligatoria dal 13 Giugno 2022") 'obligatoria a partir del 13o de Junio del 2022
            Else
                ' IIf evaluates both branches and returns Object. The state is Verificato only
                ' when no error was collected and the writer completed.
                Verifica(iRisultati, tipoVerifica, IIf(errori_verifiche.Count = 0 AndAlso scritturaRiuscita, clBonusFiscali.STATO_VERIFICA.Verificato, clBonusFiscali.STATO_VERIFICA.NonVerificato))
            End If

        Else
            Verifica(iRisultati, tipoVerifica, IIf(errori_verifiche.Count = 0 AndAlso scritturaRiuscita, clBonusFiscali.STATO_VERIFICA.Verificato, clBonusFiscali.STATO_VERIFICA.NonVerificato))
        End If

        Verifica_Salva(iRisultati, tipoVerifica)

    End Sub


    ''' <summary>
    ''' Same sequence as the law-90 routine for one table, but the writer reads a single CENED2
    ''' object and the required flag is copied straight from the writer, with no loop over entries.
    ''' </summary>
    Private Sub Verifica_Progetto_CENED2(ByRef iRisultati As VerificheDiLegge.IRisultatiVerifiche, IstanzaVerifiche As VerificheDiLegge.clVerificheLeggeCENED2, tipoVerifica As TABELLE)
        On Error Resume Next

        Dim errori_verifiche As New List(Of RensaTra.Classi.clErrore)

        iRisultati(tipoVerifica).Grid.BeginUpdate()
        iRisultati(tipoVerifica).InitGrid()

        Dim instanceCENED2 As clCompilaVerificheDiLegge_CENED2_Singola

        instanceCENED2 = New clCompilaVerificheDiLegge_CENED2_Singola(iRisultati(tipoVerifica))
        instanceCENED2.ScriviVerificheDiLegge(tipoVerifica, IstanzaVerifiche, StepProgress.Progress, StepProgress.LabelStato)
        Dim scritturaRiuscita As Boolean = (Err.Number = 0)

        ' List.AddRange throws on Nothing, so the CENED2 error list is added only when present.
        ' With no errors and a completed write the table counts as Verificato.
        If instanceCENED2.errori_verifiche IsNot Nothing Then errori_verifiche.AddRange(instanceCENED2.errori_verifiche)

        iRisultati.VerificaRichiesta(tipoVerifica) = instanceCENED2.VerificaRichiesta
        iRisultati(tipoVerifica).Grid.HideRows(1) = True 'ocultamiento de la "columna" fo/for 

        iRisultati(tipoVerifica).Grid.EndUpdate()


        Verifica(iRisultati, tipoVerifica, IIf(errori_verifiche.Count = 0 AndAlso scritturaRiuscita, clBonusFiscali.STATO_VERIFICA.Verificato, clBonusFiscali.STATO_VERIFICA.NonVerificato))
        Verifica_Salva(iRisultati, tipoVerifica)
    End Sub


    ''' <summary>
    ''' Thin wrappers forwarding to the results interface; the note defaults to empty, so most
    ''' callers pass only the state.
    ''' </summary>
    Private Sub Verifica(ByRef iRisultati As VerificheDiLegge.IRisultatiVerifiche, tipoVerifica As TABELLE, stato As clBonusFiscali.STATO_VERIFICA, Optional note As String = "")
        iRisultati.Verifica(tipoVerifica, stato, note)
    End Sub

    Private Sub Verifica_Salva(ByRef iRisultati As VerificheDiLegge.IRisultatiVerifiche, tipoVerifica As TABELLE)
        iRisultati.SalvaGriglia(tipoVerifica)
    End Sub


#End Region


#Region "gruppo Assistente Virtuale"

    ''' <summary>
    ''' Opens the analysis for the selection in the deduction-checks control, giving the deduction
    ''' selection priority over the law-90 one; the law-90 analysis also receives the count of
    ''' unverified checks.
    ''' </summary>
    Private Sub PanelAssistenteVirtuale_Click(sender As Object, e As System.EventArgs) Handles PanelAssistenteVirtuale.Click

        On Error Resume Next

        If CtrVerifiche.VerificaDetrazioniSelezionata.HasValue Then
            Analisi(CtrVerifiche.VerificaDetrazioniSelezionata.Value)
        ElseIf CtrVerifiche.VerificaSelezionata.HasValue Then
            Analisi90(CtrVerifiche.VerificaSelezionata.Value, CtrVerifiche, CtrVerifiche.ContaNonVerificati)
        Else
            MsgBox("Seleziona una verifica", MsgBoxStyle.Information, My.Resources.Attenzione)
        End If

    End Sub

    ''' <summary>
    ''' Law-90 counterpart, which uses only the law-90 control's selection.
    ''' </summary>
    Private Sub PanelAssistenteVirtuale90_Click(sender As Object, e As System.EventArgs) Handles PanelAssistenteVirtuale90.Click

        On Error Resume Next

        If CtrVerifiche90.VerificaSelezionata.HasValue Then
            Analisi90(CtrVerifiche90.VerificaSelezionata.Value, CtrVerifiche90, CtrVerifiche90.ContaNonVerificati)
        Else
            MsgBox("Seleziona una verifica", MsgBoxStyle.Information, My.Resources.Attenzione)
        End If


    End Sub

    ''' <summary>
    ''' Shows the assistant picture for the active mode and hides that mode's other panel and count
    ''' label. The picture appears only when the control has at least one check and, if something is
    ''' selected, an analysis is available for it; with no selection the count alone decides. It
    ''' ends by refreshing the picture from the unverified count.
    ''' </summary>
    Public Sub AssistenteMostra()

        On Error Resume Next

        Dim pannello As PictureBox
        Dim visibile As Boolean

        If ModalitàL90 = True Then

            PanelAssistenteVirtualeVero90.Visible = False

            visibile = CtrVerifiche90.NumVerifiche > 0

            If CtrVerifiche90.VerificaSelezionata.HasValue Then visibile = visibile AndAlso ctrAnalisiVerifiche_Base.AnalisiDisponibile(CtrVerifiche90.VerificaSelezionata.Value)

            pannello = PanelAssistenteVirtuale90

            pannello.Visible = visibile

            lblAssistenteContaNonVer90.Visible = False

        Else

            PanelAssistenteVirtualeVero.Visible = False

            visibile = CtrVerifiche.NumVerifiche > 0

            ' Both selection kinds are tested in turn, and either one lacking an analysis hides
            ' the panel.
            If CtrVerifiche.VerificaDetrazioniSelezionata.HasValue Then visibile = visibile AndAlso ctrAnalisiVerifiche_Base.AnalisiDisponibile(CtrVerifiche.VerificaDetrazioniSelezionata.Value)

            If CtrVerifiche.VerificaSelezionata.HasValue Then visibile = visibile AndAlso ctrAnalisiVerifiche_Base.AnalisiDisponibile(CtrVerifiche.VerificaSelezionata.Value)

            pannello = PanelAssistenteVirtuale
            pannello.Visible = visibile

            lblAssistenteContaNonVer.Visible = False

        End If

        AssistenteVirtualeEsponiNonVerificati()

    End Sub

    Private Sub TabVerifiche_SizeChanged(sender As Object, e As System.EventArgs) Handles TabVerifiche.SizeChanged
        On Error Resume Next
        ' Keeps the panel 20 pixels in from the tab's right edge: a tab 800 wide and a panel 150
        ' wide give Left = 630.
        PanelAssistenteVirtualeVero.Left = TabVerifiche.Width - PanelAssistenteVirtualeVero.Width - 20
    End Sub

    Private Sub TabVerifiche90_SizeChanged(sender As Object, e As System.EventArgs) Handles TabVerifiche90.SizeChanged
        On Error Resume Next
        PanelAssistenteVirtualeVero90.Left = TabVerifiche90.Width - PanelAssistenteVirtualeVero90.Width - 20

    End Sub

    ''' <summary>
    ''' Chooses the picture from the number of unverified checks in the active control and places it
    ''' on that mode's panel; both count labels are left hidden.
    ''' </summary>
    Private Sub AssistenteVirtualeEsponiNonVerificati()

        On Error Resume Next

        Dim contaNonVerificati As Integer


        If ModalitàL90 Then
            contaNonVerificati = CtrVerifiche90.ContaNonVerificati
        Else
            contaNonVerificati = CtrVerifiche.ContaNonVerificati
        End If


        lblAssistenteContaNonVer90.Visible = False

        lblAssistenteContaNonVer.Visible = False

        Dim phrase As String = ""

        Dim gAIaPhrase = LogicalTool.gAIa.HelperGAIA.ImmagineGAIA(contaNonVerificati)

        If ModalitàL90 Then
            PanelAssistenteVirtuale90.Image = gAIaPhrase
        Else
            PanelAssistenteVirtuale.Image = gAIaPhrase
        End If

    End Sub

    ''' <summary>
    ''' One handler serves both controls, so any selection change re-evaluates visibility for
    ''' whichever mode is active.
    ''' </summary>
    Private Sub CtrVerifiche_CambiataSelezione() Handles CtrVerifiche.CambiataSelezione, CtrVerifiche90.CambiataSelezione
        AssistenteMostra()
    End Sub

    ''' <summary>
    ''' Any of these triggers hides both bubbles at once, so neither can stay open on its own.
    ''' </summary>
    Private Sub PanelAssistenteVirtualeFumetto90_LostFocus(sender As Object, e As System.EventArgs) Handles PanelAssistenteVirtualeFumetto90.LostFocus, PanelAssistenteVirtualeFumetto90.Click, lblFumetto90.Click, btnChiudiFumetto90.Click, btnFum90.LostFocus
        PanelAssistenteVirtualeFumetto90.Visible = False
        PanelAssistenteVirtualeFumetto.Visible = False
    End Sub
    Private Sub PanelAssistenteVirtualeFumetto_LostFocus(sender As Object, e As System.EventArgs) Handles PanelAssistenteVirtualeFumetto.LostFocus, PanelAssistenteVirtualeFumetto.Click, lblFumetto.Click, btnChiudiFumetto.Click, btnFum.LostFocus
        PanelAssistenteVirtualeFumetto.Visible = False
        PanelAssistenteVirtualeFumetto90.Visible = False
    End Sub

    ''' <summary>
    ''' Draws a silver outline with a tail at the bottom-right: the bottom edge stops marginx short
    ''' of the right side and a diagonal joins it to the corner. For a 200 by 100 panel, altezza is
    ''' 90 and larghezza is 190, so the bottom line runs from (0,90) to (190,90), the diagonal runs
    ''' to (199,99) and the right edge spans the full height.
    ''' </summary>
    Private Sub PanelAssistenteVirtualeFumetto90_Paint(sender As Object, e As PaintEventArgs) Handles PanelAssistenteVirtualeFumetto.Paint, PanelAssistenteVirtualeFumetto90.Paint
        On Error Resume Next
        ' If sender is not a Panel, DirectCast throws, and On Error Resume Next then lets each
        ' drawing call fail in turn.
        Dim pnlVirtual As Panel = DirectCast(sender, Panel)
        'Disegno bordo
        Dim marginx As Integer = 10
        Dim marginy As Integer = 10
        Dim larghezza As Integer = pnlVirtual.Width - marginx
        Dim altezza As Integer = pnlVirtual.Height - marginy

        e.Graphics.DrawLine(Pens.Silver, 0, 0, pnlVirtual.Width - 1, 0)             'Up
        e.Graphics.DrawLine(Pens.Silver, 0, 0, 0, altezza)                          'Left
        e.Graphics.DrawLine(Pens.Silver, 0, altezza, larghezza, altezza)            'Down
        e.Graphics.DrawLine(Pens.Silver, larghezza, altezza, pnlVirtual.Width - 1, pnlVirtual.Height - 1)    'oblique
        e.Graphics.DrawLine(Pens.Silver, pnlVirtual.Width - 1, 0, pnlVirtual.Width - 1, pnlVirtual.Height - 1)    'Right


    End Sub

#End Region

End Class

End Namespace
