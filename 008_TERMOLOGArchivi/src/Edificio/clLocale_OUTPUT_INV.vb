' Stores a room's computed heat-transfer and solar-gain output values, most of them as twelve-slot
' arrays indexed 0 to 11, and saves them as XML. Azzero sets every field to zero. WriteXml emits a
' clLOI element with short child tags and leaves out zero values, except Hg. ReadXml reads the
' same layout back and accepts either the short or the long tag names. It assigns only the fields
' whose elements are present, so calling Azzero first makes omitted values come back as zero.
Imports LOGICAL.Archivio

Namespace Edificio

    <System.Serializable()> Public Class clLocale_OUTPUT_INV

        Public Property sommaAreaDisperdente_perCM As Double
        Public Hd_Risc(11) As Single
        Public Hd_Risc_Serramenti(11) As Double

        Public Property Hd_Raff As Double
        Public Property Htia As Double
        Public Property Htiu As Double
        Public Property Hg As Double

        Public H_Risc(11) As Single
        Public Property H_Raff As Double

        Public Qr_Risc_2013(11) As Single ' Qr
        Public Qr_Raff_2013(11) As Single ' Qr

        Public Qsol_i_Risc(11) As Single
        Public Qsol_i_Raff(11) As Single

        Public Qsol_e_Risc(11) As Single
        Public Qsol_e_Raff(11) As Single

        Public Property Asol_est_LUGLIO As Double

        ''' <summary>
        ''' Array.Clear with length 12 covers every slot, because an array declared with upper bound
        ''' 11 has 12 elements. Assigning Nothing to a Double property sets it to 0.
        ''' </summary>
        Public Sub Azzero()
            sommaAreaDisperdente_perCM = 0
            Array.Clear(Hd_Risc, 0, 12)
            Array.Clear(Hd_Risc_Serramenti, 0, 12)

            Hd_Raff = Nothing
            Htia = Nothing
            Htiu = Nothing
            Hg = Nothing

            Array.Clear(H_Risc, 0, 12)
            H_Raff = Nothing

            Asol_est_LUGLIO = Nothing

            Array.Clear(Qr_Risc_2013, 0, 12)
            Array.Clear(Qr_Raff_2013, 0, 12)

            Array.Clear(Qsol_i_Risc, 0, 12)
            Array.Clear(Qsol_i_Raff, 0, 12)

            Array.Clear(Qsol_e_Risc, 0, 12)
            Array.Clear(Qsol_e_Raff, 0, 12)
        End Sub

        ''' <summary>
        ''' Each check looks only at the current element name, so child elements must come in the
        ''' order these checks run. A check whose element is absent is passed over, which is how the
        ''' zero values WriteXml omits are tolerated. For example, if HdH2 was not written, the
        ''' reader stands on HdHs2 or HdH3 and the next check picks it up.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)

            ' Any call that raises an error is skipped, and execution continues with the following
            ' statement.
            On Error Resume Next


            ' Both root names are accepted; any other current element leaves the object unchanged.
            If reader.Name = "clLocale_OUTPUT_INV" Or reader.Name = "clLOI" Then
                reader.ReadStartElement(reader.Name)


                ' Val reads the leading numeric text with a dot as the decimal separator and skips
                ' the leading space that Str writes, so " 1.5" reads as 1.5.
                If reader.Name = "sommaAreaDisperdente_perCM" Or reader.Name = "ACM" Then sommaAreaDisperdente_perCM = Val(reader.ReadElementString(reader.Name))


                For t As Integer = 0 To 11

                    If reader.Name = "Hd_Risc" & t Or reader.Name = "HdH" & t Then Hd_Risc(t) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "HdHs" & t Then Hd_Risc_Serramenti(t) = Val(reader.ReadElementString(reader.Name))


                Next

                If reader.Name = "Hd_Raff" Or reader.Name = "HdC" Then Hd_Raff = Val(reader.ReadElementString(reader.Name))

                If reader.Name = "Htia" Then Htia = Val(reader.ReadElementString("Htia"))
                If reader.Name = "Htiu" Then Htiu = Val(reader.ReadElementString("Htiu"))
                If reader.Name = "Hg" Then Hg = Val(reader.ReadElementString("Hg"))

                For t As Integer = 0 To 11
                    If reader.Name = "H_Risc" & t Or reader.Name = "HH" & t Then H_Risc(t) = Val(reader.ReadElementString(reader.Name))


                Next
                If reader.Name = "H_Raff" Or reader.Name = "HC" Then H_Raff = Val(reader.ReadElementString(reader.Name))

                If reader.Name = "Asol_est_LUGLIO" Or reader.Name = "Al" Then Asol_est_LUGLIO = Val(reader.ReadElementString(reader.Name))

                For t As Integer = 0 To 11

                    ' An element named Qr followed by the month index is read and its value
                    ' discarded, so the reader moves on to the next element.
                    If reader.Name = "Qr" & t Then reader.ReadElementString("Qr" & t)
                    If reader.Name = "Qr_Risc_2013" & t Or reader.Name = "QrH" & t Then Qr_Risc_2013(t) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "Qr_Raff_2013" & t Or reader.Name = "QrC" & t Then Qr_Raff_2013(t) = Val(reader.ReadElementString(reader.Name))

                    If reader.Name = "Qsol_i_Risc" & t Or reader.Name = "QsiH" & t Then Qsol_i_Risc(t) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "Qsol_i_Raff" & t Or reader.Name = "QsiC" & t Then Qsol_i_Raff(t) = Val(reader.ReadElementString(reader.Name))

                    If reader.Name = "Qsol_e_Risc" & t Or reader.Name = "QseH" & t Then Qsol_e_Risc(t) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "Qsol_e_Raff" & t Or reader.Name = "QseC" & t Then Qsol_e_Raff(t) = Val(reader.ReadElementString(reader.Name))

                Next

                ' Consumes the closing tag and leaves the reader just after this object's element.
                reader.ReadEndElement()
            End If
        End Sub

        Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)

            On Error Resume Next
            writer.WriteStartElement("clLOI")

            ' Str always uses a dot as the decimal point, which matches Val in ReadXml, and it
            ' puts a leading space before non-negative values.
            If sommaAreaDisperdente_perCM <> 0 Then writer.WriteElementString("ACM", Str(sommaAreaDisperdente_perCM))


            For t As Integer = 0 To 11

                If Hd_Risc(t) <> 0 Then writer.WriteElementString("HdH" & t, Str(Hd_Risc(t)))
                If Hd_Risc_Serramenti(t) <> 0 Then writer.WriteElementString("HdHs" & t, Str(Hd_Risc_Serramenti(t)))

            Next
            ' For a Double, Nothing equals 0, so these tests skip zero values just like the
            ' explicit comparisons with 0 above.
            If Hd_Raff <> Nothing Then writer.WriteElementString("HdC", Str(Hd_Raff))
            If Htia <> Nothing Then writer.WriteElementString("Htia", Str(Htia))
            If Htiu <> Nothing Then writer.WriteElementString("Htiu", Str(Htiu))
            ' Hg is written even when it is zero, unlike the other fields.
            writer.WriteElementString("Hg", Str(Hg))

            For t As Integer = 0 To 11
                If H_Risc(t) <> Nothing Then writer.WriteElementString("HH" & t, Str(H_Risc(t)))
            Next
            If H_Raff <> Nothing Then writer.WriteElementString("HC", Str(H_Raff))

            If Asol_est_LUGLIO <> Nothing Then writer.WriteElementString("Al", Str(Asol_est_LUGLIO))

            For t As Integer = 0 To 11

                ' Nothing also compares as 0 for these Single elements, so empty months produce no
                ' element.
                If Qr_Risc_2013(t) <> Nothing Then writer.WriteElementString("QrH" & t, Str(Qr_Risc_2013(t)))
                If Qr_Raff_2013(t) <> Nothing Then writer.WriteElementString("QrC" & t, Str(Qr_Raff_2013(t)))

                If Qsol_i_Risc(t) <> Nothing Then writer.WriteElementString("QsiH" & t, Str(Qsol_i_Risc(t)))
                If Qsol_i_Raff(t) <> Nothing Then writer.WriteElementString("QsiC" & t, Str(Qsol_i_Raff(t)))

                If Qsol_e_Risc(t) <> Nothing Then writer.WriteElementString("QseH" & t, Str(Qsol_e_Risc(t)))
                If Qsol_e_Raff(t) <> Nothing Then writer.WriteElementString("QseC" & t, Str(Qsol_e_Raff(t)))

            Next

            writer.WriteEndElement()
        End Sub
    End Class
End Namespace
