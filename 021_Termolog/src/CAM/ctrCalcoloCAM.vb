' Hosts ten criterion sub-controls, each bound to one clCAM.CRITERI_CAM value when constructed,
' and acts as the single event point for them. A sub-control's Calcola is re-raised as Calcola, a
' double-click on one is re-raised as VaiA with its criterion, and the centred button raises
' CalcolaTutto. New_Load hides the criteria clCAM.Criterio_Richiesto rejects, and Verifica sends a
' result back to the sub-control bound to the given criterion. New must bind the criteria before
' New_Load runs, because New_Load reads them.
Imports Termolog.BonusFiscali
Namespace CAM
Public Class ctrCalcoloCAM

#Region "DICHIARAZIONI"
    Public Event Calcola(ByVal criterio As clCAM.CRITERI_CAM)
    Public Event CalcolaTutto()
    Public Event VaiA(ByVal criterio As clCAM.CRITERI_CAM)
#End Region

#Region "METODI"

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Must follow InitializeComponent, since the sub-controls only exist once it has run.
        Call InitCriteri()
        Call PosizionaBottone()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

    ''' <summary>
    ''' Calls the base first so Resize handlers still run, then re-centres the button at every size
    ''' change.
    ''' </summary>
    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
        Call PosizionaBottone()
    End Sub

    Private Sub btnCalcolaTutto_Click(sender As Object, e As EventArgs) Handles btnCalcolaTutto.Click
        RaiseEvent CalcolaTutto()
    End Sub

    ''' <summary>
    ''' One handler serves all ten sub-controls; the criterion comes from the event argument, so
    ''' sender is not read.
    ''' </summary>
    Private Sub CtrCriterioCAM_Calcola(ByVal sender As Object, ByVal criterio As clCAM.CRITERI_CAM) Handles CtrCriterioCAM1.Calcola, CtrCriterioCAM10.Calcola, CtrCriterioCAM2.Calcola, CtrCriterioCAM3.Calcola, CtrCriterioCAM9.Calcola, CtrCriterioCAM8.Calcola, CtrCriterioCAM5.Calcola, CtrCriterioCAM4.Calcola, CtrCriterioCAM7.Calcola, CtrCriterioCAM6.Calcola
        RaiseEvent Calcola(criterio)
    End Sub

    Private Sub CtrCriterioCAM_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles CtrCriterioCAM1.DoubleClick, CtrCriterioCAM10.DoubleClick, CtrCriterioCAM2.DoubleClick, CtrCriterioCAM3.DoubleClick, CtrCriterioCAM9.DoubleClick, CtrCriterioCAM8.DoubleClick, CtrCriterioCAM7.DoubleClick, CtrCriterioCAM6.DoubleClick, CtrCriterioCAM5.DoubleClick, CtrCriterioCAM4.DoubleClick
        ' Late-bound: the criterion is read from whichever sub-control raised DoubleClick, so
        ' sender must expose CriterioCAM.
        RaiseEvent VaiA(sender.CriterioCAM)
    End Sub


    ''' <summary>
    ''' Call only after construction, because it reads the criteria InitCriteri assigned. With On
    ''' Error Resume Next, a failing line leaves that control's visibility unchanged while the
    ''' others are still set.
    ''' </summary>
    Public Sub New_Load()

        On Error Resume Next

        CtrCriterioCAM1.Visible = clCAM.Criterio_Richiesto(CtrCriterioCAM1.CriterioCAM)
        CtrCriterioCAM2.Visible = clCAM.Criterio_Richiesto(CtrCriterioCAM2.CriterioCAM)
        CtrCriterioCAM3.Visible = clCAM.Criterio_Richiesto(CtrCriterioCAM3.CriterioCAM)
        CtrCriterioCAM4.Visible = clCAM.Criterio_Richiesto(CtrCriterioCAM4.CriterioCAM)
        CtrCriterioCAM5.Visible = clCAM.Criterio_Richiesto(CtrCriterioCAM5.CriterioCAM)
        CtrCriterioCAM6.Visible = clCAM.Criterio_Richiesto(CtrCriterioCAM6.CriterioCAM)
        CtrCriterioCAM7.Visible = clCAM.Criterio_Richiesto(CtrCriterioCAM7.CriterioCAM)
        CtrCriterioCAM8.Visible = clCAM.Criterio_Richiesto(CtrCriterioCAM8.CriterioCAM)
        CtrCriterioCAM9.Visible = clCAM.Criterio_Richiesto(CtrCriterioCAM9.CriterioCAM)
        CtrCriterioCAM10.Visible = clCAM.Criterio_Richiesto(CtrCriterioCAM10.CriterioCAM)

    End Sub

    ''' <summary>
    ''' This criterion-to-control mapping must match the Select Case in Verifica, or results reach
    ''' the wrong sub-control.
    ''' </summary>
    Private Sub InitCriteri()

        On Error Resume Next

        CtrCriterioCAM1.CriterioCAM = clCAM.CRITERI_CAM.Prestazione_DRM_2_3_2
        CtrCriterioCAM2.CriterioCAM = clCAM.CRITERI_CAM.Prestazione_Top_2_3_2
        CtrCriterioCAM3.CriterioCAM = clCAM.CRITERI_CAM.Approvvigionamento_2_3_3
        CtrCriterioCAM4.CriterioCAM = clCAM.CRITERI_CAM.Illuminazione_2_3_5_1
        CtrCriterioCAM5.CriterioCAM = clCAM.CRITERI_CAM.Ventilazione_2_3_5_2
        CtrCriterioCAM6.CriterioCAM = clCAM.CRITERI_CAM.Solare_2_3_5_3
        CtrCriterioCAM7.CriterioCAM = clCAM.CRITERI_CAM.Acustica_2_3_5_6
        CtrCriterioCAM8.CriterioCAM = clCAM.CRITERI_CAM.Termoigrometrico_2_3_5_7
        CtrCriterioCAM9.CriterioCAM = clCAM.CRITERI_CAM.Disassemblabilità_2_4_1
        CtrCriterioCAM10.CriterioCAM = clCAM.CRITERI_CAM.BACS_2_6_3

    End Sub

    Private Sub PosizionaBottone()

        On Error Resume Next

        Dim x As Integer

        ' The halves are Doubles converted to Integer with banker's rounding: a 301 panel and 100
        ' button give 150.5 - 50 = 100.5, stored as 100.
        x = (pnlCalcolaTutto.Width / 2) - (btnCalcolaTutto.Width / 2)

        ' The vertical offset is a fixed 5 at every size; only x follows the panel width.
        btnCalcolaTutto.Location = New Point(x, 5)

    End Sub

    ''' <summary>
    ''' The stato and errori arguments go to the sub-control fixed by InitCriteri for that
    ''' criterion. A criterion with no matching Case changes nothing, and errori is passed on as
    ''' given.
    ''' </summary>
    Public Sub Verifica(ByVal criterio As clCAM.CRITERI_CAM, ByVal stato As clBonusFiscali.STATO_VERIFICA, ByVal errori As List(Of String))

        On Error Resume Next

        Select Case criterio
            Case clCAM.CRITERI_CAM.Prestazione_DRM_2_3_2
                CtrCriterioCAM1.Verifica = stato
                CtrCriterioCAM1.SettaErrori(errori)
            Case clCAM.CRITERI_CAM.Prestazione_Top_2_3_2
                CtrCriterioCAM2.Verifica = stato
                CtrCriterioCAM2.SettaErrori(errori)
            Case clCAM.CRITERI_CAM.Approvvigionamento_2_3_3
                CtrCriterioCAM3.Verifica = stato
                CtrCriterioCAM3.SettaErrori(errori)
            Case clCAM.CRITERI_CAM.Illuminazione_2_3_5_1
                CtrCriterioCAM4.Verifica = stato
                CtrCriterioCAM4.SettaErrori(errori)
            Case clCAM.CRITERI_CAM.Ventilazione_2_3_5_2
                CtrCriterioCAM5.Verifica = stato
                CtrCriterioCAM5.SettaErrori(errori)
            Case clCAM.CRITERI_CAM.Solare_2_3_5_3
                CtrCriterioCAM6.Verifica = stato
                CtrCriterioCAM6.SettaErrori(errori)
            Case clCAM.CRITERI_CAM.Acustica_2_3_5_6
                CtrCriterioCAM7.Verifica = stato
                CtrCriterioCAM7.SettaErrori(errori)
            Case clCAM.CRITERI_CAM.Termoigrometrico_2_3_5_7
                CtrCriterioCAM8.Verifica = stato
                CtrCriterioCAM8.SettaErrori(errori)
            Case clCAM.CRITERI_CAM.Disassemblabilità_2_4_1
                CtrCriterioCAM9.Verifica = stato
                CtrCriterioCAM9.SettaErrori(errori)
            Case clCAM.CRITERI_CAM.BACS_2_6_3
                CtrCriterioCAM10.Verifica = stato
                CtrCriterioCAM10.SettaErrori(errori)
        End Select

    End Sub

#End Region

End Class
End Namespace
