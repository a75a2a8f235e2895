' Abstract base for drawable entities. It gives each one a GUID-string identity, a design pattern,
' selection and ghost flags, a hit-test region and two bounds objects. It also exposes public
' fields for icon regions, display flags and coordinate pairs that derived classes and callers
' read and write directly. Derived classes must supply Selected and may override Serialize, Clone
' and RenewId; the base Serialize is empty and the base Clone returns Nothing. The shared
' PointInRegion helper is the hit test that subclasses such as the polygon type run against a
' region.
Namespace Entities
    <Serializable()> Public MustInherit Class D2DEntityBase : Implements ID2DSerializable, ICloneable

#Region "Private Members"

        Protected mIsGhost As Boolean
        Protected mId As String
        Protected mPattern As DesignPattern
        Protected mSelected As Boolean
        Protected mRegion As Region
        Public Sostenibilita As Boolean
        Public mRegionCancella As Region
        Public mRegionProprietà As Region
        Public mRegionColore As Region
        Public mRegionSole As Region
        Public mViewIconDelete As Boolean
        Public mViewiconProperty As Boolean
        Public mViewColor As Boolean
        Public mViewIconSole As Boolean
        Public ToolTipText As String
        Public doNotDrawPoints As Boolean
        ''' <summary>
        ''' Both bounds objects are created per instance, so two entities share one only if a setter
        ''' assigns the same object to both.
        ''' </summary>
        Protected mBounds As New D2DBounds
        Protected mRealBounds As New D2DBounds


        Public iconasole As Integer
        Public Property Fast As Boolean

        Public immagine As Drawing.Image
        Public Property Bordo As Boolean
        Public x1s As Single
        Public y1s As Single
        Public x2s As Single
        Public y2s As Single
        Public x1d As Single
        Public y1d As Single
        Public x2d As Single
        Public y2d As Single
        Public Property Allineamento As ContentAlignment
        Public Property dxCodice As Single
        Public Property dyCodice As Single

#End Region

#Region "Public Properties"
        Public Overridable Property IsGhost() As Boolean
            Get
                Return mIsGhost
            End Get
            Set(ByVal value As Boolean)
                mIsGhost = value
                If value Then
                    mSelected = False
                End If
            End Set
        End Property
        Public Property Id() As String
            Get
                Return mId
            End Get
            Set(ByVal Value As String)
                mId = Value
            End Set
        End Property

        Public Property Pattern() As DesignPattern
            Get
                Return mPattern
            End Get
            Set(ByVal Value As DesignPattern)
                mPattern = Value
            End Set
        End Property

        Public Property Bounds() As D2DBounds
            Get
                Return mBounds
            End Get
            Set(ByVal Value As D2DBounds)
                mBounds = Value
            End Set
        End Property


        Public Property RealBounds() As D2DBounds
            Get
                Return mRealBounds
            End Get
            Set(ByVal Value As D2DBounds)
                mRealBounds = Value
            End Set
        End Property
#End Region

#Region "Constructors"
        Public Sub New()
            ' A fresh GUID string per instance keeps ids distinct across entities.
            mId = Guid.NewGuid().ToString()
            mPattern = New DesignPattern
            mSelected = False
            ' Goes through the property rather than the field, so a subclass override of IsGhost
            ' runs during construction.
            Me.IsGhost = False
        End Sub

#End Region

#Region "Private Methods"

        ''' <summary>
        ''' The Graphics argument is not used; the test is Region.IsVisible on the raw X and Y. Any
        ''' failure, including a region of Nothing, is rethrown as a general Exception whose message
        ''' is prefixed with this method's name.
        ''' </summary>
        Protected Shared Function PointInRegion(ByVal piRegion As Region, _
                ByVal piGraphics As Drawing.Graphics, ByVal X As Single, ByVal Y As Single) As Boolean
            Try
                Return piRegion.IsVisible(X, Y)
            Catch exc As Exception
                Throw New Exception("D2DEntityBase.PointInRegion: " & exc.Message)
            End Try

        End Function
#End Region

#Region "Public Methods"

        Public Overridable Sub Serialize(ByRef piXMLWriter As System.Xml.XmlTextWriter) Implements ID2DSerializable.Serialize


        End Sub

        Public Overridable Function Clone() As Object Implements System.ICloneable.Clone
            Return Nothing
        End Function

#End Region

        ''' <summary>
        ''' Replaces only this entity's Id with a new GUID string; D2DPoly overrides it to renew its
        ''' vertices' ids as well.
        ''' </summary>
        Public Overridable Sub RenewId()
            Me.Id = Guid.NewGuid().ToString()
        End Sub
        Public MustOverride Property Selected() As Boolean
    End Class
End Namespace
