' Hosts the thermal bridge calculation in a 3D viewport and runs it in two background stages. On
' load, initForm sets up the legend, results grid, worker options and named layers.
' BackgroundWorker1 builds the meshes, and its completion handler shows them and starts the
' Fourier solution. BackgroundWorker2 solves the temperature fields, and its completion handler
' draws the results and raises CalcoloTerminato. pCalcoloPSI decides whether the main mesh or the
' mould-check mesh is shown, probed by the mouse and replotted. pCalcoloAnnullato carries a cancel
' request between the UI thread and both workers.
Imports System.Windows.Forms
Imports devDept.Eyeshot.Entities
Imports TERMOLOG.Archivi.Globale

Partial Public Class ctrCalcolo
    Inherits System.Windows.Forms.UserControl

#Region "Eventi"
#End Region

#Region "dichiarazione variabili pubbliche"
    'tipo di diagramma visualizzato dalla legenda
    Public Property Diagramma As E_DIAGRAMMA = E_DIAGRAMMA.Temperatura

    'se true disegna le frecce del flusso
    Public Property HaFrecce As Boolean

    ''' <summary>
    ''' Reset to DEFAULT by BackgroundWorker1_DoWork before any mesh is generated.
    ''' </summary>
    Private Property pTipoTriangoli As TriangleNet4.TriangulationAlgorithm = TriangleNet4.TriangulationAlgorithm.DEFAULT

    'la gemetria del ponte termico
    Public pGeometria As String = My.Resources.Geometria
    ''' <summary>
    ''' Layer names read from resources; initForm creates one layer per name, in this order, after
    ''' the viewport's single existing layer.
    ''' </summary>
    Public pTemperatura As String = My.Resources.Temperatura
    Public pFrecciaFlusso As String = My.Resources.FrecciaFlusso
    Public pIsoterma As String = My.Resources.Isoterma
    Public pTMinima As String = My.Resources.TMinima
    Public pFunctionPlot As String = My.Resources.FunctionPlot
    Public pMesh As String = My.Resources.Mesh

    'la mesh usata per il calcolo
    Public Property pLaFemMesh As devDept.Eyeshot.Entities.FemMesh

    'la mesh usata per il calcolo del ponte termico doppio
    Public Property pLaFemMeshDoppio As devDept.Eyeshot.Entities.FemMesh

    'la mesh usata per il calcolo della Muffa
    Public Property pLaFemMeshMuffa As devDept.Eyeshot.Entities.FemMesh

    'tre mesh aggiuntive per ponti su locali non riscaldati
    Public Property pLaFemMesh1 As devDept.Eyeshot.Entities.FemMesh
    Public Property pLaFemMesh2 As devDept.Eyeshot.Entities.FemMesh
    Public Property pLaFemMesh3 As devDept.Eyeshot.Entities.FemMesh


    ''' <summary>
    ''' Set back to True by nuovo.
    ''' </summary>
    Public Property CalcolaSubito As Boolean = True

#End Region

#Region "dichiarazione variabili private"
    ''' <summary>
    ''' True shows the PSI mesh (pLaFemMesh), False shows the mould mesh (pLaFemMeshMuffa); it
    ''' drives visibility, node lookup on hover and which mesh AggiornaTutto replots.
    ''' </summary>
    Private pCalcoloPSI As Boolean = True
    ''' <summary>
    ''' Set by AnnullaCalcolo on the UI thread and read by both workers, which check it between
    ''' steps.
    ''' </summary>
    Private pCalcoloAnnullato As Boolean = False
    Private maifatto As Boolean = True
#End Region

#Region "procedure private"
#End Region

