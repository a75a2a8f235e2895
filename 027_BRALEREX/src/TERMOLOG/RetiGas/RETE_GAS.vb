Imports System.Security.Cryptography.X509Certificates
Imports LOGICAL.Logica.CustomTable
Imports Nevron.Data
Imports BRALEREX.Archivi.Elementi
Imports BRALEREX.Archivi
Imports BRALEREX.Strumenti
Imports WW
Imports WW.Drawing.Description
Imports System.ComponentModel
Imports System.Drawing
Imports Nevron.Diagram
Imports DevComponents.DotNetBar
Imports Newtonsoft.Json
Imports Syncfusion.Windows.Forms.Tools
''' <summary> Contiene entità da usare nel sistema BRALEREX per il calcolo delle reti gas </summary>
Namespace TERMOLOG.RetiGas
#Region "Schema base Reti Gas"
''' <summary> Un elemento di una rete gas </summary>
<System.Serializable>
Public MustInherit Class tElemento
    Implements ICloneable
    ''' <summary> Guid dell'oggetto </summary>
    Private pGuid As Guid
    ''' <summary> Nome dell'oggetto </summary>
    Private pNome As String
    ''' <summary> Rappresenta lo shape associato nel diagramma gas </summary>
    Private pShape As Nevron.Diagram.NShape
    ''' <summary> Rappresenta la portata di aria in Sm/h </summary>
    Public Q As Double
    ''' <summary> Rappresenta il diametro scelto </summary>
    Public Di As Double
    ''' <summary> Rappresenta la perdita di carico totale </summary>
    Public dP As Double
    ''' <summary> Rappresenta la perdita di carico dovuta all'attrito </summary>
    Public dPd As Double
    ''' <summary> Rappresenta la perdita di carico dovuta al dislivello </summary>
    Public dPl As Double
    ''' <summary> Rappresenta la perdita di carico dovuta al dislivello </summary>
    Public dPh As Double
    ''' <summary> Lunghezza equivalente totale </summary>
    Public Leq As Double
    ''' <summary> Coeffciente di perdita dovuta alla discontinuità </summary>
    Public k As Double
    ''' <summary> Ammette tubi in acciaio </summary>
    Public acciaio As Boolean
    Public rame As Boolean
    Public polietilene As Boolean
    Public famRame As String = ""
    Public famAcciaio As String = ""
    Public famPolietilene As String = ""
    ''' <summary> Diametro minimo </summary>
    Public d_min As c_diamat
    ''' <summary> Diametro massimo </summary>
    Public d_max As c_diamat
    ''' <summary> Pressione in ingresso </summary>
    Public P1 As Double
    ''' <summary> Pressione in uscita </summary>
    Public P2 As Double
    ''' <summary> Velocità del gas </summary>
    Public V As Double
    ''' <summary> Numero di Reynolds </summary>
    Public Re As Double
    Public lambda As Double
    Public Enum e_materiale
        e_acciaio
        e_rame
        e_polietilene
    End Enum
    ''' <summary> Rappresenta il materiale del tubo, e l'eventuale serie </summary>
    Public materiale As e_materiale
    ''' <summary>  Ad oggi solo l'acciaio è analizzato, in futuro e introdotto materiale polietilene </summary>
    Public epsilon As Double
    ''' <summary> Dato il tipo e_materiale, rappresenta il diametro del materiale selezionato, anche tramite i bralerextubi </summary>
    Public diaMat As c_diamat
    ''' <summary> Rappresenta i possibili diametri ammissibili per la natura dell'elemeno </summary>
    Public diametriPossibili As List(Of c_diamat)
    ''' <summary> Indica se il tubo è usato </summary>
    Public tuboUsato As Boolean = False
    ''' <summary> Definisce le velocità limite da rispettare, dipende dal valore precedente </summary>
    Public vlim As Double
    ''' <summary> Eventuali elementi concentrati presenti nell'elemento </summary>
    Public concentrate As New coll_concentrate
    Public tipoPosa As String = ""
#Region "Property"
    ''' <summary> Guid dell'oggetto </summary>
    Public Property Guid As String
        Get
            Return pGuid.ToString
        End Get
        Set(value As String)
            ' New Guid throws FormatException when the string is not a valid guid.
            pGuid = New Guid(value)
        End Set
    End Property

    ''' <summary> Rappresenta la descrizione dell'oggetto </summary>
    Public Property Nome As String
        Get
            Return pNome
        End Get
        Set(value As String)
            pNome = value
        End Set
    End Property
    ''' <summary> Rappresenta lo shape associato nel diagramma gas </summary>
    Public Property Shape As Nevron.Diagram.NShape
        Get
            Return pShape
        End Get
        Set(value As Nevron.Diagram.NShape)
            pShape = value
        End Set
    End Property
