' Holds two drawing entities. Sink paints a placeholder drop area: a dashed gray rectangle with
' centered gray prompt text. Its size comes from the caller or, when no width is given, from the
' width of the compass bitmap that the shared Sostenibilita flag selects. D2DQuota holds settings
' for a dimension annotation: line and text appearance, units and decimals, optional custom text,
' anchor points and scale. All of these are unvalidated properties whose defaults come from its
' constructor.
Imports System.Drawing.Drawing2D
Imports System.ComponentModel

Namespace Entities

    Public Class Sink
        ''' <summary>
        ''' Shared by all Sink instances: flipping it changes which resource bitmap CompassImage
        ''' returns everywhere, including the fallback width used by Paint.
        ''' </summary>
        Public Shared Sostenibilita As Boolean



        ''' <summary>
        ''' Evaluated on every read, so a change to Sostenibilita takes effect at the next access.
        ''' </summary>
        Public Shared ReadOnly Property CompassImage As Bitmap
            Get
                If Sostenibilita Then
                    Return My.Resources.losanga1
                Else
                    Return My.Resources.BUSSOLA
                End If

            End Get
        End Property

        ''' <summary>
        ''' Font used only for the prompt text in Paint, sized in pixels rather than points.
        ''' </summary>
        Private pFontPaint As Font = New Font("Segoe ui", 12, FontStyle.Regular, GraphicsUnit.Pixel)

        ''' <summary>
        ''' Draws the drop area with its top-left corner at (ox, oy), width s and height h; for
        ''' example ox=10, oy=20, s=200, h=100 gives a rectangle from (10,20) to (210,120) with the
        ''' text centered at (110,70).
        ''' </summary>
        Public Sub Paint(g As Graphics, ox As Single, oy As Single, s As Single, h As Single)
            ' Any failing statement is skipped and the next one runs, so a failure mid-drawing
            ' still reaches ResetTransform and the disposals below, and no exception reaches the
            ' caller.
            On Error Resume Next
            ' A zero or negative width falls back to the compass image width; h has no such
            ' fallback.
            If s <= 0 Then
                Dim img As Bitmap = CompassImage
                s = img.Size.Width
                ' The image is only measured here, so it is released right after its width is
                ' read.
                img.Dispose()
            End If
            ' Translations accumulate: after this one and the one below, (0,0) is the rectangle's
            ' center.
            g.TranslateTransform(ox, oy)
            Dim p As New Pen(Color.Gray, 1)
            p.DashStyle = DashStyle.DashDot
            ' CInt rounds to nearest with ties to even, so a width of 10.5 draws as 10 and 11.5 as
            ' 12.
            g.DrawRectangle(p, New Rectangle(0, 0, CInt(s), CInt(h)))
            g.TranslateTransform(s / 2, h / 2)
            ' Centering on both axes makes the text's midpoint land on the translated origin, i.e.
            ' the rectangle's center.
            Dim st As New StringFormat
            st.Alignment = StringAlignment.Center
            st.LineAlignment = StringAlignment.Center
            g.DrawString("trascina qui un disegno", pFontPaint, Brushes.Gray, 0, 0, st)
            ' Clears the whole transform, including any the caller had set before calling Paint,
            ' not just the two translations added here.
            g.ResetTransform()
            p.Dispose()
            st.Dispose()
        End Sub

    End Class

    ''' <summary>
    ''' Stores dimension-annotation settings and draws nothing itself; every property below reads or
    ''' writes its backing field with no checks, so negative decimals, a zero scale or a Nothing
    ''' font are accepted as given.
    ''' </summary>
    Public Class D2DQuota

        ''' <summary>
        ''' Units a measured length can be expressed in; the constructor selects MILLIMETRI.
        ''' </summary>
        Public Enum eUnitàMisura
            METRI
            CENTIMETRI
            MILLIMETRI
        End Enum

        Dim pQuotaVisibile As Boolean
        Dim pTestoVisibile As Boolean
        Dim pColoreLinea As Color
        Dim pStileLinea As DashStyle

        Dim pDimensioneTesto As Single
        Dim pColoreTesto As Color
        Dim pStileCarattere As Font
        Dim pUnitàMisura As eUnitàMisura
        Dim pNumDecimali As Integer
        Dim pTestoPersonalizzato As Boolean
        Dim pMessaggio As String
        ''' <summary>
        ''' Anchor points start at (0,0); the constructor does not set them, nor the tick size or
        ''' either extension, which therefore stay 0 until assigned.
        ''' </summary>
        Dim pExtentionLine1StartPoint As PointF = New PointF, pExtentionLine2StartPoint As PointF = New PointF
        Dim pQuotaDimensionLineLocation As PointF = New PointF
        Dim pTestRotation As Double
        Dim pTickSize As Double
        Dim pDimensionLineExtension As Double
        Dim pExtensionLineExtension As Double
        Dim pScala As Double


        Public Property Scala As Double
            Get
                Return pScala
            End Get
            Set(value As Double)
                pScala = value
            End Set
        End Property


        Public Property TickSize As Double
            Get
                Return pTickSize
            End Get
            Set(value As Double)
                pTickSize = value
            End Set
        End Property


        Public Property DimensionLineExtension As Double
            Get
                Return pDimensionLineExtension
            End Get
            Set(value As Double)
                pDimensionLineExtension = value
            End Set
        End Property

        Public Property ExtensionLineExtension As Double
            Get
                Return pExtensionLineExtension
            End Get
            Set(value As Double)
                pExtensionLineExtension = value
            End Set
        End Property

        Public Property TestRotation As Double
            Get
                Return pTestRotation
            End Get
            Set(value As Double)
                pTestRotation = value
            End Set
        End Property

        Public Property QuotaDimensionLineLocation As PointF
            Get
                Return pQuotaDimensionLineLocation
            End Get
            Set(value As PointF)
                pQuotaDimensionLineLocation = value
            End Set
        End Property

        Public Property ExtentionLine1StartPoint As PointF
            Get
                Return pExtentionLine1StartPoint
            End Get
            Set(value As PointF)
                pExtentionLine1StartPoint = value
            End Set
        End Property

        Public Property ExtentionLine2StartPoint As PointF
            Get
                Return pExtentionLine2StartPoint
            End Get
            Set(value As PointF)
                pExtentionLine2StartPoint = value
            End Set
        End Property

        Public Property TestoPersonalizzato As Boolean
            Get
                Return pTestoPersonalizzato
            End Get
            Set(value As Boolean)
                pTestoPersonalizzato = value
            End Set
        End Property

        Public Property Messaggio As String
            Get
                Return pMessaggio
            End Get
            Set(value As String)
                pMessaggio = value
            End Set
        End Property

        Public Property NumDecimali As Integer
            Get
                Return pNumDecimali
            End Get
            Set(value As Integer)
                pNumDecimali = value
            End Set
        End Property

        Public Property UnitàMisura As eUnitàMisura
            Get
                Return pUnitàMisura
            End Get
            Set(value As eUnitàMisura)
                pUnitàMisura = value
            End Set
        End Property

        ''' <summary>
        ''' Stores the Font reference passed in; replacing it does not dispose the previous Font.
        ''' </summary>
        Public Property StileCarattere As Font
            Get
                Return pStileCarattere
            End Get
            Set(value As Font)
                pStileCarattere = value
            End Set
        End Property

        Public Property ColoreTesto As Color
            Get
                Return pColoreTesto
            End Get
            Set(value As Color)
                pColoreTesto = value
            End Set
        End Property

        Public Property DimensioneTesto As Single
            Get
                Return pDimensioneTesto
            End Get
            Set(value As Single)
                pDimensioneTesto = value
            End Set
        End Property

        Public Property StileLinea As DashStyle
            Get
                Return pStileLinea
            End Get
            Set(value As DashStyle)
                pStileLinea = value
            End Set
        End Property

        Public Property ColoreLinea As Color
            Get
                Return pColoreLinea
            End Get
            Set(value As Color)
                pColoreLinea = value
            End Set
        End Property

        Public Property TestoVisibile As Boolean
            Get
                Return pTestoVisibile
            End Get
            Set(value As Boolean)
                pTestoVisibile = value
            End Set
        End Property

        Public Property QuotaVisibile As Boolean
            Get
                Return pQuotaVisibile
            End Get
            Set(value As Boolean)
                pQuotaVisibile = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults: red solid line and black text, both visible, text size 10 alongside a separate
        ''' 12-point Arial font, millimetres with 1 decimal, no custom text, no rotation and scale
        ''' 1.
        ''' </summary>
        Public Sub New()
            pTestoVisibile = True
            pColoreLinea = Color.Red
            pStileLinea = DashStyle.Solid
            pQuotaVisibile = True
            pDimensioneTesto = 10
            pColoreTesto = Color.Black
            pStileCarattere = New Font("Arial", 12, FontStyle.Regular, GraphicsUnit.Point)
            pUnitàMisura = eUnitàMisura.MILLIMETRI
            pNumDecimali = 1
            pTestoPersonalizzato = False
            pMessaggio = ""
            pTestRotation = 0
            pScala = 1
        End Sub


    End Class

End Namespace
