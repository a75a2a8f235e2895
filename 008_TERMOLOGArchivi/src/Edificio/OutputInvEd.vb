' Holds the results for each adjacent building: a flag, an ID, a description, a Double Htia and
' two twelve-slot Single arrays, gathered in a list that finds an entry by ID. An entry can be
' stored through XmlSerializer, which uses the short o1–o6 names from the attributes. It can also
' be stored through the hand-written WriteXml/ReadXml pair, which uses full member names as
' element names. WriteXml omits zero values, and ReadXml expects elements in the same order
' WriteXml emits them, so the two must change together.
Imports System.Xml.Serialization


Namespace Edificio

<Serializable()>
<XmlRootAttribute("I_ED_Outs")>
Public Class clZR_Collezione_OUTPUT_INV_PerOgni_EdificioConfinante
    Inherits List(Of TERMOLOG.Archivi.Edificio.clZR_OUTPUT_INV_PerOgni_EdificioConfinante)
    ''' <summary>
    ''' Linear scan that returns the first entry whose ID_EdConf matches, so a later duplicate is
    ''' never reached; no match gives Nothing.
    ''' </summary>
    Function FindByID_App(ByVal ID_EdConf As Integer) As clZR_OUTPUT_INV_PerOgni_EdificioConfinante
        For Each elem In Me
            If elem.ID_EdConf = ID_EdConf Then Return elem
        Next
        Return Nothing
    End Function
End Class

<Serializable()>
<XmlRootAttribute("I_ED_Out")>
Public Class clZR_OUTPUT_INV_PerOgni_EdificioConfinante

    ' inizializzazione proprital
    <XmlAttribute("o1")> Public Property DisperdoVersoQuestoEdificioConfinante() As Boolean = False
    <XmlAttribute("o2")> Public Property ID_EdConf() As Integer
    <XmlAttribute("o3")> Public Property Descrizione_EdConf() As String = ""

    <XmlAttribute("o4")> Public Property Htia() As Double

    <XmlElement("o5")> Public Ba_Risc_2013(11) As Single
    <XmlElement("o6")> Public Ba_Raff_2013(11) As Single


    ''' <summary>
    ''' Returns the first strictly positive value scanning from index 0, not a sum: {0, 0, 4.2, 7.1,
    ''' …} gives 4.2, and all zeros or negatives give 0.
    ''' </summary>
    ReadOnly Property Ba_Risc_Stagionale() As Double
        Get
            For i As Integer = 0 To 11
                If Ba_Risc_2013(i) > 0 Then Return Ba_Risc_2013(i)
            Next
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Same first-positive scan as Ba_Risc_Stagionale, over the cooling array.
    ''' </summary>
    ReadOnly Property Ba_Raff_Stagionale() As Double
        Get
            For i As Integer = 0 To 11
                If Ba_Raff_2013(i) > 0 Then Return Ba_Raff_2013(i)
            Next
            Return 0
        End Get
    End Property

#Region "Metodi"

    Sub New(ByVal _ID_EdConf As Integer, ByVal _Descrizione_EdConf As String)
        ' Lets construction finish even if a property setter raises.
        On Error Resume Next
        ID_EdConf = _ID_EdConf
        Descrizione_EdConf = _Descrizione_EdConf

    End Sub

    ''' <summary>
    ''' XmlSerializer needs this parameterless form; it delegates with ID 0 and an empty
    ''' description.
    ''' </summary>
    Sub New()
        Me.New(0, String.Empty)
    End Sub

    ''' <summary>
    ''' ID and description are kept, so the entry keeps its identity while its results are reset.
    ''' </summary>
    Sub Azzero()
        DisperdoVersoQuestoEdificioConfinante = False
        Htia = 0

        Array.Clear(Ba_Risc_2013, 0, 12)
        Array.Clear(Ba_Raff_2013, 0, 12)
    End Sub

    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        ' A failed read is not trapped here, so a bad element stops the load and the error
        ' reaches the caller.
        On Error GoTo 0

        ' DisperdoVersoQuestoEdificioConfinante is written only when True, so a file without it
        ' leaves the current value.
        If reader.Name = "clZR_OUTPUT_INV_PerOgni_EdificioConfinante" Then

            ' Reached only when the reader sits on this element; otherwise nothing is consumed and
            ' the object is unchanged.
            reader.ReadStartElement("clZR_OUTPUT_INV_PerOgni_EdificioConfinante")

            ' Each test matches only the element currently under the reader, so these tests must
            ' follow WriteXml's order. An element that was omitted is skipped, and its field keeps
            ' its prior value.
            If reader.Name = "ID_EdConf" Then
                ' Val parses the locale-independent text Str wrote and ignores its leading space:
                ' " 12" gives 12.
                ID_EdConf = CInt(Val(reader.ReadElementString("ID_EdConf")))
            End If
            If reader.Name = "Descrizione_EdConf" Then
                Descrizione_EdConf = reader.ReadElementString("Descrizione_EdConf")

            End If
            If reader.Name = "DisperdoVersoQuestoEdificioConfinante" Then
                DisperdoVersoQuestoEdificioConfinante = CBool(reader.ReadElementString("DisperdoVersoQuestoEdificioConfinante"))
            End If
            If reader.Name = "Htia" Then
                Htia = Val(reader.ReadElementString("Htia"))

            End If


            For i As Integer = 0 To 11


                ' The element name is the field name with the index appended: index 0 is
                ' "Ba_Risc_20130" and index 11 is "Ba_Risc_201311". Testing heating before cooling
                ' for each i follows the writer's interleaving.
                If reader.Name = "Ba_Risc_2013" & i.ToString Then
                    Ba_Risc_2013(i) = CSng(Val(reader.ReadElementString(reader.Name)))

                End If

                If reader.Name = "Ba_Raff_2013" & i.ToString Then
                    Ba_Raff_2013(i) = CSng(Val(reader.ReadElementString(reader.Name)))

                End If
            Next

            reader.ReadEndElement()

        End If
    End Sub


    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        ' Write errors are skipped and the next step still runs.
        On Error Resume Next

        writer.WriteStartElement("clZR_OUTPUT_INV_PerOgni_EdificioConfinante")

        ' Str uses a '.' decimal point in any locale, which is what Val expects on reading.
        writer.WriteElementString("ID_EdConf", Str(ID_EdConf))
        writer.WriteElementString("Descrizione_EdConf", Descrizione_EdConf)
        If DisperdoVersoQuestoEdificioConfinante Then
            writer.WriteElementString("DisperdoVersoQuestoEdificioConfinante", DisperdoVersoQuestoEdificioConfinante.ToString)
        End If

        ' Zero is omitted; ReadXml leaves the field untouched, so only a fresh or Azzero-cleared
        ' target gets the zero back.
        If Htia <> 0 Then
            writer.WriteElementString("Htia", Str(Htia))
        End If

        For i As Integer = 0 To 11
            If Ba_Risc_2013(i) <> 0 Then
                writer.WriteElementString("Ba_Risc_2013" & i.ToString, Str(Ba_Risc_2013(i)))
            End If
            If Ba_Raff_2013(i) <> 0 Then
                writer.WriteElementString("Ba_Raff_2013" & i.ToString, Str(Ba_Raff_2013(i)))
            End If
        Next

        writer.WriteEndElement()
    End Sub


#End Region

End Class

End Namespace
