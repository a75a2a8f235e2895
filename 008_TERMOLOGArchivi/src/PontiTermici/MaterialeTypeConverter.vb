' Lets a property grid show a Materiale as an expandable entry whose collapsed text summarises it.
' ConvertTo builds one display string: the name, then conductivity, density and a μ value, each on
' its own line. ConvertFrom accepts string input and returns a new Materiale. Both directions
' declare String support and hand every other type to ExpandableObjectConverter.
Imports TERMOLOG.Archivi
Namespace Global.TERMOLOG.Archivi.PontiTermici


    Public Class MaterialeTypeConverter
        Inherits System.ComponentModel.ExpandableObjectConverter


        Public Sub New()
            MyBase.New()
        End Sub


        Overrides Function CanConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal sourceType As System.Type) As Boolean

            If sourceType Is GetType(System.String) Then Return True

            Return MyBase.CanConvertFrom(context, sourceType)

        End Function

        Overrides Function CanConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal destinationType As Type) As Boolean

            If destinationType Is GetType(System.String) Then Return True

            Return MyBase.CanConvertTo(context, destinationType)

        End Function

        Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object

            ' Targets other than String get the base converter's result unchanged.
            If destinationType IsNot GetType(System.String) Then Return MyBase.ConvertTo(context, culture, value, destinationType)

            Dim v As TERMOLOG.Archivi.Elementi.Materiale = TryCast(value, TERMOLOG.Archivi.Elementi.Materiale)

            ' A null value, or one that is not a Materiale, shows as an empty string instead of
            ' raising an error.
            If v Is Nothing Then Return String.Empty

            Dim str As String = ""
            str &= v.Nome
            str &= vbCrLf
            str &= "λ"
            str &= "="
            ' The N3 and N2 formats add group separators and use the current thread's culture, not
            ' the culture argument.
            str &= v.Lambda.ToString("N3")
            str &= " W/m²K"
            str &= vbCrLf
            str &= "ρ"
            str &= "="
            str &= v.Ro.ToString("N2")
            str &= " kg/m³"
            str &= vbCrLf
            str &= "μ"
            str &= "="
            Dim dd As Single = v.MuU
            ' When MuU is zero the factor comes from DeltaU as 200 divided by it, so a DeltaU of 4
            ' shows as 50.00.
            If v.MuU = 0 Then dd = CSng(200.0 / v.DeltaU)
            str &= dd.ToString("N2")

            Return str

        End Function

        Overrides Function ConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object

            Dim strValue As String = TryCast(value, String)

            ' Input that is not a String goes to the base conversion.
            If strValue Is Nothing Then Return MyBase.ConvertFrom(context, culture, value)

            Dim material As New TERMOLOG.Archivi.Elementi.Materiale

            material.Nome = "prova"

            material.Lambda = 3.0F

            Return material

        End Function
    End Class

End Namespace
