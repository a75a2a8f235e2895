' Holds a heat emitter with a left (Sx) and right (Dx) side, stores it as XML, and works out each
' side's water flow and hydraulic losses. Calcola reads W, the side diameter, pipe length, Csi,
' Kv, Temperatura and DeltaHDisp, and writes G, DeltaHcirc and DeltaHValv for each side. The
' shared loss functions take a flow and a bore in millimetres from ConvertiDiametro, and use roH2O
' for water density. WriteXml and ReadXml exchange all properties as child elements, and their
' order must match.
Imports TERMOLOG.Archivi
Imports System.Xml.Serialization
Imports System.Xml

Namespace Global.TERMOLOG.Archivi.Contabilizzazione
''' <summary>
''' With XmlSerializer, properties map to short attribute names, s for left and d for right. The
''' hand-written ReadXml and WriteXml use full element names instead.
''' </summary>
<Serializable()> _
<XmlRoot("TerminaleEmissione")> _
Public Class TerminaleEmissione
    Implements ICloneable


    <XmlAttribute("x1")> Property GUID As String
    <XmlAttribute("x2")> Property G As Double
    <XmlAttribute("x3")> Property DeltaHDisp As Double
    <XmlAttribute("x4")> Property Piano As Integer
    <XmlAttribute("x5")> Property HPiano As Double
    <XmlAttribute("x6")> Property Temperatura As Double
    <XmlAttribute("x7")> Property Diametro As String
    <XmlAttribute("s1")> Property TerminaleSX As Boolean
    <XmlAttribute("s2")> Property GUIDRadSx As String
    <XmlAttribute("s3")> Property NomeSx As String
    <XmlAttribute("s4")> Property KvSx As Double
    <XmlAttribute("s5")> Property PreregolazioneSx As String
    <XmlAttribute("s6")> Property DeltaHValvSx As Double
    <XmlAttribute("s7")> Property WSx As Double
    <XmlAttribute("s8")> Property DiametroSx As String
    <XmlAttribute("s9")> Property LunghezzaTuboSx As Double
    <XmlAttribute("s10")> Property GSx As Double
    <XmlAttribute("s11")> Property CsiSx As Double
    <XmlAttribute("s12")> Property DeltaHcircSx As Double
    <XmlAttribute("s13")> Property DeltaHSx As Double
    <XmlAttribute("s14")> Property GUIDAppSx As String

    <XmlAttribute("d1")> Property TerminaleDX As Boolean
    <XmlAttribute("d2")> Property GUIDRadDx As String
    <XmlAttribute("d3")> Property NomeDx As String
    <XmlAttribute("d4")> Property KvDx As Double
    <XmlAttribute("d5")> Property PreregolazioneDx As String
    <XmlAttribute("d6")> Property DeltaHValvDx As Double
    <XmlAttribute("d7")> Property WDx As Double
    <XmlAttribute("d8")> Property DiametroDx As String
    <XmlAttribute("d9")> Property LunghezzaTuboDx As Double
    <XmlAttribute("d10")> Property GDx As Double
    <XmlAttribute("d11")> Property CsiDx As Double
    <XmlAttribute("d12")> Property DeltaHcircDx As Double
    <XmlAttribute("d13")> Property DeltaHDx As Double
    <XmlAttribute("d14")> Property GUIDAppDx As String

    ''' <summary>
    ''' ReadElementString takes whatever element comes next, so values are matched by position only.
    ''' This order must stay identical to WriteXml. Nothing is read unless the reader sits on a
    ''' TerminaleEmissione element. With On Error Resume Next, a statement that raises an error is
    ''' skipped and its property keeps its earlier value.
    ''' </summary>
    Sub ReadXml(reader As XmlReader)
        On Error Resume Next
        If reader.Name = "TerminaleEmissione" Then
            reader.ReadStartElement("TerminaleEmissione")
            ' Val reads a dot as the decimal separator in any culture and skips the leading space
            ' that Str writes, so numbers round-trip on any locale. Text Val cannot parse gives 0.
            LunghezzaTuboSx = Val(reader.ReadElementString)
            LunghezzaTuboDx = Val(reader.ReadElementString)
            GUID = reader.ReadElementString
            TerminaleSX = CBool(reader.ReadElementString)
            NomeSx = reader.ReadElementString
            GUIDRadSx = reader.ReadElementString
            GUIDAppSx = reader.ReadElementString
            GSx = Val(reader.ReadElementString)
            CsiSx = Val(reader.ReadElementString)
            DeltaHcircSx = Val(reader.ReadElementString)
            DeltaHSx = Val(reader.ReadElementString)

            TerminaleDX = CBool(reader.ReadElementString)
            NomeDx = reader.ReadElementString
            GUIDRadDx = reader.ReadElementString
            GUIDAppDx = reader.ReadElementString
            GDx = Val(reader.ReadElementString)
            CsiDx = Val(reader.ReadElementString)
            DeltaHcircDx = Val(reader.ReadElementString)
            DeltaHDx = Val(reader.ReadElementString)

            Diametro = reader.ReadElementString
            DiametroSx = reader.ReadElementString
            DiametroDx = reader.ReadElementString
            WSx = Val(reader.ReadElementString)
            WDx = Val(reader.ReadElementString)
            Temperatura = Val(reader.ReadElementString)
            HPiano = Val(reader.ReadElementString)
            Piano = CInt(Val(reader.ReadElementString))
            DeltaHDisp = Val(reader.ReadElementString)
            DeltaHValvSx = Val(reader.ReadElementString)
            DeltaHValvDx = Val(reader.ReadElementString)
            G = Val(reader.ReadElementString)
            PreregolazioneSx = reader.ReadElementString
            PreregolazioneDx = reader.ReadElementString

            KvSx = Val(reader.ReadElementString)
            KvDx = Val(reader.ReadElementString)

            If reader.Name = "TerminaleEmissione" Then
                reader.ReadEndElement()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes every property in the fixed order ReadXml expects. Str always uses a dot for
    ''' decimals, so 2.5 is written as " 2.5". Booleans are written as True/False text, which CBool
    ''' reads back.
    ''' </summary>
    Sub WriteXml(writer As XmlWriter)
        On Error Resume Next

        writer.WriteStartElement("TerminaleEmissione")

        writer.WriteElementString("LunghezzaTuboSx", Str(LunghezzaTuboSx))
        writer.WriteElementString("LunghezzaTuboDx", Str(LunghezzaTuboDx))
        writer.WriteElementString("GUID", GUID)
        writer.WriteElementString("TerminaleSx", CStr(TerminaleSX))
        writer.WriteElementString("NomeSx", NomeSx)
        writer.WriteElementString("GUIDRadSx", GUIDRadSx)
        writer.WriteElementString("GUIDAppSx", GUIDAppSx)
        writer.WriteElementString("GSx", Str(GSx))
        writer.WriteElementString("CsiSx", Str(CsiSx))
        writer.WriteElementString("DeltaHCircSx", Str(DeltaHcircSx))
        writer.WriteElementString("DeltaHSx", Str(DeltaHSx))

        writer.WriteElementString("TerminaleDx", CStr(TerminaleDX))
        writer.WriteElementString("NomeDx", NomeDx)
        writer.WriteElementString("GUIDRadDx", GUIDRadDx)
        writer.WriteElementString("GUIDAppDx", GUIDAppDx)
        writer.WriteElementString("GDx", Str(GDx))
        writer.WriteElementString("CsiDx", Str(CsiDx))
        writer.WriteElementString("DeltaHCircDx", Str(DeltaHcircDx))
        writer.WriteElementString("DeltaHDx", Str(DeltaHDx))

        writer.WriteElementString("Diametro", Diametro)
        writer.WriteElementString("DiametroSx", DiametroSx)
        writer.WriteElementString("DiametroDx", DiametroDx)

        writer.WriteElementString("WSx", Str(WSx))
        writer.WriteElementString("WDx", Str(WDx))
        writer.WriteElementString("Temperatura", Str(Temperatura))
        writer.WriteElementString("HPiano", Str(HPiano))
        writer.WriteElementString("Piano", Str(Piano))
        writer.WriteElementString("DeltaHDisp", Str(DeltaHDisp))
        writer.WriteElementString("DeltaHValvSx", Str(DeltaHValvSx))
        writer.WriteElementString("DeltaHValvDx", Str(DeltaHValvDx))
        writer.WriteElementString("G", Str(G))
        writer.WriteElementString("PreregolazioneSx", PreregolazioneSx)
        writer.WriteElementString("PreregolazioneDx", PreregolazioneDx)


        writer.WriteElementString("KvSx", Str(KvSx))
        writer.WriteElementString("KvDx", Str(KvDx))

        writer.WriteEndElement()

    End Sub

    ''' <summary>
    ''' The copy is shallow, but every property is a String, number or Boolean, so assigning to the
    ''' copy leaves the original unchanged. The copy keeps the same GUID; CambiaGUID gives an
    ''' instance a new one.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Dim copia As TerminaleEmissione = CType(Me.MemberwiseClone(), TerminaleEmissione)

        Return copia
    End Function

    ''' <summary>
    ''' Each side is computed on its own. An active side with W above 0 gets flow W / deltaT /
    ''' 1.163, e.g. 1163 / 10 / 1.163 = 100. DeltaHValv is whatever remains of DeltaHDisp after the
    ''' circuit loss, and it is negative when the circuit needs more than DeltaHDisp.
    ''' </summary>
    Sub Calcola(deltaT As Double)
        On Error Resume Next
        '###############################################################################
        'LATO SINISTRO
        '###############################################################################
        GSx = 0
        ' Results are cleared first, so an inactive or unpowered side reports zero flow and loss.
        ' DeltaHValvSx keeps its previous value in that case.
        DeltaHSx = 0
        DeltaHcircSx = 0

        If TerminaleSX And WSx > 0 Then
            ' With deltaT of 0 or less the flow stays 0, every loss function then returns 0, and
            ' DeltaHValvSx equals DeltaHDisp.
            If deltaT > 0 Then GSx = WSx / deltaT / 1.163
            ' Empty or unknown diameters convert to 0, and the loss formulas then give no pipe loss.
            Dim Dint As Double = ConvertiDiametro(DiametroSx)

            ' Only the friction term is scaled by length / 1000; the Csi and Kv fitting terms are
            ' added as they are. The bore comes from DiametroSx, not from the shared Diametro.
            DeltaHcircSx = PerditaLineare(GSx, Dint, Temperatura) * LunghezzaTuboSx / 1000 + PerditaConcentrata(GSx, CsiSx, Temperatura, Dint) + PerditaConcentrata(GSx, KvSx)
            DeltaHValvSx = DeltaHDisp - DeltaHcircSx
        End If

        '###############################################################################
        'LATO DESTRO
        '###############################################################################
        GDx = 0
        DeltaHDx = 0
        DeltaHcircDx = 0

        If TerminaleDX And WDx > 0 Then
            If deltaT > 0 Then GDx = WDx / deltaT / 1.163
            Dim Dint As Double = ConvertiDiametro(DiametroDx)
            DeltaHcircDx = PerditaLineare(GDx, Dint, Temperatura) * LunghezzaTuboDx / 1000 + PerditaConcentrata(GDx, CsiDx, Temperatura, Dint) + PerditaConcentrata(GDx, KvDx)
            DeltaHValvDx = DeltaHDisp - DeltaHcircDx
        End If

    End Sub

    Sub CambiaGUID()
        On Error Resume Next
        GUID = System.Guid.NewGuid.ToString
    End Sub
    ''' <summary>
    ''' Kv loss is 0.0102 · (flow / Kv)². With flow 180 and Kv 1.8 the ratio is 100, giving 102. A
    ''' Kv of 0 or less returns 0 instead of dividing by zero.
    ''' </summary>
    Shared Function PerditaConcentrata(_portata As Double, _kv As Double) As Double
        On Error Resume Next
        Dim final As Double
        If _kv <= 0 Then
            Return 0
        Else
            final = 0.0102 * (_portata / _kv) ^ 2
            Return final
        End If

    End Function

    ''' <summary>
    ''' The diameter arrives in millimetres and is turned into metres for velocity and Reynolds
    ''' number, then back into millimetres inside the loss formulas. Kinematic viscosity is a cubic
    ''' fit in temperature, about 1.015e-6 at 20.
    ''' </summary>
    Shared Function PerditaLineare(_portata As Double, _diametro As Double, _temperatura As Double) As Double
        On Error Resume Next
        Dim final As Double
        ' An empty or unknown diameter (0) means no pipe loss, rather than a division by zero.
        If _diametro <= 0 Then Return 0
        _diametro = _diametro / 1000
        Dim Velocita As Double = _portata / (Math.PI * (_diametro / 2) ^ 2) / 3600000
        Dim ViscositaCIN As Double = 0.000001 * (1.67952 - 0.042328 * _temperatura + 0.000499 * _temperatura ^ 2 - 0.00000214 * _temperatura ^ 3)
        Dim densita As Double = roH2O(_temperatura)
        Dim ReynNumero As Double = Velocita * _diametro / ViscositaCIN

        ' This local is always True, so the 1.75-exponent formula is the turbulent one used.
        Dim apprRegimeTurbolento As Boolean = True

        ' Example: flow 100 and bore 16.3 at 20 give a velocity near 0.133 and a Reynolds number
        ' near 2137, so this turbulent branch runs. A Reynolds number of 2000 or less, zero flow
        ' included, takes the laminar formula, which yields 0 at zero flow.
        If ReynNumero > 2000 Then '#### regime turbolento #######
            If apprRegimeTurbolento = True Then

                final = 14.68 * ViscositaCIN ^ 0.25 * densita * _portata ^ 1.75 / ((_diametro * 1000) ^ 4.75)
            Else
                final = 3.3 * ViscositaCIN ^ 0.13 * densita * _portata ^ 1.87 / ((_diametro * 1000) ^ 5.01)
            End If

        Else '#### regime laminare #######

            final = 1153983 * ViscositaCIN * _portata * densita / ((_diametro * 1000) ^ 4)
        End If
        Return final

    End Function

    ''' <summary>
    ''' Density as a cubic fit in temperature, about 998.16 at 20.
    ''' </summary>
    Shared Function roH2O(_temperatura As Double) As Double
        Return 1000.18576 + 0.007136 * _temperatura - 0.005718 * (_temperatura ^ 2) + 0.00001468 * (_temperatura ^ 3)
    End Function

    ''' <summary>
    ''' Csi loss is Csi · density · v² / (2 · 9.81), with v found as in PerditaLineare. A diameter
    ''' of 0 or less returns 0.
    ''' </summary>
    Shared Function PerditaConcentrata(_portata As Double, _csi As Double, _temperatura As Double, _diametro As Double) As Double

        If _diametro <= 0 Then Return 0
        _diametro = _diametro / 1000
        Dim Velocita As Double = _portata / (Math.PI * (_diametro / 2) ^ 2) / 3600000
        Dim final As Double = _csi * roH2O(_temperatura) * Velocita ^ 2 / (9.81 * 2)

        Return final
    End Function
    ''' <summary>
    ''' Turns size text into a bore in millimetres. Nothing compares equal to "" in VB, so it also
    ''' gives 0. Spaces are stripped, so 1 - 1/4" matches 1-1/4" and gives 36.1. Inch text not found
    ''' in the table falls out of the Select and returns the default 0.
    ''' </summary>
    Shared Function ConvertiDiametro(stringa As String) As Double
        On Error Resume Next
        If stringa = "" Then Return 0
        stringa = stringa.Replace(" ", "")
        If stringa.Contains(Chr(34)) Then
            Select Case stringa
                Case "1/8" & Chr(34)
                    Return 6
                Case "1/4" & Chr(34)
                    Return 8
                Case "3/8" & Chr(34)
                    Return 12.7
                Case "1/2" & Chr(34)
                    Return 16.3
                Case "3/4" & Chr(34)
                    Return 21.7
                Case "1" & Chr(34)
                    Return 27.4
                Case "1-1/4" & Chr(34)
                    Return 36.1
                Case "1-1/2" & Chr(34)
                    Return (42)
                Case "2" & Chr(34)
                    Return (53.1)
                Case "2-1/2" & Chr(34)
                    Return (68.7)
                Case "3" & Chr(34)
                    Return 80.6
                Case "3-1/2" & Chr(34)
                    Return 90
                Case "4" & Chr(34)
                    Return 104.9
                Case "5" & Chr(34)
                    Return 128.8
                Case "6" & Chr(34)
                    Return 154.2
            End Select

        Else
            ' Without an inch mark, 10, 12, 14, 16 and 18 map to the listed bores. Any other text
            ' is read by CDbl using the current culture, so "20" gives 20. If CDbl fails, Resume
            ' Next lets the function end with 0.
            Select Case stringa
                Case "10"
                    Return 7.7
                Case "12"
                    Return 9.7
                Case "14"
                    Return 11.7
                Case "16"
                    Return 13.7
                Case "18"
                    Return 15.7
                Case Else
                    Return CDbl(stringa)
            End Select

        End If
    End Function



    ''' <summary>
    ''' Both sides start active with Kv 1.8 and length 3. Only Diametro gets a size; DiametroSx and
    ''' DiametroDx stay empty, so Calcola counts no pipe loss until they are set.
    ''' </summary>
    Sub New()

        GUID = System.Guid.NewGuid.ToString
        NomeSx = "-"
        TerminaleSX = True
        NomeDx = "-"
        TerminaleDX = True
        LunghezzaTuboSx = 3
        LunghezzaTuboDx = 3
        Diametro = "1/2" & Chr(34)
        Piano = 1
        HPiano = 3
        KvSx = 1.8
        KvDx = 1.8
        PreregolazioneDx = ""
        PreregolazioneSx = ""
    End Sub
End Class
End Namespace
