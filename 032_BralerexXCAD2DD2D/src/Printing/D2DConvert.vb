Namespace Printing
    ''' <summary>
    ''' Millimeters become pixels by dividing by 25.4 mm per inch and multiplying by DPI. For
    ''' example, 10 mm at 96 DPI gives about 37.8 pixels.
    ''' </summary>
    Public Class D2DConvert
        'Remarks: One hundredth of an inch = (inch / 100) => 25.4 millimeter = 1 inch

        Friend Shared Function MillimeterToPixel(ByVal Measure As Single, ByVal DPI As Single) As Single
            'Multiply millimeter measure by DPI (dots per inch) with format 75 dpi, 100 dpi and 120 dpi for example
            'to find pixel measure
            Return CSng(Measure * DPI / 25.4)
        End Function

        ''' <summary>
        ''' A hundredth of an inch becomes pixels as Measure times DPI over 100. For example, 250 at
        ''' 120 DPI gives 300 pixels.
        ''' </summary>
        Friend Shared Function HundredthOfInchToPixel(ByVal Measure As Single, ByVal DPI As Single) As Single
            'Multiply centum inch measure by DPI (dots per inch) with format 75 dpi, 100 dpi and 120 dpi for example
            'to find pixel measure
            Return CSng(Measure * DPI / 100.0F)
        End Function
    End Class

    Public MustInherit Class OutputBase
        Protected mLayers As Entities.LayerCollection
        Protected mScaleFactor As Single
        ''' <summary>
        ''' The constructor does not set this value, so it stays 0 until ScalaEsterna is assigned.
        ''' </summary>
        Private mScalaEsterna As Single 'scala esterna all'elemento X che permette di ridisegnarlo all'interno dellìelemento Out (tiene conto anche del tipo di campo da stampare)

        Sub New(ByRef Layers As Entities.LayerCollection, ByVal ScaleFactor As Single)
            mLayers = Layers
            mScaleFactor = ScaleFactor
        End Sub

        Public Property Layers() As Entities.LayerCollection
            Get
                Return mLayers
            End Get
            Set(ByVal Value As Entities.LayerCollection)
                mLayers = Value
            End Set
        End Property

        Public Property ScaleFactor() As Single
            Get
                Return mScaleFactor
            End Get
            Set(ByVal Value As Single)
                mScaleFactor = Value
            End Set
        End Property

        Public Property ScalaEsterna() As Single
            Get
                Return mScalaEsterna
            End Get
            Set(ByVal value As Single)
                mScalaEsterna = value
            End Set
        End Property
    End Class
End Namespace
