' Hosts a tab control of tax-deduction views (bonus valuation, massimali, verifications, DL90
' verifications and calculation indices) and keeps them in step with the current collective
' scenario. Each child control is created only when its tab is about to be selected, and is then
' refreshed for that scenario. Events from the child controls come back into this class to open
' details or analysis, or to recalculate. After each change of tab the new page is reported
' through SelezionatoTab.
Option Explicit On
Imports Termolog.Verifiche
Imports Termolog.BonusFiscali.clDetrazioneEnergeticaCasee2018
Imports Termolog.VerificheDiLegge.clVerificaDL90

Imports Syncfusion.Windows.Forms.Tools

Imports TERMOLOG.Solare
Imports TERMOLOG.clUtility
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports Termolog.VerificheDiLegge.clCompilaVerificheDiLegge
Imports Termolog.VerificheDiLegge

Namespace BonusFiscali
Partial Public Class ctrDetrazioni
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' InitForm runs after InitializeComponent, so the designer-created controls already exist when
    ''' it runs.
    ''' </summary>
    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        InitForm()
    End Sub

    ' Variabili form corrente
    Public DomandaContributoRicostruzione As Boolean = True
    Public DomandaSupOsservatorioAdE As Boolean = True
    Public MostraOpzioni As Boolean = True

    ''' <summary>
    ''' ForzaCalcolo clears this flag. Other members of the class read it.
    ''' </summary>
    Private calcolato As Boolean = False
    Private ModalitàL90 As Boolean = False

    Private PenBorder As New Pen(CostantiColori.VERDE_BRILLANTE, 10)

    Private WithEvents CtrVerifiche As VerificheDiLegge.ctrRisultatiVerificheEDetrazioni
    Private WithEvents CtrVerifiche90 As VerificheDiLegge.ctrRisultatiVerifiche
    Private WithEvents CtrTabellaBonus As ctrRisultatiBonusFiscali
    Private WithEvents CtrMassimali As ctrMassimaliSuperbonus

    ''' <summary>
    ''' Calls InitControlloIndici on first access when the field is still Nothing, so outside
    ''' callers can get the indices control even if its tab was never opened.
    ''' </summary>
    Public ReadOnly Property CtrIndiciCalcolo As ctrIndiciERendimenti
        Get
            If ctrIndiciERendimenti Is Nothing Then InitControlloIndici()
            Return ctrIndiciERendimenti
        End Get
    End Property

    Private WithEvents ctrIndiciERendimenti As ctrIndiciERendimenti

    Public Sub ForzaCalcolo()

        calcolato = False

    End Sub

    ''' <summary>
    ''' Uses the unit's own GUID only when there is exactly one unit and SuperBonus is off. With
    ''' several units, or with SuperBonus on, it uses the project's UIBonusFiscali instead. Example:
    ''' one unit with SuperBonus false gives UnitàImmobiliari(0).GUID.
    ''' </summary>
    Private ReadOnly Property GUID_UI As String
        Get
            If ClGlobal.edificio.UnitàImmobiliari.Count = 1 Then
                If ClGlobal.prog.SuperBonus Then
                    Return ClGlobal.prog.UIBonusFiscali
                Else
                    Return ClGlobal.edificio.UnitàImmobiliari(0).GUID
                End If
            Else
                Return ClGlobal.prog.UIBonusFiscali
            End If
        End Get
    End Property


    Public Property SelectedTab As E_TAB_DETRAZIONI
        Get
            ' Any index not listed here, such as 5, falls back to Bonus. Index 5 never stays
            ' selected, because the changing handler cancels it.
            Select Case TabControlDetrazioni.SelectedIndex
                Case 0
                    Return E_TAB_DETRAZIONI.Bonus
                Case 1
                    Return E_TAB_DETRAZIONI.Massimali
                Case 2
                    Return E_TAB_DETRAZIONI.Verifiche
                Case 3
                    Return E_TAB_DETRAZIONI.Verifiche90
                Case 4
                    Return E_TAB_DETRAZIONI.Calcolo
                Case Else : Return E_TAB_DETRAZIONI.Bonus
            End Select
        End Get
        Set(value As E_TAB_DETRAZIONI)
            ' Values not listed here leave the current tab unchanged.
            Select Case value
                Case E_TAB_DETRAZIONI.Bonus : TabControlDetrazioni.SelectedTab = TabValutazione
                Case E_TAB_DETRAZIONI.Massimali : TabControlDetrazioni.SelectedTab = TabMassimali
                Case E_TAB_DETRAZIONI.Verifiche : TabControlDetrazioni.SelectedTab = TabVerifiche
                Case E_TAB_DETRAZIONI.Verifiche90 : TabControlDetrazioni.SelectedTab = TabVerifiche90
                Case E_TAB_DETRAZIONI.Calcolo : TabControlDetrazioni.SelectedTab = TabDettagli
            End Select
        End Set
    End Property

    Private Sub Tab_Paint(sender As Object, e As PaintEventArgs) Handles TabValutazione.Paint, TabMassimali.Paint, TabVerifiche.Paint, TabVerifiche90.Paint, TabDettagli.Paint
        ' Draws a silver line down the left edge of each tab page. The sender is read late-bound
        ' for its Height.
        e.Graphics.DrawLine(Pens.Silver, 0, 0, 0, sender.Height)
    End Sub

    Private Sub TabControlDetrazioni_DrawItem(sender As Object, drawItemInfo As Syncfusion.Windows.Forms.Tools.DrawTabEventArgs) Handles TabControlDetrazioni.DrawItem
        ' Any drawing error moves on to the next step, so painting never throws.
        On Error Resume Next

        drawItemInfo.DrawBorders()

        ' The colours have to be set before DrawBackground and DrawInterior, or the selected tab
        ' would paint with the default colours.
        If (drawItemInfo.State And DrawItemState.Selected) > 0 Then
            drawItemInfo.BackColor = CostantiColori.GRIGIO_230
            drawItemInfo.ForeColor = CostantiColori.VERDE_BRILLANTE
        End If

        drawItemInfo.DrawBackground()
        drawItemInfo.DrawInterior()

        If ((drawItemInfo.State And DrawItemState.Selected) > 0) Then
            ' The 10-pixel green pen at Left+1 marks the selected tab with a thick bar on its left
            ' side.
            drawItemInfo.Graphics.DrawLine(PenBorder, drawItemInfo.Bounds.Left + 1, drawItemInfo.Bounds.Top, drawItemInfo.Bounds.Left + 1, drawItemInfo.Bounds.Bottom)
        End If

    End Sub

    ''' <summary>
    ''' Runs before the switch. Each case first creates its child control and only then calls into
    ''' it, since that control may still be Nothing.
    ''' </summary>
    Private Sub TabControlDetrazioni_SelectedIndexChanging(sender As Object, args As SelectedIndexChangingEventArgs) Handles TabControlDetrazioni.SelectedIndexChanging
        On Error Resume Next
        Select Case args.NewSelectedIndex
            Case 0
                InitControlloValutazione()
                If Not pScenarioCollettivo Is Nothing Then CtrTabellaBonus.MostraScenario(pScenarioCollettivo.GUID)
            Case 1
                InitControlloMassimali()
                If Not pScenarioCollettivo Is Nothing Then CtrMassimali.MostraScenario(pScenarioCollettivo.GUID)
                ControllaWarningMassimali()
            Case 2
                InitControlloVerifiche()
                CtrVerifiche.RefreshVerifica()
                AssistenteMostra()
            Case 3
                InitControlloVerifiche90()
                CtrVerifiche90.RefreshVerifica()
                AssistenteMostra()
            Case 4
                InitControlloIndici()
            Case 5
                ' Index 5 acts as a button. It opens the verification options and cancels the
                ' selection, so the current tab stays shown.
                MostraOpzioniVerifiche(True)
                args.Cancel = True
        End Select

    End Sub

    Private Sub TabControlDetrazioni_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControlDetrazioni.SelectedIndexChanged
        ' Fires only after the switch is done, so SelectedTab already reflects the new index.
        RaiseEvent SelezionatoTab(SelectedTab)
    End Sub

    Private Sub CtrRisultati_MostraDettagli(verifica As clBonusFiscali.VERIFICHE_DETRAZIONE) Handles CtrVerifiche.MostraDettagliDetrazione
        Dettagli(verifica)
    End Sub

    ''' <summary>
    ''' A single handler serves both the DL90 control and the verification events of the combined
    ''' control.
    ''' </summary>
    Private Sub CtrRisultati90_MostraDettagli(verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE) Handles CtrVerifiche90.MostraDettagli, CtrVerifiche.MostraDettagliVerifica
        Dettagli90(verifica)
    End Sub

    Private Sub CtrRisultati_MostraAnalisi(verifica As clBonusFiscali.VERIFICHE_DETRAZIONE) Handles CtrVerifiche.MostraAnalisiDetrazione
        Analisi(verifica)
    End Sub

    ''' <summary>
    ''' This overload is chosen by parameter type. It passes the control that raised the event,
    ''' along with that control's own count of failed checks.
    ''' </summary>
    Private Sub CtrRisultati_MostraAnalisi(verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE) Handles CtrVerifiche.MostraAnalisiVerifica
        Analisi90(verifica, CtrVerifiche, CtrVerifiche.ContaNonVerificati)
    End Sub

    Private Sub CtrRisultati90_MostraAnalisi(verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE) Handles CtrVerifiche90.MostraAnalisi
        Analisi90(verifica, CtrVerifiche90, CtrVerifiche90.ContaNonVerificati)
    End Sub

    Private Sub CtrRisultatiBonus_CalcolaScenario() Handles CtrTabellaBonus.CalcolaScenario, CtrMassimali.CalcolaScenario
        ValutaBonus()
    End Sub

    Private Sub CtrRisultatiBonus_CalcolaSDF() Handles CtrTabellaBonus.CalcolaSDF, CtrMassimali.CalcolaSDF
        ' Setting SelectedTab after the recalculation raises the changing handler for index 0 when
        ' another tab was showing, which refreshes the bonus table.
        CalcolaTutto()
        SelectedTab = E_TAB_DETRAZIONI.Bonus
    End Sub

    Private Sub CtrMassimali_CambiataSelezione() Handles CtrMassimali.CambiataSelezione
        ' Passes the selected bonus, whereas the tab-switch path calls ControllaWarningMassimali
        ' with no argument.
        ControllaWarningMassimali(CtrMassimali.BonusSelezionato)
    End Sub

End Class
End Namespace
