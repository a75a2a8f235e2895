' Event data carrying snap settings: horizontal and vertical snap steps, a grid origin, a magnetic
' zone size, collections of magnetic points and line info, a paper size and a start position. The
' class only stores values and computes nothing. The code that raises and handles the event
' decides what each field means and how the fields combine.
Namespace Entities
Public Class SnapArgs : Inherits System.EventArgs

    ''' <summary>
    ''' Snap steps, grid origin, zone and paper size are all Integer, so only whole units can be
    ''' carried through these fields.
    ''' </summary>
    Private mHorizontalSnap As Integer
    Private mVerticalSnap As Integer
    Private mGridStartX As Integer
    Private mGridStartY As Integer
    Private mMagneticZone As Integer
    Private mMagneticPoints As MagneticPointCollection
    Private mPaperHeight As Integer
    Private mPaperWidth As Integer
    ''' <summary>
    ''' The start position is Single, so unlike the grid fields it can hold fractional coordinates.
    ''' </summary>
    Private mStartX As Single
    Private mStartY As Single
    Private mLineInfo As MagneticLineInfoCollection

    ''' <summary>
    ''' Both collections start empty rather than Nothing, so handlers can use them without a null
    ''' check unless a setter later assigns Nothing.
    ''' </summary>
    Public Sub New()
        mMagneticPoints = New MagneticPointCollection
        mLineInfo = New MagneticLineInfoCollection
    End Sub

    Public Property HorizontalSnap() As Integer
        Get
            Return mHorizontalSnap
        End Get
        Set(ByVal Value As Integer)
            mHorizontalSnap = Value
        End Set
    End Property

    Public Property VerticalSnap() As Integer
        Get
            Return mVerticalSnap
        End Get
        Set(ByVal Value As Integer)
            mVerticalSnap = Value
        End Set
    End Property

    Public Property GridStartX() As Integer
        Get
            Return mGridStartX
        End Get
        Set(ByVal Value As Integer)
            mGridStartX = Value
        End Set
    End Property

    Public Property GridStartY() As Integer
        Get
            Return mGridStartY
        End Get
        Set(ByVal Value As Integer)
            mGridStartY = Value
        End Set
    End Property

    Public Property MagneticZone() As Integer
        Get
            Return mMagneticZone
        End Get
        Set(ByVal Value As Integer)
            mMagneticZone = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter replaces the whole collection object, so anything added to the previous one is no
    ''' longer reachable through this event.
    ''' </summary>
    Public Property MagneticPoints() As MagneticPointCollection
        Get
            Return mMagneticPoints
        End Get
        Set(ByVal Value As MagneticPointCollection)
            mMagneticPoints = Value
        End Set
    End Property


    ''' <summary>
    ''' Paper size carries no unit here; its meaning comes from the code that fills it.
    ''' </summary>
    Public Property PaperHeight() As Integer
        Get
            Return mPaperHeight
        End Get
        Set(ByVal Value As Integer)
            mPaperHeight = Value
        End Set
    End Property

    Public Property PaperWidth() As Integer
        Get
            Return mPaperWidth
        End Get
        Set(ByVal Value As Integer)
            mPaperWidth = Value
        End Set
    End Property

    Public Property StartX() As Single
        Get
            Return mStartX
        End Get
        Set(ByVal Value As Single)
            mStartX = Value
        End Set
    End Property

    Public Property StartY() As Single
        Get
            Return mStartY
        End Get
        Set(ByVal Value As Single)
            mStartY = Value
        End Set
    End Property

    Public Property LineInfo() As MagneticLineInfoCollection
        Get
            Return mLineInfo
        End Get
        Set(ByVal Value As MagneticLineInfoCollection)
            mLineInfo = Value
        End Set
    End Property

End Class
End Namespace
