'''<summary>
''' RISULATO RELATIVO ALLA RICERCA DEL TEMPO DI RITORNO
''' VERIFICA DELLA CONVENIENZA ECONOMICA 
'''</summary>
Imports System.Xml.Serialization

Namespace Certificazione
    ''' <summary>
    ''' Holds four parallel cost series, one slot per year of a validity period: fuel spending in
    ''' the SDF state, fuel spending with the intervention, lease instalments and tax recovery.
    ''' SettaPeriodo sizes all four arrays to Periodo+1 slots, so it must run before any value is
    ''' stored by index, and ReadXml, Clone and Clear all go through it. The per-year and total
    ''' properties take intervention fuel, subtract tax recovery and add lease, then subtract SDF
    ''' fuel from that to get the difference. WriteXml and ReadXml exchange one Periodo element
    ''' followed by one Periodo_N element per year.
    ''' </summary>
    Public Class Output_TempoRitornoSemplice

        Implements ICloneable
        Implements IXmlSerializable

        ''' <summary>
        ''' PERIODO DI VALIDITA'
        ''' </summary>
        Public Property Periodo() As Integer = 0
        ''' <summary>
        ''' SPESA COMBUSTIBILE NELLO STATO SDF PER IL PERIODO DI VALIDITA'
        ''' </summary>
        Public SpesaCombustibileSDF() As Double
        ''' <summary>
        ''' SPESA COMBUSTIBILE NELLA SITUAZIONE DI INTERVENTO PER IL PERIODO DI VALIDITA'
        ''' </summary>
        Public SpesaCombustibileINTERVENTO() As Double
        ''' <summary>
        ''' RATA LEASING PER IL PERIODO DI VALIDITA'
        ''' </summary>
        Public Rate() As Double
        ''' <summary>
        ''' RECUPERO FISCALE PER IL PERIODO DI VALIDITA'
        ''' </summary>
        Public RecuperoFiscale() As Double

        ''' <summary>
        ''' Default indexer, so instance(anno) gives that year's cost; for example, fuel 100,
        ''' recovery 10 and lease 50 give 140. An index past the intervention array returns Nothing,
        ''' which becomes 0 for a Double. Only the intervention array's length is checked, which
        ''' relies on SettaPeriodo keeping all four lengths equal.
        ''' </summary>
        Default ReadOnly Property CostiAnnuali(ByVal anno As Integer) As Double
            Get

                If SpesaCombustibileINTERVENTO.Count > anno Then
                    Return (SpesaCombustibileINTERVENTO(anno) - RecuperoFiscale(anno) + Rate(anno))
                Else
                    Return Nothing
                End If

            End Get
        End Property

        ''' <summary>
        ''' Subtracts the year's SDF fuel from its cost; a cost of 140 against SDF fuel of 200 gives
        ''' -60, so a negative value means the intervention spends less that year.
        ''' </summary>
        ReadOnly Property Differenza(ByVal anno As Integer) As Double
            Get

                If SpesaCombustibileINTERVENTO.Count > anno Then
                    Return (CostiAnnuali(anno) - SpesaCombustibileSDF(anno))
                Else
                    Return Nothing
                End If

            End Get
        End Property

        ''' <summary>
        ''' Adds up every year's SDF fuel; the other Totale properties do the same over their own
        ''' arrays.
        ''' </summary>
        ReadOnly Property TotaleCombustibileSDF() As Double
            Get
                Dim Totale As Double = 0
                For Each Dato As Double In Me.SpesaCombustibileSDF
                    Totale += Dato
                Next
                Return Totale
            End Get
        End Property

        ReadOnly Property TotaleCombustibileINTERVENTO() As Double
            Get
                Dim Totale As Double = 0
                For Each Dato As Double In Me.SpesaCombustibileINTERVENTO
                    Totale += Dato
                Next
                Return Totale
            End Get
        End Property

        ReadOnly Property TotaleRate() As Double
            Get
                Dim Totale As Double = 0
                For Each Dato As Double In Me.Rate
                    Totale += Dato
                Next
                Return Totale
            End Get
        End Property

        ReadOnly Property TotaleRecuperoFiscale() As Double
            Get
                Dim Totale As Double = 0
                For Each Dato As Double In Me.RecuperoFiscale
                    Totale += Dato
                Next
                Return Totale
            End Get
        End Property

        ''' <summary>
        ''' Applies the CostiAnnuali formula to the totals; for two years with fuel 100 and 120,
        ''' recovery 10 each and lease 50 each, the result is 220 - 20 + 100 = 300.
        ''' </summary>
        ReadOnly Property TotaleCosti() As Double
            Get
                Return TotaleCombustibileINTERVENTO - TotaleRecuperoFiscale + TotaleRate
            End Get
        End Property

        ReadOnly Property TotaleDifferenza() As Double
            Get
                Return TotaleCosti - TotaleCombustibileSDF
            End Get
        End Property
        ''' <summary>
        ''' Returning Nothing is allowed by IXmlSerializable and means no schema is offered.
        ''' </summary>
        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

        Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            ' Any failure is skipped and reading goes on with the next statement, so the arrays
            ' can end up partly filled.
            On Error Resume Next

            ' Val yields 0 for non-numeric text, which gives a single-year period.
            Periodo = CInt(Val(reader.ReadElementString("Periodo")))

            ' Resizing also zeroes every slot, so any value missing from the XML stays 0.
            SettaPeriodo(Periodo)

            ' Year elements are expected in order; if the current element name does not match,
            ' that year is skipped without advancing the reader.
            For Indice = 0 To Periodo

                If reader.Name = "Periodo_" & Indice Then
                    reader.ReadStartElement("Periodo_" & Indice)

                    ' Each child is optional because WriteXml leaves out zeros, and the children
                    ' are checked in the same order WriteXml writes them.
                    If reader.Name = "CombSDF" Then SpesaCombustibileSDF(Indice) = Val(reader.ReadElementString("CombSDF"))
                    If reader.Name = "CombINT" Then SpesaCombustibileINTERVENTO(Indice) = Val(reader.ReadElementString("CombINT"))
                    If reader.Name = "Rate" Then Rate(Indice) = Val(reader.ReadElementString("Rate"))
                    If reader.Name = "RecFiscale" Then RecuperoFiscale(Indice) = Val(reader.ReadElementString("RecFiscale"))

                    If reader.Name = "Periodo_" & Indice And reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
                End If
            Next

        End Sub

        Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next

            ' Str writes numbers with a period as decimal separator and a leading space for
            ' non-negative values, which Val reads back.
            writer.WriteElementString("Periodo", Str(Periodo))


            For Indice = 0 To Periodo
                writer.WriteStartElement("Periodo_" & Indice)

                ' Zero values are not written; ReadXml gets them back as 0 from the freshly
                ' resized arrays.
                If SpesaCombustibileSDF IsNot Nothing AndAlso SpesaCombustibileSDF(Indice) <> 0 Then writer.WriteElementString("CombSDF", Str(SpesaCombustibileSDF(Indice)))
                If SpesaCombustibileINTERVENTO IsNot Nothing AndAlso SpesaCombustibileINTERVENTO(Indice) <> 0 Then writer.WriteElementString("CombINT", Str(SpesaCombustibileINTERVENTO(Indice)))
                If Rate IsNot Nothing AndAlso Rate(Indice) <> 0 Then writer.WriteElementString("Rate", Str(Rate(Indice)))
                If RecuperoFiscale IsNot Nothing AndAlso RecuperoFiscale(Indice) <> 0 Then writer.WriteElementString("RecFiscale", Str(RecuperoFiscale(Indice)))

                writer.WriteEndElement()
            Next


        End Sub

        Public Function Clone() As Object Implements System.ICloneable.Clone
            On Error Resume Next

            ' SettaPeriodo gives the copy arrays of its own, so the element-wise copy leaves both
            ' instances independent.
            Dim Item As New Output_TempoRitornoSemplice

            Item.SettaPeriodo(Periodo)

            For Indice = 0 To Periodo
                Item.SpesaCombustibileSDF(Indice) = SpesaCombustibileSDF(Indice)
                Item.SpesaCombustibileINTERVENTO(Indice) = SpesaCombustibileINTERVENTO(Indice)
                Item.Rate(Indice) = Rate(Indice)
                Item.RecuperoFiscale(Indice) = RecuperoFiscale(Indice)
            Next

            Return Item

        End Function

        ''' <summary>
        ''' ReDim with upper bound periodo creates periodo+1 slots, for years 0 to periodo, and
        ''' discards earlier contents.
        ''' </summary>
        Public Sub SettaPeriodo(ByVal periodo As Integer)
            On Error Resume Next

            Me.Periodo = periodo
            ReDim SpesaCombustibileSDF(periodo), SpesaCombustibileINTERVENTO(periodo), Rate(periodo), RecuperoFiscale(periodo)


        End Sub


        ''' <summary>
        ''' Leaves one zeroed slot in each array rather than empty arrays, so year 0 can still be
        ''' indexed.
        ''' </summary>
        Public Sub Clear()
            Me.SettaPeriodo(0)
        End Sub
    End Class
End Namespace
