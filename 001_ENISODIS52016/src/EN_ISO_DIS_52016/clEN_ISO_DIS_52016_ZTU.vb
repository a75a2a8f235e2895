Namespace EN_ISO_DIS_52016


    ''' <summary>
    ''' Holds one temperature per time step plus the two coefficients, stored as a &lt;ztu&gt;
    ''' element.
    ''' </summary>
    <Serializable()>
    Public Class clEN_ISO_DIS_52016_ZTU
        'Fimensionamento semplificato ZTU
        ' zTU = utilization factor of the emissions (Ztu = 0,9);
        'θz,set,F=Temperatura minima di esercizio ZtU, °C già in tabella dati climatici
        '  Input data: the zone mean operative temperature θop,e,m = 20 °C, corresponding to the 
        '  set-point temperature, the zone internal temperature when ZTU occurs, \w,min = 18 °C,
        '  shall be considered;
        ' The ZTU continues as long as the following control relation is true:
        'The temperature that is stored into the vector containing the Ztu temperatures must 
        'be forced to the zone internal temperature, θz,i = θw,min (cut-off relation of the phenomenon);

        Implements ICloneable, Xml.Serialization.IXmlSerializable

        ''' <summary>
        ''' The default single slot means Calcola only stores step 0 until ReadXml resizes the
        ''' array.
        ''' </summary>
        Property Theta_ZTU As Double() = New Double(0) {}
        ''' <summary>
        ''' tempo di return-step in ore (da convertire in multistep
        ''' </summary>
        ''' <remarks></remarks>
        Property btrx As Double

        ''' <summary>
        ''' factor=0.55
        ''' </summary>
        ''' <remarks></remarks>
        Property fztc As Double

        ''' <summary>
        ''' Steps at or beyond the array length are skipped without error. Example: theta_op 20,
        ''' fztc 0.55, theta_e 0, btrx 0.5 gives res 11, then 11 - 0.5 * 11 = 5.5.
        ''' </summary>
        Public Sub Calcola(nstep As Integer, theta_op As Double, theta_e As Double)
            On Error Resume Next

            If nstep >= Theta_ZTU.Length Then Exit Sub
            Dim res As Double
            res = theta_op * fztc
            Theta_ZTU(nstep) = res - btrx * (res - theta_e)
        End Sub

        Public Sub ReadXml(reader As Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml
            On Error Resume Next
            If reader.Name = "ztu" Then
                ' tl gives the number of t_i attributes. A missing tl or a tl of 0 leaves an empty
                ' array, so Calcola stores nothing.
                Dim tlportl As Integer = CInt(Val(reader.GetAttribute("tl")))
                ReDim Theta_ZTU(0 To tlportl - 1)
                For i = 0 To tlportl - 1
                    Theta_ZTU(i) = Val(reader.GetAttribute("t_" & i))
                Next
                btrx = Val(reader.GetAttribute("b"))
                fztc = Val(reader.GetAttribute("f"))

                reader.ReadStartElement("ztu")
                If reader.Name = "ztu" And reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If
        End Sub
        Public Sub WriteXml(writer As Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next

            writer.WriteStartElement("ztu")
            ' One attribute is written per step, so the element grows with the array length.
            writer.WriteAttributeString("tl", Str(Theta_ZTU.Length).Trim())
            For i = 0 To Theta_ZTU.Length - 1
                writer.WriteAttributeString("t_" & i, Str(Theta_ZTU(i)).Trim())
            Next
            writer.WriteAttributeString("b", Str(btrx).Trim())
            writer.WriteAttributeString("f", Str(fztc).Trim())
            writer.WriteEndElement()
        End Sub

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim p As New clEN_ISO_DIS_52016_ZTU

            With p
                ' The array is copied, so changing the clone's temperatures leaves this instance
                ' unchanged.
                .Theta_ZTU = Theta_ZTU.Clone
                .btrx = btrx
                .fztc = fztc


            End With
            Return p
        End Function
        Public Function GetSchema() As Xml.Schema.XmlSchema Implements Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function
    End Class

End Namespace
