Option Explicit On
Option Strict On
Namespace Entities
''' <summary>
''' Pulsante 2D
''' </summary>
''' <remarks></remarks>
Friend Class D2DButton
    Inherits D2DShapeBase


#Region "Property eventi"


#End Region

#Region "Proprietà"
    Private mX As Int32
    Private mY As Int32
    Private mWidth As Int32
    Private mHeight As Int32
    Private mDisplayIcon As Image
    ''' <summary>
    ''' Only the full constructor sets this to True. A button made with the parameterless
    ''' constructor is hidden and has no size or icon.
    ''' </summary>
    Private mVisible As Boolean

    ''' <summary>
    ''' Restituisce o imposta la coordinata X del pulsante
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property X() As Int32
        Get
            Return mX
        End Get
        Set(ByVal Value As Int32)
            mX = Value
        End Set
    End Property
    ''' <summary>
    '''  Restituisce o imposta la coordinata Y del pulsante
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Y() As Int32
        Get
            Return mY
        End Get
        Set(ByVal Value As Int32)
            mY = Value
        End Set
    End Property
    ''' <summary>
    ''' Restituisce o imposta la larghezza del pulsante in pixel
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Width() As Int32
        Get
            Return mWidth
        End Get
        Set(ByVal Value As Int32)
            mWidth = Value
        End Set
    End Property
    ''' <summary>
    ''' Restituisce o imposta l'altezza del pulsante in pixel
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Height() As Int32
        Get
            Return mHeight
        End Get
        Set(ByVal Value As Int32)
            mHeight = Value
        End Set
    End Property
    ''' <summary>
    ''' Restituisce o imposta l'immagine visualizzata sul pulsante
    ''' Se il DisplayIcon è nullo allora il pulsante non verrà dipinto
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DisplayIcon() As Image
        Get
            Return mDisplayIcon
        End Get
        Set(ByVal Value As Image)
            mDisplayIcon = Value
        End Set
    End Property
    ''' <summary>
    ''' Restituisce o imposta la proprietà visibile del pulsante
    ''' Se visibile è False il pulsante non verrà dipinto
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Visible() As Boolean
        Get
            Return mVisible
        End Get
        Set(ByVal Value As Boolean)
            mVisible = Value
        End Set
    End Property
#End Region

#Region "Metodi di costruzione"


    ''' <summary>
    ''' Every field keeps its default: zero position and size, no icon, no pattern, not visible.
    ''' </summary>
    Public Sub New()
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Costruttore per la serializzazione
        ' Non utilizzabile dall'utente
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    End Sub

    ''' <summary>
    ''' Width comes before height in the parameter list, while the assignments below set height
    ''' first.
    ''' </summary>
    Public Sub New(ByVal piX As Int32, ByVal piY As Int32, ByVal piWidth As Int32, ByVal piHeight As Int32, ByVal piIcon As Image, ByVal piPattern As DesignPattern)

        mX = piX
        mY = piY
        mHeight = piHeight
        mWidth = piWidth
        mDisplayIcon = piIcon
        mPattern = piPattern
        mVisible = True

    End Sub

#End Region

#Region "Metodi di servizio"


    Public Overrides Sub ApplyTransformation(ByVal piTransformation As BaseTransformation)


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
            ' Hit-testing uses the rectangle saved by the last visible Paint. A button that has
            ' never been painted has no region, so it is never hit.
            If Not mRegion Is Nothing Then
                ' A hidden button still keeps its last region, so this check is the only thing
                ' that stops it from being hit.
                If mVisible = False Then Return Nothing
                If PointInRegion(mRegion, piGraphics, CoordinateX, CoordinateY) Then
                    Return New SelectedObjectEventArgs(SelectedObjectEventArgs.nmObjectType.Button, Id, mSelected)
                Else
                    Return Nothing
                End If
            Else
                Return Nothing
            End If

        Catch ex As Exception
            ' Callers get a plain Exception whose message is prefixed with the method name. The
            ' type of the inner exception is not kept.
            Throw New Exception("D2DButton.GetMouseMoving: " & ex.Message)
        End Try

    End Function

    Public Overrides ReadOnly Property IsInRegion(ByVal piRegion As System.Drawing.Region, ByVal piGraphics As System.Drawing.Graphics) As Boolean
        Get
            ' Only the anchor point mX, mY is tested, before d is applied, and not the painted
            ' rectangle. A button counts as inside only when that point is inside.
            Return PointInRegion(piRegion, piGraphics, mX, mY)
        End Get
    End Property


    ''' <summary>
    ''' Same rule as GetMouseMoving, returned as a Boolean.
    ''' </summary>
    Public Overrides ReadOnly Property IsMouseMoving(ByVal piGraphics As System.Drawing.Graphics, ByVal CoordinateX As Single, ByVal CoordinateY As Single) As Boolean
        Get
            If Not mRegion Is Nothing Then
                If mVisible = False Then Return False
                Return PointInRegion(mRegion, piGraphics, CoordinateX, CoordinateY)
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' Metodo utilizzato da IEntityBase per dipingere il componente.
    ''' </summary>
    ''' <param name="e">E' la proprietà PDirectVisibleLayer del designer di Terwin</param>
    ''' <remarks></remarks>
    Public Overrides Sub Paint(ByVal e As PaintEventArgs, ByVal d As Bralerex.XCAD2D.D2D.Designer.Designer2D.DelegateGetVirtualDimension)
        ' Any statement that fails is skipped and the next one runs. If DrawImage fails, for
        ' example with no icon, mRegion is already set and the border is still drawn.
        On Error Resume Next
        'Verifica se il bottone è visibile
        If mVisible Then
            Dim piRectX As Int32 = CInt(d(mX)) + e.X
            ' The button is drawn above its anchor, with its bottom edge 5 pixels above the
            ' converted Y. Example: d(mY)=100, e.Y=0, height 20 gives a top of 75 and a bottom of
            ' 95.
            Dim piRECTY As Int32 = CInt(d(mY)) + e.Y - mHeight - 5
            Dim R As New Rectangle(piRectX, piRECTY, mWidth, mHeight)
            ' The region is replaced on every visible paint, so hits follow the last drawn
            ' position.
            If Not mRegion Is Nothing Then mRegion.Dispose()
            mRegion = New Region(R)
            e.Graphics.DrawImage(mDisplayIcon, R)
            e.Graphics.DrawRectangle(mPattern.NormalPen, R)
        End If

    End Sub

    Public Overrides Sub RevertTransformation(ByVal piTransformation As BaseTransformation)

    End Sub


    Public Overrides Property Selected() As Boolean
        Get
            Return mSelected
        End Get
        Set(ByVal Value As Boolean)
            mSelected = Value
        End Set
    End Property

#End Region


End Class
End Namespace
