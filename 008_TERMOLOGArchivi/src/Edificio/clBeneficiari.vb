' Holds a list of beneficiaries and writes it to XML as one Bens element whose n attribute records
' the count, with each entry handled by clBeneficiario's own ReadXml and WriteXml. The ONLUS
' property reports whether any entry has that type.
Imports System.Xml
Imports System.Xml.Serialization
Namespace Edificio
Public Class clBeneficiari
    Inherits List(Of clBeneficiario)

    Public Sub ReadXml(ByVal reader As XmlReader)
        On Error Resume Next

        If (reader.Name = ("Bens")) Then
            ' The n attribute sets how many Ben children are read, so n = 0 skips the loop.
            Dim n As Integer = CInt(reader.GetAttribute("n"))
            reader.ReadStartElement("Bens")
            For i As Integer = 0 To n - 1
                Dim tmp As New clBeneficiario
                tmp.ReadXml(reader)
                Add(tmp)

            Next
            ' An end tag is left only when Bens had children, because ReadStartElement consumes an
            ' empty element whole.
            If (reader.Name = "Bens") AndAlso (reader.NodeType = XmlNodeType.EndElement) Then reader.ReadEndElement()
        End If
    End Sub

    Public Sub WriteXml(ByVal writer As XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("Bens")
        writer.WriteAttributeString("n", Count.ToString)
        For i As Integer = 0 To Count - 1
            Me(i).WriteXml(writer)
        Next
        writer.WriteEndElement()
    End Sub

    ReadOnly Property ONLUS() As Boolean
        Get
            For i As Integer = 0 To Count - 1
                If Item(i).Tipo = clBeneficiario.E_TIPO_BENEFICIARIO.ONLUS Then Return True
            Next

            Return False
        End Get
    End Property
End Class
End Namespace
