' Holds a building's plant data (heating, cooling, hot water, solar thermal, photovoltaic), a list
' of exposed construction layers and a cooling-season energy balance, and each class writes itself
' to and reads itself from a fixed XML element by hand through IXmlSerializable. Each WriteXml
' emits its child elements in a fixed order, and the matching ReadXml reads them back with
' ReadElementString in that same order, so the two methods must always be changed together.
' Numbers travel through Str and Val, which both use a period as decimal separator whatever the
' machine culture. clCASACLIMAStratigrafie calls clCASACLIMAStratigrafia's ReadXml and WriteXml
' once per list entry, and its Clone copies that list deeply.
Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Serialization

Namespace CASACLIMA

    ''' <summary>
    ''' Plant description for one building: brand and model strings per service, plus boiler power,
    ''' solar collector size and count, and photovoltaic field data, serialized as the "impianti"
    ''' element.
    ''' </summary>
    <Serializable()>
    Public Class clCASACLIMAImpianti
        Implements IXmlSerializable, ICloneable

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' variabili interne
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        Public Sub New()

            ' Every string starts as "" rather than Nothing because WriteXml calls Trim on each
            ' one, and Trim would throw on a Nothing value.
            marcamodellorisc = ""
            marcamodelloraff = ""
            marcamodelloacs = ""
            marcamodelloist = ""
            marcamodellofotov = ""

        End Sub

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' proprietà
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        <System.ComponentModel.Description("Marca e modello riscaldamento"),
        System.ComponentModel.DisplayName("marcamodellorisc"),
        System.ComponentModel.Category("Calcolo"),
       System.ComponentModel.Browsable(True)>
       Public Property marcamodellorisc As String

        ''' <summary>
        ''' These System.ComponentModel attributes are read by components such as a property grid:
        ''' Description is the help text, DisplayName the label, and Category groups every field
        ''' under "Calcolo".
        ''' </summary>
        <System.ComponentModel.Description("Potenza termica nominale [kW]"),
        System.ComponentModel.DisplayName("potenzanominale"),
        System.ComponentModel.Category("Calcolo"),
       System.ComponentModel.Browsable(True)>
       Public Property potenzanominale As Double

        <System.ComponentModel.Description("Potenza termica min [kW]"),
        System.ComponentModel.DisplayName("potenzamin"),
        System.ComponentModel.Category("Calcolo"),
       System.ComponentModel.Browsable(True)>
       Public Property potenzamin As Double

        <System.ComponentModel.Description("Marca e modello raffrescamento"),
       System.ComponentModel.DisplayName("marcamodelloraff"),
       System.ComponentModel.Category("Calcolo"),
      System.ComponentModel.Browsable(True)>
      Public Property marcamodelloraff As String

        <System.ComponentModel.Description("Marca e modello acqua calda sanitaria"),
       System.ComponentModel.DisplayName("marcamodelloacs"),
       System.ComponentModel.Category("Calcolo"),
      System.ComponentModel.Browsable(True)>
      Public Property marcamodelloacs As String

        <System.ComponentModel.Description("Marca e modello impianto solare termico"),
       System.ComponentModel.DisplayName("marcamodelloist"),
       System.ComponentModel.Category("Calcolo"),
      System.ComponentModel.Browsable(True)>
      Public Property marcamodelloist As String

        <System.ComponentModel.Description("Superficie netta del singolo collettore [m2]"),
       System.ComponentModel.DisplayName("superficicoll"),
       System.ComponentModel.Category("Calcolo"),
      System.ComponentModel.Browsable(True)>
      Public Property superficicoll As Double

        ''' <summary>
        ''' The count is kept as a Double; Str writes whole values without decimals, so 3 is stored
        ''' as "3" and Val reads it back as 3.
        ''' </summary>
        <System.ComponentModel.Description("Numero di collettori"),
       System.ComponentModel.DisplayName("numerocollettori"),
       System.ComponentModel.Category("Calcolo"),
      System.ComponentModel.Browsable(True)>
      Public Property numerocollettori As Double

        <System.ComponentModel.Description("Marca e modello impianto fotovoltaico"),
       System.ComponentModel.DisplayName("marcamodellofotov"),
       System.ComponentModel.Category("Calcolo"),
      System.ComponentModel.Browsable(True)>
      Public Property marcamodellofotov As String

        <System.ComponentModel.Description("Superficie totale netta fotovoltaico [m2]"),
        System.ComponentModel.DisplayName("aph"),
       System.ComponentModel.Category("Calcolo"),
      System.ComponentModel.Browsable(True)>
      Public Property aph As Double

        <System.ComponentModel.Description("Rendimento impianto fotovoltaico [%]"),
        System.ComponentModel.DisplayName("etaph"),
       System.ComponentModel.Category("Calcolo"),
      System.ComponentModel.Browsable(True)>
      Public Property etaph As Double

        <System.ComponentModel.Description("Potenza massima [kWpeak]"),
        System.ComponentModel.DisplayName("ppeak"),
       System.ComponentModel.Category("Calcolo"),
      System.ComponentModel.Browsable(True)>
      Public Property ppeak As Double

        <System.ComponentModel.Description("Azimuth (-90=est +90=ovest)"),
       System.ComponentModel.DisplayName("azimuth"),
      System.ComponentModel.Category("Calcolo"),
     System.ComponentModel.Browsable(True)>
     Public Property azimuth As Double

        <System.ComponentModel.Description("30"),
       System.ComponentModel.DisplayName("zenith"),
      System.ComponentModel.Category("Calcolo"),
     System.ComponentModel.Browsable(True)>
     Public Property zenith As Double

        ''' <summary>
        ''' MemberwiseClone gives a fully independent copy here because every member is either a
        ''' Double or an immutable String.
        ''' </summary>
        Function Clone() As Object Implements ICloneable.Clone
            Clone = CType(Me.MemberwiseClone(), clCASACLIMAImpianti)
        End Function

        ''' <summary>
        ''' The body is empty, so the function returns Nothing, which tells XmlSerializer that no
        ''' schema is supplied.
        ''' </summary>
        Public Function GetSchema() As Xml.Schema.XmlSchema Implements Xml.Serialization.IXmlSerializable.GetSchema

        End Function

        ''' <summary>
        ''' The reader must sit on the "impianti" start element; on any other node the method
        ''' consumes nothing and every property keeps its previous value.
        ''' </summary>
        Public Sub ReadXml(reader As System.Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml
            If reader.Name = "impianti" Then
                reader.ReadStartElement("impianti")

                ' ReadElementString needs each child in exactly the order WriteXml emits it; a
                ' missing or swapped element throws an XmlException rather than being skipped. The
                ' "descr" attributes written with each child play no part in reading.
                marcamodellorisc = reader.ReadElementString("marcamodellorisc")

                ' Val always parses with a period, stops at the first character it cannot use and
                ' gives 0 for an empty element; for example "12.5" yields 12.5 while "12,5" yields
                ' 12.
                potenzanominale = Val(reader.ReadElementString("potenzanominale"))

                potenzamin = Val(reader.ReadElementString("potenzamin"))

                marcamodelloraff = reader.ReadElementString("marcamodelloraff")

                marcamodelloacs = reader.ReadElementString("marcamodelloacs")

                marcamodelloist = reader.ReadElementString("marcamodelloist")

                superficicoll = Val(reader.ReadElementString("superficicoll"))

                numerocollettori = Val(reader.ReadElementString("numerocollettori"))

                marcamodellofotov = reader.ReadElementString("marcamodellofotov")

                aph = Val(reader.ReadElementString("aph"))

                etaph = Val(reader.ReadElementString("etaph"))

                ppeak = Val(reader.ReadElementString("ppeak"))

                azimuth = Val(reader.ReadElementString("azimuth"))

                ' zenith is written without Trim, so its text keeps the leading space that Str
                ' puts before non-negative numbers (" 30"); Val skips blanks, so it still reads
                ' back as 30.
                zenith = Val(reader.ReadElementString("zenith"))

                ' Consumes the "impianti" end tag, so the caller's reader is left on the node
                ' after this element.
                reader.ReadEndElement()
            End If
        End Sub

        ''' <summary>
        ''' Writes one "impianti" element whose children follow ReadXml's order; each child except
        ''' zenith carries a "descr" attribute with a readable label.
        ''' </summary>
        Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml
            writer.WriteStartElement("impianti")

            writer.WriteStartElement("marcamodellorisc")
            writer.WriteAttributeString("descr", "Marca e modello riscaldamento")
            ' Trim strips leading and trailing blanks, so a model string padded with spaces comes
            ' back without them after a save and reload.
            writer.WriteString(marcamodellorisc.Trim)
            writer.WriteEndElement()

            writer.WriteStartElement("potenzanominale")
            writer.WriteAttributeString("descr", "Potenza termica nominale [kW]")
            ' Str always uses a period and puts a space before non-negative values, which Trim
            ' then removes: 24.5 becomes " 24.5" and then "24.5", while -3 is written as "-3".
            writer.WriteString(Str(potenzanominale).Trim)
            writer.WriteEndElement()

            writer.WriteStartElement("potenzamin")
            writer.WriteAttributeString("descr", "Potenza termica min [kW]")
            writer.WriteString(Str(potenzamin).Trim)
            writer.WriteEndElement()

            writer.WriteStartElement("marcamodelloraff")
            writer.WriteAttributeString("descr", "Marca e modello raffrescamento")
            writer.WriteString(marcamodelloraff.Trim)
            writer.WriteEndElement()

            writer.WriteStartElement("marcamodelloacs")
            writer.WriteAttributeString("descr", "Marca e modello acqua calda sanitaria")
            writer.WriteString(marcamodelloacs.Trim)
            writer.WriteEndElement()

            writer.WriteStartElement("marcamodelloist")
            writer.WriteAttributeString("descr", "Marca e modello impianto solare termico")
            writer.WriteString(marcamodelloist.Trim)
            writer.WriteEndElement()

            writer.WriteStartElement("superficicoll")
            writer.WriteAttributeString("descr", "Superficie netta del singolo collettore [m2]")
            writer.WriteString(Str(superficicoll).Trim)
            writer.WriteEndElement()

            writer.WriteStartElement("numerocollettori")
            writer.WriteAttributeString("descr", "Numero di collettori")
            writer.WriteString(Str(numerocollettori).Trim)
            writer.WriteEndElement()

            writer.WriteStartElement("marcamodellofotov")
            writer.WriteAttributeString("descr", "Marca e modello impianto fotovoltaico")
            writer.WriteString(marcamodellofotov.Trim)
            writer.WriteEndElement()

            writer.WriteStartElement("aph")
            writer.WriteAttributeString("descr", "Superficie totale netta fotovoltaico [m2]")
            writer.WriteString(Str(aph).Trim)
            writer.WriteEndElement()

            writer.WriteStartElement("etaph")
            writer.WriteAttributeString("descr", "Rendimento impianto fotovoltaico")
            writer.WriteString(Str(etaph).Trim)
            writer.WriteEndElement()

            writer.WriteStartElement("ppeak")
            writer.WriteAttributeString("descr", "Potenza massima [kWpeak]")
            writer.WriteString(Str(ppeak).Trim)
            writer.WriteEndElement()

            writer.WriteStartElement("azimuth")
            writer.WriteAttributeString("descr", "Azimuth (-90=est +90=ovest)")
            writer.WriteString(Str(azimuth).Trim)
            writer.WriteEndElement()

            ' Unlike the other children, zenith gets no "descr" attribute and its text is not
            ' trimmed, so a value of 30 appears as <zenith> 30</zenith>.
            writer.WriteElementString("zenith", Str(zenith))

            ' Closes "impianti"; it balances the WriteStartElement at the top of the method.
            writer.WriteEndElement()
        End Sub
    End Class

    ''' <summary>
    ''' Holds the array of construction layers and serializes it as a "stratigrafie" element
    ''' wrapping one "stratigrafia" element per entry.
    ''' </summary>
    <Serializable()>
    Public Class clCASACLIMAStratigrafie
        Implements IXmlSerializable, ICloneable

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' variabili interne
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        Public Sub New()

        End Sub

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' proprietà
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        <System.ComponentModel.Description("n elementi di tipo stratigrafia. NB SOLO pareti esterne e coperture (cioè solo strutture esposte alla radiazione)"),
        System.ComponentModel.DisplayName("stratigrafia"),
        System.ComponentModel.Category("Calcolo"),
       System.ComponentModel.Browsable(True)>
       Public Property stratigrafia As clCASACLIMAStratigrafia()

        ''' <summary>
        ''' MemberwiseClone alone would leave the copy sharing the same array and the same entries,
        ''' so edits made through one object would show in the other; the steps below replace both.
        ''' </summary>
        Function Clone() As Object Implements ICloneable.Clone
            Dim copia As clCASACLIMAStratigrafie = CType(Me.MemberwiseClone(), clCASACLIMAStratigrafie)
            If stratigrafia IsNot Nothing Then
                ' VB array bounds are upper indices, so Length - 1 gives an array of equal size;
                ' for example, 3 entries give bounds 0 to 2.
                copia.stratigrafia = New clCASACLIMAStratigrafia(stratigrafia.Length - 1) {}
                For i As Integer = 0 To stratigrafia.Length - 1
                    ' Entries that are Nothing stay Nothing in the copy; every other entry is
                    ' cloned on its own.
                    If stratigrafia(i) IsNot Nothing Then copia.stratigrafia(i) = CType(stratigrafia(i).Clone(), clCASACLIMAStratigrafia)
                Next
            End If
            Clone = copia
        End Function

        Public Function GetSchema() As Xml.Schema.XmlSchema Implements Xml.Serialization.IXmlSerializable.GetSchema

        End Function

        ''' <summary>
        ''' Reads a "stratigrafie" element; if the reader is on any other node, nothing is consumed
        ''' and the array is left untouched.
        ''' </summary>
        Public Sub ReadXml(reader As System.Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml
            If reader.Name = "stratigrafie" Then
                ' Entries read below are appended to whatever the array already holds, so an unset
                ' array is first replaced with an empty one for Count and ReDim to work on.
                If stratigrafia Is Nothing Then stratigrafia = New clCASACLIMAStratigrafia() {}
                ' A self-closing <stratigrafie/> has no end tag, so the ReadStartElement and
                ' ReadEndElement pair would fail; Read simply steps past it and leaves the array
                ' as it is.
                If reader.IsEmptyElement Then
                    reader.Read()
                    Exit Sub
                End If
                reader.ReadStartElement("stratigrafie")

                ' Each child ReadXml consumes its whole element, end tag included, which moves the
                ' reader on to the next sibling. The loop stops at the first node with another
                ' name, and that node must be the closing tag.
                Do While (reader.Name = "stratigrafia")
                    ' Grows the array by one slot and keeps the existing entries: with 2 entries
                    ' Count is 2, so ReDim Preserve sets the upper bound to 2, which gives 3 slots
                    ' with the new one at index 2.
                    ReDim Preserve stratigrafia(stratigrafia.Count)
                    stratigrafia(stratigrafia.Count - 1) = New clCASACLIMAStratigrafia
                    stratigrafia(stratigrafia.Count - 1).ReadXml(reader)
                Loop

                ' Throws an XmlException if the loop stopped on anything other than the
                ' "stratigrafie" end tag.
                reader.ReadEndElement()
            End If
        End Sub

        ''' <summary>
        ''' An unset or empty array writes an empty "stratigrafie" element.
        ''' </summary>
        Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml
            writer.WriteStartElement("stratigrafie")

            ' If substitutes an empty array for an unset property, so the loop body never runs on
            ' Nothing; each entry writes its own "stratigrafia" element.
            For Each strat In If(stratigrafia, New clCASACLIMAStratigrafia() {})
                strat.WriteXml(writer)
            Next

            writer.WriteEndElement()
        End Sub
    End Class

    ''' <summary>
    ''' One construction layer, serialized as "stratigrafia": its name, thermal transmittance U,
    ''' time shift, attenuation factor and internal admittance Y11.
    ''' </summary>
    <Serializable()>
    Public Class clCASACLIMAStratigrafia
        Implements IXmlSerializable, ICloneable

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' variabili interne
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        Public Sub New()

            ' denominazione starts as "" because WriteXml calls Trim on it, which would throw on
            ' Nothing; the numeric fields default to 0.
            denominazione = ""

        End Sub

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' proprietà
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''


        <System.ComponentModel.Description("Nome elemento costruttivo"),
        System.ComponentModel.DisplayName("denominazione"),
        System.ComponentModel.Category("Calcolo"),
       System.ComponentModel.Browsable(True)>
      Public Property denominazione As String

        <System.ComponentModel.Description("Trasmittanza termica U [W/m²K]"),
        System.ComponentModel.DisplayName("U"),
        System.ComponentModel.Category("Calcolo"),
       System.ComponentModel.Browsable(True)>
       Public Property U As Double

        <System.ComponentModel.Description("Sfasamento [h]"),
        System.ComponentModel.DisplayName("sfasamento"),
        System.ComponentModel.Category("Calcolo"),
       System.ComponentModel.Browsable(True)>
       Public Property sfasamento As Double

        <System.ComponentModel.Description("Fa fattore di attenuazione [-]"),
        System.ComponentModel.DisplayName("fa"),
       System.ComponentModel.Category("Calcolo"),
      System.ComponentModel.Browsable(True)>
      Public Property fa As Double

        <System.ComponentModel.Description("Ammettenza interna Y11 [W/m²K]"),
        System.ComponentModel.DisplayName("y11"),
       System.ComponentModel.Category("Calcolo"),
      System.ComponentModel.Browsable(True)>
      Public Property y11 As Double

        Function Clone() As Object Implements ICloneable.Clone
            ' A shallow copy is complete here, since the members are four Doubles and one
            ' immutable String.
            Clone = CType(Me.MemberwiseClone(), clCASACLIMAStratigrafia)
        End Function

        Public Function GetSchema() As Xml.Schema.XmlSchema Implements Xml.Serialization.IXmlSerializable.GetSchema

        End Function

        ''' <summary>
        ''' The reader must be on "stratigrafia" and the five children must appear in the written
        ''' order. After ReadEndElement the reader sits on the next node, and the list loop in
        ''' clCASACLIMAStratigrafie tests that node's name.
        ''' </summary>
        Public Sub ReadXml(reader As System.Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml
            If reader.Name = "stratigrafia" Then
                reader.ReadStartElement("stratigrafia")

                denominazione = reader.ReadElementString("denominazione")

                ' Val reads "0.35" as 0.35 whatever the culture, and an empty <U/> element gives
                ' 0.
                U = Val(reader.ReadElementString("U"))

                sfasamento = Val(reader.ReadElementString("sfasamento"))

                fa = Val(reader.ReadElementString("fa"))

                y11 = Val(reader.ReadElementString("y11"))

                reader.ReadEndElement()
            End If
        End Sub

        ''' <summary>
        ''' Writes the children in the order ReadXml expects; each number goes through Str and then
        ''' Trim, so 1.5 is stored as "1.5".
        ''' </summary>
        Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml
            writer.WriteStartElement("stratigrafia")

            writer.WriteStartElement("denominazione")
            writer.WriteAttributeString("descr", "Nome elemento costruttivo")
            writer.WriteString(denominazione.Trim)
            writer.WriteEndElement()

            writer.WriteStartElement("U")
            writer.WriteAttributeString("descr", "Trasmittanza termica U [W/m²K]")
            writer.WriteString(Str(U).Trim)
            writer.WriteEndElement()

            writer.WriteStartElement("sfasamento")
            writer.WriteAttributeString("descr", "Sfasamento [h]")
            writer.WriteString(Str(sfasamento).Trim)
            writer.WriteEndElement()

            writer.WriteStartElement("fa")
            writer.WriteAttributeString("descr", "Fa fattore di attenuazione [-]")
            writer.WriteString(Str(fa).Trim)
            writer.WriteEndElement()

            writer.WriteStartElement("y11")
            writer.WriteAttributeString("descr", "Ammettenza interna Y11 [W/m²K]")
            writer.WriteString(Str(y11).Trim)
            writer.WriteEndElement()

            writer.WriteEndElement()
        End Sub
    End Class

    ''' <summary>
    ''' Cooling-season energy balance, serialized as "fabbisognoraffrescamento": transmission and
    ''' ventilation losses, internal and solar gains, and the ideal cooling need, all in kWh per
    ''' year.
    ''' </summary>
    <Serializable()>
    Public Class clCASACLIMAFabbisognoRaffrescamento
        Implements IXmlSerializable, ICloneable

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' variabili interne
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        Public Sub New()

        End Sub

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' proprietà
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        <System.ComponentModel.Description("Perdita di calore per trasmissione durante il periodo di raffrescamento Qc,tr [kWh/a]"),
        System.ComponentModel.DisplayName("qctr"),
       System.ComponentModel.Category("Calcolo"),
      System.ComponentModel.Browsable(True)>
      Public Property qctr As Double

        <System.ComponentModel.Description("Perdita di calore per ventilazione durante il periodo di raffrescamento QC,ve [kWh/a]"),
        System.ComponentModel.DisplayName("qcve"),
       System.ComponentModel.Category("Calcolo"),
      System.ComponentModel.Browsable(True)>
      Public Property qcve As Double

        <System.ComponentModel.Description("Guadagni per carichi interni durante il periodo di raffrescamento QC,int [kWh/a]"),
        System.ComponentModel.DisplayName("qint"),
       System.ComponentModel.Category("Calcolo"),
      System.ComponentModel.Browsable(True)>
      Public Property qint As Double

        <System.ComponentModel.Description("Guadagni solari durante il periodo di raffrescamento Qsol,w [kWh/a]"),
        System.ComponentModel.DisplayName("qsolw"),
       System.ComponentModel.Category("Calcolo"),
      System.ComponentModel.Browsable(True)>
      Public Property qsolw As Double

        <System.ComponentModel.Description("Fabbisogno ideale di energia termica per raffrescamento QC,nd [kWh/a]"),
        System.ComponentModel.DisplayName("qcnd"),
       System.ComponentModel.Category("Calcolo"),
      System.ComponentModel.Browsable(True)>
      Public Property qcnd As Double

        ''' <summary>
        ''' MemberwiseClone gives a fully independent copy, since all five members are Doubles.
        ''' </summary>
        Function Clone() As Object Implements ICloneable.Clone
            Clone = CType(Me.MemberwiseClone(), clCASACLIMAFabbisognoRaffrescamento)
        End Function

        Public Function GetSchema() As Xml.Schema.XmlSchema Implements Xml.Serialization.IXmlSerializable.GetSchema

        End Function

        ''' <summary>
        ''' The reader must be on "fabbisognoraffrescamento"; otherwise nothing is read and the
        ''' values stay as they were.
        ''' </summary>
        Public Sub ReadXml(reader As System.Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml
            If reader.Name = "fabbisognoraffrescamento" Then
                reader.ReadStartElement("fabbisognoraffrescamento")

                ' The children are read strictly in the written order qctr, qcve, qint, qsolw,
                ' qcnd, and a missing or reordered element throws.
                qctr = Val(reader.ReadElementString("qctr"))

                qcve = Val(reader.ReadElementString("qcve"))

                qint = Val(reader.ReadElementString("qint"))

                qsolw = Val(reader.ReadElementString("qsolw"))

                qcnd = Val(reader.ReadElementString("qcnd"))

                ' Leaves the reader on the node that follows this element.
                reader.ReadEndElement()
            End If
        End Sub

        ''' <summary>
        ''' Writes the five values in the order ReadXml reads them; the "descr" attributes are
        ''' labels only and are ignored when reading.
        ''' </summary>
        Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml
            writer.WriteStartElement("fabbisognoraffrescamento")

            writer.WriteStartElement("qctr")
            writer.WriteAttributeString("descr", "Perdita di calore per trasmissione durante il periodo di raffrescamento Qc,tr [kWh/a]")
            writer.WriteString(Str(qctr).Trim)
            writer.WriteEndElement()

            writer.WriteStartElement("qcve")
            writer.WriteAttributeString("descr", "Perdita di calore per ventilazione durante il periodo di raffrescamento QC,ve [kWh/a]")
            writer.WriteString(Str(qcve).Trim)
            writer.WriteEndElement()

            writer.WriteStartElement("qint")
            writer.WriteAttributeString("descr", "Guadagni per carichi interni durante il periodo di raffrescamento QC,int [kWh/a]")
            writer.WriteString(Str(qint).Trim)
            writer.WriteEndElement()

            writer.WriteStartElement("qsolw")
            writer.WriteAttributeString("descr", "Guadagni solari durante il periodo di raffrescamento Qsol,w [kWh/a]")
            writer.WriteString(Str(qsolw).Trim)
            writer.WriteEndElement()

            writer.WriteStartElement("qcnd")
            writer.WriteAttributeString("descr", "Fabbisogno ideale di energia termica per raffrescamento QC,nd [kWh/a]")
            writer.WriteString(Str(qcnd).Trim)
            writer.WriteEndElement()

            writer.WriteEndElement()
        End Sub
    End Class
End Namespace
