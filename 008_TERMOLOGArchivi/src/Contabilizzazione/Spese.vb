' Keeps twelve Double amounts in three groups (Sui, Suc, Sp), each split across the same four
' categories (CLI, ACS, CLE, VE), and derives per-category and grand totals from them. The amounts
' can be stored two ways: as short XML attributes through the serialization attributes, or as
' named child elements through ReadXml and WriteXml. The two formats use different names, so each
' one only reads what it wrote itself.
Imports RensaTra.Serializzatore
Imports System.Xml
Imports System.Xml.Serialization

Namespace Contabilizzazione
    <System.Serializable()>
    <XmlRoot(ElementName:="Spese")>
    Public Class Spese
        Implements ICloneable
        ''' <summary>
        ''' In the Suc group, s12 holds the Cle value and s13 the ACS value, which is the reverse of
        ''' the other two groups. Renumbering any attribute would stop existing data from loading.
        ''' </summary>
        <XmlAttribute(AttributeName:="s1")>
        Public Property Sui_CLI As Double
        <XmlAttribute(AttributeName:="s2")>
        Public Property Sui_ACS As Double
        <XmlAttribute(AttributeName:="s3")>
        Public Property Sui_Cle As Double
        <XmlAttribute(AttributeName:="s4")>
        Public Property Sui_Ve As Double

        <XmlAttribute(AttributeName:="s11")>
        Public Property Suc_CLI As Double
        <XmlAttribute(AttributeName:="s12")>
        Public Property Suc_Cle As Double
        <XmlAttribute(AttributeName:="s13")>
        Public Property Suc_ACS As Double
        <XmlAttribute(AttributeName:="s14")>
        Public Property Suc_Ve As Double

        <XmlAttribute(AttributeName:="s21")>
        Public Property Sp_CLI As Double
        <XmlAttribute(AttributeName:="s22")>
        Public Property Sp_ACS As Double
        <XmlAttribute(AttributeName:="s23")>
        Public Property Sp_CLE As Double
        <XmlAttribute(AttributeName:="s24")>
        Public Property Sp_Ve As Double

        ''' <summary>
        ''' The totals are recomputed on every read and have no setter, so they are not stored. For
        ''' example, Sui_CLI 10, Suc_CLI 5 and Sp_CLI 2.5 give 17.5.
        ''' </summary>
        Public ReadOnly Property Scli As Double
            Get
                Return Sui_CLI + Suc_CLI + Sp_CLI
            End Get
        End Property
        Public ReadOnly Property Sacs As Double
            Get
                Return Sui_ACS + Suc_ACS + Sp_ACS
            End Get
        End Property
        Public ReadOnly Property Scle As Double
            Get
                Return Sui_Cle + Suc_Cle + Sp_CLE
            End Get
        End Property
        Public ReadOnly Property Sve As Double
            Get
                Return Sui_Ve + Suc_Ve + Sp_Ve
            End Get
        End Property
        ''' <summary>
        ''' Adds the four category totals, which is the sum of all twelve amounts.
        ''' </summary>
        Public ReadOnly Property Stot As Double
            Get
                Return Scli + Sacs + Scle + Sve
            End Get
        End Property

        Public Sub ReadXml(reader As XmlReader)
            ' If a read fails, the error is passed on to the caller.
            On Error GoTo 0
            ' The method does nothing unless the reader is on a Spese element, and the current
            ' values are then left unchanged.
            If reader.Name = "Spese" Then


                reader.ReadStartElement("Spese")
                ' The elements must come in exactly the order WriteXml writes them. Val parses
                ' with a period as the decimal separator, skips the leading space that Str adds,
                ' and returns 0 for text that is not a number.
                Sui_CLI = Val(reader.ReadElementString("Sui_CLI"))
                Sui_ACS = Val(reader.ReadElementString("Sui_ACS"))
                Sui_Cle = Val(reader.ReadElementString("Sui_CLE"))
                ' The three VE elements are optional. When one is absent, that property keeps its
                ' previous value instead of being set to zero.
                If reader.Name = "Sui_VE" Then
                    Sui_Ve = Val(reader.ReadElementString("Sui_VE"))
                End If

                Suc_CLI = Val(reader.ReadElementString("SUC_CLI"))
                Suc_ACS = Val(reader.ReadElementString("SUC_ACS"))
                Suc_Cle = Val(reader.ReadElementString("SUC_CLE"))
                If reader.Name = "SUC_VE" Then
                    Suc_Ve = Val(reader.ReadElementString("SUC_VE"))
                End If

                Sp_CLI = Val(reader.ReadElementString("Sp_CLI"))
                Sp_ACS = Val(reader.ReadElementString("Sp_ACS"))
                Sp_CLE = Val(reader.ReadElementString("Sp_CLE"))
                If reader.Name = "Sp_VE" Then
                    Sp_Ve = Val(reader.ReadElementString("Sp_VE"))
                End If

                ' Consumes the closing Spese tag so the reader is left after the element.
                reader.ReadEndElement()
            End If

        End Sub
        Public Sub WriteXml(writer As XmlWriter)
            ' A write that fails is skipped and the next ones are still attempted, so no error
            ' reaches the caller.
            On Error Resume Next
            writer.WriteStartElement("Spese")
            ' Str always uses a period and adds a leading space before non-negative numbers, so
            ' 12.5 is written as " 12.5".
            writer.WriteElementString("Sui_CLI", Str(Sui_CLI))
            writer.WriteElementString("Sui_ACS", Str(Sui_ACS))
            writer.WriteElementString("Sui_CLE", Str(Sui_Cle))
            writer.WriteElementString("Sui_VE", Str(Sui_Ve))
            writer.WriteElementString("SUC_CLI", Str(Suc_CLI))
            writer.WriteElementString("SUC_ACS", Str(Suc_ACS))
            writer.WriteElementString("SUC_CLE", Str(Suc_Cle))
            writer.WriteElementString("SUC_VE", Str(Suc_Ve))

            writer.WriteElementString("Sp_CLI", Str(Sp_CLI))
            writer.WriteElementString("Sp_ACS", Str(Sp_ACS))
            writer.WriteElementString("Sp_CLE", Str(Sp_CLE))
            writer.WriteElementString("Sp_VE", Str(Sp_Ve))
            writer.WriteEndElement()

        End Sub

        ''' <summary>
        ''' After this call every total, including Stot, reads 0.
        ''' </summary>
        Public Sub Azzera()
            Sui_CLI = 0
            Suc_CLI = 0
            Sp_CLI = 0
            Sui_ACS = 0
            Suc_ACS = 0
            Sp_ACS = 0
            Sui_Cle = 0
            Suc_Cle = 0
            Sp_CLE = 0
            Sui_Ve = 0
            Suc_Ve = 0
            Sp_Ve = 0
        End Sub

        ''' <summary>
        ''' The copy comes from Serializzatore.Clone, which is given this instance and the Spese
        ''' type.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Return Serializzatore.Clone(Me, GetType(Spese))
        End Function
    End Class
End Namespace
