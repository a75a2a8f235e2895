' A results panel hosts one of two child result views and picks between them on each load using
' the global project flag IsDinamicoOrario. When the flag is set it shows the hourly-engine view,
' otherwise the Legge90 view. Each child is built lazily the first time it is needed, docked to
' fill the panel and brought to the front. Most public members forward to the Legge90 child and do
' nothing, or return Nothing or False, until that child exists; the print and export region
' forwards only to the hourly child. Events raised by the children are raised again here, so the
' host listens to this panel rather than to the children.
Imports System.Windows.Forms
Imports TERMOLOG.Archivi

Public Class ctrHOME_Risultati
    Public Event RiattivaCalcolaAutomatico()

    Public Event EseguiCalcolo()

    ''' <summary>
    ''' Raised again with the same three arguments received from the Legge90 child.
    ''' </summary>
    Public Event RicaricaRisultati(ByVal GUIDUI As String, ByVal daNrCert As Integer, ByVal cosa As ctrRisultati_Legge90.E_RISULTATO)
    Public Event GoToPos(ByVal parametri As String)
    Public Event RicaricaRisultatiNew(ByVal GUIDUI As String)
    ''' <summary>
    ''' These two are raised with the panel itself as sender and a fresh EventArgs, so handlers
    ''' never see the hourly child as sender.
    ''' </summary>
    Public Event Orario_CalcoloTerminato(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Orario_CalcoloIniziato(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Declared WithEvents, so the Handles clauses below follow whatever instance is assigned here;
    ''' because the field is public, an instance assigned from outside is wired the same way.
    ''' </summary>
    Public WithEvents ctrLegge90 As ctrRisultati_Legge90
    ''' <summary>
    ''' Created only by Orario_CreaControllo and released only by dinamicoReset.
    ''' </summary>
    Private WithEvents ctrOrario As ctrRisultati_MotoreOrario

    Sub New()
        MyBase.New()

        ' Questa chiamata è richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Double buffering with user painting of the whole control cuts flicker while the docked
        ' child redraws; UpdateStyles makes the new styles take effect.
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        UpdateStyles()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()
    End Sub

    Private Sub initForm()

        On Error Resume Next


    End Sub


    ''' <summary>
    ''' Can be called again: the existing child of the chosen kind is reused, and one of the other
    ''' kind stays in Controls but ends up behind the chosen one. Because of On Error Resume Next,
    ''' if creation fails the following calls on a Nothing field fail silently.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next

        If ClGlobal.prog.IsDinamicoOrario = True Then

            ' The creator checks again, but this test skips the call when the child is already
            ' present.
            If ctrOrario Is Nothing Then Orario_CreaControllo()

            ctrOrario.New_Load()
            ctrOrario.Visible = True
            ctrOrario.BringToFront()
        Else


            If ctrLegge90 Is Nothing Then Legge90_CreaControllo()

            ctrLegge90.New_Load()
            ctrLegge90.Visible = True
            ctrLegge90.BringToFront()
        End If
    End Sub

    Private Sub Orario_CreaControllo()

        On Error Resume Next


        ' Makes creation idempotent, so repeated loads never add a second filling control to the
        ' panel.
        If ctrOrario Is Nothing = False Then Exit Sub

        ctrOrario = New ctrRisultati_MotoreOrario()
        ctrOrario.Dock = System.Windows.Forms.DockStyle.Fill
        ' Adding to Controls makes the panel the parent, and the Fill dock set just above sizes
        ' the child to the panel's client area.
        Me.Controls.Add(ctrOrario)

        ctrOrario.BringToFront()
    End Sub

    ''' <summary>
    ''' Has no Nothing check or error suppression, so it needs the hourly child to exist first, for
    ''' example after New_Load in hourly mode.
    ''' </summary>
    Sub orario_calcola()


        ctrOrario.Orario_Calcolo()
    End Sub

    Private Sub Legge90_CreaControllo()
        On Error Resume Next


        If ctrLegge90 Is Nothing = False Then Exit Sub

        ctrLegge90 = New ctrRisultati_Legge90()
        ctrLegge90.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Controls.Add(ctrLegge90)

        ctrLegge90.BringToFront()
    End Sub

    Public Sub ResettaGrafici()
        If ctrLegge90 IsNot Nothing Then ctrLegge90.ResettaGrafici()
    End Sub

    Public Sub Modalita_MOSTRA_RISULTATI()
        If ctrLegge90 IsNot Nothing Then ctrLegge90.Modalita_MOSTRA_RISULTATI()
    End Sub
    Public Sub Mostra_RISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI()
        If ctrLegge90 IsNot Nothing Then ctrLegge90.Mostra_RISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI()
    End Sub


    Public Sub Mostra()
        If ctrLegge90 IsNot Nothing Then ctrLegge90.Mostra()
    End Sub

    Public Sub MostraErroriCalcolo_Risultati()
        If ctrLegge90 IsNot Nothing Then ctrLegge90.MostraErroriCalcolo_Risultati()
    End Sub

    Public Sub MostraErroriCalcolo()

        If ctrLegge90 Is Nothing = False Then
            ctrLegge90.MostraErroriCalcolo()

        End If
    End Sub

    Public Sub Aggiorna()
        If ctrLegge90 IsNot Nothing Then ctrLegge90.Aggiorna()
    End Sub

    Public Sub Grid90_ResizeColonne(Grid As Syncfusion.Windows.Forms.Grid.GridControl)
        If ctrLegge90 IsNot Nothing Then ctrLegge90.Grid90_ResizeColonne(Grid)
    End Sub

    Public Sub GridCalcolo_Grid90_InitGrid(NColonne As Integer, Grid As Syncfusion.Windows.Forms.Grid.GridControl)

        If ctrLegge90 IsNot Nothing Then ctrLegge90.GridCalcolo_Grid90_InitGrid(NColonne, Grid)

    End Sub

    Sub MostraAPEConvenevlarix()
        If ctrLegge90 IsNot Nothing Then ctrLegge90.MostraAPEconvenevlarix()
    End Sub
    Sub Modalita_STO_CALCOLANDO()
        If ctrLegge90 IsNot Nothing Then ctrLegge90.Modalita_STO_CALCOLANDO(False)
    End Sub

    Public Sub Legge90_SelezioneRisultatiPrincipali()
        If ctrLegge90 IsNot Nothing Then ctrLegge90.Legge90_SelezioneRisultatiPrincipali()
    End Sub
    Public Sub Legge90_SelezioneDettagli()
        If ctrLegge90 IsNot Nothing Then ctrLegge90.Legge90_SelezioneDettagli()
    End Sub
    Public Sub Legge90_Show(Optional faiGriglia As Boolean = True)
        ' The Optional argument defaults to True, so a call with no arguments still asks the child
        ' to build its grid.
        If ctrLegge90 Is Nothing Then Exit Sub

        ctrLegge90.Legge90_Show(faiGriglia)

    End Sub

    ''' <summary>
    ''' Hides the Legge90 child without disposing it; the next New_Load in Legge90 mode makes it
    ''' visible again.
    ''' </summary>
    Public Sub ChiudiWarning()
        If ctrLegge90 Is Nothing Then Exit Sub
        ctrLegge90.Visible = False
    End Sub

    Public Sub Legge90_TornaAiRisultatiPrincipali()
        If ctrLegge90 IsNot Nothing Then ctrLegge90.Legge90_TornaAiRisultatiPrincipali()
    End Sub


    ''' <summary>
    ''' Unlike the getters below, this one does not test ctrLegge90, so the Legge90 child must
    ''' already exist. It returns Nothing only when the child's indices sub-control is missing.
    ''' </summary>
    Public ReadOnly Property GrigliaIndiciERendimenti() As Syncfusion.Windows.Forms.Grid.GridControl
        Get
            Return If(ctrLegge90.CtrIndiciERendimenti1 Is Nothing, Nothing, ctrLegge90.CtrIndiciERendimenti1.GridCalcolo)
        End Get
    End Property

    ''' <summary>
    ''' These getters hand out the Legge90 child's own controls and return Nothing before that child
    ''' exists, so callers must check the result.
    ''' </summary>
    Public ReadOnly Property getProgressBar1() As ProgressBar
        Get
            If ctrLegge90 Is Nothing Then Return Nothing
            Return ctrLegge90.getProgressBar1
        End Get
    End Property
    Public ReadOnly Property getlblStato() As Label
        Get
            If ctrLegge90 Is Nothing Then Return Nothing
            Return ctrLegge90.getlblStato
        End Get
    End Property
    Public ReadOnly Property getlblTitolo() As Label
        Get
            If ctrLegge90 Is Nothing Then Return Nothing
            Return ctrLegge90.getlblTitolo
        End Get
    End Property
    Public ReadOnly Property getGrid90() As Syncfusion.Windows.Forms.Grid.GridControl
        Get
            If ctrLegge90 Is Nothing Then Return Nothing
            Return ctrLegge90.getGrid90
        End Get
    End Property

    Public ReadOnly Property getImageList1() As ImageList
        Get
            If ctrLegge90 Is Nothing Then Return Nothing
            Return ctrLegge90.getImageList1
        End Get
    End Property
    Public ReadOnly Property getImageList2() As ImageList
        Get
            If ctrLegge90 Is Nothing Then Return Nothing
            Return ctrLegge90.getImageList2
        End Get
    End Property


    Public Sub Esporta_Grid()
        If ctrLegge90 IsNot Nothing Then ctrLegge90.Esporta_Grid()
    End Sub

    Public Sub Stampa_Grid()
        If ctrLegge90 IsNot Nothing Then ctrLegge90.Stampa_Grid()
    End Sub

    Public Sub togliRisultatiPrincipali()
        If ctrLegge90 IsNot Nothing Then ctrLegge90.togliRisultatiPrincipali()
    End Sub

    Public Sub togliRisultatiInvolucro()
        If ctrLegge90 IsNot Nothing Then ctrLegge90.togliRisultatiInvolucro()
    End Sub


    Public Sub Consip_Carica_Ultimo_Calcolo_Effettuato()
        ' Reaches two levels down, into the Consip sub-control held by the Legge90 child.
        If ctrLegge90 IsNot Nothing Then ctrLegge90.ctrRisultati_Consip1.Carica_Ultimo_Calcolo_Effettuato()
    End Sub


    Public Function CiSonoErrori() As Boolean
        ' Returns False whenever no Legge90 child has been created, which includes running only in
        ' hourly mode.
        If ctrLegge90 Is Nothing Then Return False
        Return ctrLegge90.CtrIndiciERendimenti1.CiSonoErrori

    End Function