#Region "procedure pubbliche form"

    ''' <summary>
    ''' The viewport starts in box-select mode with a cross cursor; AnnullaCalcolo later switches
    ''' the cursor back to an arrow.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ViewportLayout1.ActionMode = devDept.Eyeshot.actionType.SelectByBox

        ViewportLayout1.Cursor = Cursors.Cross

        ' Shifts the text control right by exactly its own width.
        textControl1.Left = textControl1.Width
    End Sub

#End Region

#Region "Bottoni"

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' False makes AnnullaCalcolo ask the user to confirm before cancelling.
        AnnullaCalcolo(False)
    End Sub
#End Region


#Region "Eventi Griglia"
#End Region

#Region "Eventi Form"

    Private Sub ctrDisegno_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        initForm()
    End Sub
#End Region

#Region "Eventi visualizzazione temperature"

    ''' <summary>
    ''' Shows a tooltip with the value at the mesh node under the mouse and snaps the marker point
    ''' onto that node; away from any node it shows the hovered entity's EntityData instead.
    ''' </summary>
    Private Sub ViewportLayout1_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ViewportLayout1.MouseMove
        ' Under On Error Resume Next, any failing statement is skipped and execution goes on with
        ' the next one, so a missing mesh or node does not raise an error.
        On Error Resume Next
        ' pLaFemMesh is set to Nothing when a calculation is cancelled, so hovering does nothing
        ' until a new result exists.
        If pTemp Is Nothing Or pLaFemMesh Is Nothing Then Exit Sub
        'posizione mouse rispetto al modello 3d
        Dim P As devDept.Geometry.Point3D = ViewportLayout1.ScreenToWorld(e.Location)
        If P Is Nothing Then Exit Sub

        ' The picked world point is flattened onto z = 0 so the node search works only in the XY
        ' plane.
        P.Z = 0.0

        Dim nodes() As Integer
        If pCalcoloPSI Then
            ' Passing P as both corners with a 0.01 tolerance returns the nodes within 0.01 of the
            ' cursor; the first one found is used.
            nodes = pLaFemMesh.GetNodes(P, P, 0.01)
        Else
            nodes = pLaFemMeshMuffa.GetNodes(P, P, 0.01)
        End If


        If nodes.Length > 0 Then
            Dim pNodoL As devDept.Eyeshot.Fem.Node
            If pCalcoloPSI Then
                pNodoL = pLaFemMesh.Vertices(nodes(0))
            Else
                pNodoL = pLaFemMeshMuffa.Vertices(nodes(0))
            End If

            Dim s As String = String.Empty

            ' The node's Sz holds the temperature, matching CosaVedo, which plots Sz for the
            ' Temperatura diagram; Sx and Sy are shown as heat flux components in W.
            Select Case Diagramma
                Case E_DIAGRAMMA.Temperatura
                    s = pNodoL.Sz.ToString("N2")
                    s = String.Format(My.Resources.T_0_C, s)

                Case E_DIAGRAMMA.Sx
                    s = pNodoL.Sx.ToString("N2")
                    s = String.Format("{0}x: {1} W", ChrW(934), s)
                Case E_DIAGRAMMA.Sy
                    s = pNodoL.Sy.ToString("N2")
                    s = String.Format("{0}y: {1} W", ChrW(934), s)
            End Select

            ToolTip1.SetToolTip(Me.ViewportLayout1, s)

            ' Moves the snap marker onto the node's exact coordinates, then refreshes bounding
            ' boxes so the redraw includes it.
            pPuntoSnap.Vertices(0).X = pNodoL.X
            pPuntoSnap.Vertices(0).Y = pNodoL.Y
            pPuntoSnap.Visible = True
            pPuntoSnap.UpdateBoundingBox(Nothing)

            ViewportLayout1.Entities.UpdateBoundingBox()
            ViewportLayout1.Invalidate()
        Else
            pPuntoSnap.Visible = False
            'cerco il testo del tooltip
            Dim ents() As Integer = ViewportLayout1.GetAllEntitiesUnderMouseCursor(e.Location, True)
            ' The tooltip text comes from the first entity under the cursor, if that entity
            ' carries EntityData.
            If ents.Length > 0 AndAlso ViewportLayout1.Entities(ents(0)).EntityData IsNot Nothing Then
                Dim testo As String = ViewportLayout1.Entities(ents(0)).EntityData.ToString
                ToolTip1.SetToolTip(Me.ViewportLayout1, testo)
            Else
                ToolTip1.SetToolTip(Me.ViewportLayout1, "")
            End If
        End If

    End Sub

#End Region

#Region "Eventi BackgroundThreads"

    ''' <summary>
    ''' Runs on a worker thread. It builds the main mesh and, unless the calculation has been
    ''' cancelled, the mesh for the double bridge.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        On Error Resume Next

        pTipoTriangoli = TriangleNet4.TriangulationAlgorithm.DEFAULT

        Calcolo_CalcolaMesh(pLaFemMesh, ilPonte.AreaMaxMesh, False)

        If Not pCalcoloAnnullato Then
            Calcolo_CalcolaMesh(pLaFemMeshDoppio, ilPonte.AreaMaxMesh, True)
        End If
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after meshing. It rebuilds the scene from scratch and, if the
    ''' calculation was not cancelled, shows the meshes and starts the second stage.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        On Error Resume Next

        ' Pumps pending window messages before the viewport is rebuilt.
        Application.DoEvents()

        HaFrecce = False

        ViewportLayout1.Entities.Clear()

        ' Entities.Clear removes the marker point too, so it is added again after every clear.
        AggiungiPunto()

        If pCalcoloAnnullato Then
            ViewportLayout1.Visible = True
            PanelProgress.Visible = False
        Else
            ' Both meshes go into the viewport, but only the one matching pCalcoloPSI is visible.
            ' Aggiorna can switch between them later without rebuilding the scene.
            pLaFemMesh.Visible = pCalcoloPSI
            pLaFemMeshMuffa.Visible = Not pCalcoloPSI

            ' Layer index 2 is the pTemperatura layer: initForm adds Geometria at 1 and
            ' Temperatura at 2 after the default layer.
            ViewportLayout1.Entities.Add(pLaFemMesh, 2)
            ViewportLayout1.Entities.Add(pLaFemMeshMuffa, 2)

            ViewportLayout1.ZoomFit(5)
            ViewportLayout1.Invalidate()

            'avvio il secondo background worker
            Calcolo_RisolviFourierAsincrono()

        End If
    End Sub

    ''' <summary>
    ''' Solves the fields in a fixed order. The double-bridge solve and the three unheated-space
    ''' solves run only if the main solve produced pTemp. The mould mesh is always solved, and Sx/Sy
    ''' are computed only after Calcolo_VerificaSoluzione.
    ''' </summary>
    Private Sub BackgroundWorker2_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker2.DoWork
        If Not pCalcoloAnnullato Then

            Calcolo_RisolviFourier(pLaFemMesh, pTemp, ctrCalcolo.E_COSA_CALCOLO.TUTTO, False)

            If pTemp IsNot Nothing Then
                Calcolo_RisolviFourier(pLaFemMeshDoppio, pTempDoppio, ctrCalcolo.E_COSA_CALCOLO.TUTTO, False)
            End If

            'sempre==========================================
            'muffa
            Calcolo_RisolviFourier(pLaFemMeshMuffa, pTempMuffa, ctrCalcolo.E_COSA_CALCOLO.TUTTO, True)
            '================================================

            'verifico il risultato
            Calcolo_VerificaSoluzione()


            'calcolo sXeSy sulla mesh
            Calcolo_SxSy(pLaFemMesh, pTemp)
            ' The flux components must follow the solves they read, since they use pTemp and
            ' pTempMuffa.
            Calcolo_SxSy(pLaFemMeshMuffa, pTempMuffa)

            ' Each extra mesh is solved with a different E_COSA_CALCOLO mode: ESTERNO, INTERNO and
            ' ZNR.
            If ilPonte.PonteSuLocaleNonRiscaldato Then
                If pTemp IsNot Nothing Then
                    'calcolol del fourier nelle 3 esternalità
                    Calcolo_RisolviFourier(pLaFemMesh1, pTemp1, ctrCalcolo.E_COSA_CALCOLO.ESTERNO, False)
                    Calcolo_RisolviFourier(pLaFemMesh2, pTemp2, ctrCalcolo.E_COSA_CALCOLO.INTERNO, False)
                    Calcolo_RisolviFourier(pLaFemMesh3, pTemp3, ctrCalcolo.E_COSA_CALCOLO.ZNR, False)
                End If
            End If
        End If

        ' Cancellation is seen only through pCalcoloAnnullato, checked once before the solves and
        ' again here. Clearing the mesh makes the hover handler and AnnullaCalcolo skip it.
        If pCalcoloAnnullato Then
            pLaFemMesh = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after the solves. It draws the results and surface, hides the progress
    ''' panel, then notifies listeners with CalcoloTerminato.
    ''' </summary>
    Private Sub BackgroundWorker2_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker2.RunWorkerCompleted
        On Error Resume Next

        If pCalcoloAnnullato Then
            pLaFemMesh = Nothing
        End If

        ViewportLayout1.Visible = True

        Application.DoEvents()

        Calcolo_VisualizzaRisultati()

        Calcolo_CreaSuperficie()

        PanelProgress.Visible = False

        Application.DoEvents()

        RaiseEvent CalcoloTerminato(Me, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' The progress controls are re-laid out whenever the bar's visibility or the label text
    ''' changes.
    ''' </summary>
    Private Sub ProgressBar1_VisibleChanged(sender As Object, e As EventArgs) Handles ProgressBar1.VisibleChanged
        SistemaProgress()
    End Sub

    Private Sub lblProgress_TextChanged(sender As Object, e As EventArgs) Handles lblProgress.TextChanged
        SistemaProgress()
    End Sub
#End Region

#Region "metodi pubblici"
    ''' <summary>
    ''' Public switch between the PSI view (True) and the mould-check view (False); it replots the
    ''' chosen mesh with the current Diagramma.
    ''' </summary>
    Public Sub Aggiorna(visualizzaPSI As Boolean)
        pCalcoloPSI = visualizzaPSI

        AggiornaTutto()
    End Sub

    ''' <summary>
    ''' Maps Diagramma to the mesh plot type. Sx and Sy map directly; Temperatura and any other
    ''' value map to Sz.
    ''' </summary>
    Private Function CosaVedo() As devDept.Eyeshot.Entities.FemMesh.plotType
        Select Case Diagramma
            Case E_DIAGRAMMA.Sx
                Return devDept.Eyeshot.Entities.FemMesh.plotType.Sx
            Case E_DIAGRAMMA.Sy
                Return devDept.Eyeshot.Entities.FemMesh.plotType.Sy
            Case Else
                Return devDept.Eyeshot.Entities.FemMesh.plotType.Sz
        End Select
    End Function

    ''' <summary>
    ''' Recomputes the contour plot of the visible mesh into legend 0, then builds the legend title
    ''' from Diagramma. For example, Temperatura with pCalcoloPSI True gives the temperature title
    ''' plus " (calcolo psi)". The subtitle is the bridge's name.
    ''' </summary>
    Private Sub AggiornaTutto()
        On Error Resume Next
        pLaFemMesh.Visible = pCalcoloPSI
        pLaFemMeshMuffa.Visible = Not pCalcoloPSI

        Dim Tipo As String

        If pCalcoloPSI Then
            pLaFemMesh.ContourPlot = True
            pLaFemMesh.PlotMode = CosaVedo()
            pLaFemMesh.NodalAverages = True
            ' ComputePlot fills the shared legend 0 created in initForm.
            pLaFemMesh.ComputePlot(ViewportLayout1, ViewportLayout1.ActiveViewport.Legends(0), True)
            Tipo = "calcolo psi"
        Else
            pLaFemMeshMuffa.ContourPlot = True
            pLaFemMeshMuffa.PlotMode = CosaVedo()
            pLaFemMeshMuffa.NodalAverages = True
            pLaFemMeshMuffa.ComputePlot(ViewportLayout1, ViewportLayout1.ActiveViewport.Legends(0), True)
            Tipo = "verifica muffa"
        End If

        Select Case Diagramma
            Case E_DIAGRAMMA.Temperatura
                ViewportLayout1.ActiveViewport.Legends(0).Title = My.Resources.Temperatura_T_C
            Case E_DIAGRAMMA.Sx
                ' Sx and Sy use the same legend title resource.
                ViewportLayout1.ActiveViewport.Legends(0).Title = My.Resources.String33
            Case E_DIAGRAMMA.Sy
                ViewportLayout1.ActiveViewport.Legends(0).Title = My.Resources.String33
        End Select

        ViewportLayout1.ActiveViewport.Legends(0).Title += String.Format(" ({0})", Tipo)

        ViewportLayout1.ActiveViewport.Legends(0).Subtitle = ilPonte.Nome


        ViewportLayout1.Invalidate()

    End Sub

    ''' <summary>
    ''' Cancels the running calculation. With silente False it first asks the user and stops on No.
    ''' It then resets the view to the marker point plus the main mesh, if one still exists.
    ''' </summary>
    Private Sub AnnullaCalcolo(silente As Boolean)
        On Error Resume Next

        If Not silente Then
            If MsgBox(My.Resources.Annullo_il_calcolo, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        ' The flag is set before CancelAsync because the workers check this flag, not
        ' CancellationPending; CancelAsync only records a request.
        pCalcoloAnnullato = True

        If BackgroundWorker1.IsBusy Then
            BackgroundWorker1.CancelAsync()
        End If

        If BackgroundWorker2.IsBusy Then
            BackgroundWorker2.CancelAsync()
        End If

        ViewportLayout1.Visible = True

        HaFrecce = False

        ViewportLayout1.Entities.Clear()

        AggiungiPunto()

        If Not pLaFemMesh Is Nothing Then
            ViewportLayout1.Entities.Add(pLaFemMesh, 2)
        End If

        ' Zooms to fit whatever is left in the scene and hides the progress panel, whether or not
        ' the workers have finished yet.
        ViewportLayout1.ZoomFit(5)
        ViewportLayout1.Invalidate()

        PanelProgress.Visible = False

        Me.Cursor = Cursors.Arrow
        ViewportLayout1.Cursor = Cursors.Arrow

        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Resets the control for a new calculation: temperature view, no flow arrows, an empty scene
    ''' holding only the marker point, and no progress panel.
    ''' </summary>
    Public Sub nuovo()
        On Error Resume Next

        CalcolaSubito = True

        Cambia_Visualizzazione(E_COSA_VISUALIZZO.T, False)

        HaFrecce = False
        ViewportLayout1.Entities.Clear()

        AggiungiPunto()
        ViewportLayout1.ZoomFit(5)
        ViewportLayout1.Invalidate()

        PanelProgress.Visible = False
        Application.DoEvents()
    End Sub
#End Region

#Region "metodi privati form"

    ''' <summary>
    ''' Called from Load. It creates one legend, initialises the results grid, enables cancellation
    ''' and progress reporting on both workers, creates the layers once and sets a flat,
    ''' non-rotatable view.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next

        ViewportLayout1.ActiveViewport.Legends = New devDept.Eyeshot.Legend(0) {}
        ViewportLayout1.ActiveViewport.Legends(0) = New devDept.Eyeshot.Legend()
        ViewportLayout1.ActiveViewport.Legends(0).ColorTable = devDept.Eyeshot.Legend.RedToBlue33
        ' The format string gives positive values a plus sign and one optional decimal. For
        ' example, 12.34 shows as "+12.3", -0.5 as "-0.5", and 0.04 rounds to zero and shows as
        ' "0".
        ViewportLayout1.ActiveViewport.Legends(0).IsSlave = True
        ViewportLayout1.ActiveViewport.Legends(0).ItemSize = New System.Drawing.Size(10, 18)
        ViewportLayout1.ActiveViewport.Legends(0).Visible = True
        ViewportLayout1.ActiveViewport.Legends(0).FormatString = "{0:+0.#;-0.#;0}"
        ViewportLayout1.ActiveViewport.Legends(0).AlignValuesVerticalMiddle = True

        'pannello risultati
        TERMOLOG.Strumenti.Griglia.initGriglia(gridRis, Me.BackColor, New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke))
        ' The results grid is initialised, cleared, right-aligned and given column headers, in
        ' that order.
        TERMOLOG.Strumenti.Griglia.PulisciGriglia(gridRis)
        TERMOLOG.Strumenti.Griglia.GrigliaDefaultAlignRight(gridRis)
        TERMOLOG.Strumenti.Griglia.IntestazioneColonne(gridRis)

        ' Cancellation must be enabled here, or the CancelAsync calls in AnnullaCalcolo would
        ' throw.
        BackgroundWorker1.WorkerSupportsCancellation = True
        BackgroundWorker2.WorkerSupportsCancellation = True

        BackgroundWorker1.WorkerReportsProgress = True
        BackgroundWorker2.WorkerReportsProgress = True

        'creo i layers in cui visualizzo le varie cose
        If ViewportLayout1.Layers.Count = 1 Then
            ' Layers are added only when the viewport still has just its default layer, so running
            ' Load again does not duplicate them. The flow-arrow layer starts hidden, matching
            ' HaFrecce False.
            Dim Layer1 As New devDept.Eyeshot.Layer(pGeometria)
            Layer1.Color = Color.Black
            Layer1.Exportable = True
            Layer1.Visible = True
            ViewportLayout1.Layers.Add(Layer1)

            Dim Layer2 As New devDept.Eyeshot.Layer(pTemperatura)
            Layer2.Color = Color.Black
            Layer2.Exportable = True
            Layer2.Visible = True
            ViewportLayout1.Layers.Add(Layer2)

            Dim Layer3 As New devDept.Eyeshot.Layer(pFrecciaFlusso)
            Layer3.Color = Color.Black
            Layer3.Exportable = True
            Layer3.Visible = False
            ViewportLayout1.Layers.Add(Layer3)

            Dim Layer4 As New devDept.Eyeshot.Layer(pIsoterma)
            Layer4.Color = Color.Black
            Layer4.Exportable = True
            Layer4.Visible = True
            ViewportLayout1.Layers.Add(Layer4)

            Dim Layer5 As New devDept.Eyeshot.Layer(pTMinima)
            Layer5.Color = Color.Black
            Layer5.Exportable = True
            Layer5.Visible = True
            ' Only the minimum-temperature layer gets an explicit line weight (0.1).
            Layer5.LineWeight = 0.1
            ViewportLayout1.Layers.Add(Layer5)

            Dim Layer6 As New devDept.Eyeshot.Layer(pFunctionPlot)
            Layer6.Color = Color.Black
            Layer6.Exportable = True
            Layer6.Visible = True
            ViewportLayout1.Layers.Add(Layer6)

        End If

        SetBackgroundStyleAndColor()

        ViewportLayout1.Rendered.EnvironmentMapping = False
        ViewportLayout1.ActiveViewport.DisplayMode = devDept.Eyeshot.displayType.Flat
        ViewportLayout1.ActiveViewport.ViewCubeIcon.Visible = False
        ViewportLayout1.ActiveViewport.Camera.ProjectionMode = devDept.Graphics.projectionType.Perspective
        '**** per evitare il bug dell'origine sarebbe da lasciare cosi anche se io non la voglio vedere...
        ViewportLayout1.ActiveViewport.OriginSymbol.Visible = False
        ' With rotation disabled the user cannot tilt the 2D section, which keeps ScreenToWorld
        ' picks meaningful on the z = 0 plane.
        ViewportLayout1.ActiveViewport.Rotate.Enabled = False

        ViewportLayout1.Rendered.ShadowMode = devDept.Graphics.shadowType.None
        ViewportLayout1.Shaded.ShadowMode = devDept.Graphics.shadowType.None

        ' Adds the marker point the hover handler moves, so pPuntoSnap exists before any mouse
        ' event.
        AggiungiPunto()

        ViewportLayout1.Invalidate()
    End Sub

#End Region

End Class