#End Region

    Public Sub New()

    End Sub

    Public Sub New(ByVal Shape As Nevron.Diagram.NShape, Optional ByVal Defa As tElemento = Nothing)
        pNome = ""
        pGuid = System.Guid.NewGuid
        pShape = Shape
        acciaio = True
        polietilene = True
        rame = True
        ' The family strings still hold their initial empty value here, so DiametriAmmessi returns
        ' an empty list. The Di = 10 steel fallback below is what d_min and d_max get unless Defa
        ' replaces them.
        Dim ammessi As List(Of c_diamat) = DiametriAmmessi(Me)
        If ammessi.Count > 0 Then
            d_min = ammessi.First
            d_max = ammessi.Last
        Else
            d_min = New c_diamat(10, "Acciaio")
            d_max = New c_diamat(10, "Acciaio")
        End If
        If Defa IsNot Nothing Then
            rame = Defa.rame
            polietilene = Defa.polietilene
            acciaio = Defa.acciaio
            ' The new element shares Defa's d_min and d_max instances, so changing a field on one
            ' changes it on the other.
            d_max = Defa.d_max
            d_min = Defa.d_min
            tuboUsato = Defa.tuboUsato
            famAcciaio = Defa.famAcciaio
            famPolietilene = Defa.famPolietilene
            famRame = Defa.famRame
        End If
    End Sub

    ''' <summary> Classe interna, rappresenta i tipi di diametri disponibili dei tubi presenti in archivio </summary>
    <Serializable> Public Class c_diamat
        Implements ICloneable
        ''' <summary> Il materiale </summary>
        Public materiale As String
        ''' <summary> Diametro interno </summary>
        Public Di As Double
        ''' <summary> Diametro esterno </summary>
        Public De As Double
        ''' <summary> Spessore </summary>
        Public Sp As Double
        ''' <summary> Diametro nominale </summary>
        Public DN As Double
        ''' <summary> Filettatura UNI EN 10226 </summary>
        Public Filettatura As String
        ''' <summary> Nome </summary>
        Public Nome As String
        ''' <summary> Scabrezza del tubo nuovo </summary>
        Public epsilon As Double
        ''' <summary> Scabrezza del tubo usato </summary>
        Public epsilonUsato As Double
        ''' <summary> Serie </summary>
        Public serie As String
        ''' <summary> Massa del tubo </summary>
        Public massa As Double
        Public Sub New()

        End Sub
        Public Sub New(ByVal Dint As Double, ByVal mat As String)
            Di = Dint
            materiale = mat
        End Sub

        ''' <summary>
        ''' Returns a copy of the archive entry, serie and massa included.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim t As New c_diamat
            t.materiale = materiale
            t.Di = Di
            t.De = De
            t.DN = DN
            t.epsilon = epsilon
            t.epsilonUsato = epsilonUsato
            t.Sp = Sp
            t.Filettatura = Filettatura
            t.Nome = Nome
            t.serie = serie
            t.massa = massa
            Return t
        End Function
    End Class

    ''' <summary>
    ''' Only the fields assigned below are carried over. diaMat, diametriPossibili,
    ''' epsilon, vlim, Leq, the partial losses and concentrate are not copied here.
    ''' </summary>
    Public Overridable Function Clone() As Object Implements ICloneable.Clone
        Dim n As tElemento = Tools.GetElementoFromString(Me.GetType.Name.ToString, Me.pShape)
        n.pNome = Me.Nome
        n.pGuid = Me.pGuid
        n.Di = Me.Di
        n.dP = Me.dP
        n.Q = Me.Q
        n.k = Me.k
        n.acciaio = Me.acciaio
        n.famAcciaio = Me.famAcciaio
        n.famRame = Me.famRame
        n.famPolietilene = Me.famPolietilene
        ' c_diamat is a class, so the clone shares the same d_min and d_max instances with the
        ' original. The Guid is kept too, so both match the same guid searches.
        n.d_max = Me.d_max
        n.d_min = Me.d_min
        n.P1 = Me.P1
        n.P2 = Me.P2
        n.polietilene = Me.polietilene
        n.rame = Me.rame
        n.materiale = Me.materiale
        n.V = Me.V
        n.Re = Me.Re
        n.lambda = Me.lambda
        n.tipoPosa = Me.tipoPosa
        n.tuboUsato = Me.tuboUsato
        Return n
    End Function
    Public Shared Function getDiametriAcciaio(idserie As String) As List(Of c_diamat)
        Dim dt As DataTable = ArchivioGenerale.DATubi.GetTubiPerMaterialeESerie(Programma.Nome_db, Tubo.MaterialeTubo.Acciaio, idserie)
        Dim dic As New List(Of c_diamat)
        ' A Nothing table yields an empty list, which callers treat like a series with no pipes.
        If dt Is Nothing Then Return dic
        For Each r As DataRow In dt.Rows
            Dim json As String = JsonConvert.SerializeObject(r)
            Dim t As New c_diamat
            ' Outer diameter is interior plus twice the wall thickness: DiametroInterno 20 and
            ' Spessore 2.5 give De 25. A DBNull in any column read here makes the conversion
            ' throw.
            t.De = CDbl(r("DiametroInterno") + 2 * r("Spessore"))
            t.Di = CDbl(r("DiametroInterno"))
            t.DN = CDbl(r("DiametroNominale"))
            t.epsilon = CDbl(r("ScabrezzaNuovo"))
            t.epsilonUsato = CDbl(r("ScabrezzaUsato"))
            t.Filettatura = CStr(r("Filettatura"))
            t.materiale = "Acciaio"
            t.Nome = CStr(r("Descrizione"))
            t.serie = CStr(r("Nome"))
            t.massa = CDbl(r("MassaMetro"))
            dic.Add(t)
        Next
        Return dic
    End Function

    Public Shared Function getDiametriRame(idserie As String) As List(Of c_diamat)
        Dim dt As DataTable = ArchivioGenerale.DATubi.GetTubiPerMaterialeESerie(Programma.Nome_db, Tubo.MaterialeTubo.Rame, idserie)
        Dim dic As New List(Of c_diamat)
        For Each r As DataRow In dt.Rows
            Dim t As New c_diamat
            t.De = CDbl(r("DiametroInterno") + 2 * r("Spessore"))
            t.Di = CDbl(r("DiametroInterno"))
            t.DN = CDbl(r("DiametroNominale"))
            t.epsilon = CDbl(r("ScabrezzaNuovo"))
            t.epsilonUsato = CDbl(r("ScabrezzaUsato"))
            t.Filettatura = CStr(r("Filettatura"))
            t.materiale = "Rame"
            t.Nome = CStr(r("Descrizione"))
            t.serie = CStr(r("Nome"))
            t.massa = CDbl(r("MassaMetro"))
            dic.Add(t)
        Next
        Return dic
    End Function

    Public Shared Function getDiametriPolietilene(idserie As String) As List(Of c_diamat)
        Dim dt As DataTable = ArchivioGenerale.DATubi.GetTubiPerMaterialeESerie(Programma.Nome_db, Tubo.MaterialeTubo.Polietilene, idserie)
        Dim dic As New List(Of c_diamat)
        For Each r As DataRow In dt.Rows
            Dim t As New c_diamat
            t.De = CDbl(r("DiametroInterno") + 2 * r("Spessore"))
            t.Di = CDbl(r("DiametroInterno"))
            t.DN = CDbl(r("DiametroNominale"))
            t.epsilon = CDbl(r("ScabrezzaNuovo"))
            t.epsilonUsato = CDbl(r("ScabrezzaUsato"))
            t.Filettatura = CStr(r("Filettatura"))
            t.materiale = "Polietilene"
            t.Nome = CStr(r("Descrizione"))
            t.serie = CStr(r("Nome"))
            t.massa = CDbl(r("MassaMetro"))
            dic.Add(t)
        Next
        Return dic
    End Function

    Public Shared Function FamiglieAcciaio() As List(Of String)
        Dim f As New List(Of String)
        Dim dt As DataTable = ArchivioGenerale.DATubi.GetSeriePerMateriale(Programma.Nome_db, Tubo.MaterialeTubo.Acciaio)
        Dim dic As New List(Of c_diamat)
        For Each r As DataRow In dt.Rows
            f.Add(CStr(r("DescrizioneSerie")))
        Next
        Return f
    End Function
    Public Shared Function FamiglieRame()
        Dim f As New List(Of String)
        Dim dt As DataTable = ArchivioGenerale.DATubi.GetSeriePerMateriale(Programma.Nome_db, Tubo.MaterialeTubo.Rame)
        Dim dic As New List(Of c_diamat)
        For Each r As DataRow In dt.Rows
            f.Add(CStr(r("DescrizioneSerie")))
        Next
        Return f
    End Function

    Public Shared Function FamigliePolietilene()
        Dim f As New List(Of String)
        Dim dt As DataTable = ArchivioGenerale.DATubi.GetSeriePerMateriale(Programma.Nome_db, Tubo.MaterialeTubo.Polietilene)
        Dim dic As New List(Of c_diamat)
        For Each r As DataRow In dt.Rows
            f.Add(CStr(r("DescrizioneSerie")))
        Next
        Return f
    End Function

    Public Shared Function DiametriAmmessi(elemento As tElemento) As List(Of c_diamat)
        Dim dic As New List(Of c_diamat)
        ' A material contributes only when its flag is set and a series is chosen. With no series
        ' at all the list is empty.
        If elemento.acciaio And elemento.famAcciaio <> "" Then
            dic = getDiametriAcciaio(elemento.famAcciaio)
        End If
        If (elemento.rame) And elemento.famRame <> "" Then
            Dim dic2 As List(Of c_diamat) = getDiametriRame(elemento.famRame)
            For Each d In dic2
                dic.Add(d)
            Next
        End If
        If (elemento.polietilene) And elemento.famPolietilene <> "" Then
            Dim dic3 As List(Of c_diamat) = getDiametriPolietilene(elemento.famPolietilene)
            For Each d In dic3
                dic.Add(d)
            Next

        End If

        ' Entries of all admitted materials are sorted by interior diameter only, so First and
        ' Last are the smallest and largest Di across materials. List.Sort is not stable, so
        ' entries with equal Di can come out in any order.
        dic.Sort(Function(x As c_diamat, y As c_diamat) x.Di.CompareTo(y.Di))
        Return dic
    End Function
    ''' <summary>
    ''' Returns the smallest allowed diameter whose Di is not below d, after clamping d between
    ''' d_min.Di and d_max.Di. If d is above every entry the last one is returned. With no allowed
    ''' diameters the result is Nothing.
    ''' </summary>
    Public Function ScegliDiametro(d As Double) As c_diamat
        ' While clamping, a failing statement is skipped and execution goes on with the next one, so a Nothing
        ' d_min or d_max leaves d unclamped instead of throwing.
        On Error Resume Next
        If d < d_min.Di Then d = d_min.Di
        If d > d_max.Di Then d = d_max.Di
        On Error GoTo 0
        ' The list is loaded only when missing or empty. A list assigned from outside is used as
        ' is and must already be ascending by Di.
        If diametriPossibili Is Nothing OrElse diametriPossibili.Count = 0 Then diametriPossibili = tElemento.DiametriAmmessi(Me)
        Dim c As c_diamat = Nothing
        If diametriPossibili.Count > 0 Then
            If d < diametriPossibili(0).Di Then Return diametriPossibili(0)
            c = diametriPossibili(0)
            ' The loop never breaks: it keeps moving c to the next entry while d is larger than
            ' the current Di, so it relies on the list being ascending by Di. Example with Di 10,
            ' 16, 20: d = 17 gives 20, d = 16 gives 16, d = 5 gives 10.
            For i As Integer = 0 To diametriPossibili.Count - 2
                If d > diametriPossibili(i).Di Then c = diametriPossibili(i + 1)
            Next
        End If
        Return c
    End Function

    Public Sub TagMeToShape()
        ' Lets code starting from a diagram shape reach its element through Tag. Shape must be set
        ' first.
        pShape.Tag = Me
    End Sub

End Class
Public Class tNodo
    ''' <summary> Elemento del nodo </summary>
    Private pElemento As tElemento
    ''' <summary> Eventuali figli del nodo </summary>
    Private pNodi As List(Of tNodo)
    Public Property Elemento As tElemento
        Get
            Return pElemento
        End Get
        Set(value As tElemento)
            pElemento = value
        End Set
    End Property
    Public ReadOnly Property Childs As List(Of tNodo)
        Get
            Return pNodi
        End Get
    End Property
    Public Sub New()
        pNodi = New List(Of tNodo)
    End Sub
    Public Sub New(ByVal Elemento As tElemento)
        ' Chains to the parameterless constructor so the children list exists before any AddChild.
        MyClass.New
        pElemento = Elemento
    End Sub
    ''' <summary>
    ''' True only after SetLast. A node made by New has an empty list, so a node with no children
    ''' still returns False.
    ''' </summary>
    Public Function IsLast() As Boolean
        If pNodi Is Nothing Then Return True
        Return False
    End Function

    Public Sub AddChild(ByVal Nodo As tNodo)
        If Nodo Is Nothing Then Exit Sub
        pNodi.Add(Nodo)
    End Sub
    ''' <summary>
    ''' Replaces the list rather than emptying it, so a reference taken earlier from Childs keeps
    ''' the old children.
    ''' </summary>
    Public Sub ClearChilds()
        pNodi = New List(Of tNodo)
        GC.Collect()
    End Sub
    Public Sub SetLast()
        pNodi = Nothing
    End Sub
End Class
''' <summary> Un albero con un nodo root </summary>
<System.Serializable>
Public Class tTree
    Private lHit As List(Of Nevron.Diagram.NShape)
    ''' <summary> Guid dell'oggetto </summary>
    Private pGuid As Guid
    ''' <summary> Layer dove è inserito il componente nel diagramma </summary>
    Private pLayer As Nevron.Diagram.NLayer
    ''' <summary> Confina se sono presenti cicli </summary>
    Private pLoop As Boolean
    ''' <summary> Nodo Root dell'albero, rappresenta il componente base </summary>
    Private pRoot As tNodo
    ''' <summary> Shape Root dell'albero, rappresenta il componente base </summary>
    Private pRootShape As Nevron.Diagram.NShape
    ''' <summary> Nodo root dell'albero </summary>
    Public ReadOnly Property GetRoot As tNodo
        Get
            Return pRoot
        End Get
    End Property
    Public ReadOnly Property Guid As String
        Get
            Return pGuid.ToString
        End Get
    End Property
    Public ReadOnly Property Valid As Boolean
        Get
            If pRoot IsNot Nothing Then Return True
            Return False
        End Get
    End Property
    Public ReadOnly Property ContainLoop As Boolean
        Get
            Return pLoop
        End Get
    End Property
    Public Sub New(ByVal Root As Nevron.Diagram.NShape, ByVal Layer As Nevron.Diagram.NLayer)
        pGuid = System.Guid.NewGuid
        pLayer = Layer
        pLoop = False
        pRoot = Nothing
        pRootShape = Root
        lHit = Nothing
    End Sub
    Public Function AdvTreeView() As TreeNodeAdv
        If pRoot Is Nothing Then
            Return New TreeNodeAdv
        End If
        Dim tRoot As New TreeNodeAdv
        tRoot.Text = pRoot.Elemento.Nome
        tRoot.Tag = pRoot.Elemento
        ' Tag carries the element itself, so a selected tree node leads straight to it. With no
        ' root an empty node is returned instead.
        If pRoot.Childs IsNot Nothing Then tRoot.Nodes.AddRange(PopolaNodoAdvTreeView(pRoot).ToArray)
        Return tRoot
    End Function
    ''' <summary> Dice se è presente l'oggetto attuale </summary>
    Public Function ContainShape(Shape As Nevron.Diagram.NShape) As Boolean
        ' ContainShape and IsOrphan rebuild from the diagram first. ContainGUID, FindNode and
        ' FindNodeGUID search the tree as last built.
        Update()
        Return ContainShape(Shape, pRoot)
    End Function
    ''' <summary> Dice se è presente la guid in un elemento della struttura </summary>
    Public Function ContainGUID(ByVal guid As String) As Boolean
        ' Guids are compared as strings. Guid.ToString gives lowercase with hyphens, so an
        ' uppercase or braced form of the same guid does not match.
        Return ContainGUID(guid, pRoot)
    End Function

    Public Function ContainShape(Shape As Nevron.Diagram.NShape, Nodo As tNodo) As Boolean
        ' Every node's element must have its Shape set, as Equals is called on it.
        If Nodo.Elemento.Shape.Equals(Shape) Then Return True
        If Nodo.IsLast Then Return False
        Dim tre As Boolean = False
        For Each n As tNodo In Nodo.Childs
            If ContainShape(Shape, n) Then Return True
        Next
        Return tre
    End Function
    Public Function ContainGUID(ByVal guid As String, ByVal Nodo As tNodo) As Boolean
        If Nodo.Elemento.Guid = guid Then Return True
        If Nodo.IsLast Then Return False
        For Each n As tNodo In Nodo.Childs
            If ContainGUID(guid, n) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Removing the shape from the map and recording it in lHit makes each shape expand at most
    ''' once. A child already visited is not attached again and only sets pLoop, so the result stays
    ''' a tree even when the diagram has cycles or two paths to one shape.
    ''' </summary>
    Private Function CreateNode(ByVal Shape As Nevron.Diagram.NShape, ByVal Shapes As Dictionary(Of Nevron.Diagram.NShape, List(Of Nevron.Diagram.NShape))) As tNodo
        Dim lChild As List(Of Nevron.Diagram.NShape) = Nothing
        If Not Shapes.TryGetValue(Shape, lChild) Then lChild = New List(Of Nevron.Diagram.NShape)
        Shapes.Remove(Shape)
        Dim Nodo As tNodo = Tools.ShapeToNodo(Shape)
        lHit.Add(Shape)
        For Each s As Nevron.Diagram.NShape In lChild
            If Not lHit.Contains(s) Then
                lHit.Add(s)
                Dim n As tNodo = CreateNode(s, Shapes)
                Nodo.AddChild(n)
            Else
                pLoop = True
            End If
        Next
        Return Nodo
    End Function
    Public Function FindNode(ByVal Shape As Nevron.Diagram.NShape) As tNodo
        ' The root is checked here because the private overload only looks at children. pRoot must
        ' be set (Valid), otherwise this throws.
        If pRoot.Elemento.Shape.Equals(Shape) Then Return pRoot
        Dim n As tNodo = FindNode(Shape, pRoot)
        Return n
    End Function
    Public Function FindNodeGUID(ByVal guid As String) As tNodo
        If pRoot.Elemento.Guid = guid Then Return pRoot
        Dim n As tNodo = FindNodeGUID(guid, pRoot)
        Return n
    End Function
    Private Function FindNode(ByVal Shape As Nevron.Diagram.NShape, ByVal Nodo As tNodo) As tNodo
        ' A node marked with SetLast has no children to search.
        If Nodo.IsLast Then Return Nothing
        For Each n As tNodo In Nodo.Childs
            If n.Elemento.Shape.Equals(Shape) Then Return n
            Dim nn As tNodo = FindNode(Shape, n)
            If nn IsNot Nothing Then Return nn
        Next
        Return Nothing
    End Function
    ''' <summary> Trova e ritorna il Nodo </summary>
    Private Function FindNodeGUID(ByVal guid As String, ByVal Nodo As tNodo) As tNodo
        If Nodo.IsLast Then Return Nothing
        For Each n As tNodo In Nodo.Childs
            If n.Elemento.Guid = guid Then Return n
            Dim nn As tNodo = FindNodeGUID(guid, n)
            If nn IsNot Nothing Then Return nn
        Next
        Return Nothing
    End Function
    Public Function IsOrphan(ByVal Shape As Nevron.Diagram.NShape) As Boolean
        Update()
        Dim n As tNodo = FindNode(Shape)
        If n Is Nothing Then Return True
        Return False
    End Function
    Private Function PopolaNodoAdvTreeView(ByVal Nodo As tNodo) As List(Of TreeNodeAdv)
        Dim l As New List(Of TreeNodeAdv)
        For Each n As tNodo In Nodo.Childs
            Dim t As New TreeNodeAdv
            t.Text = n.Elemento.Nome
            t.Tag = n.Elemento
            If n.Childs IsNot Nothing AndAlso n.Childs.Count > 0 Then
                t.Nodes.AddRange(PopolaNodoAdvTreeView(n).ToArray)
            End If
            l.Add(t)
        Next
        Return l
    End Function
    Private Function PopolaNodoTreeView(ByVal Nodo As tNodo) As List(Of TreeNode)
        Dim l As New List(Of TreeNode)
        For Each n As tNodo In Nodo.Childs
            Dim t As New TreeNode
            t.Text = n.Elemento.Nome
            t.Tag = n.Elemento
            If n.Childs IsNot Nothing AndAlso n.Childs.Count > 0 Then
                t.Nodes.AddRange(PopolaNodoTreeView(n).ToArray)
            End If
            l.Add(t)
        Next
        Return l
    End Function
    Public Function TreeView() As TreeNode
        If pRoot Is Nothing Then
            Return New TreeNode
        End If
        Dim tRoot As New TreeNode
        tRoot.Text = pRoot.Elemento.Nome
        tRoot.Tag = pRoot.Elemento
        If pRoot.Childs IsNot Nothing Then tRoot.Nodes.AddRange(PopolaNodoTreeView(pRoot).ToArray)
        Return tRoot
    End Function

    ''' <summary>
    ''' Rebuilds the tree from the current connections in the layer. A 2D shape's children are the
    ''' shapes on its inward ports, and a 1D shape's children are the shapes on its plugs. Other
    ''' shape types are left out of the map. When the root shape is not in the map, the previous
    ''' tree is kept.
    ''' </summary>
    Public Sub Update()
        ' Creazione dizionario di tutti gli shape
        Dim l As List(Of Nevron.Diagram.NShape)
        Dim n As New Dictionary(Of Nevron.Diagram.NShape, List(Of Nevron.Diagram.NShape))
        Dim r As Nevron.Diagram.NShape = pRootShape
        If r Is Nothing Then Exit Sub

        For Each node As Nevron.Dom.INNode In pLayer.Children(Nothing)
            Dim s As Nevron.Diagram.NShape = TryCast(node, Nevron.Diagram.NShape)
            If s IsNot Nothing Then
                l = New List(Of Nevron.Diagram.NShape)
                Select Case s.ShapeType
                    Case Nevron.Diagram.ShapeType.Shape2D
                        l.AddRange(s.GetShapesConnectedToInwardPorts.ToArray(GetType(Nevron.Diagram.NShape)))
                        n.Add(s, l)
                    Case Nevron.Diagram.ShapeType.Shape1D
                        l.AddRange(s.GetShapesConnectedToPlugs.ToArray(GetType(Nevron.Diagram.NShape)))
                        n.Add(s, l)
                End Select
            End If
        Next
        l = Nothing
        If n.ContainsKey(r) Then
            ' Visits and the loop flag are reset before each rebuild, so nothing from an earlier
            ' Update carries over.
            lHit = New List(Of Nevron.Diagram.NShape)
            pLoop = False
            pRoot = CreateNode(r, n)
        End If
    End Sub
End Class
#End Region

End Namespace
