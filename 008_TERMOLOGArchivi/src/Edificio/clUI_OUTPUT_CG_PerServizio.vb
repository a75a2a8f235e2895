Imports System.Xml.Serialization
Imports System
Imports System.ComponentModel
Imports System.CodeDom
Imports System.Xml
Imports System.Drawing

Namespace Edificio
    ''' <summary>
    ''' XMLROOT: UCG_Out
    ''' </summary>
    <Serializable(), XmlRoot("UCG_Out")> Public Class clUI_OUTPUT_CG_PerServizio

        ''' <summary>
        ''' (kWh) energia elettrica fornita dagli impianti di CG prima della esclusione provvisoria dell'energia di autoconsumo necessaria ai servizi di edificio diversi dalla climatizzazione invernale
        ''' </summary>
        <XmlElement("o1")>
        Public Qel_AlLordo_CG_EsclusaGenerazione(11) As Double
        ''' <summary>
        ''' (kWh) energia elettrica lorda per unità immobiliare
        ''' </summary>
        <XmlElement("o2")>
        Public Qel_AlLordo_CG(11) As Double
        ''' <summary>
        ''' (kWh) energia elettrica effettivamente erogata dagli impianti di CG
        ''' </summary>
        <XmlElement("o3")>
        Public Qel_CG_out(11) As Double
        ''' <summary>
        ''' (kWh) fabbisogno elettrico unità immobiliare non coperto da generazione elettrica
        ''' </summary>
        <XmlElement("o4")>
        Public Qel_ScopertoDaCG(11) As Double
        ''' <summary>
        ''' (kWh) fabbisogno elettrico unità immobiliare coperto da generazione elettrica
        ''' </summary>
        <XmlElement("o5")>
        Public Qel_CopertoDaCG(11) As Double
        ''' <summary>
        ''' energia elettrica effettivamente utilizzata per unità immobiliare in termini di energia da fonti rinnvabili in situ nren
        ''' </summary>
        <XmlElement("o6")>
        Public Qel_CopertoDaCG_OSEl_Primario_nren(11) As Double
        ''' <summary>
        ''' energia elettrica effettivamente utilizzata per unità immobiliare in termini di energia da fonti rinnvabili in situ ren 
        ''' per utenze elettriche connessa al sistema di visura di CG  e per eccessi dei sistemi di CG
        ''' </summary>
        <XmlElement("o7")>
        Public Qel_CopertoDaCG_OSEl_Primario_ren(11) As Double
        ''' <summary>
        ''' energia elettrica effettivamente utilizzata per Servizio in termini di energia da fonti rinnvabili in situ nren
        ''' da solare
        ''' </summary>
        <XmlElement("o8")>
        Public Qel_CopertoDaCG_OSSol_Primario_nren(11) As Double
        ''' <summary>
        ''' energia elettrica effettivamente utilizzata per Servizio in termini di energia da fonti rinnvabili in situ ren
        ''' da solare
        ''' </summary>
        <XmlElement("o9")>
        Public Qel_CopertoDaCG_OSSol_Primario_ren(11) As Double
        ''' <summary>
        ''' (kWh) energia elettrica non utilizzata nella Prestazione Energetica Globale dell’Edificio o eccedente ai bisogni
        ''' </summary>
        <XmlElement("o10")>
        Public Qel_EccedenzaDaCG(11) As Double
        ''' <summary>
        ''' energia elettrica effettivamente utilizzata per eccedenze in termini di energia da fonti rinovabili in situ nren
        ''' </summary>
        <XmlElement("o11")>
        Public Qel_EccedenzaDaCG_Primario_nren(11) As Double
        ''' <summary>
        ''' energia elettrica effettivamente utilizzata per eccedenze in termini di energia da fonti rinovabili in situ ren
        ''' </summary>
        <XmlElement("o12")>
        Public Qel_EccedenzaDaCG_Primario_ren(11) As Double
        ''' <summary>
        ''' (kWh) energia elettrica di generazione presa dalla rete (alla destinazione d'uso)
        ''' </summary>
        <XmlElement("o13")>
        Public Qel_AlNetto_CG(11) As Double

        ''' <summary>
        ''' Every array field holds 12 monthly values indexed 0 to 11. Azzero, the seasonal sums and
        ''' the XML read and write loops all assume exactly that length.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Sub Azzero()
            ' Each Clear covers 12 entries and raises if an array is shorter. On Error Resume Next
            ' then moves on to the next array, so the remaining arrays are still zeroed.
            On Error Resume Next
            System.Array.Clear(Qel_AlLordo_CG_EsclusaGenerazione, 0, 12)
            System.Array.Clear(Qel_AlLordo_CG, 0, 12)
            System.Array.Clear(Qel_CG_out, 0, 12)
            System.Array.Clear(Qel_CopertoDaCG, 0, 12)
            System.Array.Clear(Qel_ScopertoDaCG, 0, 12)
            System.Array.Clear(Qel_CopertoDaCG_OSEl_Primario_nren, 0, 12)
            System.Array.Clear(Qel_CopertoDaCG_OSEl_Primario_ren, 0, 12)
            System.Array.Clear(Qel_CopertoDaCG_OSSol_Primario_nren, 0, 12)
            System.Array.Clear(Qel_CopertoDaCG_OSSol_Primario_ren, 0, 12)
            System.Array.Clear(Qel_EccedenzaDaCG, 0, 12)
            System.Array.Clear(Qel_EccedenzaDaCG_Primario_nren, 0, 12)
            System.Array.Clear(Qel_EccedenzaDaCG_Primario_ren, 0, 12)
            System.Array.Clear(Qel_AlNetto_CG, 0, 12)
        End Sub

#Region "Proprietà stagionali"
        ''' <summary>
        ''' (kWh) energia elettrica linda stagionale: somma delle energie mensilizzate per ogni mese della stagione
        ''' </summary>
        Public ReadOnly Property Qel_AlLordo_CG_Stagionale As Double
            Get
                ' Sums all twelve entries whatever the season. Example: 100 kWh in each of three
                ' months and zero elsewhere gives 300.
                Dim res As Double = 0
                For m As Integer = 0 To 11
                    res += Qel_AlLordo_CG(m)
                Next
                Return res
            End Get
        End Property
        ''' <summary>
        ''' (kWh) energia elettrica utilizzata in eccedenza stagionale: somma delle energie mensilizzate per ogni mese della stagione
        ''' </summary>
        Public ReadOnly Property Qel_EccedenzaDaCG_Stagionale As Double
            Get
                ' Same twelve-entry sum as Qel_AlLordo_CG_Stagionale.
                Dim res As Double = 0
                For m As Integer = 0 To 11
                    res += Qel_EccedenzaDaCG(m)
                Next
                Return res
            End Get
        End Property

        ''' <summary>
        ''' (kWh) energia elettrica di generazione in uscita alla destinazione d'uso stagionale: somma delle energie mensilizzate per ogni mese della stagione
        ''' </summary>
        Public ReadOnly Property Qel_CG_out_Stagionale As Double
            Get
                ' Same twelve-entry sum as Qel_AlLordo_CG_Stagionale.
                Dim res As Double = 0.0
                For m As Integer = 0 To 11
                    res += Qel_CG_out(m)
                Next
                Return res
            End Get
        End Property


#End Region

        Public Sub ReadXml(reader As XmlReader)
            On Error GoTo 0
            ' Nothing is consumed unless the reader already sits on this element, so a call on any
            ' other node leaves the reader where it was.
            If (reader.Name = "clUI_OUTPUT_CG_PerServizio") Then

                reader.ReadStartElement("clUI_OUTPUT_CG_PerServizio")


                ' Each element name is the field name followed by the month index with no
                ' separator, e.g. "Qel_CG_out5" for index 5. The checks run in the same order
                ' WriteXml writes them, so one pass per month consumes that month's elements. An
                ' element met out of this order is not matched and the reader stays on it, so
                ' later elements are not read either.
                For m = 0 To 11
                    If reader.Name = "Qel_AlLordo_CG_EsclusaGenerazione" & m Then
                        ' Fields absent from the XML keep their current value, and WriteXml never
                        ' writes zeros, so call Azzero first for those months to read back as 0.
                        ' Val skips the leading space that Str writes and always reads '.' as the
                        ' decimal separator, e.g. " 12.5" gives 12.5.
                        Qel_AlLordo_CG_EsclusaGenerazione(m) = Val(reader.ReadElementString(reader.Name))
                    End If
                    If reader.Name = "Qel_AlLordo_CG" & m Then
                        Qel_AlLordo_CG(m) = Val(reader.ReadElementString(reader.Name))
                    End If
                    If reader.Name = "Qel_CG_out" & m Then
                        Qel_CG_out(m) = Val(reader.ReadElementString(reader.Name))
                    End If
                    If reader.Name = "Qel_ScopertoDaCG" & m Then
                        Qel_ScopertoDaCG(m) = Val(reader.ReadElementString(reader.Name))
                    End If
                    If reader.Name = "Qel_CopertoDaCG" & m Then
                        Qel_CopertoDaCG(m) = Val(reader.ReadElementString(reader.Name))
                    End If

                    If reader.Name = "Qel_CopertoDaCG_OSEl_Primario_nren" & m Then
                        Qel_CopertoDaCG_OSEl_Primario_nren(m) = Val(reader.ReadElementString(reader.Name))
                    End If
                    If reader.Name = "Qel_CopertoDaCG_OSEl_Primario_ren" & m Then
                        Qel_CopertoDaCG_OSEl_Primario_ren(m) = Val(reader.ReadElementString(reader.Name))
                    End If

                    If reader.Name = "Qel_CopertoDaCG_OSSol_Primario_nren" & m Then
                        Qel_CopertoDaCG_OSSol_Primario_nren(m) = Val(reader.ReadElementString(reader.Name))
                    End If
                    If reader.Name = "Qel_CopertoDaCG_OSSol_Primario_ren" & m Then
                        Qel_CopertoDaCG_OSSol_Primario_ren(m) = Val(reader.ReadElementString(reader.Name))
                    End If

                    If reader.Name = "Qel_EccedenzaDaCG" & m Then
                        Qel_EccedenzaDaCG(m) = Val(reader.ReadElementString(reader.Name))
                    End If
                    If reader.Name = "Qel_EccedenzaDaCG_Primario_nren" & m Then
                        Qel_EccedenzaDaCG_Primario_nren(m) = Val(reader.ReadElementString(reader.Name))
                    End If
                    If reader.Name = "Qel_EccedenzaDaCG_Primario_ren" & m Then
                        Qel_EccedenzaDaCG_Primario_ren(m) = Val(reader.ReadElementString(reader.Name))
                    End If
                    If reader.Name = "Qel_AlNetto_CG" & m Then
                        Qel_AlNetto_CG(m) = Val(reader.ReadElementString(reader.Name))
                    End If
                Next

                ' The end tag is consumed only when the reader has reached it.
                If reader.Name = "clUI_OUTPUT_CG_PerServizio" Then
                    If reader.NodeType = XmlNodeType.EndElement Then
                        reader.ReadEndElement()
                    End If
                End If
            End If

        End Sub

        Public Sub WriteXml(writer As XmlWriter)
            On Error Resume Next

            ' These element names belong to this manual format and are separate from the UCG_Out
            ' root and the o1..o13 names applied by XmlSerializer.
            writer.WriteStartElement("clUI_OUTPUT_CG_PerServizio")
            ' Str formats with '.' regardless of culture and puts a leading space before
            ' non-negative numbers, e.g. 12.5 becomes " 12.5"; ReadXml parses that back with Val.
            For m = 0 To 11
                'scrivo le grandezze solo se diverse da zero
                If Qel_AlLordo_CG_EsclusaGenerazione(m) <> 0 Then writer.WriteElementString("Qel_AlLordo_CG_EsclusaGenerazione" & m.ToString, Str(Qel_AlLordo_CG_EsclusaGenerazione(m)))
                ' The write order within a month must match the check order in ReadXml, or
                ' elements after the first mismatch are not read back.
                If Qel_AlLordo_CG(m) <> 0 Then writer.WriteElementString("Qel_AlLordo_CG" & m.ToString, Str(Qel_AlLordo_CG(m)))
                If Qel_CG_out(m) <> 0 Then writer.WriteElementString("Qel_CG_out" & m.ToString, Str(Qel_CG_out(m)))
                If Qel_ScopertoDaCG(m) <> 0 Then writer.WriteElementString("Qel_ScopertoDaCG" & m.ToString, Str(Qel_ScopertoDaCG(m)))
                If Qel_CopertoDaCG(m) <> 0 Then writer.WriteElementString("Qel_CopertoDaCG" & m.ToString, Str(Qel_CopertoDaCG(m)))

                If Qel_CopertoDaCG_OSEl_Primario_nren(m) <> 0 Then writer.WriteElementString("Qel_CopertoDaCG_OSEl_Primario_nren" & m.ToString, Str(Qel_CopertoDaCG_OSEl_Primario_nren(m)))
                If Qel_CopertoDaCG_OSEl_Primario_ren(m) <> 0 Then writer.WriteElementString("Qel_CopertoDaCG_OSEl_Primario_ren" & m.ToString, Str(Qel_CopertoDaCG_OSEl_Primario_ren(m)))

                If Qel_CopertoDaCG_OSSol_Primario_nren(m) <> 0 Then writer.WriteElementString("Qel_CopertoDaCG_OSSol_Primario_nren" & m.ToString, Str(Qel_CopertoDaCG_OSSol_Primario_nren(m)))
                If Qel_CopertoDaCG_OSSol_Primario_ren(m) <> 0 Then writer.WriteElementString("Qel_CopertoDaCG_OSSol_Primario_ren" & m.ToString, Str(Qel_CopertoDaCG_OSSol_Primario_ren(m)))

                If Qel_EccedenzaDaCG(m) <> 0 Then writer.WriteElementString("Qel_EccedenzaDaCG" & m.ToString, Str(Qel_EccedenzaDaCG(m)))
                If Qel_EccedenzaDaCG_Primario_nren(m) <> 0 Then writer.WriteElementString("Qel_EccedenzaDaCG_Primario_nren" & m.ToString, Str(Qel_EccedenzaDaCG_Primario_nren(m)))
                If Qel_EccedenzaDaCG_Primario_ren(m) <> 0 Then writer.WriteElementString("Qel_EccedenzaDaCG_Primario_ren" & m.ToString, Str(Qel_EccedenzaDaCG_Primario_ren(m)))
                If Qel_AlNetto_CG(m) <> 0 Then writer.WriteElementString("Qel_AlNetto_CG" & m.ToString, Str(Qel_AlNetto_CG(m)))
            Next

            writer.WriteEndElement()
        End Sub
    End Class

End Namespace
