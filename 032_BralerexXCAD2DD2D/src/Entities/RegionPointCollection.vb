Imports Bralerex.XCAD2D.D2D.Engine
Imports System.Xml

Namespace Entities
    ''' <summary>
    ''' Collezione punti di una RegionDefinition
    ''' </summary>
    Public Class RegionPointCollection : Inherits List(Of D2DPoint)
        Implements ID2DSerializable 'Indica che è serializabile in XML

        ''' ///////////////////////////////////////////////////////////////
        ''' <summary>
        ''' Ritorna l'altezza del rettangolo che definisce la Regione
        ''' </summary>
        Public ReadOnly Property Height() As Single
            Get
                ' Height runs from point 0 to point 4, and both the X and Y differences are
                ' passed, not just Y.
                Return GetIpotenusa(TopLeftPoint.X - BottomLeftPoint.X, TopLeftPoint.Y - BottomLeftPoint.Y)
            End Get
        End Property
        ''' ///////////////////////////////////////////////////////////////
        ''' <summary>
        ''' Ritorna la larghezza del rettangolo che definisce la Regione
        ''' </summary>
        Public ReadOnly Property Width() As Single
            Get
                ' Width runs from point 0 to point 2, with both the X and Y differences.
                Return GetIpotenusa(TopLeftPoint.X - TopRightPoint.X, TopLeftPoint.Y - TopRightPoint.Y)
            End Get
        End Property
        ''' ///////////////////////////////////////////////////////////////
        ''' <summary>
        ''' Punto in alto a sinitra
        ''' </summary>
        Public ReadOnly Property TopLeftPoint() As D2DPoint
            Get
                ' Each point property reads a fixed index, so it throws if fewer than seven points
                ' have been added.
                Return Me.Item(0)
            End Get
        End Property
        ''' ///////////////////////////////////////////////////////////////
        ''' <summary>
        ''' Punto in alto a destra
        ''' </summary>
        Public ReadOnly Property TopRightPoint() As D2DPoint
            Get
                Return Me.Item(2)
            End Get
        End Property
        ''' ///////////////////////////////////////////////////////////////
        ''' <summary>
        ''' Punto in basso a destra
        ''' </summary>
        Public ReadOnly Property BottomRightPoint() As D2DPoint
            Get
                Return Me.Item(3)
            End Get
        End Property
        ''' ///////////////////////////////////////////////////////////////
        ''' <summary>
        ''' Punto in basso a sinistra
        ''' </summary>
        Public ReadOnly Property BottomLeftPoint() As D2DPoint
            Get
                Return Me.Item(4)
            End Get
        End Property
        ''' ///////////////////////////////////////////////////////////////
        ''' <summary>
        ''' Punto centrale asse
        ''' </summary>
        Public ReadOnly Property CenterAxisPoint() As D2DPoint
            Get
                Return Me.Item(5)
            End Get
        End Property

        ''' ///////////////////////////////////////////////////////////////
        ''' <summary>
        ''' Punto centrale asse rotazione
        ''' </summary>
        Public ReadOnly Property RotateAxisPoint() As D2DPoint
            Get
                ' The rotation axis point is index 1, the top axis point, not one of the centre
                ' points.
                Return Me.Item(1)
            End Get
        End Property
        ''' ///////////////////////////////////////////////////////////////
        ''' <summary>
        ''' Ultimo punto centrale
        ''' </summary>
        Public ReadOnly Property LastCenterPoint() As D2DPoint
            Get
                Return Me.Item(6)
            End Get
        End Property

        ''' ///////////////////////////////////////////////////////////////
        ''' <summary>
        ''' Inizializza la collezione
        ''' </summary>
        ''' <param name="piX">Ascissa punto alto a sinistra</param>
        ''' <param name="piY">Ordinata punto alto a sinistra</param>
        ''' <param name="piWidth">Larghezza X</param>
        ''' <param name="piHeight">Altezza Y</param>
        Public Sub InitializeRegionPoint(ByVal piX As Single, ByVal piY As Single, ByVal piWidth As Single, ByVal piHeight As Single)
            Try
                ' Points are built only when the collection is empty; on a filled collection this
                ' call does nothing, so it cannot be used to move or resize the region.
                If MyBase.Count = 0 Then
                    Dim lDesignPattern As DesignPattern

                    lDesignPattern = DesignPattern.GetDefaultPattern()
                    Me.Clear()
                    ' The order of these Add calls fixes the indices that the point properties
                    ' read (0 top-left, 1 top axis, 2 top-right, 3 bottom-right, 4 bottom-left, 5
                    ' centre axis, 6 last centre), so reordering them changes what every property
                    ' returns.
                    Me.Add(New D2DPoint(piX, piY, lDesignPattern))                          'Punto in alto a sinistra
                    Me.Add(New D2DPoint(piX + piWidth / 2, piY, lDesignPattern))              'Punto in asse in alto
                    Me.Add(New D2DPoint(piX + piWidth, piY, lDesignPattern))                  'Punto in alto a destra
                    Me.Add(New D2DPoint(piX + piWidth, piY + piHeight, lDesignPattern))            'Punto in basso a destra
                    Me.Add(New D2DPoint(piX, piY + piHeight, lDesignPattern))                                        'Punto in basso a sinistra
                    ' Example: piX=10, piY=20, piWidth=100, piHeight=40 gives top axis (60,20),
                    ' top-right (110,20), bottom-right (110,60), bottom-left (10,60) and both
                    ' centres at (60,40); bottom has the larger Y.
                    Me.Add(New D2DPoint(piX + piWidth / 2, piY + piHeight / 2, lDesignPattern))    'Punto centrale asse di traslazione
                    Me.Add(New D2DPoint(piX + piWidth / 2, piY + piHeight / 2, lDesignPattern))    'Ultimo punto centrale

                    For liI As Integer = 0 To (Me.Count - 1)
                        'Rendo visibili i punti della regione
                        Me.Item(liI).Visible = True
                        Me.Item(liI).DrawingWhenNotSelected = True
                    Next
                    ' Points 5 and 6 start at the same position, so the last centre gets its own
                    ' red pattern, set after the loop, to tell it apart.
                    LastCenterPoint.Pattern = New DesignPattern(System.Drawing.Pens.Black, System.Drawing.Pens.Black, System.Drawing.Pens.Black, System.Drawing.Brushes.Red, System.Drawing.Brushes.Red, System.Drawing.Brushes.Red)
                End If
            Catch ex As Exception
                ' Any error is rethrown as a plain Exception carrying the method name and the
                ' original message only.
                Throw New Exception("RegionPointCollection.InitializeRegionPoint: " & ex.Message)
            End Try
        End Sub

        ''' ///////////////////////////////////////////////////////////////
        ''' <summary>
        ''' Ritorna la collezione dei punti sotto forma di array
        ''' </summary>
        Public Function ToPointArray() As System.Drawing.PointF()
            Dim lVertexArray As System.Drawing.PointF()
            Try
                If MyBase.Count = 0 Then
                    ' An empty collection gives Nothing rather than an empty array, so callers
                    ' must check for it.
                    Return Nothing
                Else
                    ReDim lVertexArray(MyBase.Count - 1)
                    For liI As Integer = 0 To MyBase.Count - 1
                        ' All seven points are copied in list order, both centres included, so the
                        ' array is not only the outline.
                        lVertexArray(liI) = New System.Drawing.PointF(MyBase.Item(liI).X, MyBase.Item(liI).Y)
                    Next
                    Return lVertexArray
                End If
            Catch ex As Exception
                Throw New Exception("RegionPointCollection.ToPointArray: " & ex.Message)
            End Try
        End Function

        ''' ///////////////////////////////////////////////////////////////
        ''' <summary>
        ''' Serializza l'oggetto in XML
        ''' </summary>
        ''' <param name="piXmlWriter">Writer in uso</param>
        Public Sub Serialize(ByRef piXmlWriter As System.Xml.XmlTextWriter) Implements ID2DSerializable.Serialize
            Try
                piXmlWriter.WriteStartElement("REGIONPOINTCOLLECTION")
                ' The meaning of each point comes only from its position, so REGIONPOINT elements
                ' are written in list order.
                For i As Integer = 0 To Me.Count - 1
                    Item(i).Serialize(piXmlWriter, "REGIONPOINT")
                Next
                piXmlWriter.WriteEndElement()
            Catch ex As Exception
                Throw New Exception("RegionPointCollection.Serialize: " & ex.Message)
            End Try
        End Sub

        ''' ///////////////////////////////////////////////////////////////
        ''' <summary>
        ''' Cambia il Guid degli oggetti componenti l'oggetto
        ''' </summary>
        Public Sub RenewId()
            Try
                For liIndex As Integer = 0 To Me.Count - 1
                    Me.Item(liIndex).RenewId()
                Next
            Catch ex As Exception
                Throw New Exception("RegionPointCollection.RenewId: " & ex.Message)
            End Try
        End Sub

        ''' ///////////////////////////////////////////////////////////////
        ''' <summary>
        ''' Ritorna l'indice del punto avente il Guid indicato
        ''' </summary>
        Public Function GetPointIndex(ByVal piGuid As String) As Integer
            Try
                GetPointIndex = -1    'Default Punto non trovato
                Dim liIndex As Integer = 0
                ' The loop stops at the first match, so with duplicate ids the lowest index wins;
                ' -1 means not found.
                While liIndex < Me.Count And GetPointIndex = -1
                    ' The comparison ignores case; a Nothing piGuid throws and is rethrown below
                    ' with the method name.
                    If Item(liIndex).Id.ToUpper = piGuid.ToUpper Then GetPointIndex = liIndex
                    liIndex += 1
                End While
            Catch ex As Exception
                Throw New Exception("RegionPointCollection.GetPointIndex: " & ex.Message)
            End Try
        End Function

        ''' ///////////////////////////////////////////////////////////////
        ''' <summary>
        ''' Ritorna il punto avente il Guid indicato
        ''' </summary>
        Public Function GetRegionPoint(ByVal piGuid As String) As D2DPoint
            Try
                Dim lPointIndex As Integer
                GetRegionPoint = Nothing
                lPointIndex = GetPointIndex(piGuid)
                ' Returns Nothing when no point has the id.
                If lPointIndex <> -1 Then GetRegionPoint = MyBase.Item(lPointIndex)
            Catch ex As Exception
                Throw New Exception("RegionPointCollection.GetRegionPoint: " & ex.Message)
            End Try
        End Function

    End Class
End Namespace
