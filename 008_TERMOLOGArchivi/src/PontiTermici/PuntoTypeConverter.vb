Namespace PontiTermici

    ''' <summary>
    ''' Shows a PonteTermicoFEM_Punto in the property grid as its own text, expandable to x, y, z.
    ''' </summary>
    Public Class PuntoTypeConverter
        Inherits System.ComponentModel.ExpandableObjectConverter

        Overrides Function CanConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal destinationType As Type) As Boolean
            If destinationType Is GetType(System.String) Then Return True
            Return MyBase.CanConvertTo(context, destinationType)
        End Function

        Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
            If destinationType IsNot GetType(System.String) Then Return MyBase.ConvertTo(context, culture, value, destinationType)
            Dim p As PonteTermicoFEM_Punto = TryCast(value, PonteTermicoFEM_Punto)
            If p Is Nothing Then Return String.Empty
            Return p.ToString()
        End Function

    End Class

End Namespace
