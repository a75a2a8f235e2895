' Stores results for each ZNR entry, identified by IDZNR: eleven Double values and seven
' twelve-slot Single arrays, kept in a list that finds an entry by IDZNR. XmlSerializer can store
' an entry using the short i/o names from the attributes. The hand-written WriteXml/ReadXml pair
' instead uses full names, except that the two _2012_Progetto properties go out as "Hviu" and
' "Hiu". WriteXml always writes IDZNR and DescrizioneZNR but writes the other values only when
' they are nonzero. ReadXml tests for each element in exactly the order WriteXml emits it, so any
' new field must be added at matching positions in both. Azzero clears every result and keeps the
' ID and description.
Imports System.Xml.Serialization

Namespace Edificio

<Serializable()>
<XmlRootAttribute("IP_ZNR_Outs")>
Public Class clZR_Collezione_OUTPUT_INV_PRO_PerOgni_ZNR_SerraSolare
	Inherits List(Of TERMOLOG.Archivi.Edificio.clZR_OUTPUT_INV_PRO_PerOgni_ZNR_SerraSolare)
	''' <summary>
	''' First entry with a matching IDZNR wins; a later duplicate is unreachable, and no match
	''' returns Nothing.
	''' </summary>
	Function FindByID_ZNR(IDZNR As Integer) As clZR_OUTPUT_INV_PRO_PerOgni_ZNR_SerraSolare
		For Each ZNR In Me
			If ZNR.IDZNR = IDZNR Then Return ZNR
		Next
		Return Nothing
	End Function
End Class

<Serializable()>
<XmlRootAttribute("IP_ZNR_Out")>
Public Class clZR_OUTPUT_INV_PRO_PerOgni_ZNR_SerraSolare
    <XmlAttribute("i1")> Public Property IDZNR() As Integer
    <XmlAttribute("i2")> Public Property DescrizioneZNR() As String

    <XmlAttribute("o1")> Public Property Htiu() As Double
    <XmlAttribute("o2")> Public Property Hviu_2012_Progetto() As Double
    <XmlAttribute("o3")> Public Property Hiu_2012_Progetto() As Double
    <XmlAttribute("o4")> Public Property Qve_Risc_2013 As Double
    <XmlAttribute("o5")> Public Property Qve_Raff_2013 As Double
    <XmlAttribute("o6")> Public Property Hviu_Risc_2013() As Double
    <XmlAttribute("o7")> Public Property Hviu_Raff_2013() As Double
    <XmlAttribute("o8")> Public Property Hiu_Risc_2013() As Double
    <XmlAttribute("o9")> Public Property Hiu_Raff_2013() As Double
    <XmlAttribute("o10")> Public Property bprimo_trl_Risc_2013() As Double
    <XmlAttribute("o11")> Public Property bprimo_trl_Raff_2013() As Double

    <XmlElement("o12")> Public contributo_Sis_Risc_Finestre(11) As Single
    <XmlElement("o13")> Public contributo_Sis_Raff_Finestre(11) As Single
    <XmlElement("o14")> Public contributo_Sis_Opache_Precalcolate(11) As Single
    <XmlElement("o15")> Public Qsol_si_Risc(11) As Single
    <XmlElement("o16")> Public Qsol_si_Raff(11) As Single
    <XmlElement("o17")> Public Qsol_se_Risc(11) As Single
    <XmlElement("o18")> Public Qsol_se_Raff(11) As Single


