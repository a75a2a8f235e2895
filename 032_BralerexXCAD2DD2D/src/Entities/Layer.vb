' Holds one drawing layer: its name, visibility, selection flag, colour and the ShapeCollection of
' shapes it owns. Lookups by GUID walk the shapes in list order and return the first hit, passing
' the detailed search to each Shape or to ShapeCollection. Serialize writes a LAYER element with
' its attributes, a nested SHAPES group and an mColore child, and Deserialize rebuilds the
' attributes and colour from the reader. Every method wraps any failure in a new Exception whose
' message starts with the class and method name, so only the original message survives.
Imports System.Xml
Namespace Entities
<Serializable()> Public Class Layer
    Inherits D2DEntityBase


#Region "Properties"
    Private mName As String = ""
    Public Property Name() As String
        Get
            Return mName
        End Get
        Set(ByVal Value As String)
            mName = Value
        End Set
    End Property
    ''' <summary>
    ''' Each layer starts with its own empty collection. The setter replaces it outright, so code
    ''' holding the old reference goes on editing a collection the layer no longer uses.
    ''' </summary>
    Private mShapes As New ShapeCollection
    Public Property Shapes() As ShapeCollection
        Get
            Return mShapes
        End Get
        Set(ByVal Value As ShapeCollection)
            mShapes = Value
        End Set
    End Property
    Private mVisible As Boolean = True
    Public Property Visible() As Boolean
        Get
            Return mVisible
        End Get
        Set(ByVal Value As Boolean)
            mVisible = Value
        End Set
    End Property
    ''' <summary>
    ''' Stores the flag in the inherited mSelected field, which Serialize writes as SELECTED.
    ''' </summary>
    Public Overrides Property Selected() As Boolean
        Get
            Return mSelected
        End Get
        Set(ByVal Value As Boolean)
            mSelected = Value
        End Set
    End Property
    ''' <summary>
    ''' The parameterless constructor leaves this at the default Color value. The named constructors
    ''' set white, and Deserialize falls back to white when it finds no colour element.
    ''' </summary>
    Private mColore As Color
    Public Property Colore As Color
        Get
            Return mColore
        End Get
        Set(ByVal value As Color)
            mColore = value
        End Set
    End Property
#End Region
#Region "Constructors"
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal Name As String)
        Me.New()
        Me.mName = Name
        mColore = Color.White
    End Sub
    Public Sub New(ByVal Name As String, ByVal Visible As Boolean)
        Me.New()
        Me.mName = Name
        Me.mVisible = Visible
        mColore = Color.White
    End Sub
#End Region

#Region "Metodi pubblici"


    ''' <summary>
    ''' Imposta tutte le Shape presenti nel Layer come selezionate
    ''' </summary>
    ''' <remarks></remarks>
    Protected Friend Sub SelectAllShape(ByVal piShowHiddenShape As Boolean)
        Try
            For X As Integer = 0 To Me.Shapes.Count - 1
                ' In this mode each shape is made visible before it is selected, so no selected
                ' shape stays hidden.
                If piShowHiddenShape Then
                    Me.Shapes(X).Visible = True
                End If
                Me.Shapes(X).Selected = True

            Next
        Catch ex As Exception
            Throw New Exception("Layer.SelectAllShape: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Asks each shape's string-keyed default member in list order and stops at the first
    ''' non-Nothing answer. Returns Nothing when no shape knows the id, including on an empty layer.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal piGuid As String) As D2DShapeBase
        Get
            Try
                Dim RetValue As D2DShapeBase = Nothing
                Dim X As Integer = 0
                Do While (X < mShapes.Count And RetValue Is Nothing)
                    RetValue = mShapes(X)(piGuid)
                    X += 1
                Loop
                Return RetValue
            Catch ex As Exception
                Throw New Exception("Layer.Item: " & ex.Message)
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Returns the owning Shape rather than the base shape itself: the first one in list order
    ''' whose ContainBaseShape reports the id, or Nothing.
    ''' </summary>
    Public Function GetShapeByBaseShape(ByVal piGuid As String) As Shape
        Try
            Dim RetValue As Shape = Nothing
            Dim X As Integer = 0
            Do While (X < mShapes.Count And RetValue Is Nothing)
                If mShapes(X).ContainBaseShape(piGuid) Then
                    RetValue = mShapes(X)
                End If
                X += 1
            Loop
            Return RetValue
        Catch ex As Exception
            Throw New Exception("Layer.GetShapeByBaseShape: " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Uses the same scan as Item but searches each shape's BaseShapes. That lookup also matches
    ''' line endpoints, text anchors and polyline or spline vertices.
    ''' </summary>
    Public Function GetBaseShape(ByVal piGuid As String) As D2DShapeBase
        Try

            Dim RetValue As D2DShapeBase = Nothing
            Dim X As Integer = 0
            Do While (X < mShapes.Count And RetValue Is Nothing)
                RetValue = mShapes(X).BaseShapes(piGuid)
                X += 1
            Loop
            Return RetValue
        Catch ex As Exception
            Throw New Exception("Layer.GetBaseShape: " & ex.Message)
        End Try
    End Function

    Public Overrides Sub Serialize(ByRef piXMLWriter As System.Xml.XmlTextWriter)
        Try
            piXMLWriter.WriteStartElement("LAYER")
            piXMLWriter.WriteAttributeString("ID", Me.mId)
            piXMLWriter.WriteAttributeString("NAME", Me.mName)
            ' VB converts True to -1 and False to 0, so VISIBLE is written as "-1" or "0".
            ' Deserialize treats any nonzero value as True, so the flag round-trips.
            piXMLWriter.WriteAttributeString("VISIBLE", (CType(Me.mVisible, Integer)).ToString)
            piXMLWriter.WriteAttributeString("SELECTED", (CType(Me.mSelected, Integer)).ToString)
            piXMLWriter.WriteStartElement("SHAPES")
            For X As Integer = 0 To Me.mShapes.Count - 1
                Me.mShapes(X).Serialize(piXMLWriter)
            Next
            piXMLWriter.WriteEndElement()
            ' The colour is written after SHAPES as an HTML colour string, which
            ' ColorTranslator.FromHtml turns back into a Color.
            Dim colorStr = ColorTranslator.ToHtml(mColore)
            piXMLWriter.WriteElementString("mColore", colorStr)
            piXMLWriter.WriteEndElement()

        Catch ex As Exception
            Throw New Exception("Layer.Serialize: " & ex.Message)
        End Try
    End Sub
    Public Shared Function Deserialize(ByRef piXmlValidatingReader As System.Xml.XmlReader) As Layer
        Try
            Dim RetValue As New Layer
            RetValue.Id = piXmlValidatingReader.GetAttribute("ID")
            RetValue.Name = piXmlValidatingReader.GetAttribute("NAME")
            RetValue.Visible = (Convert.ToInt32(piXmlValidatingReader.GetAttribute("VISIBLE")) <> 0)
            RetValue.Selected = (Convert.ToInt32(piXmlValidatingReader.GetAttribute("SELECTED")) <> 0)

            ' The colour is read only if the reader is currently on an mColore element; otherwise
            ' the layer gets white.
            If piXmlValidatingReader.Name = "mColore" Then
                Dim colorStr = piXmlValidatingReader.ReadElementString("mColore")
                RetValue.Colore = ColorTranslator.FromHtml(colorStr)
            Else
                RetValue.Colore = Color.White
            End If

            Return RetValue
        Catch ex As Exception
            Throw New Exception("Layer.Deserialize: " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Aggiunte un nuova Shape al Layer
    ''' </summary>
    ''' <param name="piShape"></param>
    ''' <remarks></remarks>
    Public Sub AddNewShape(ByVal piShape As Shape)
        Try
            Shapes.Add(piShape)
        Catch ex As Exception
            Throw New Exception("Layer.AddNewShape: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns whatever ShapeCollection.GetRegionPoint finds for the id, which is the first region
    ''' point any shape reports, or Nothing.
    ''' </summary>
    Public Function GetRegionPoint(ByVal piGuid As String) As D2DPoint
        Try
            Dim CurrentRegionPoint As D2DPoint = Nothing
            Dim X As Integer = 0
            Do While (X < mShapes.Count And CurrentRegionPoint Is Nothing)
                CurrentRegionPoint = mShapes.GetRegionPoint(piGuid)
                X += 1
            Loop
            GetRegionPoint = CurrentRegionPoint
        Catch ex As Exception
            Throw New Exception("Layer.GetRegionPoint: " & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Switches region drawing for every shape in the layer by passing the flag to
    ''' ShapeCollection.SetDebugMode.
    ''' </summary>
    Public Sub SetDebugMode(ByVal piFlag As Boolean)
        Try
            mShapes.SetDebugMode(piFlag)
        Catch ex As Exception
            Throw New Exception("Layer.SetDebugMode: " & ex.Message)
        End Try
    End Sub
#End Region

End Class
End Namespace