#Region "Home>Risultati>Stampa"

    ''' <summary>
    ''' Every member of this region forwards only to the hourly child and silently does nothing when
    ''' it is absent.
    ''' </summary>
    Public Sub Stampa()
        If ctrOrario Is Nothing Then Exit Sub

        ctrOrario.Stampa()
    End Sub

    Public Sub Esporta()

        If ctrOrario Is Nothing Then Exit Sub

        ctrOrario.Esporta()
    End Sub

    Public Sub Relazione()
        If ctrOrario Is Nothing Then Exit Sub

        ctrOrario.Relazione()
    End Sub

    Public Sub Risultati()
        If ctrOrario Is Nothing Then Exit Sub

        ctrOrario.Risultati()
    End Sub


    ''' <summary>
    ''' Disposes the hourly child and clears the field, so the next New_Load in hourly mode builds a
    ''' fresh one through Orario_CreaControllo.
    ''' </summary>
    Public Sub dinamicoReset()
        On Error Resume Next

        If ctrOrario Is Nothing Then Exit Sub
        ctrOrario.Dispose()
        ctrOrario = Nothing
    End Sub

#End Region

    ''' <summary>
    ''' Each handler here passes a child event up unchanged, so subscribers of this panel receive it
    ''' without knowing which child raised it.
    ''' </summary>
    Private Sub ctrLegge90_RiattivaCalcolaAutomatico() Handles ctrLegge90.RiattivaCalcolaAutomatico
        RaiseEvent RiattivaCalcolaAutomatico()
    End Sub

    Private Sub ctrLegge90_EseguiCalcolo() Handles ctrLegge90.EseguiCalcolo
        RaiseEvent EseguiCalcolo()
    End Sub

    Private Sub ctrLegge90_RicaricaRisultati(ByVal GUIDUI As String, ByVal daNrCert As Integer, ByVal cosa As ctrRisultati_Legge90.E_RISULTATO) Handles ctrLegge90.RicaricaRisultati
        RaiseEvent RicaricaRisultati(GUIDUI, daNrCert, cosa)
    End Sub

    Private Sub ctrLegge90_RicaricaRisultatiNew(ByVal GUIDUI As String) Handles ctrLegge90.RicaricaRisultatiNew
        RaiseEvent RicaricaRisultatiNew(GUIDUI)
    End Sub


    Private Sub ctrLegge90_GoToPos(ByVal parametri As String) Handles ctrLegge90.GoToPos
        RaiseEvent GoToPos(parametri)
    End Sub

    Private Sub ctrOrario_Orario_CalcoloTerminato(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctrOrario.Orario_CalcoloTerminato
        RaiseEvent Orario_CalcoloTerminato(Me, New EventArgs)
    End Sub

    Private Sub ctrOrario_Orario_CalcoloIniziato(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctrOrario.Orario_CalcoloIniziato
        RaiseEvent Orario_CalcoloIniziato(Me, New EventArgs)
    End Sub

End Class