#Region "Metodi"
    ''' <summary>
    ''' Leaves IDZNR at 0 and DescrizioneZNR at Nothing, since that property has no initializer,
    ''' unlike the empty-string default of the adjacent-building class.
    ''' </summary>
    Sub New()
    End Sub

    Sub New(ByVal _IDZNR As Integer, ByVal _DescrizioneZNR As String)
        ' Lets construction finish even if a property setter raises.
        On Error Resume Next
        IDZNR = _IDZNR
        DescrizioneZNR = _DescrizioneZNR

    End Sub


    ''' <summary>
    ''' Clears the eleven Doubles and all seven arrays. IDZNR and DescrizioneZNR are not touched, so
    ''' the entry can still be found by FindByID_ZNR after a reset.
    ''' </summary>
    Sub Azzero()
        Htiu = 0
        Hviu_2012_Progetto = 0
        Hiu_2012_Progetto = 0

        Qve_Risc_2013 = 0
        Qve_Raff_2013 = 0
        Hviu_Risc_2013 = 0
        Hviu_Raff_2013 = 0
        Hiu_Risc_2013 = 0
        Hiu_Raff_2013 = 0
        bprimo_trl_Risc_2013 = 0
        bprimo_trl_Raff_2013 = 0

        Array.Clear(contributo_Sis_Risc_Finestre, 0, 12)
        Array.Clear(contributo_Sis_Raff_Finestre, 0, 12)
        Array.Clear(contributo_Sis_Opache_Precalcolate, 0, 12)
        Array.Clear(Qsol_si_Risc, 0, 12)
        Array.Clear(Qsol_si_Raff, 0, 12)
        Array.Clear(Qsol_se_Risc, 0, 12)
        Array.Clear(Qsol_se_Raff, 0, 12)

    End Sub

    ''' <summary>
    ''' With no error handler here, an exception from the reader, such as ReadEndElement meeting
    ''' something other than the closing tag, reaches the caller.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)

        If reader.Name = "clZR_OUTPUT_INV_PRO_PerOgni_ZNR_SerraSolare" Then

            ' Runs only when the reader is on this element; otherwise nothing is read and every
            ' field stays as it was.
            reader.ReadStartElement("clZR_OUTPUT_INV_PRO_PerOgni_ZNR_SerraSolare")

            ' Each test looks only at the element under the reader, so a missing element is
            ' skipped and its field keeps its value. An element out of WriteXml's order is not
            ' matched at all.
            If reader.Name = "IDZNR" Then IDZNR = CInt(Val(reader.ReadElementString("IDZNR")))
            If reader.Name = "DescrizioneZNR" Then DescrizioneZNR = reader.ReadElementString("DescrizioneZNR")


            If reader.Name = "Htiu" Then Htiu = Val(reader.ReadElementString("Htiu"))
            ' The element name is "Hviu", not the property name, and it must stay equal to the
            ' name WriteXml uses.
            If reader.Name = "Hviu" Then Hviu_2012_Progetto = Val(reader.ReadElementString("Hviu"))

            If reader.Name = "Qve_Risc_2013" Then Qve_Risc_2013 = Val(reader.ReadElementString("Qve_Risc_2013"))
            If reader.Name = "Qve_Raff_2013" Then Qve_Raff_2013 = Val(reader.ReadElementString("Qve_Raff_2013"))

            If reader.Name = "Hviu_Risc_2013" Then Hviu_Risc_2013 = Val(reader.ReadElementString("Hviu_Risc_2013"))
            If reader.Name = "Hviu_Raff_2013" Then Hviu_Raff_2013 = Val(reader.ReadElementString("Hviu_Raff_2013"))

            ' "Hiu" is read after the Hviu pair and before Hiu_Risc_2013, the same position
            ' WriteXml gives it.
            If reader.Name = "Hiu" Then Hiu_2012_Progetto = Val(reader.ReadElementString("Hiu"))
            If reader.Name = "Hiu_Risc_2013" Then Hiu_Risc_2013 = Val(reader.ReadElementString("Hiu_Risc_2013"))
            If reader.Name = "Hiu_Raff_2013" Then Hiu_Raff_2013 = Val(reader.ReadElementString("Hiu_Raff_2013"))

            If reader.Name = "bprimo_trl_Risc_2013" Then bprimo_trl_Risc_2013 = Val(reader.ReadElementString("bprimo_trl_Risc_2013"))
            If reader.Name = "bprimo_trl_Raff_2013" Then bprimo_trl_Raff_2013 = Val(reader.ReadElementString("bprimo_trl_Raff_2013"))

            ' For each index, all seven arrays are tested in the writer's order, with the index
            ' appended to the name: i = 5 looks for "Qsol_si_Risc5". Val yields a Double, which is
            ' narrowed to Single when stored.
            For i As Integer = 0 To 11

                If reader.Name = "contributo_Sis_Risc_Finestre" & i Then contributo_Sis_Risc_Finestre(i) = Val(reader.ReadElementString("contributo_Sis_Risc_Finestre" & i))
                If reader.Name = "contributo_Sis_Raff_Finestre" & i Then contributo_Sis_Raff_Finestre(i) = Val(reader.ReadElementString("contributo_Sis_Raff_Finestre" & i))

                If reader.Name = "contributo_Sis_Opache_Precalcolate" & i Then contributo_Sis_Opache_Precalcolate(i) = Val(reader.ReadElementString("contributo_Sis_Opache_Precalcolate" & i))

                If reader.Name = "Qsol_si_Risc" & i Then Qsol_si_Risc(i) = Val(reader.ReadElementString("Qsol_si_Risc" & i))
                If reader.Name = "Qsol_si_Raff" & i Then Qsol_si_Raff(i) = Val(reader.ReadElementString("Qsol_si_Raff" & i))

                If reader.Name = "Qsol_se_Risc" & i Then Qsol_se_Risc(i) = Val(reader.ReadElementString("Qsol_se_Risc" & i))
                If reader.Name = "Qsol_se_Raff" & i Then Qsol_se_Raff(i) = Val(reader.ReadElementString("Qsol_se_Raff" & i))

            Next

            reader.ReadEndElement()

        End If
    End Sub


    ''' <summary>
    ''' Write errors are skipped, so a failure part-way still lets the later elements and the
    ''' closing tag be attempted.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)

        On Error Resume Next

        writer.WriteStartElement("clZR_OUTPUT_INV_PRO_PerOgni_ZNR_SerraSolare")

        ' Str gives a '.' decimal point in any locale plus a leading space for non-negative
        ' numbers, which Val skips when reading.
        writer.WriteElementString("IDZNR", Str(IDZNR))
        writer.WriteElementString("DescrizioneZNR", DescrizioneZNR)


        ' A zero is left out of the output; reading it back restores 0 only if the target was
        ' fresh or cleared with Azzero.
        If Htiu <> 0 Then
            writer.WriteElementString("Htiu", Str(Htiu))
        End If
        ' Written under the short name "Hviu", matching ReadXml.
        If Hviu_2012_Progetto <> 0 Then
            writer.WriteElementString("Hviu", Str(Hviu_2012_Progetto))
        End If

        If Qve_Risc_2013 <> 0 Then
            writer.WriteElementString("Qve_Risc_2013", Str(Qve_Risc_2013))
        End If
        If Qve_Raff_2013 <> 0 Then
            writer.WriteElementString("Qve_Raff_2013", Str(Qve_Raff_2013))
        End If

        If Hviu_Risc_2013 <> 0 Then
            writer.WriteElementString("Hviu_Risc_2013", Str(Hviu_Risc_2013))
        End If
        If Hviu_Raff_2013 <> 0 Then
            writer.WriteElementString("Hviu_Raff_2013", Str(Hviu_Raff_2013))
        End If

        ' Written as "Hiu", after the Hviu pair, the same position ReadXml checks.
        If Hiu_2012_Progetto <> 0 Then
            writer.WriteElementString("Hiu", Str(Hiu_2012_Progetto))
        End If
        If Hiu_Risc_2013 <> 0 Then
            writer.WriteElementString("Hiu_Risc_2013", Str(Hiu_Risc_2013))
        End If
        If Hiu_Raff_2013 <> 0 Then
            writer.WriteElementString("Hiu_Raff_2013", Str(Hiu_Raff_2013))
        End If


        If bprimo_trl_Risc_2013 <> 0 Then
            writer.WriteElementString("bprimo_trl_Risc_2013", Str(bprimo_trl_Risc_2013))
        End If
        If bprimo_trl_Raff_2013 <> 0 Then
            writer.WriteElementString("bprimo_trl_Raff_2013", Str(bprimo_trl_Raff_2013))
        End If



        ' The seven arrays are interleaved by index: all nonzero values for index 0, then for
        ' index 1, and so on, which is the order ReadXml's loop expects.
        For i As Integer = 0 To 11
            If contributo_Sis_Risc_Finestre(i) <> 0 Then writer.WriteElementString("contributo_Sis_Risc_Finestre" & i, Str(contributo_Sis_Risc_Finestre(i)))
            If contributo_Sis_Raff_Finestre(i) <> 0 Then writer.WriteElementString("contributo_Sis_Raff_Finestre" & i, Str(contributo_Sis_Raff_Finestre(i)))

            If contributo_Sis_Opache_Precalcolate(i) <> 0 Then writer.WriteElementString("contributo_Sis_Opache_Precalcolate" & i, Str(contributo_Sis_Opache_Precalcolate(i)))

            If Qsol_si_Risc(i) <> 0 Then writer.WriteElementString("Qsol_si_Risc" & i, Str(Qsol_si_Risc(i)))
            If Qsol_si_Raff(i) <> 0 Then writer.WriteElementString("Qsol_si_Raff" & i, Str(Qsol_si_Raff(i)))

            If Qsol_se_Risc(i) <> 0 Then writer.WriteElementString("Qsol_se_Risc" & i, Str(Qsol_se_Risc(i)))
            If Qsol_se_Raff(i) <> 0 Then writer.WriteElementString("Qsol_se_Raff" & i, Str(Qsol_se_Raff(i)))

        Next

        writer.WriteEndElement()
    End Sub

#End Region

End Class


End Namespace
