' Keeps an ordered, name-indexed list of drawing layers and a set of pens and brushes for drawing
' shapes in four states. LayerCollection extends List(Of Layer), and most name lookups go through
' GetLayerIndex, which matches names regardless of case. The add, rename, select, remove and
' reorder methods build on that lookup, while a single stored index marks the selected layer.
' Shape queries by GUID walk the layers in index order and stop at the first layer that answers.
' DesignPattern holds a normal, selected, ghost and print-on-paper pen and brush, hands out lazily
' created shared defaults, and writes itself to and reads itself back from XML. Most methods wrap
' any failure in a plain Exception whose message starts with the class and method name.
Imports Bralerex.XCAD2D.D2D.Entities

Namespace Entities

    ''' <summary>
    ''' List order is the order that the reorder methods change, with index 0 at the start. The
    ''' inherited List members (Add, Insert, RemoveAt and the integer indexer) stay public and skip
    ''' both the duplicate-name check of LayerAdd and the selection reset of LayerRemove.
    ''' </summary>
    Public Class LayerCollection
        Inherits List(Of Layer)

        ''' <summary>
        ''' Stores the position of the selected layer in the list, not a reference to it. Only
        ''' LayerSelect sets it and only LayerRemove clears it. LayerAdd and the reorder methods
        ''' leave it as it is, so after a move SelectedLayer returns whichever layer now sits at
        ''' that position.
        ''' </summary>
        Private mSelectedIndex As Integer = -1 '-1 = nessun elemento selezionato (default)

        ''' <summary>
        ''' Read-only; it is -1 until LayerSelect succeeds, and -1 again after any LayerRemove.
        ''' </summary>
        Public ReadOnly Property SelectedIndex() As Integer
            Get
                Return mSelectedIndex
            End Get
        End Property


        ''' <summary>
        ''' Getter ritorna il layer , con il nome passato come argomento
        ''' </summary>
        ''' <remarks></remarks>
        Default Public Overloads Property item(ByVal piLayerName As String) As Layer
            Get
                ' Looks the name up through GetLayerIndex, so a lookup of "wall" finds a layer
                ' named "Wall". Unlike the methods below, this property has no Try block, so a
                ' missing name reaches the caller as a LayerDoesNotExistsException of its own
                ' type.
                Dim lInd As Integer
                lInd = GetLayerIndex(piLayerName)
                If lInd = -1 Then
                    Throw New LayerDoesNotExistsException()
                End If
                Return MyBase.Item(lInd)
            End Get
            Set(ByVal Value As Layer)
                ' The setter puts Value at the position of the layer that currently holds the
                ' name. Value's own Name is not compared with piLayerName or with the other
                ' layers.
                Dim lInd As Integer
                lInd = GetLayerIndex(piLayerName)
                If lInd = -1 Then
                    Throw New LayerDoesNotExistsException()
                End If
                MyBase.Item(lInd) = Value
            End Set
        End Property

        ''' <summary>
        ''' Controlla se un layer con nome passato esiste o no
        ''' </summary>
        ''' <param name="piName">Nome del layer da verificare</param>
        ''' <remarks></remarks>
        Public Function LayerExists(ByVal piName As String) As Boolean
            ' Gives False for an empty collection or when no layer's name matches.
            Dim llRet As Boolean
            Dim llLayer As Layer
            Try
                llRet = False
                For Each llLayer In Me
                    ' Case is ignored, as in the ToUpper comparison in GetLayerIndex that
                    ' LayerAdd and LayerRename rely on. The loop keeps running through every layer
                    ' after a match.
                    If String.Compare(llLayer.Name, piName, True) = 0 Then
                        llRet = True
                    End If
                Next
                LayerExists = llRet
            Catch ex As Exception
                Throw New Exception("LayerCollection.LayerExists: " & ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Seleziona uun layer per il disegno (es: se attivo)
        ''' </summary>
        ''' <param name="piName">Nome del layer da selezionare</param>
        ''' <remarks></remarks>
        Public Sub LayerSelect(ByVal piName As String)
            ' The name is checked before any state changes, so a failed call leaves the selected
            ' index as it was.
            Dim lInd As Integer
            Try
                lInd = GetLayerIndex(piName)
                If lInd = -1 Then
                    Throw New LayerDoesNotExistsException
                End If
                ' Position and flag come from the same lookup. Only the new layer's Selected flag
                ' is set here; flags on other layers are left as they are.
                mSelectedIndex = lInd
                Me(lInd).Selected = True
            Catch ex As Exception
                Throw New Exception("LayerCollection.LayerSelect: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Verifica la visibilità di un layer
        ''' </summary>
        ''' <param name="piName">nome layer guardare Layer.name </param>
        ''' <returns></returns>
        Public Function LayerVisible(ByVal piName As String) As Boolean
            Dim llInd As Integer
            Try
                ' An unknown name gives False instead of an error, so False means either hidden or
                ' not present; call LayerExists to tell the two apart.
                llInd = GetLayerIndex(piName)
                If llInd = -1 Then
                    Return False
                End If
                Return Me.Item(llInd).Visible
            Catch ex As Exception
                Throw New Exception("LayerCollection.LayerSelect: " & ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Ritorna il solo layer selezionato
        ''' </summary>
        ''' <value></value>
        ''' <remarks>Si usa solo in lettura</remarks>
        Public ReadOnly Property SelectedLayer() As Layer
            Get
                ' Throws LayerNotSelectedException unwrapped when nothing is selected, for example
                ' on a new collection or right after LayerRemove.
                If mSelectedIndex = -1 Then
                    Throw New LayerNotSelectedException
                End If
                ' Returns the layer at the stored position, which can differ from the one chosen
                ' in LayerSelect if layers were moved since then.
                Return Me.Item(Me.SelectedIndex)
            End Get
        End Property

        ''' <summary>
        ''' Funzione che cambia nome ad un layer
        ''' </summary>
        ''' <param name="piOldName">Nome Vecchio</param>
        ''' <param name="piNewName">Nome Nuovo</param>
        ''' <remarks></remarks>
        Public Sub LayerRename(ByVal piOldName As String, ByVal piNewName As String)
            ' Fails before any change if the old name is unknown or the new name belongs to a
            ' different layer. Only the Name of the found layer changes; its position and the
            ' selected index stay the same.
            Dim llInd As Integer
            Dim llIndNEw As Integer
            Try
                llInd = GetLayerIndex(piOldName)
                If llInd = -1 Then
                    Throw New LayerDoesNotExistsException
                End If
                ' The check ignores case; a match on the layer being renamed itself is allowed, so
                ' "Wall" can be renamed to "WALL".
                llIndNEw = GetLayerIndex(piNewName)
                If llIndNEw <> -1 AndAlso llIndNEw <> llInd Then
                    Throw New LayerAlreadyExistsException
                End If
                Me.Item(llInd).Name = piNewName
            Catch ex As Exception
                Throw New Exception("LayerCollection.LayerRename: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Funzione che cancella un layer
        ''' </summary>
        ''' <param name="piName">Nome del layer da cancellare</param>
        ''' <remarks></remarks>
        Public Sub LayerRemove(ByVal piName As String)
            ' An unknown name is reported before the last-layer rule is applied, so a collection
            ' with one layer still reports a wrong name as missing.
            Dim llInd As Integer
            Try
                llInd = GetLayerIndex(piName)
                If llInd = -1 Then
                    Throw New LayerDoesNotExistsException
                End If
                ' Keeps at least one layer in the collection: with one layer left, removal is
                ' refused even for that layer's exact name.
                If Me.Count = 1 Then
                    Throw New CannotRemoveLayerException 'almeno 1 layer
                End If
                Me.RemoveAt(llInd)
                ' The selection is cleared on every removal, not only when the removed layer was
                ' the selected one, because later positions shift down by one. Example: with A, B,
                ' C and C selected at index 2, removing A would leave index 2 past the end of the
                ' list.
                mSelectedIndex = -1
            Catch ex As Exception
                Throw New Exception("LayerCollection.LayerRename: " & ex.Message)
            End Try
        End Sub


        ''' <summary>
        ''' restituisce il layer (indice) contenente lo shape di base con il GUID cercato
        ''' </summary>
        ''' <param name="piGuid"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetLayerByShapeBase(ByVal piGuid As String) As Layer
            Dim llLayerIndex As Integer
            Dim llForeachIndex As Integer
            Try
                llLayerIndex = -1

                llForeachIndex = 0
                ' Scans layers in index order and stops at the first one whose GetShapeByBaseShape
                ' returns an object. Returns Nothing when no layer does, including on an empty
                ' collection.
                While llForeachIndex < Me.Count And llLayerIndex = -1
                    If Not (Me(llForeachIndex).GetShapeByBaseShape(piGuid) Is Nothing) Then
                        llLayerIndex = llForeachIndex
                    End If
                    llForeachIndex = llForeachIndex + 1
                End While

                If llLayerIndex = -1 Then
                    Return Nothing
                Else
                    Return Me(llLayerIndex)
                End If
            Catch ex As Exception
                Throw New Exception("LayerCollection.GetLayerByShapeBase: " & ex.Message)
            End Try
        End Function


        ''' <summary>
        ''' Conta gli shape con un gruppo
        ''' </summary>
        ''' <param name="piName">nome del gruppo da contare</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function CountGroup(ByVal piName As String) As Integer
            ' Adds up each layer's Shapes.CountGroup result; an empty collection gives 0.
            Dim llInd As Integer
            Dim llCont As Integer
            Try
                llCont = 0
                For llInd = 0 To Me.Count - 1
                    llCont += Me(llInd).Shapes.CountGroup(piName)
                Next
                Return llCont
            Catch ex As Exception
                Throw New Exception("LayerCollection.CountGroup: " & ex.Message)
            End Try
        End Function


        ''' <summary>
        ''' Estensione di MyBase.Add, permette di definire anche il nome del layer che si deve
        ''' mettere a video
        ''' </summary>
        ''' <param name="piName"></param>
        ''' <remarks></remarks>
        Public Sub LayerAdd(ByVal piName As String)
            Try
                ' The name check ignores case, so with a layer "Wall" present LayerAdd("WALL")
                ' fails. The new layer is appended at the end of the list and the selected index
                ' is not changed.
                If GetLayerIndex(piName) <> -1 Then
                    Throw New LayerAlreadyExistsException
                End If
                MyBase.Add(New Layer(piName))
            Catch ex As Exception
                Throw New Exception("LayerCollection.LayerAdd: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Ricerca l'indice di un layer in base al nome
        ''' </summary>
        ''' <param name="piName"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetLayerIndex(ByVal piName As String) As Integer
            ' Returns the position of the first layer whose name matches piName after both are
            ' upper-cased, or -1 if none does. Example: with "Wall" at 0 and "Door" at 1,
            ' GetLayerIndex("door") compares "DOOR" with "WALL", then with "DOOR", and returns 1.
            ' A Nothing piName or layer name makes ToUpper fail once a layer is reached, and this
            ' surfaces as a wrapped Exception.
            Dim llInd As Integer
            Dim llInda As Integer
            Try
                llInda = -1
                llInd = 0
                ' The loop ends at the first match. Names added through the inherited Add are not
                ' checked for duplicates, so a later layer with the same name is never found here.
                While llInd < Me.Count And llInda = -1
                    If Me.Item(llInd).Name.ToUpper = piName.ToUpper Then
                        llInda = llInd
                    End If
                    llInd = llInd + 1
                End While
                GetLayerIndex = llInda
            Catch ex As Exception
                Throw New Exception("LayerCollection.GetLayerIndex: " & ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Porta un layer davanti 
        ''' </summary>
        ''' <param name="piName">Nome del Layer da spostare</param>
        ''' <remarks></remarks>
        Public Sub BringToFront(ByVal piName As String)
            ' Moves the layer one position toward the end of the list. A layer already at the last
            ' position, or the only layer, stays where it is without error.
            Dim llInd As Integer
            Try
                llInd = GetLayerIndex(piName)
                If llInd = -1 Then
                    Throw New LayerDoesNotExistsException
                End If

                If Me.Count > 1 Then
                    If llInd < Me.Count - 1 Then
                        ' Swapper(Of Layer).Swap is given the layer and its neighbour at llInd +
                        ' 1; the index test above keeps llInd + 1 inside the list.
                        Dim llSwap As New Swapper(Of Layer)
                        llSwap.Swap(Me.Item(llInd), Me.Item(llInd + 1))
                    End If
                End If

            Catch ex As Exception
                Throw New Exception("LayerCollection.BringToFront: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Manda in dietro un Layer 
        ''' </summary>
        ''' <param name="piName">Nome del Layer da spostare</param>
        ''' <remarks></remarks>
        Public Sub SendToBack(ByVal piName As String)
            ' Mirrors BringToFront: moves the layer one position toward index 0, and a layer
            ' already at index 0 stays where it is.
            Dim llInd As Integer
            Try
                llInd = GetLayerIndex(piName)
                If llInd = -1 Then
                    Throw New LayerDoesNotExistsException
                End If

                If Me.Count > 1 Then
                    If llInd > 0 Then
                        Dim llSwap As New Swapper(Of Layer)
                        llSwap.Swap(Me.Item(llInd), Me.Item(llInd - 1))
                    End If
                End If

            Catch ex As Exception
                Throw New Exception("LayerCollection.SendToBack: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Porta un layer o uno shape come primo oggetto
        ''' </summary>
        ''' <param name="piName">Nome della Forma o Layer da spostare</param>
        ''' <remarks></remarks>
        Public Sub FirstItem(ByVal piName As String)
            ' Moves the named layer to the end of the list in one step rather than one position at
            ' a time. A layer that is already last is left in place.
            Dim llInd As Integer
            Try
                llInd = GetLayerIndex(piName)
                If llInd = -1 Then
                    Throw New LayerDoesNotExistsException
                End If

                If Me.Count > 1 Then
                    If llInd < Me.Count - 1 Then
                        ' The layer is shifted to the end and the others keep their order. With
                        ' A, B, C, D, FirstItem("B") gives A, C, D, B.
                        Dim llLayer As Layer = Me.Item(llInd)
                        Me.RemoveAt(llInd)
                        Me.Add(llLayer)
                    End If
                End If

            Catch ex As Exception
                Throw New Exception("LayerCollection.FirstItem: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Porta in fondo una forma o uno shape
        ''' </summary>
        ''' <param name="piName">Nome della Forma o Layer da spostare</param>
        ''' <remarks></remarks>
        Public Sub LastItem(ByVal piName As String)
            ' Moves the named layer to index 0, shifting every layer before it up by one. A layer
            ' already at index 0 is left alone.
            Dim llInd As Integer
            Try
                llInd = GetLayerIndex(piName)
                If llInd = -1 Then
                    Throw New LayerDoesNotExistsException
                End If

                If Me.Count > 1 Then
                    If llInd > 0 Then
                        ' This is also a shift. With A, B, C, D, LastItem("C") gives
                        ' C, A, B, D.
                        Dim llLayer As Layer = Me.Item(llInd)
                        Me.RemoveAt(llInd)
                        Me.Insert(0, llLayer)
                    End If
                End If

            Catch ex As Exception
                Throw New Exception("LayerCollection.LastItem: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Verifica se lo stato esiste, in un qualunque layer
        ''' </summary>
        ''' <param name="piGuid">Guid dello shape da verificere</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ExistShape(ByVal piGuid As String) As Boolean
            Dim llLay As Integer
            Dim llRet As Boolean

            Try
                llRet = False
                llLay = 0
                ' Stops at the first layer whose Shapes.GetShapeIndex finds the GUID (any value
                ' other than -1). Gives False for an empty collection or when no layer holds the
                ' GUID.
                While llLay < Me.Count And Not llRet
                    If Not Me.Item(llLay).Shapes.GetShapeIndex(piGuid) = -1 Then
                        llRet = True
                    End If
                    llLay = llLay + 1
                End While
                Return llRet
            Catch ex As Exception
                Throw New Exception("LayerCollection.ExistShape: " & ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Restituisce uno shape di base, guardando in tutti i Layer
        ''' </summary>
        ''' <param name="piGuid"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetBaseShape(ByVal piGuid As String) As D2DShapeBase
            Dim llLay As Integer
            Dim llBase As D2DShapeBase
            Try
                llBase = Nothing
                llLay = 0
                ' The loop runs while no layer has returned a shape. The result therefore comes
                ' from the lowest-index layer that knows the GUID, or is Nothing when no layer
                ' does.
                While llLay < Me.Count And llBase Is Nothing
                    llBase = Me.Item(llLay).GetBaseShape(piGuid)
                    llLay = llLay + 1
                End While
                Return llBase
            Catch ex As Exception
                Throw New Exception("LayerCollection.GetBaseShape: " & ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Dato il GUID di uno Shape, viene resituito il punto di regione
        ''' </summary>
        ''' <param name="piGuid">GUID dello shape</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetRegionPoint(ByVal piGuid As String) As D2DPoint
            Dim llLay As Integer
            Dim llPoint As D2DPoint
            Try
                llPoint = Nothing
                llLay = 0
                ' Uses the same first-hit search as GetBaseShape, asking each layer's
                ' GetRegionPoint in index order. Returns Nothing when no layer has a point for the
                ' GUID.
                While llLay < Me.Count And llPoint Is Nothing
                    llPoint = Me.Item(llLay).GetRegionPoint(piGuid)
                    llLay = llLay + 1
                End While
                Return llPoint
            Catch ex As Exception
                Throw New Exception("LayerCollection.GetRegionPoint: " & ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Attiva o disattiva il debug su tutti i layer
        ''' </summary>
        ''' <param name="piFlag">nuovo valore per il flag di debug</param>
        ''' <remarks></remarks>
        Public Sub SetDebugMode(ByVal piFlag As Boolean)
            ' Passes the flag to each layer in order. An exception from one layer stops the loop,
            ' so the layers after it keep their previous mode.
            Dim llInd As Integer
            Try
                For llInd = 0 To Me.Count - 1
                    Me.Item(llInd).SetDebugMode(piFlag)
                Next
            Catch ex As Exception
                Throw New Exception("LayerCollection.SetDebugMode: " & ex.Message)
            End Try
        End Sub


    End Class

    ''' <summary>
    ''' Thrown by the name lookups above. From the indexer it reaches callers as this type. From
    ''' methods with a Try block it arrives only as the message of a plain wrapping Exception, so
    ''' catching this type around those calls does not work.
    ''' </summary>
    Public Class LayerDoesNotExistsException
        Inherits Exception
        Sub New()
            MyBase.New()
        End Sub
        Sub New(ByVal piMessage As String)
            MyBase.New(piMessage)
        End Sub
    End Class

    Public Class LayerIsNotDeletableException
        Inherits Exception
        Sub New()
            MyBase.New()
        End Sub
        Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    ''' <summary>
    ''' Thrown unwrapped by SelectedLayer when no layer is selected.
    ''' </summary>
    Public Class LayerNotSelectedException
        Inherits Exception
        Sub New()
            MyBase.New()
        End Sub
        Sub New(ByVal piMessage As String)
            MyBase.New(piMessage)
        End Sub
    End Class

    ''' <summary>
    ''' Groups the pens and brushes for four drawing states: normal, selected, ghost and
    ''' print-on-paper. Instances come from the constructors or from Deserialize. Clone gives copies
    ''' of every pen and brush, while the shared Get methods return lazily created objects that are
    ''' reused by all callers.
    ''' </summary>
    <Serializable()> Public Class DesignPattern
        Implements ICloneable, ID2DSerializable

        ''' <summary>
        ''' Outline pens, one per state. The print-on-paper pen can be Nothing, since the
        ''' six-argument constructor leaves it unset, and Serialize then writes it as the default
        ''' pen.
        ''' </summary>
        Protected mNormalPen As Pen
        Protected mSelectedPen As Pen
        Protected mGhostPen As Pen
        Protected mPrintOnPaperPen As Pen

        ''' <summary>
        ''' Fill brushes, one per state; Nothing is handled the same way as for the pens.
        ''' </summary>
        Protected mNormalFiller As Brush
        Protected mSelectedFiller As Brush
        Protected mGhostFiller As Brush
        Protected mPrintOnPaperFiller As Brush

        ''' <summary>
        ''' Cached defaults, filled on first use by the matching Get method and then returned to
        ''' every caller. They are public and writable, so code elsewhere can replace them, and a
        ''' change to a cached object is seen by everyone using it.
        ''' </summary>
        Public Shared PatDef As DesignPattern

        Public Shared PatDefSel As DesignPattern
        Public Shared PatDefTrasp As DesignPattern
        Public Shared PenDefTrasp As Pen
        Public Shared PendDefSel As Pen
        Public Shared PendDefSelPontiH As Pen
        Public Shared BrushdDefSel As SolidBrush

        ''' <summary>
        ''' Semi-transparent yellow (alpha 100 of 255), shared by the selection brush and the wide
        ''' selection pen.
        ''' </summary>
        Private Shared ColoreSelezione As Color = Color.FromArgb(100, 255, 255, 0)


        ''' <summary>
        ''' Leaves all eight pens and brushes as Nothing; Deserialize uses this constructor and then
        ''' sets each one through the properties.
        ''' </summary>
        Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Sets the normal, selected and ghost pen and brush; the print-on-paper pen and filler
        ''' stay Nothing.
        ''' </summary>
        Sub New(ByVal piNormalPen As Pen, ByVal piSelectedPen As Pen, ByVal piGhostPen As Pen, _
                ByVal piNormalFiller As Brush, ByVal piSelectedFiller As Brush, ByVal piGhostFiller As Brush)
            Try
                mNormalPen = piNormalPen
                mSelectedPen = piSelectedPen
                mNormalFiller = piNormalFiller
                mSelectedFiller = piSelectedFiller
                mGhostPen = piGhostPen
                mGhostFiller = piGhostFiller
            Catch ex As Exception
                Throw New Exception("DesignPattern.New: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Full constructor, also used by Clone. It stores the given references as they are.
        ''' </summary>
        Sub New(ByVal NormalPen As Pen, ByVal SelectedPen As Pen, ByVal GhostPen As Pen, ByVal PrintOnPaperPen As Pen, _
                  ByVal NormalFiller As Brush, ByVal SelectedFiller As Brush, ByVal GhostFiller As Brush, ByVal PrintOnPaperFiller As Brush)
            MyBase.New()
            Try
                mNormalPen = NormalPen
                mSelectedPen = SelectedPen
                mNormalFiller = NormalFiller
                mSelectedFiller = SelectedFiller
                mGhostPen = GhostPen
                mGhostFiller = GhostFiller

                mPrintOnPaperPen = PrintOnPaperPen
                mPrintOnPaperFiller = PrintOnPaperFiller

            Catch ex As Exception
                Throw New Exception("DesignPattern.New: " & ex.Message)
            End Try
        End Sub

        Public Property NormalPen() As Pen
            Get
                Return mNormalPen
            End Get
            Set(ByVal Value As Pen)
                mNormalPen = Value
            End Set
        End Property

        Public Property SelectedPen() As Pen
            Get
                Return mSelectedPen
            End Get
            Set(ByVal Value As Pen)
                mSelectedPen = Value
            End Set
        End Property

        Public Property GhostPen() As Pen
            Get
                Return mGhostPen
            End Get
            Set(ByVal Value As Pen)
                mGhostPen = Value
            End Set
        End Property


        ''' <summary>
        ''' No default is applied on read, so a pattern built with six arguments returns Nothing
        ''' here.
        ''' </summary>
        Public Property PrintOnPaperPen() As Pen
            Get
                Return mPrintOnPaperPen
            End Get
            Set(ByVal Value As Pen)
                mPrintOnPaperPen = Value
            End Set
        End Property


        Public Property NormalFiller() As Brush
            Get
                Return mNormalFiller
            End Get
            Set(ByVal Value As Brush)
                mNormalFiller = Value
            End Set
        End Property

        Public Property SelectedFiller() As Brush
            Get
                Return mSelectedFiller
            End Get
            Set(ByVal Value As Brush)
                mSelectedFiller = Value
            End Set
        End Property

        Public Property GhostFiller() As Brush
            Get
                Return mGhostFiller
            End Get
            Set(ByVal Value As Brush)
                mGhostFiller = Value
            End Set
        End Property

        Public Property PrintOnPaperFiller() As Brush
            Get
                Return mPrintOnPaperFiller
            End Get
            Set(ByVal Value As Brush)
                mPrintOnPaperFiller = Value
            End Set
        End Property

        ''' <summary>
        ''' Builds the pattern on the first call and returns that same instance afterward. It holds
        ''' the stock Pens and Brushes objects, which the framework does not allow to be modified,
        ''' so callers that want to adjust the pattern should work on a Clone.
        ''' </summary>
        Public Shared Function GetDefaultPattern() As DesignPattern
            If PatDef Is Nothing Then
                PatDef = New DesignPattern(Pens.Black, Pens.Red, Pens.Black, Brushes.Black, Brushes.Red, Brushes.LightGray)
            End If
            Return PatDef
        End Function

        ''' <summary>
        ''' The normal and ghost pens are the same cached transparent pen object. The normal fill is
        ''' transparent, and the selected and ghost states draw in black.
        ''' </summary>
        Public Shared Function GetDefaultPatternTestoTrasp() As DesignPattern
            If PatDefTrasp Is Nothing Then
                PatDefTrasp = New DesignPattern(GetDefaultPenTrasp(), Pens.Black, GetDefaultPenTrasp(), Brushes.Transparent, Brushes.Black, Brushes.Black)
            End If
            Return PatDefTrasp
        End Function

        ''' <summary>
        ''' Dark grey pen, 2 units wide, created once and shared.
        ''' </summary>
        Public Shared Function GetDefaultPenSel() As Pen
            If PendDefSel Is Nothing Then

                PendDefSel = New Pen(Color.FromArgb(45, 45, 45), 2)

            End If
            Return PendDefSel
        End Function
        Public Shared Function GetSelColor() As Color
            Return ColoreSelezione
        End Function
        ''' <summary>
        ''' Pen 8 units wide in the shared selection colour, created once.
        ''' </summary>
        Public Shared Function GetDefaultPenSelPontiH() As Pen
            If PendDefSelPontiH Is Nothing Then

                PendDefSelPontiH = New Pen(ColoreSelezione, 8)

            End If
            Return PendDefSelPontiH
        End Function

        ''' <summary>
        ''' Transparent pen, 1 unit wide, created once; GetDefaultPatternTestoTrasp uses it twice.
        ''' </summary>
        Public Shared Function GetDefaultPenTrasp() As Pen
            If PenDefTrasp Is Nothing Then

                PenDefTrasp = New Pen(Color.Transparent, 1)

            End If
            Return PenDefTrasp
        End Function

        ''' <summary>
        ''' Solid brush in the selection colour, created once and returned to every caller.
        ''' </summary>
        Public Shared Function GetDefaultBrushSel() As SolidBrush
            If BrushdDefSel Is Nothing Then

                BrushdDefSel = New SolidBrush(ColoreSelezione)

            End If
            Return BrushdDefSel
        End Function

        Public Function Clone() As Object Implements System.ICloneable.Clone
            Dim llDesign As DesignPattern
            Try
                ' Builds the clone with the eight-argument constructor; a print-on-paper pen or
                ' filler that is Nothing stays Nothing in the clone. If any of the other six
                ' members is Nothing, this throws and the caller sees a plain Exception.
                llDesign = New DesignPattern( _
                    mNormalPen.Clone, _
                    mSelectedPen.Clone, _
                    mGhostPen.Clone, _
                    If(mPrintOnPaperPen Is Nothing, Nothing, CType(mPrintOnPaperPen.Clone, Pen)), _
                    NormalFiller.Clone, _
                    SelectedFiller.Clone, _
                    mGhostFiller.Clone, _
                    If(mPrintOnPaperFiller Is Nothing, Nothing, CType(mPrintOnPaperFiller.Clone, Brush)))

                ' The clone shares no pen or brush object with this pattern, so changing the clone
                ' leaves the original untouched, including a cached default.
                Return llDesign
            Catch ex As Exception
                Throw New Exception("DesignPattern.Clone: " & ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Returns the stock black pen, 1 unit wide; SerializePen writes it in place of a missing
        ''' pen.
        ''' </summary>
        Public Shared Function GetDefaultPen() As Pen
            Try
                Return Pens.Black
            Catch ex As Exception
                Throw New Exception("DesignPattern.GetDefaultPen: " & ex.Message)
            End Try
        End Function
        ''' <summary>
        ''' Creates a new silver dotted pen on each call, unlike the cached defaults above, so each
        ''' caller gets its own object. Serialization keeps only colour and width, so the dot style
        ''' does not survive a save and load.
        ''' </summary>
        Public Shared Function GetDefaultPenDot() As Pen
            Try
                Dim llPen As New Pen(Color.Silver, 1)
                llPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
                Return llPen
            Catch ex As Exception
                Throw New Exception("DesignPattern.GetDefaultPen: " & ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Stock black solid brush; SerializeFiller writes it in place of a missing brush.
        ''' </summary>
        Public Shared Function GetDefaultBrush() As Brush
            Try
                Return Brushes.Black
            Catch ex As Exception
                Throw New Exception("DesignPattern.GetDefaultBrush: " & ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Writes a DESIGNPATTERN element with eight children, each holding one PEN or BRUSH
        ''' element: the four pens first, then the four brushes. A Nothing member is written as the
        ''' black default. A pattern from the six-argument constructor therefore comes back from
        ''' Deserialize with a black 1-unit print pen and a black solid print fill.
        ''' </summary>
        Public Overridable Sub Serialize(ByRef piXmlWriter As System.Xml.XmlTextWriter) Implements ID2DSerializable.Serialize
            Try
                piXmlWriter.WriteStartElement("DESIGNPATTERN")

                'scrittura della penna di base
                piXmlWriter.WriteStartElement("NORMALPEN")
                SerializePen(piXmlWriter, mNormalPen)
                piXmlWriter.WriteEndElement() 'fine NORMALPEN

                'scrittura della penna di selezione
                piXmlWriter.WriteStartElement("SELECTEDPEN")
                SerializePen(piXmlWriter, mSelectedPen)
                piXmlWriter.WriteEndElement() 'fine SELECTEDPEN

                'scrittura della penna di ghost shape
                piXmlWriter.WriteStartElement("GHOSTPEN")
                SerializePen(piXmlWriter, mGhostPen)
                piXmlWriter.WriteEndElement() 'fine GHOSTPEN

                'scrittura della penna di stampa
                piXmlWriter.WriteStartElement("PRINTONPAPERPEN")
                SerializePen(piXmlWriter, mPrintOnPaperPen)
                piXmlWriter.WriteEndElement() 'fine PRINTONPAPERPEN

                'scrittura del brush di base
                piXmlWriter.WriteStartElement("NORMALFILLER")
                SerializeFiller(piXmlWriter, mNormalFiller)
                piXmlWriter.WriteEndElement()

                'scrittura del brush di selezione
                piXmlWriter.WriteStartElement("SELECTEDFILLER")
                SerializeFiller(piXmlWriter, mSelectedFiller)
                piXmlWriter.WriteEndElement() 'fine SELECTEDFILLER

                'scrittura del brush di ghost shape
                piXmlWriter.WriteStartElement("GHOSTFILLER")
                SerializeFiller(piXmlWriter, mGhostFiller)
                piXmlWriter.WriteEndElement() 'fine GHOSTFILLER

                'scrittura del brush di stampa
                piXmlWriter.WriteStartElement("PRINTONPAPERFILLER")
                SerializeFiller(piXmlWriter, mPrintOnPaperFiller)
                piXmlWriter.WriteEndElement() 'fine PRINTONPAPERFILLER

                piXmlWriter.WriteEndElement() 'fine DESIGNPATTERN
            Catch ex As Exception
                Throw New Exception("DesignPattern.Serialize: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Expects piXmlNode to be the DESIGNPATTERN element itself, because the paths are relative
        ''' to it, and always returns a base DesignPattern. All eight children are required. Their
        ''' order in the XML does not matter, because each is looked up by name.
        ''' </summary>
        Public Shared Function Deserialize(ByVal piXmlNode As System.Xml.XmlNode) As DesignPattern
            Dim llDesignPattern As DesignPattern
            Dim llXmlNode As System.Xml.XmlNode

            Try
                llDesignPattern = New DesignPattern

                'lettura della penna di base
                llXmlNode = piXmlNode.SelectSingleNode("NORMALPEN/PEN")
                ' A missing element stops the read with InvalidDesignPatternXmlFormatException,
                ' which the Catch turns into a plain Exception, so no partly filled pattern is
                ' returned.
                If llXmlNode Is Nothing Then
                    Throw New InvalidDesignPatternXmlFormatException
                Else
                    llDesignPattern.NormalPen = DeserializePen(llXmlNode)
                End If

                'lettura della penna di selezione
                llXmlNode = piXmlNode.SelectSingleNode("SELECTEDPEN/PEN")
                If llXmlNode Is Nothing Then
                    Throw New InvalidDesignPatternXmlFormatException
                Else
                    llDesignPattern.SelectedPen = DeserializePen(llXmlNode)
                End If

                'lettura della penna di ghost 
                llXmlNode = piXmlNode.SelectSingleNode("GHOSTPEN/PEN")
                If llXmlNode Is Nothing Then
                    Throw New InvalidDesignPatternXmlFormatException
                Else
                    llDesignPattern.GhostPen = DeserializePen(llXmlNode)
                End If

                'lettura della penna di stampa 
                llXmlNode = piXmlNode.SelectSingleNode("PRINTONPAPERPEN/PEN")
                If llXmlNode Is Nothing Then
                    Throw New InvalidDesignPatternXmlFormatException
                Else
                    llDesignPattern.PrintOnPaperPen = DeserializePen(llXmlNode)
                End If

                'lettura del filler di base
                llXmlNode = piXmlNode.SelectSingleNode("NORMALFILLER/BRUSH")
                If llXmlNode Is Nothing Then
                    Throw New InvalidDesignPatternXmlFormatException
                Else
                    llDesignPattern.NormalFiller = DeserializeFiller(llXmlNode)
                End If

                'lettura del filler di selezione
                llXmlNode = piXmlNode.SelectSingleNode("SELECTEDFILLER/BRUSH")
                If llXmlNode Is Nothing Then
                    Throw New InvalidDesignPatternXmlFormatException
                Else
                    llDesignPattern.SelectedFiller = DeserializeFiller(llXmlNode)
                End If

                'lettura del filler di ghost 
                llXmlNode = piXmlNode.SelectSingleNode("GHOSTFILLER/BRUSH")
                If llXmlNode Is Nothing Then
                    Throw New InvalidDesignPatternXmlFormatException
                Else
                    llDesignPattern.GhostFiller = DeserializeFiller(llXmlNode)
                End If

                'lettura del filler di stampa 
                llXmlNode = piXmlNode.SelectSingleNode("PRINTONPAPERFILLER/BRUSH")
                If llXmlNode Is Nothing Then
                    Throw New InvalidDesignPatternXmlFormatException
                Else
                    llDesignPattern.PrintOnPaperFiller = DeserializeFiller(llXmlNode)
                End If

                Return llDesignPattern
            Catch ex As Exception
                Throw New Exception("DesignPattern.Deserialize: " & ex.Message)
            End Try
        End Function
        Public Sub SerializePen(ByRef piXmlWriter As System.Xml.XmlTextWriter, ByVal piPen As Pen)
            Try
                Dim llPen As Pen

                ' Writes only the colour and width of the pen; dash style and other pen settings
                ' are not stored. Example: the 2-unit dark grey selection pen becomes a PEN
                ' element with COLOR from Common.ColorToString and PENWIDTH "2".
                llPen = piPen

                'creazione della penna di default
                If llPen Is Nothing Then llPen = GetDefaultPen()

                'scrittura della penna selezionata
                piXmlWriter.WriteStartElement("PEN")
                piXmlWriter.WriteAttributeString("COLOR", Common.ColorToString(llPen.Color))
                piXmlWriter.WriteAttributeString("PENWIDTH", llPen.Width.ToString)
                piXmlWriter.WriteEndElement()
            Catch ex As Exception
                Throw New Exception("DesignPattern.SerializePen: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Reads COLOR and PENWIDTH through Common.ReadAttributes into local variables and builds a
        ''' new pen from them, so every loaded pattern owns new pen objects.
        ''' </summary>
        Public Shared Function DeserializePen(ByVal piNode As System.Xml.XmlNode) As Pen
            Dim llColor As System.Drawing.Color
            Dim llPenWidth As Single

            Try

                Common.ReadAttributes(piNode, "COLOR", llColor, True)
                Common.ReadAttributes(piNode, "PENWIDTH", llPenWidth, True)

                'creazione della penna
                Return New Pen(llColor, llPenWidth)

            Catch ex As Exception
                Throw New Exception("DesignPattern.DeserializePen: " & ex.Message)
            End Try

        End Function

        ''' <summary>
        ''' Picks the kind of brush from BRUSHTYPE, the value SerializeFiller writes. Any value
        ''' other than SOLIDBRUSH or HATCHBRUSH ends in an Exception.
        ''' </summary>
        Public Shared Function DeserializeFiller(ByVal piNode As System.Xml.XmlNode) As Brush
            Dim llFiller As Brush
            Dim llFillerType As String = ""

            Try
                llFiller = Nothing
                'estrapolazione dell'attributo BRUSHTYPE
                Common.ReadAttributes(piNode, "BRUSHTYPE", llFillerType, True)

                'creazione del brush
                Select Case llFillerType
                    Case "SOLIDBRUSH"
                        Dim llColor As Color
                        Common.ReadAttributes(piNode, "COLOR", llColor, True)
                        llFiller = New SolidBrush(llColor)
                    Case "HATCHBRUSH"
                        Dim llForeColor As Color
                        Dim llBackColor As Color
                        Dim llHatchStyle As Integer = 0
                        Common.ReadAttributes(piNode, "FORECOLOR", llForeColor, True)
                        Common.ReadAttributes(piNode, "BACKCOLOR", llBackColor, True)
                        Common.ReadAttributes(piNode, "HATCHSTYLE", llHatchStyle, True)
                        ' The integer HATCHSTYLE, written by SerializeFiller through CInt, is
                        ' passed back where a HatchStyle is expected, so the enum value
                        ' round-trips as a number.
                        llFiller = New Drawing2D.HatchBrush(llHatchStyle, llForeColor, llBackColor)
                    Case Else
                        Throw New Exception("Not supperted serializable brush")
                End Select

                Return llFiller
            Catch ex As Exception
                Throw New Exception("DesignPattern.DeserializeFiller: " & ex.Message)
            End Try
        End Function
        Public Sub SerializeFiller(ByRef piXmlWriter As System.Xml.XmlTextWriter, ByVal piBrush As Brush)
            Try
                Dim llBrush As Brush

                ' Supports only SolidBrush and HatchBrush, compared by exact type. Any other
                ' brush, such as a gradient or texture brush, makes the whole Serialize call fail.
                llBrush = piBrush

                'creazione del brush di default
                If llBrush Is Nothing Then llBrush = GetDefaultBrush()

                'Scrittura del brush
                piXmlWriter.WriteStartElement("BRUSH")
                If llBrush.GetType Is GetType(SolidBrush) Then

                    'scrittura di un brush solido
                    piXmlWriter.WriteAttributeString("BRUSHTYPE", "SOLIDBRUSH")
                    piXmlWriter.WriteAttributeString("COLOR", Common.ColorToString(DirectCast(llBrush, System.Drawing.SolidBrush).Color))

                ElseIf llBrush.GetType Is GetType(System.Drawing.Drawing2D.HatchBrush) Then

                    'scrittura di un brush retinato
                    piXmlWriter.WriteAttributeString("BRUSHTYPE", "HATCHBRUSH")
                    piXmlWriter.WriteAttributeString("HATCHSTYLE", CInt(DirectCast(llBrush, System.Drawing.Drawing2D.HatchBrush).HatchStyle).ToString)
                    piXmlWriter.WriteAttributeString("FORECOLOR", Common.ColorToString(DirectCast(llBrush, System.Drawing.Drawing2D.HatchBrush).ForegroundColor))
                    piXmlWriter.WriteAttributeString("BACKCOLOR", Common.ColorToString(DirectCast(llBrush, System.Drawing.Drawing2D.HatchBrush).BackgroundColor))
                Else
                    'brush non gestito
                    Throw New Exception("Not supperted serializable brush")
                End If
                piXmlWriter.WriteEndElement()
            Catch ex As Exception
                Throw New Exception("DesignPattern.SerializeBrush: " & ex.Message)
            End Try
        End Sub

    End Class

    ''' <summary>
    ''' Holds a single description string and nothing else, and is marked serializable like
    ''' DesignPattern.
    ''' </summary>
    <Serializable()> Public Class PointCapabilities
        ''' <summary>
        ''' A class-level Dim is private, so the string is reached only through Description.
        ''' </summary>
        Dim mDescription As String


        Public Property Description() As String
            Get
                Return mDescription
            End Get
            Set(ByVal value As String)
                mDescription = value
            End Set
        End Property
    End Class

End Namespace
