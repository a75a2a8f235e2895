Namespace PontiTermici

    ''' <summary>
    ''' A Boolean shown in the property grid as Sì / No.
    ''' </summary>
    Public Class BoolTypeConverter
        Inherits System.ComponentModel.BooleanConverter

        Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
            If destinationType Is GetType(System.String) AndAlso TypeOf value Is Boolean Then Return If(CBool(value), "Sì", "No")
            Return MyBase.ConvertTo(context, culture, value, destinationType)
        End Function

        Overrides Function ConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object
            Dim s As String = TryCast(value, String)
            If s IsNot Nothing Then Return String.Equals(s.Trim(), "Sì", StringComparison.CurrentCultureIgnoreCase) OrElse String.Equals(s.Trim(), "True", StringComparison.OrdinalIgnoreCase)
            Return MyBase.ConvertFrom(context, culture, value)
        End Function

        Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
            Return New System.ComponentModel.TypeConverter.StandardValuesCollection(New Boolean() {True, False})
        End Function

    End Class

End Namespace
