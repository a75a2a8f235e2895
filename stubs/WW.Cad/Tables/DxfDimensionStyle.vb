' Stand-in for WW.Cad.Model.Tables.DxfDimensionStyle: sizes and text settings of dimensions (DXF DIMSTYLE); FormatLength writes a measure.
Namespace WW.Cad.Model.Tables
    Public Class DxfDimensionStyle
        Public Property Name As String = "Standard"
        Public Property TextOutsideExtensions As Boolean
        Public Property LinearUnitFormat As LinearUnitFormat = LinearUnitFormat.Decimal
        Public Property AngularUnit As AngularUnit = AngularUnit.DecimalDegrees
        Public Property ArrowsTextFit As ArrowsTextFitType = ArrowsTextFitType.BestFit
        Public Property TextAlignment As TextAlignment = TextAlignment.MiddleCenter
        Public Property DecimalPlaces As Short = 4
        Public Property TextColor As WW.Cad.Model.Entities.EntityColor = WW.Cad.Model.Colors.ByBlock
        Public Property TextHeight As Double = 0.18
        Public Property TextStyle As DxfTextStyle
        Public Property TickSize As Double
        Public Property ArrowSize As Double = 0.18
        Public Property DimensionLineExtension As Double
        Public Property ExtensionLineExtension As Double = 0.18
        Public Property ExtensionLineOffset As Double = 0.0625
        Public Property TextInsideExtensions As Boolean
        Public Property TextAboveDimensionLine As Boolean

        ''' <summary>A style of the model: it takes the model's first text style (a Standard one is added when there is none).</summary>
        Public Sub New(model As WW.Cad.Model.DxfModel)
            If model.TextStyles.Count = 0 Then model.TextStyles.Add(New DxfTextStyle())
            TextStyle = model.TextStyles(0)
        End Sub

        Public Function FormatLength(value As Double) As String
            Return value.ToString("F" & System.Math.Max(0, CInt(DecimalPlaces)), System.Globalization.CultureInfo.InvariantCulture)
        End Function

        Public Function FormatAngle(radians As Double) As String
            Dim v As Double
            Select Case AngularUnit
                Case AngularUnit.Gradians : v = radians * 200 / System.Math.PI
                Case AngularUnit.Radians : v = radians
                Case Else : v = radians * 180 / System.Math.PI
            End Select
            Return FormatLength(v) & If(AngularUnit = AngularUnit.Gradians, "g", If(AngularUnit = AngularUnit.Radians, "r", "°"))
        End Function

        Public Property ZeroHandling As WW.Cad.Model.ZeroHandling

        ' A copy of the style, for settings one dimension changes without touching the shared style.
        Public Function Copia() As DxfDimensionStyle
            Return DirectCast(MemberwiseClone(), DxfDimensionStyle)
        End Function
    End Class
End Namespace
