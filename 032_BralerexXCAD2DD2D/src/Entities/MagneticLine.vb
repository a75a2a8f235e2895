Option Explicit On
Option Strict On
Namespace Entities
''' <summary>
''' Classe che gestisce una collezione di linee nel designer
''' </summary>
''' <remarks></remarks>
Public Class MagneticLineCollection
    Inherits List(Of MagneticLine)

    Sub New()
    End Sub
    ''' <summary>
    ''' Rimuove le linee che escono fuori dal bordo del foglio virtuale
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RemoveOutLine()
        Try
            Dim oStack As New Stack(Of Integer)
            For X As Integer = 0 To Count - 1
                If Item(X).CannotPaint = True Then
                    oStack.Push(X)
                End If
            Next X
            Do While oStack.Count > 0
                Me.RemoveAt(oStack.Pop)
            Loop
        Catch ex As Exception
            Throw New Exception("MagneticLineCollection.RemoveOutLine: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Imposta il formato del foglio virtuale e rimuove le linee che escono fuori
    ''' </summary>
    ''' <param name="piWidth">La larghezza della pagina</param>
    ''' <param name="piHeight">L'altezza della pagina</param>
    ''' <remarks></remarks>
    Public Sub SetPaperSize(ByVal piWidth As Single, ByVal piHeight As Single)
        Try
            For X As Integer = 0 To Count - 1
                ' The paper size must be set before Value, because assigning Value rebuilds the
                ' endpoints from it.
                Item(X).PaperHeight = piHeight
                Item(X).PaperWidth = piWidth
                ' Assigning Value to itself reruns SetPoint, so the endpoints follow the new size.
                Item(X).Value = Item(X).Value
            Next X
            ' ora devo rimuovere le linee che escono fuori dal foglio virtuale
            Me.RemoveOutLine()
        Catch ex As Exception
            Throw New Exception("MagneticLineCollection.SetPaperSize: " & ex.Message)
        End Try
    End Sub

    Private mSelectedLine As String

    ''' <summary>
    ''' Restituisce o imposta la linea corrente
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SelectedLine() As String
        Get
            Return Me.mSelectedLine
        End Get
        Set(ByVal Value As String)
            ' An empty string deselects every line and stores "" as the current line.
            If Value = "" Then
                ' devo deselezionare ogni linea
                Me.ClearSelection()
            Else
                ' An unknown id throws before mSelectedLine changes. The other lines are
                ' deselected first.
                Dim Index As Integer = Me.GetLine(Value)
                If Index = -1 Then
                    Throw New MagneticLineNotFoundException
                Else
                    ' devo selezionare la linea con l'indice pari a index
                    Me.ClearSelection()
                    CType(Item(Index), D2DLine).Selected = True
                End If
            End If

            Me.mSelectedLine = Value
        End Set
    End Property
    ''' <summary>
    ''' Deseleziona ogni punto
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearSelection()
        Try
            For X As Integer = 0 To Count - 1
                CType(Item(X), D2DLine).Selected = False
            Next

        Catch ex As Exception
            Throw New Exception("MagneticLineCollection.ClearSelection: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Restituisce l'indice relativo alla linea avente l'id passato nel parametro piGuid
    ''' </summary>
    ''' <param name="piGuid">L'id della linea</param>
    ''' <returns>L'indice della linea oppure -1 se non trovata</returns>
    ''' <remarks></remarks>
    Private Function GetLine(ByVal piGuid As String) As Integer
        Try
            Dim ris As Integer = -1
            Dim X As Integer = 0
            Do While X < Count And ris = -1
                ' Ids are compared case-insensitively, and the first match wins.
                If Item(X).Id.ToUpper = piGuid.ToUpper Then
                    'trovato il punto
                    ris = X
                End If
                X += 1
            Loop
            Return ris
        Catch ex As Exception
            Throw New Exception("MagneticLineCollection.GetLine: " & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' In lettura restituisce l'istanza della linea avente l'id passato come parametro nella proprietà piGuid
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public Overloads ReadOnly Property Item(ByVal piGuid As String) As MagneticLine
        Get
            Try
                Dim Index As Integer = Me.GetLine(piGuid)
                If Index = -1 Then
                    Throw New MagneticLineNotFoundException
                Else
                    ' An Integer argument resolves to the List indexer, not back to this overload.
                    Return Item(Index)
                End If
            Catch ex As Exception
                Throw New Exception("MagneticLineCollection.Item: " & ex.Message)
            End Try
        End Get
    End Property
    ''' <summary>
    ''' Rimuove la linea avente l'id passtato nel parametro piGuid
    ''' </summary>
    ''' <param name="piGuid">L'id della linea da rimuovere</param>
    ''' <remarks></remarks>
    Public Sub RemoveLine(ByVal piGuid As String)
        Try
            Dim Index As Integer = Me.GetLine(piGuid)
            If Index = -1 Then
                Throw New MagneticLineNotFoundException
            Else
                Me.RemoveAt(Index)
            End If
        Catch ex As Exception
            Throw New Exception("MagneticLineCollection.RemoveLine: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Costruisce un array di MagneticLineInfo relative alle linee magnetiche in quest'istansa
    ''' </summary>
    ''' <returns>L'array di nmagnetic line info</returns>
    ''' <remarks></remarks>
    Public Function GetLineInfo() As MagneticLineInfoCollection
        Try
            Dim oResult As New MagneticLineInfoCollection
            For X As Integer = 0 To Count - 1
                ' Only the value and the line type are kept. Paper size, margins and pattern are
                ' not.
                oResult.Add(New MagneticLineInfo(Me.Item(X).Value, Me.Item(X).LineType))
            Next
            Return oResult
        Catch ex As Exception
            Throw New Exception("MagneticLineCollection.GetLineInfo: " & ex.Message)
        End Try
    End Function
End Class
''' <summary>
''' Collezione dei punti da agganciare nel designer.
''' </summary>
''' <remarks></remarks>
Public Class MagneticPointCollection
    Inherits List(Of D2DPoint)

    Sub New()
        MyBase.New()
    End Sub
End Class

''' <summary>
''' Oggetto che rappresenta una linea di magnetizzazione nel designer
''' </summary>
''' <remarks></remarks>
Public Class MagneticLine
    Inherits D2DLine

#Region "Variabili private"
    ''' <summary>
    ''' A horizontal line lies at Y = Value and any other type at X = Value. The endpoints are
    ''' always derived by SetPoint and never set directly.
    ''' </summary>
    Private mLineType As Common.nmMagneticLineType
    Private mDescription As String

#End Region

#Region "Proprietà"

    ''' <summary>
    ''' Restituisce o imposta il tipo di linea da costruire
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property LineType() As Common.nmMagneticLineType
        Get
            Return mLineType
        End Get
        Set(ByVal Value As Common.nmMagneticLineType)
            ' Changing the type does not move the endpoints until Value is set again.
            mLineType = Value
        End Set
    End Property

    Private mValue As Single
    ''' <summary>
    ''' Restituisce o imposta il valore della linea magnetica
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property Value() As Single
        Get
            Return mValue
        End Get
        Set(ByVal Value As Single)
            ' The endpoints are rebuilt on every assignment, even when the value is the same.
            ' SetPaperSize relies on this.
            mValue = Value
            Me.SetPoint()
        End Set
    End Property

    Private mPaperWidth As Single
    ''' <summary>
    ''' Restituisce o imposta la larghezza del foglio
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property PaperWidth() As Single
        Get
            Return mPaperWidth
        End Get
        Set(ByVal Value As Single)
            ' The paper and margin setters do not move the endpoints until Value is set again.
            mPaperWidth = Value
        End Set
    End Property

    Private mPaperHeight As Single
    ''' <summary>
    ''' Restituisce o imposta l'altezza del foglio
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property PaperHeight() As Single
        Get
            Return mPaperHeight
        End Get
        Set(ByVal Value As Single)
            mPaperHeight = Value
        End Set
    End Property

    Private mMarginX As Single
    ''' <summary>
    ''' Restituisce o imposta il valore del margine orizzontale
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property MarginX() As Single
        Get
            Return mMarginX
        End Get
        Set(ByVal Value As Single)
            mMarginX = Value
        End Set
    End Property

    Private mMarginY As Single
    ''' <summary>
    ''' Restituisce o imposta il valore del margine verticale
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property MarginY() As Single
        Get
            Return mMarginY
        End Get
        Set(ByVal Value As Single)
            mMarginY = Value
        End Set
    End Property
    ''' <summary>
    ''' Restituisce true se la linea magnetica è esterna alle dimensioni del foglio stampabile
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property CannotPaint() As Boolean
        Get
            ' Both bounds are inclusive, so 0 and the paper size itself can be painted. Horizontal
            ' lines are checked against the height and all others against the width. Example:
            ' height 297 with Value 300 cannot be painted.
            If Me.mLineType = Common.nmMagneticLineType.Horizontal Then
                If Me.Value < 0 Or Me.Value > Me.PaperHeight Then
                    Return True
                Else
                    Return False
                End If
            Else
                If Me.Value < 0 Or Me.Value > Me.PaperWidth Then
                    Return True
                Else
                    Return False
                End If
            End If
        End Get
    End Property
#End Region

#Region "Metodi pricvati"
    ''' <summary>
    ''' Costruisce i punti corretti in base alla modifica del valore della linea magnetica
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetPoint()
        Try
            ' The endpoints are created on the first call from a clone of mPattern, so mPattern
            ' must be set before the first Value assignment.
            If Me.mLeftPoint Is Nothing Then
                Me.mLeftPoint = New D2DPoint(0, 0, CType(Me.mPattern.Clone, DesignPattern))
                Me.mLeftPoint.Visible = False
            End If
            If Me.mRightPoint Is Nothing Then
                Me.mRightPoint = New D2DPoint(0, 0, CType(Me.mPattern.Clone, DesignPattern))
                Me.mRightPoint.Visible = False
            End If


            ' A type other than Horizontal or Vertical leaves the endpoints where they were.
            Select Case Me.mLineType
                Case Common.nmMagneticLineType.Horizontal
                    ' The line reaches one margin past each sheet edge. Example: width 210 with
                    ' MarginX 10 runs from X -10 to X 220.
                    Me.mLeftPoint.X = -Me.mMarginX
                    Me.mLeftPoint.Y = Me.Value
                    Me.mRightPoint.X = Me.mPaperWidth + Me.mMarginX
                    Me.mRightPoint.Y = Me.Value
                Case Common.nmMagneticLineType.Vertical
                    Me.mLeftPoint.X = Me.Value
                    Me.mLeftPoint.Y = -Me.mMarginY
                    Me.mRightPoint.X = Me.Value
                    Me.mRightPoint.Y = Me.mPaperHeight + Me.mMarginY
            End Select
        Catch ex As Exception
            Throw New Exception("MagneticLine.SetPoint: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Verifica se il mouse viene mosso sopra o fuori a un elemento
    ''' </summary>
    ''' <param name="piGraphics">Riferimento al grafico</param>
    ''' <param name="CoordinateX">Coordinata x del puntatore</param>
    ''' <param name="CoordinateY">Coordinata y del puntatore</param>
    ''' <returns>L'elemento selezionato se il mouse viene mosso sull'elemento, altrimento Nothing</returns>
    ''' <remarks></remarks>
    Public Overrides Function GetMouseMoving(ByVal piGraphics As System.Drawing.Graphics, ByVal CoordinateX As Single, ByVal CoordinateY As Single) As SelectedObjectEventArgs
        Try
            Dim oResult As SelectedObjectEventArgs = MyBase.GetMouseMoving(piGraphics, CoordinateX, CoordinateY)
            If Not (oResult Is Nothing) Then
                ' The base reports a hit as Line. It is retagged as MagneticLine so guides can be
                ' told apart from drawn lines.
                If oResult.ObjectType = SelectedObjectEventArgs.nmObjectType.Line Then
                    oResult.ObjectType = SelectedObjectEventArgs.nmObjectType.MagneticLine
                End If
            End If
            Return oResult
        Catch ex As Exception
            Throw New Exception("MagneticLine.GetMouseMoving: " & ex.Message)
        End Try

    End Function

#End Region

#Region "Metodi di costruzione"
    ''' <summary>
    ''' Costruisce una nuova istanza della classe magnet line
    ''' </summary>
    ''' <param name="piLineType">Il tipo di linea</param>
    ''' <param name="piValue">Il valore che reppresenta la linea</param>
    ''' <param name="piPaperWidth">la larghezza della pagina</param>
    ''' <param name="piPaperHeigth">l'altezza della pagina</param>
    ''' <param name="piMarginX">il margine orizzontale</param>
    ''' <param name="piMarginY">il margine verticale</param>
    ''' <param name="piPattern">Il pattern usato per dipingere la linea magnetica nel designer</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal piLineType As Common.nmMagneticLineType, ByVal piValue As Single, ByVal piPaperWidth As Single, ByVal piPaperHeigth As Single, ByVal piMarginX As Single, ByVal piMarginY As Single, ByVal piPattern As DesignPattern)
        MyBase.New()
        Try

            Me.PenWidth = 2
            Me.mPattern = piPattern
            Me.mLineType = piLineType
            Me.mMarginX = piMarginX
            Me.mMarginY = piMarginY
            Me.mPaperWidth = piPaperWidth
            Me.mPaperHeight = piPaperHeigth
            ' Set last, because the setter calls SetPoint, which needs the pattern, type, margins
            ' and paper size already in place.
            Me.Value = piValue
        Catch ex As Exception
            Throw New Exception("MagneticLine.New: " & ex.Message)
        End Try

    End Sub
#End Region


End Class
End Namespace
