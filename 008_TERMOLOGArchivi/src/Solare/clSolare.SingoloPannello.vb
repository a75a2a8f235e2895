' Declares the clSolare types for solar panel data: service kinds, a decimal-separator adjuster, a
' panel record that maps azimuth to one of eight sector codes, a standard selector and a monthly
' hot-water record.
Namespace Solare

    Partial Public Class clSolare
        Implements System.Xml.Serialization.IXmlSerializable

        Public Enum E_SERVIZIO
            W
            H
            HW
        End Enum


        ''' <summary>
        ''' Swaps the separator in s to match pVirgola, so "3,5" becomes "3.5" when pVirgola is ".";
        ''' a string holding both separators returns unchanged at the first matching test.
        ''' </summary>
        Private Function Converti(ByVal s As String) As String
            On Error Resume Next
            If s.Contains(",") And pVirgola = "," Then Return s
            If s.Contains(".") And pVirgola = "." Then Return s
            If s.Contains(",") And pVirgola = "." Then Return s.Replace(",", ".")
            If s.Contains(".") And pVirgola = "," Then Return s.Replace(".", ",")
            Return s
        End Function

        Public Class SingoloPannello
            Public Property Area As Double
            Public Property Numero As Double
            Public Property Azimut As Double
            Public Property Inclinazione As Double
            ''' <summary>
            ''' Splits azimuth into 45-degree sectors centred on multiples of 45, with 0 giving 4
            ''' and each step of 45 adding one, so 80 gives 6.
            ''' </summary>
            Public Function GetOrientamentoAPE() As Integer
                If Azimut >= -22.5 AndAlso Azimut < 22.5 Then
                    'E
                    Return 4
                ElseIf Azimut >= 22.5 AndAlso Azimut < 67.5 Then
                    'SE
                    Return 5
                ElseIf Azimut >= 67.5 AndAlso Azimut < 112.5 Then
                    'S
                    Return 6
                ElseIf Azimut >= 112.5 AndAlso Azimut < 157.5 Then
                    'SW
                    Return 7
                ElseIf Azimut < -22.5 AndAlso Azimut >= -67.5 Then
                    'NE
                    Return 3
                ElseIf Azimut < -67.5 AndAlso Azimut >= -112.5 Then
                    'N
                    Return 2
                ElseIf Azimut < -112.5 AndAlso Azimut >= -157.5 Then
                    'NW
                    Return 1
                Else
                    'W
                    Return 0
                End If
            End Function
        End Class

        Public Enum eUNI_UTILIZZATA
            none
            _8477
            _11328_11300
            ' named by the solar program (028)
            UNI15459 = 3
        End Enum

        Public Structure Mese_ACS
            Dim strConsumoMedioPersona As String
            Dim intNPersone As Integer
            Dim boolScaldabagno As Boolean
            Dim strCaldaia As String
        End Structure
    End Class

End Namespace
