Imports System.IO
Imports Nevron.Diagram

Namespace TERMOLOG.RetiGas
''' <summary> Finestra principale: il disegno della rete gas e i comandi del progetto (nuovo, apri, salva, calcola, relazione) </summary>
Partial Public Class frmMAIN

    Dim pDrawing As NDrawingDocument
    Dim pLayer As NLayer
    ''' <summary> Tipo dell'elemento da inserire al prossimo clic sul disegno ("" = selezione) </summary>
    Dim pTipoDaInserire As String = ""
    ''' <summary> Primo estremo scelto per un tubo </summary>
    Dim pShapeDa As NShape
    Dim pSelezionato As NShape
    Dim pComandoProprieta As New NCustomContextMenuDiagramButtonCommand
    ''' <summary> Alberi calcolati: un nodo radice (contatore) per rete </summary>
    Dim pAlberi As New List(Of TreeNode)
    Const NOME_LAYER As String = "Impianto"

    Public Sub New()
        InitializeComponent()
        ' Come negli altri moduli: un errore nei controlli d'avvio non blocca la finestra
        On Error Resume Next
        init_controllaPresenzaChiaveAllAvvio()
        init_Variables()
        init_Form()
    End Sub

    Private Sub init_controllaPresenzaChiaveAllAvvio()
        On Error Resume Next
        If Abilitazione.controllaPresenzaChiaveAllAvvio() Then
            Me.Close()
            Application.Exit()
            End
        End If
    End Sub

    Private Sub init_Variables()
        Definitions.MeasureUnit = Definitions.MEASURE_UNIT.m
        Definitions.ScaleFactor = 1
    End Sub

    Private Sub init_Form()
        NDrawingView1.ContextMenuBuilder = New NCustomDiagramContextMenuBuilder
        NDrawingView1.ButtonCommands.Add(pComandoProprieta)
        NuovoProgetto()
        ' Un file passato da TERMOLOG (Termolog_AvviaRetiGAS) viene aperto subito
        Dim args As String() = Environment.GetCommandLineArgs
        If args.Length > 1 AndAlso args(1).ToLower.EndsWith(".gasx") AndAlso File.Exists(args(1)) Then Apri(args(1))
    End Sub

    Public ReadOnly Property Layer As NLayer
        Get
            Return pLayer
        End Get
    End Property

    Public ReadOnly Property Alberi As List(Of TreeNode)
        Get
            Return pAlberi
        End Get
    End Property

    Private Sub NuovoDisegno()
        pDrawing = New NDrawingDocument
        pLayer = New NLayer With {.Name = NOME_LAYER}
        pDrawing.Layers.Add(pLayer)
        pDrawing.ActiveLayerUniqueId = pLayer.UniqueId
        NDrawingView1.Document = pDrawing
        pAlberi.Clear()
        trvRisultati.Nodes.Clear()
    End Sub

    ''' <summary> Nuovo progetto vuoto, con gas e tubo di default nuovi </summary>
    Public Sub NuovoProgetto()
        laReteGas = New Archivi.RetiGas.ProgettoReteGas
        nomeFileReteGas = ""
        Tools.DefaultGas = New c_gas
        Tools.DefaultTubo = New tTubo
        NuovoDisegno()
        CtrDatiGenerali1.Carica()
        Aggiorna()
    End Sub

    Public Function AggiungiElemento(ByVal tipo As String, ByVal x As Single, ByVal y As Single) As NShape
        Dim s As NShape = CreaShapeElemento(pLayer, tipo, x, y)
        Aggiorna()
        Return s
    End Function

    Public Function Collega(ByVal da As NShape, ByVal a As NShape) As NShape
        Dim s As NShape = CreaShapeCollegamento(pLayer, da, a)
        Aggiorna()
        Return s
    End Function

    ''' <summary> Calcola ogni rete del disegno (una per contatore) e mostra i risultati </summary>
    Public Function Calcola() As List(Of TreeNode)
        Dim tm As New tTreeManager(pLayer, Definitions.GetRootFromType(Definitions.PROJECTTYPE.GAS), Definitions.GetExtenderFromType(Definitions.PROJECTTYPE.GAS))
        tm.Update()
        tm.MergeTrees2()
        pAlberi = tm.Trunk.Values.Select(Function(t) t.TreeView).Where(Function(n) TypeOf n.Tag Is tContatore).ToList
        trvRisultati.Nodes.Clear()
        For Each radice As TreeNode In pAlberi
            FunzioniAusiliarie.Calcola(radice, laReteGas.perditeColebrook)
            trvRisultati.Nodes.Add(NodoRisultati(radice))
        Next
        trvRisultati.ExpandAll()
        lblStato.Text = "Calcolo eseguito: " & pAlberi.Count & " reti"
        Return pAlberi
    End Function

    Private Function NodoRisultati(ByVal n As TreeNode) As TreeNode
        Dim e As tElemento = n.Tag
        Dim r As New TreeNode(String.Format("{0}: Q {1:0.000} m³/h  DN {2}  V {3:0.00} m/s  dP {4:0.000} mbar", e.Nome, e.Q, If(e.diaMat Is Nothing, "-", e.diaMat.DN.ToString), e.V, e.dP)) With {.Tag = e}
        For Each c As TreeNode In n.Nodes
            r.Nodes.Add(NodoRisultati(c))
        Next
        Return r
    End Function

    ''' <summary> Salva il progetto (.gasx): dati del progetto, disegno ed elementi in un unico archivio zip </summary>
    Public Sub Salva(ByVal nomeFile As String)
        Dim cartella As String = CartellaNuova()
        laReteGas.DataModifica = Now
        Using w As Xml.XmlWriter = Xml.XmlWriter.Create(Path.Combine(cartella, "progetto.xml"))
            laReteGas.WriteXml(w)
        End Using
        Dim shapes As List(Of NShape) = pLayer.Children(Nothing).OfType(Of NShape).ToList
        Tools.SerializeLayerElements(pLayer)
        Dim x As New XElement("Disegno")
        For Each s As NShape In shapes
            Dim b As RectangleF = s.Bounds
            x.Add(New XElement("Shape", New XAttribute("tipo", s.ShapeType.ToString), New XAttribute("x", b.X), New XAttribute("y", b.Y), New XAttribute("w", b.Width), New XAttribute("h", b.Height),
                               New XAttribute("tag", s.Tag), New XAttribute("testo", If(s.Text, "")),
                               New XAttribute("collegati", String.Join(";", s.GetShapesConnectedToPlugs.Cast(Of NShape).Select(Function(c) shapes.IndexOf(c))))))
        Next
        x.Save(Path.Combine(cartella, "disegno.xml"))
        Tools.DeserializeLayerElements(pLayer)
        If File.Exists(nomeFile) Then File.Delete(nomeFile)
        IO.Compression.ZipFile.CreateFromDirectory(cartella, nomeFile)
        nomeFileReteGas = nomeFile
        Aggiorna()
    End Sub

    Public Sub Apri(ByVal nomeFile As String)
        Dim cartella As String = CartellaNuova()
        IO.Compression.ZipFile.ExtractToDirectory(nomeFile, cartella)
        laReteGas = New Archivi.RetiGas.ProgettoReteGas
        Using r As Xml.XmlReader = Xml.XmlReader.Create(Path.Combine(cartella, "progetto.xml"))
            r.MoveToContent()
            laReteGas.ReadXml(r)
        End Using
        NuovoDisegno()
        Dim shapes As New List(Of NShape)
        Dim righe = XElement.Load(Path.Combine(cartella, "disegno.xml")).Elements("Shape").ToList
        For Each e As XElement In righe
            Dim s As New NShape([Enum].Parse(GetType(ShapeType), e.@tipo), New RectangleF(CSng(e.@x), CSng(e.@y), CSng(e.@w), CSng(e.@h))) With {.Tag = e.@tag, .Text = e.@testo}
            shapes.Add(s)
        Next
        For i As Integer = 0 To righe.Count - 1
            For Each c As String In righe(i).@collegati.Split({";"c}, StringSplitOptions.RemoveEmptyEntries)
                shapes(i).Connect(shapes(CInt(c)).Ports.Nodes(0))
            Next
            pLayer.AddChild(shapes(i))
        Next
        Tools.DeserializeLayerElements(pLayer)
        Dim ctr As tContatore = shapes.Select(Function(s) s.Tag).OfType(Of tContatore).FirstOrDefault
        If ctr IsNot Nothing AndAlso ctr.gas IsNot Nothing Then Tools.DefaultGas = ctr.gas
        nomeFileReteGas = nomeFile
        CtrDatiGenerali1.Carica()
        Aggiorna()
    End Sub

    ''' <summary> Relazione di calcolo: una scheda per percorso contatore-apparecchio (UNI 7129 o UNI 11528), riunite in un documento </summary>
    Public Function Relazione(ByVal cartella As String) As String
        Calcola()
        Dim files As New List(Of String)
        Dim indice As Integer = 0
        For Each radice As TreeNode In pAlberi
            Dim ctr As tContatore = radice.Tag
            For Each percorso As List(Of TreeNode) In Percorsi(radice)
                indice += 1
                If ctr.gas Is Nothing OrElse ctr.gas.UNI7129 Then
                    Dim r As New Relazione7129_PerStampa(cartella, percorso, CtrDatiGenerali1, indice)
                    r.Stampa()
                    files.Add(r.nomeFileFinale)
                Else
                    Dim r As New Relazione11528_PerStampa(cartella, percorso, CtrDatiGenerali1, indice)
                    r.Stampa()
                    files.Add(r.nomeFileFinale)
                End If
            Next
        Next
        Dim nomeFinale As String = Path.Combine(cartella, "Relazione_RetiGas.doc")
        AccodaFiles(files, nomeFinale)
        Return nomeFinale
    End Function

    Private Function CartellaNuova() As String
        Dim c As String = Path.Combine(Path.GetTempPath, "RetiGas", Guid.NewGuid.ToString)
        Directory.CreateDirectory(c)
        Definitions.FolderTemp = c
        Return c
    End Function

    Private Sub Aggiorna()
        Text = "TERMOLOG Reti Gas - " & laReteGas.DatiGenerali.Nome & If(nomeFileReteGas <> "", " (" & nomeFileReteGas & ")", "")
        NDrawingView1.Invalidate()
    End Sub

    Private Function ShapeAt(ByVal p As Point) As NShape
        Return pLayer.Children(Nothing).OfType(Of NShape).LastOrDefault(Function(s) RectangleF.FromLTRB(Math.Min(s.Bounds.Left, s.Bounds.Right) - 3, Math.Min(s.Bounds.Top, s.Bounds.Bottom) - 3, Math.Max(s.Bounds.Left, s.Bounds.Right) + 3, Math.Max(s.Bounds.Top, s.Bounds.Bottom) + 3).Contains(p))
    End Function

    Private Sub NDrawingView1_MouseDown(sender As Object, e As MouseEventArgs) Handles NDrawingView1.MouseDown
        Dim s As NShape = ShapeAt(e.Location)
        pSelezionato = s
        pComandoProprieta.shapecorrente = s
        If e.Button <> MouseButtons.Left Then Exit Sub
        If pTipoDaInserire = "tTubo" Then
            If s Is Nothing OrElse s.ShapeType <> ShapeType.Shape2D Then Exit Sub
            If pShapeDa Is Nothing Then
                pShapeDa = s
                lblStato.Text = "Scegli il secondo estremo del tubo"
            Else
                If s IsNot pShapeDa Then Collega(pShapeDa, s)
                pShapeDa = Nothing
                lblStato.Text = ""
            End If
        ElseIf pTipoDaInserire <> "" AndAlso s Is Nothing Then
            AggiungiElemento(pTipoDaInserire, e.X, e.Y)
        ElseIf s IsNot Nothing Then
            lblStato.Text = CType(s.Tag, tElemento).Nome
        End If
    End Sub

    Private Sub NDrawingView1_DoubleClick(sender As Object, e As EventArgs) Handles NDrawingView1.DoubleClick, btnProprieta.Click
        If pSelezionato Is Nothing Then Exit Sub
        pComandoProprieta.shapecorrente = pSelezionato
        pComandoProprieta.Execute()
        pSelezionato.Text = CType(pSelezionato.Tag, tElemento).Nome
        Aggiorna()
    End Sub

    Private Sub btnInserisci_Click(sender As Object, e As EventArgs) Handles btnContatore.Click, btnUtilizzatore.Click, btnValvola.Click, btnCurva.Click, btnTubo.Click
        Dim b As ToolStripButton = sender
        For Each t As ToolStripButton In {btnContatore, btnUtilizzatore, btnValvola, btnCurva, btnTubo}
            If t IsNot b Then t.Checked = False
        Next
        b.Checked = Not b.Checked
        pShapeDa = Nothing
        pTipoDaInserire = If(Not b.Checked, "", If(b Is btnContatore, "tContatore", If(b Is btnUtilizzatore, "tCaldaia", If(b Is btnValvola, "tValvola", If(b Is btnCurva, "tCurva", "tTubo")))))
    End Sub

    Private Sub btnNuovo_Click(sender As Object, e As EventArgs) Handles btnNuovo.Click
        NuovoProgetto()
        btnParametri_Click(sender, e)
    End Sub

    Private Sub btnParametri_Click(sender As Object, e As EventArgs) Handles btnParametri.Click
        Using frm As New frmWizard
            frm.gas = Tools.DefaultGas
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub btnApri_Click(sender As Object, e As EventArgs) Handles btnApri.Click
        Using dlg As New OpenFileDialog With {.Filter = "Progetti reti gas (*.gasx)|*.gasx"}
            If dlg.ShowDialog(Me) = DialogResult.OK Then Apri(dlg.FileName)
        End Using
    End Sub

    Private Sub btnSalva_Click(sender As Object, e As EventArgs) Handles btnSalva.Click
        Dim nome As String = nomeFileReteGas
        If nome = "" Then
            Using dlg As New SaveFileDialog With {.Filter = "Progetti reti gas (*.gasx)|*.gasx"}
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                nome = dlg.FileName
            End Using
        End If
        Salva(nome)
    End Sub

    Private Sub btnCalcola_Click(sender As Object, e As EventArgs) Handles btnCalcola.Click
        Calcola()
    End Sub

    Private Sub btnRelazione_Click(sender As Object, e As EventArgs) Handles btnRelazione.Click
        Try
            Dim nome As String = Relazione(CartellaNuova())
            If File.Exists(nome) Then ApriFile(nome)
        Catch ex As Exception
            MsgBox("Relazione non completata: " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
End Class
End Namespace
