' Holds results in twelve-slot Single arrays (indices 0 to 11) for one aggregate object and for
' per-item objects, each identified by GUID, name and priority and kept in a list that can be
' searched. Each result class can be reset with Azzero, written with WriteXml and restored with
' ReadXml. Only nonzero values are written, each under an element name that ends in its slot
' index. Str and Val use a period decimal whatever the culture. ReadXml must start on the wrapper
' element that WriteXml emits and reads children in write order; the Xml* attributes define a
' separate short-named layout for XmlSerializer.
Imports System.Xml
Imports System.Xml.Serialization

Namespace Edificio

    ''' <summary>
    ''' The XmlRoot, XmlElement and XmlAttribute names here apply only to XmlSerializer and are
    ''' unrelated to the element names used by ReadXml and WriteXml.
    ''' </summary>
    <System.Serializable()>
    <XmlRoot("ZR_SI_Out")>
    Public Class clZR_OUTPUT_SI_H_C_2013
        <XmlElement("o1")>
        Public Qprimo_MistoAriaAcqua(11) As Single
        <XmlAttribute("o2")>
        Public Property Fi_n_i_tot As Double
        <XmlElement("o3")>
        Public Fi_av_i_tot(11) As Single
        <XmlElement("o4")>
        Public Qprimo_Tot(11) As Single

        ''' <summary>
        ''' Each array is declared with upper bound 11, so clearing 12 items from index 0 resets
        ''' every slot.
        ''' </summary>
        Public Sub Azzero()
            On Error Resume Next
            Array.Clear(Qprimo_MistoAriaAcqua, 0, 12)
            Array.Clear(Fi_av_i_tot, 0, 12)
            Array.Clear(Qprimo_Tot, 0, 12)
            Fi_n_i_tot = 0
        End Sub


        ''' <summary>
        ''' Does nothing unless the reader is on the wrapper element, so a missing block leaves all
        ''' values as they were, normally zero after Azzero.
        ''' </summary>
        Public Sub ReadXml(reader As XmlReader)
            If reader.Name = "clZR_OUTPUT_SI_H" Then
                reader.ReadStartElement("clZR_OUTPUT_SI_H")

                ' Each pass tests the prefixes in the order WriteXml writes them, so one pass
                ' consumes at least whatever remains of one index's group, and 12 passes cover all
                ' groups.
                For index As Integer = 0 To 11
                    ' Zero values are not written, so the month comes from the element name's
                    ' suffix, not from the loop index.
                    Dim m As Integer
                    ' The Substring offset equals the prefix length: "QprimoH_Tot5" has an
                    ' 11-character prefix, so Substring(11) gives "5" and m = 5.
                    If reader.Name.StartsWith("QprimoH_AriaPrimaria") Then m = CInt(reader.Name.Substring(20)) : Qprimo_MistoAriaAcqua(m) = CSng(Val(reader.ReadElementString(reader.Name)))
                    If reader.Name.StartsWith("Fi_av_i_tot") Then m = CInt(reader.Name.Substring(11)) : Fi_av_i_tot(m) = CSng(Val(reader.ReadElementString(reader.Name)))
                    If reader.Name.StartsWith("QprimoH_Tot") Then m = CInt(reader.Name.Substring(11)) : Qprimo_Tot(m) = CSng(Val(reader.ReadElementString(reader.Name)))
                Next

                ' Written after all array elements, so it can only be read once the loop has
                ' consumed them.
                If reader.Name = "Fi_n_i_tot" Then Me.Fi_n_i_tot = Val(reader.ReadElementString("Fi_n_i_tot"))

                ' Closes the wrapper only when the reader is actually on its end tag.
                If reader.Name = "clZR_OUTPUT_SI_H" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
            End If
        End Sub

        ''' <summary>
        ''' Zero values are skipped to keep the output short; ReadXml relies on the arrays already
        ''' being zero for anything missing.
        ''' </summary>
        Public Sub WriteXml(writer As XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("clZR_OUTPUT_SI_H")

            For index As Integer = 0 To 11
                ' Str writes the number with a period decimal and a leading space for non-negative
                ' values, which Val ignores on reading.
                If Qprimo_MistoAriaAcqua(index) <> 0 Then writer.WriteElementString("QprimoH_AriaPrimaria" & index.ToString, Str(Qprimo_MistoAriaAcqua(index)))
                If Fi_av_i_tot(index) <> 0 Then writer.WriteElementString("Fi_av_i_tot" & index.ToString, Str(Fi_av_i_tot(index)))
                If Qprimo_Tot(index) <> 0 Then writer.WriteElementString("QprimoH_Tot" & index.ToString, Str(Qprimo_Tot(index)))
            Next

            If Me.Fi_n_i_tot <> 0 Then writer.WriteElementString("Fi_n_i_tot", Str(Me.Fi_n_i_tot))
            writer.WriteEndElement()
        End Sub

    End Class


    <System.Serializable()>
    <XmlRoot("ZR_SIs_Outs")>
    Public Class clZR_Collezione_OUTPUT_PerOgni_SI_H_C_2013
        Inherits List(Of clZR_OUTPUT_PerOgni_SI_H_C_2013)

        ''' <summary>
        ''' Linear search that returns the first item with that priority, or Nothing when none
        ''' match, so items with duplicate priorities after the first are unreachable here.
        ''' </summary>
        Public Function FindBy_NPriorita_SI_H_C(ByVal NPriorita_SI_H_C As Integer) As clZR_OUTPUT_PerOgni_SI_H_C_2013
            For index As Integer = 0 To Count - 1
                If Item(index).NPriorita_SI_H_C = NPriorita_SI_H_C Then Return Item(index)
            Next
            Return Nothing

        End Function

        ''' <summary>
        ''' Exact, case-sensitive string comparison; returns the first match or Nothing.
        ''' </summary>
        Public Function FindBy_GUID_SI_H_C(ByVal GUID_SI_H_C As String) As clZR_OUTPUT_PerOgni_SI_H_C_2013
            For index As Integer = 0 To Count - 1
                If Item(index).GUID_SI_H_C = GUID_SI_H_C Then Return Item(index)
            Next
            Return Nothing
        End Function

    End Class

    <System.Serializable()>
    <XmlRoot("ZR_SIs_Out")>
    Public Class clZR_OUTPUT_PerOgni_SI_H_C_2013
        <XmlAttribute("i1")>
        Public Property GUID_SI_H_C As String = ""
        <XmlAttribute("i2")>
        Public Property Nome_SI_H_C As String = ""
        ''' <summary>
        ''' The parameterless constructor passes 0, which overrides this initializer, so only the
        ''' three-argument constructor can leave a value other than 0.
        ''' </summary>
        <XmlAttribute("i3")>
        Public Property NPriorita_SI_H_C As Integer = 1

        <XmlAttribute("o1")>
        Public Property Vv_av_i As Double

        <XmlElement("o2")>
        Public Delta_Qprimo(11) As Single
        <XmlAttribute("o3")>
        Public Property Fi_n_i_j As Double
        <XmlElement("o4")>
        Public f_i_j(11) As Single

        <XmlElement("o5")>
        Public Qprimo(11) As Single
        <XmlElement("o6")>
        Public Fi_tot(11) As Single
        <XmlElement("o7")>
        Public Delta_Fi_i_j(11) As Single
        <XmlElement("o8")>
        Public Fi_i_j_av(11) As Single
        <XmlElement("o9")>
        Public Fc_ue(11) As Single
        <XmlElement("o10")>
        Public Fi_av_i_tot(11) As Single
        <XmlElement("o11")>
        Public Qhr(11) As Single
        <XmlAttribute("o12")>
        Public Property PortataEffettiva_H As Double

        Public Sub New(ByVal _GUID_SI_H_C As String, ByVal _Nome_SI_H_C As String, ByVal _NPriorita_SI_H_C As Integer)
            On Error Resume Next
            GUID_SI_H_C = _GUID_SI_H_C
            Nome_SI_H_C = _Nome_SI_H_C
            NPriorita_SI_H_C = _NPriorita_SI_H_C
        End Sub

        ''' <summary>
        ''' Gives an instance with empty GUID and name and priority 0, as XmlSerializer requires a
        ''' parameterless constructor.
        ''' </summary>
        Public Sub New()
            Me.New(String.Empty, String.Empty, 0)
        End Sub

        ''' <summary>
        ''' Recomputed on each read as the sum of the 12 Qprimo slots, e.g. 10 in month 0 and 5 in
        ''' month 11 with the rest zero gives 15.
        ''' </summary>
        Public ReadOnly Property Qprimo_Stagionale As Double
            Get
                Dim Q As Double = 0
                For m As Integer = 0 To 11
                    Q += Qprimo(m)
                Next
                Return Q
            End Get
        End Property

        Public Sub Azzero()
            On Error Resume Next
            PortataEffettiva_H = 0
            Vv_av_i = 0
            Fi_n_i_j = 0
            Array.Clear(Delta_Qprimo, 0, 12)
            Array.Clear(f_i_j, 0, 12)
            Array.Clear(Qprimo, 0, 12)
            Array.Clear(Fi_tot, 0, 12)
            Array.Clear(Delta_Fi_i_j, 0, 12)
            Array.Clear(Fi_i_j_av, 0, 12)
            Array.Clear(Fc_ue, 0, 12)
            Array.Clear(Fi_av_i_tot, 0, 12)
            Array.Clear(Qhr, 0, 12)
        End Sub

        ''' <summary>
        ''' Scalars are read one at a time in write order, and each is read only if the reader is on
        ''' it, so missing (zero) scalars are skipped without consuming anything.
        ''' </summary>
        Public Sub ReadXml(reader As XmlReader)
            On Error Resume Next
            If reader.Name = "clZR_OUTPUT_PerOgni_SI_H_C_2013" Then
                reader.ReadStartElement("clZR_OUTPUT_PerOgni_SI_H_C_2013")
                If reader.Name = "GUID_SI_H" Then GUID_SI_H_C = reader.ReadElementString("GUID_SI_H")
                If reader.Name = "Nome_SI_H" Then Nome_SI_H_C = reader.ReadElementString("Nome_SI_H")
                If reader.Name = "NPriorita_SI_H" Then NPriorita_SI_H_C = CInt(Val(reader.ReadElementString("NPriorita_SI_H")))
                If reader.Name = "Vv_av_i" Then Vv_av_i = Val(reader.ReadElementString("Vv_av_i"))
                If reader.Name = "Fi_n_i_j" Then Fi_n_i_j = Val(reader.ReadElementString("Fi_n_i_j"))

                ' The prefixes cannot shadow one another: StartsWith is case-sensitive, so "f_i_j"
                ' does not match "Fi_i_j_av", and "QprimoH" does not match "Delta_QprimoH".
                For index As Integer = 0 To 11
                    Dim m As Integer
                    If reader.Name.StartsWith("f_i_j") Then m = CInt(reader.Name.Substring(5)) : f_i_j(m) = CSng(Val(reader.ReadElementString(reader.Name)))
                    If reader.Name.StartsWith("Delta_QprimoH") Then m = CInt(reader.Name.Substring(13)) : Delta_Qprimo(m) = CSng(Val(reader.ReadElementString(reader.Name)))
                    If reader.Name.StartsWith("QprimoH") Then m = CInt(reader.Name.Substring(7)) : Qprimo(m) = CSng(Val(reader.ReadElementString(reader.Name)))
                    If reader.Name.StartsWith("Fi_tot") Then m = CInt(reader.Name.Substring(6)) : Fi_tot(m) = CSng(Val(reader.ReadElementString(reader.Name)))
                    If reader.Name.StartsWith("Delta_Fi_i_j") Then m = CInt(reader.Name.Substring(12)) : Delta_Fi_i_j(m) = CSng(Val(reader.ReadElementString(reader.Name)))
                    If reader.Name.StartsWith("Fi_i_j_av") Then m = CInt(reader.Name.Substring(9)) : Fi_i_j_av(m) = CSng(Val(reader.ReadElementString(reader.Name)))
                    If reader.Name.StartsWith("Fc_ue") Then m = CInt(reader.Name.Substring(5)) : Fc_ue(m) = CSng(Val(reader.ReadElementString(reader.Name)))
                    If reader.Name.StartsWith("Fi_av_i_tot") Then m = CInt(reader.Name.Substring(11)) : Fi_av_i_tot(m) = CSng(Val(reader.ReadElementString(reader.Name)))
                    If reader.Name.StartsWith("Qhr") Then m = CInt(reader.Name.Substring(3)) : Qhr(m) = CSng(Val(reader.ReadElementString(reader.Name)))
                Next

                ' Read after the array loop because WriteXml writes it last.
                If reader.Name = "PortataEffettiva" Then PortataEffettiva_H = Val(reader.ReadElementString("PortataEffettiva"))
                ' Reads the closing wrapper tag unconditionally.
                reader.ReadEndElement()
            End If
        End Sub

        Public Sub WriteXml(writer As XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("clZR_OUTPUT_PerOgni_SI_H_C_2013")
            writer.WriteElementString("GUID_SI_H", GUID_SI_H_C)
            writer.WriteElementString("Nome_SI_H", Nome_SI_H_C)
            ' When priority 0 is skipped, ReadXml keeps whatever priority the instance already
            ' had.
            If NPriorita_SI_H_C <> 0 Then writer.WriteElementString("NPriorita_SI_H", Str(NPriorita_SI_H_C))
            If Vv_av_i <> 0 Then writer.WriteElementString("Vv_av_i", Str(Vv_av_i))
            If Fi_n_i_j <> 0 Then writer.WriteElementString("Fi_n_i_j", Str(Fi_n_i_j))

            For index As Integer = 0 To 11
                If f_i_j(index) <> 0 Then writer.WriteElementString("f_i_j" & index.ToString, Str(f_i_j(index)))
                If Delta_Qprimo(index) <> 0 Then writer.WriteElementString("Delta_QprimoH" & index.ToString, Str(Delta_Qprimo(index)))
                If Qprimo(index) <> 0 Then writer.WriteElementString("QprimoH" & index.ToString, Str(Qprimo(index)))
                If Fi_tot(index) <> 0 Then writer.WriteElementString("Fi_tot" & index.ToString, Str(Fi_tot(index)))
                If Delta_Fi_i_j(index) <> 0 Then writer.WriteElementString("Delta_Fi_i_j" & index.ToString, Str(Delta_Fi_i_j(index)))
                If Fi_i_j_av(index) <> 0 Then writer.WriteElementString("Fi_i_j_av" & index.ToString, Str(Fi_i_j_av(index)))
                If Fc_ue(index) <> 0 Then writer.WriteElementString("Fc_ue" & index.ToString, Str(Fc_ue(index)))
                If Fi_av_i_tot(index) <> 0 Then writer.WriteElementString("Fi_av_i_tot" & index.ToString, Str(Fi_av_i_tot(index)))
                If Qhr(index) <> 0 Then writer.WriteElementString("Qhr" & index.ToString, Str(Qhr(index)))
            Next

            If PortataEffettiva_H <> 0 Then writer.WriteElementString("PortataEffettiva", Str(PortataEffettiva_H))

            ' Closes the wrapper element that ReadXml expects to consume at the end.
            writer.WriteEndElement()
        End Sub


    End Class


End Namespace
