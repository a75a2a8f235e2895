' Holds the data of one photovoltaic storage unit and stores it as a single "acc" XML element
' whose attributes have short names. The unit's data covers brand, model, capacity, power, cycles,
' efficiency, temperature range, weight, dimensions, count, cost and a favourite flag. WriteXml
' omits every empty string, zero number and false flag. ReadXml resets each property to exactly
' those defaults before reading, so an omitted attribute reads back as its default. The GUID is
' not written, so ReadXml assigns a fresh one, while Clone keeps the existing one.
Namespace Solare
    Public Class clAccumuloFotovoltaico
        Implements System.Xml.Serialization.IXmlSerializable
        Implements ICloneable

        ''' <summary>
        ''' Strings start empty, numeric properties keep their zero defaults, and every new instance
        ''' gets its own random GUID.
        ''' </summary>
        Sub New()
            Me.Marca = ""
            Me.Modello = ""
            Me.Descrizione = ""
            Me.GUID = System.Guid.NewGuid.ToString
        End Sub

        Public Property Marca As String
        Public Property Modello As String
        Public Property Descrizione As String
        Public Property idDB As Integer
        Public Property Capacita As Double
        Public Property Potenza As Double
        Public Property Cicli As Integer
        Public Property Efficienza As Double
        Public Property Tmax As Double
        Public Property Tmin As Double
        Public Property Peso As Double
        Public Property H As Double
        Public Property L As Double
        Public Property P As Double
        Public Property Numero As Integer
        Public Property Costo As Double
        Public Property Preferito As Boolean
        Public Property GUID As String

        ''' <summary>
        ''' Resetting every property first makes the result independent of any earlier state of this
        ''' instance and supplies the defaults for attributes that WriteXml left out.
        ''' </summary>
        Public Sub ReadXml(reader As Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml
            Me.Marca = ""
            Me.Modello = ""
            Me.Descrizione = ""
            Me.Preferito = False
            Me.Costo = 0
            Me.idDB = 0
            Me.Capacita = 0
            Me.Potenza = 0
            Me.Cicli = 0
            Me.Efficienza = 0
            Me.Tmax = 0
            Me.Tmin = 0
            Me.H = 0
            Me.L = 0
            Me.P = 0
            Me.Numero = 0
            Me.Peso = 0
            ' The GUID is never read from XML, so every load gives the instance a new identifier.
            Me.GUID = System.Guid.NewGuid.ToString

            ' On any element other than acc the method returns without moving the reader, leaving
            ' the defaults set above.
            If Not reader.Name = "acc" Then
                Exit Sub
            End If

            If reader.NodeType = Xml.XmlNodeType.Element Then

                If reader.MoveToAttribute("m") Then
                    Me.Marca = reader.GetAttribute("m")
                End If

                If reader.MoveToAttribute("mm") Then
                    Me.Modello = reader.GetAttribute("mm")
                End If

                If reader.MoveToAttribute("d") Then
                    Me.Descrizione = reader.GetAttribute("d")
                End If

                If reader.MoveToAttribute("i") Then
                    ' The attribute text is converted to Integer by implicit conversion rather
                    ' than by Val as the numeric attributes below are.
                    Me.idDB = reader.GetAttribute("i")
                End If

                If reader.MoveToAttribute("c") Then
                    ' Val reads the number with a period as decimal separator, matching Str in
                    ' WriteXml; for example c="5.5" gives 5.5 whatever the system culture, and
                    ' text Val cannot parse gives 0.
                    Me.Capacita = Val(reader.GetAttribute("c"))
                End If
                If reader.MoveToAttribute("p") Then
                    Me.Potenza = Val(reader.GetAttribute("p"))
                End If

                If reader.MoveToAttribute("n") Then
                    Me.Cicli = Val(reader.GetAttribute("n"))
                End If

                If reader.MoveToAttribute("e") Then
                    Me.Efficienza = Val(reader.GetAttribute("e"))
                End If

                If reader.MoveToAttribute("tx") Then
                    Me.Tmax = Val(reader.GetAttribute("tx"))
                End If

                If reader.MoveToAttribute("ty") Then
                    Me.Tmin = Val(reader.GetAttribute("ty"))
                End If

                If reader.MoveToAttribute("w") Then
                    Me.Peso = Val(reader.GetAttribute("w"))
                End If

                If reader.MoveToAttribute("h") Then
                    Me.H = Val(reader.GetAttribute("h"))
                End If

                If reader.MoveToAttribute("l") Then
                    Me.L = Val(reader.GetAttribute("l"))
                End If

                If reader.MoveToAttribute("pr") Then
                    ' The P property is stored under pr because p is already used for Potenza.
                    Me.P = Val(reader.GetAttribute("pr"))
                End If

                If reader.MoveToAttribute("nu") Then
                    Me.Numero = Val(reader.GetAttribute("nu"))
                End If

                If reader.MoveToAttribute("q") Then
                    Me.Costo = Val(reader.GetAttribute("q"))
                End If

                If reader.MoveToAttribute("pf") Then
                    ' The attribute text, written as True by WriteXml, is converted to Boolean
                    ' implicitly.
                    Me.Preferito = reader.GetAttribute("pf")
                End If

                ' Returns from the attribute nodes to the element so IsEmptyElement and
                ' ReadStartElement apply to acc itself.
                reader.MoveToElement()
                ' Emptiness must be captured before ReadStartElement advances the reader; a
                ' self-closing acc has no end tag, so an end tag is consumed only for a non-empty
                ' element whose next node is that end tag.
                Dim vuoto As Boolean = reader.IsEmptyElement
                reader.ReadStartElement()
                If Not vuoto AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If

            End If

        End Sub

        ''' <summary>
        ''' Each attribute is written only when its value differs from the default that ReadXml
        ''' restores, keeping the element short.
        ''' </summary>
        Public Sub WriteXml(writer As Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml

            ''''''''''''''''''''''''''''
            ''' Scrittura del file Xml
            ''''''''''''''''''''''''''''

            writer.WriteStartElement("acc")
            If Me.Marca <> "" Then
                writer.WriteAttributeString("m", Me.Marca)
            End If

            If Me.Modello <> "" Then
                writer.WriteAttributeString("mm", Me.Modello)
            End If

            If Me.Descrizione <> "" Then
                writer.WriteAttributeString("d", Me.Descrizione)
            End If

            If Me.idDB <> 0 Then
                writer.WriteAttributeString("i", Me.idDB.ToString)
            End If

            If Me.Capacita <> 0 Then
                ' Str formats with a period decimal separator and a leading space for non-negative
                ' numbers, which Trim removes; for example 5.5 becomes " 5.5" then "5.5", and -10
                ' stays "-10".
                writer.WriteAttributeString("c", Str(Me.Capacita).Trim)
            End If
            If Me.Potenza <> 0 Then
                writer.WriteAttributeString("p", Str(Me.Potenza).Trim)
            End If

            If Me.Cicli <> 0 Then
                writer.WriteAttributeString("n", Str(Me.Cicli).Trim)
            End If

            If Me.Efficienza <> 0 Then
                writer.WriteAttributeString("e", Str(Me.Efficienza).Trim)
            End If

            If Me.Tmax <> 0 Then
                writer.WriteAttributeString("tx", Str(Me.Tmax).Trim)
            End If

            If Me.Tmin <> 0 Then
                writer.WriteAttributeString("ty", Str(Me.Tmin).Trim)
            End If

            If Me.Peso <> 0 Then
                writer.WriteAttributeString("w", Str(Me.Peso).Trim)
            End If

            If Me.H <> 0 Then
                writer.WriteAttributeString("h", Str(Me.H).Trim)
            End If

            If Me.L <> 0 Then
                writer.WriteAttributeString("l", Str(Me.L).Trim)
            End If

            If Me.P <> 0 Then
                writer.WriteAttributeString("pr", Str(Me.P).Trim)
            End If

            If Me.Numero <> 0 Then
                writer.WriteAttributeString("nu", Str(Me.Numero).Trim)
            End If

            If Me.Costo <> 0 Then
                writer.WriteAttributeString("q", Str(Me.Costo).Trim)
            End If
            If Me.Preferito Then
                ' The Boolean is converted to the text True; this is the only value ever written,
                ' since the attribute appears only when the flag is set.
                writer.WriteAttributeString("pf", Me.Preferito)
            End If

            writer.WriteEndElement()

        End Sub

        Public Function GetSchema() As Xml.Schema.XmlSchema Implements Xml.Serialization.IXmlSerializable.GetSchema
            ' No schema is supplied; the XML layout is defined only by ReadXml and WriteXml.
            Return Nothing
        End Function

        Public Function Clone() As Object Implements System.ICloneable.Clone

            ' MemberwiseClone copies every property, GUID included, so the copy keeps the
            ' original's identifier, unlike an instance produced by ReadXml.
            Dim ACC As clAccumuloFotovoltaico = CType(Me.MemberwiseClone(), clAccumuloFotovoltaico)

            Return ACC

        End Function

    End Class

End Namespace
