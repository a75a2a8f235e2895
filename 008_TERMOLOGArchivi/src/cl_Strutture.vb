' Holds a building's cadastral reference and a list of small wind or photovoltaic generators, each
' with monthly electric outputs. Each type has two serialization paths: XmlSerializer attributes
' with short names (x1, x2, o1…) and hand-written ReadXml/WriteXml pairs that use long element
' names. A hand-written reader consumes an element only when the reader is already on it, so it
' must read elements in the exact order the matching WriteXml writes them. cl_MiniEolico writes
' its cl_MiniEolico_OUTPUT inside its own element, and the collection clones its generators one at
' a time.
Imports TERMOLOG.Strumenti
Imports LOGICAL.ArchivioBase

Imports LOGICAL.Strumenti
Imports LOGICAL.ControlliBase
Imports LOGICAL.Archivio
Imports LOGICAL.DataBase
Imports System.Xml
Imports System.Xml.Serialization

Imports System.Data.Linq.Mapping

Imports System.Data.Linq

Imports System.Linq
Imports System.IO
Imports System.Data.SqlServerCe

<Serializable()>
<System.Xml.Serialization.XmlRoot("DatiAggiuntiviEdificio")>
Public Class cl_Dati_Aggiuntivi_Edificio
    Implements ICloneable
    <XmlAttribute("x1")>
    Public Property SezUrbana As String = ""
    <XmlAttribute("x2")>
    Public Property Foglio As String = ""
    <XmlAttribute("x3")>
    Public Property Particella As String = ""
    <XmlElement("x4")>
    Public Property Subalterni As SubAlterni
    <XmlIgnore()>
    Public ReadOnly Property Subalterno As String
        Get
            Return Subalterni.ToString
        End Get
    End Property

    <XmlIgnore()>
    Public ReadOnly Property IsEmpty As Boolean
        Get
            Return String.IsNullOrEmpty(SezUrbana) AndAlso
                String.IsNullOrEmpty(Foglio) AndAlso
                String.IsNullOrEmpty(Particella)
        End Get
    End Property

    ''' <summary>
    ''' Reads the fields written by WriteXml in the same order. If the reader is not on an expected
    ''' element, that element is skipped and the property keeps its value.
    ''' </summary>
    Public Sub ReadXml(reader As XmlReader)
        On Error Resume Next
        If reader.Name = "sezUrbana" Then
            SezUrbana = reader.ReadElementString("sezUrbana")
        End If
        If reader.Name = "foglio" Then
            Foglio = reader.ReadElementString("foglio")
        End If
        If reader.Name = "particella" Then
            Particella = reader.ReadElementString("particella")
        End If
        ' Subunits are reset before the optional subalterni block, so an input without that block
        ' leaves all three lists empty.
        Subalterni = New SubAlterni()

        If reader.Name = "subalterni" Then
            reader.ReadStartElement("subalterni")
            Dim tempString As String
            With Subalterni
                If reader.Name = "da" Then
                    tempString = reader.ReadElementString("da")
                    ' WriteXml joins each list with "|", so splitting here restores it; for
                    ' example "2|5" gives ["2","5"].
                    If tempString.Contains("|") Then
                        .DaSub.AddRange(tempString.Split("|"))
                    Else
                        .DaSub.Add(tempString)
                    End If
                End If
                If reader.Name = "a" Then
                    tempString = reader.ReadElementString("a")
                    If tempString.Contains("|") Then
                        .ASub.AddRange(tempString.Split("|"))
                    Else
                        .ASub.Add(tempString)
                    End If
                End If

                If reader.Name = "altri" Then
                    tempString = reader.ReadElementString("altri")
                    If tempString.Contains("|") Then
                        .AltriSub.AddRange(tempString.Split("|"))
                    Else
                        .AltriSub.Add(tempString)
                    End If
                End If
            End With

            ' Consumes the closing tag only when the reader has reached it, so the caller
            ' continues after the block.
            If reader.Name = "subalterni" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                reader.ReadEndElement()
            End If
        End If

    End Sub
    Public Sub WriteXml(writer As XmlWriter)
        On Error Resume Next
        writer.WriteElementString("sezUrbana", SezUrbana)
        writer.WriteElementString("foglio", Foglio)
        writer.WriteElementString("particella", Particella)
        ' With no SubAlterni object, the subalterni element is left out entirely; empty lists
        ' produce an empty subalterni element.
        If Subalterni IsNot Nothing Then
            writer.WriteStartElement("subalterni")
            With Subalterni
                If .DaSub.Count > 0 Then
                    writer.WriteElementString("da", String.Join("|", .DaSub))
                End If
                If .ASub.Count > 0 Then
                    writer.WriteElementString("a", String.Join("|", .ASub))
                End If
                If .AltriSub.Count > 0 Then
                    writer.WriteElementString("altri", String.Join("|", .AltriSub))
                End If
            End With

            writer.WriteEndElement()
        End If
    End Sub

    Public Function Clone() As Object Implements ICloneable.Clone
        Return RensaTra.Serializzatore.Serializzatore.Clone(Me, GetType(cl_Dati_Aggiuntivi_Edificio))
    End Function

    ''' <summary>
    ''' Starts with empty subunit lists so that Subalterno and WriteXml have an object to work on.
    ''' </summary>
    Public Sub New()
        On Error Resume Next
        Subalterni = New SubAlterni()
    End Sub

    ''' <summary>
    ''' Copies the three cadastral strings from the other data object and takes its subunits as
    ''' returned by GetSubalterni.
    ''' </summary>
    Public Sub New(dati As cl_Dati_Aggiuntivi)
        Me.New()
        SezUrbana = dati.SezUrbana
        Foglio = dati.Foglio
        Particella = dati.Particella
        Subalterni = dati.GetSubalterni
    End Sub

    ''' <summary>
    ''' Fills every application field whose first parameter matches a known name, ignoring case
    ''' through ToUpper; fields with other parameters keep their text.
    ''' </summary>
    Public Sub SostituisciCampiDatiAggiuntivi(txText As TXTextControl.TextControl)
        On Error Resume Next
        For Each item As TXTextControl.ApplicationField In txText.ApplicationFields
            Select Case item.Parameters(0).ToUpper
                Case "Foglio".ToUpper
                    item.Text = Foglio
                Case "Particella".ToUpper
                    item.Text = Particella
                Case "SezUrbana".ToUpper
                    item.Text = SezUrbana
                ' With Foglio "12", Particella "345" and subunits "1;3,5", the field reads
                ' "Foglio: 12 Particella: 345 Subalterno: 1;3,5".
                Case "RifCatasto".ToUpper
                    item.Text = "Foglio: " & Foglio & " Particella: " & Particella & " Subalterno: " & Subalterno
            End Select
        Next
    End Sub


End Class

<Serializable()>
<System.Xml.Serialization.XmlRoot("SubAlterni")>
Public Class SubAlterni

    <XmlArray("da")>
    <XmlArrayItem("s")>
    Public DaSub As List(Of String)
    <XmlArray("a")>
    <XmlArrayItem("s")>
    Public ASub As List(Of String)
    <XmlArray("altri")>
    <XmlArrayItem("s")>
    Public AltriSub As List(Of String)

    Public Sub New()
        DaSub = New List(Of String)
        ASub = New List(Of String)
        AltriSub = New List(Of String)
    End Sub

    ''' <summary>
    ''' Parses the compact text and then applies Sistema's limits; the parameterless constructor
    ''' leaves all lists empty.
    ''' </summary>
    Public Sub New(Subalterno As String)
        Me.New()
        Crea(Subalterno)
        Sistema()
    End Sub

    ''' <summary>
    ''' Splits on "," into items. An item containing ";" becomes a from;to range, and any other item
    ''' becomes a single subunit; for example "1;3,5" gives DaSub [1], ASub [3], AltriSub [5].
    ''' </summary>
    Private Sub Crea(Subalterno As String)
        If String.IsNullOrEmpty(Subalterno) Then Return
        If Subalterno.Contains(";") OrElse Subalterno.Contains(",") Then
            Dim subs() As String = Subalterno.Split(",")
            For Each item In subs
                If item.Contains(";") Then
                    DaSub.Add(item.Split(";")(0))
                    ASub.Add(item.Split(";")(1))
                Else
                    AltriSub.Add(item)
                End If
            Next
        Else
            ' Text with neither separator is treated as a range that starts and ends at the same
            ' subunit, so "7" gives DaSub [7] and ASub [7].
            DaSub.Add(Subalterno)
            ASub.Add(Subalterno)
        End If

    End Sub

    ''' <summary>
    ''' With no ranges but some singles, the first single becomes a one-element range; "5,6" thus
    ''' ends with range 5;5 and single 6.
    ''' </summary>
    Private Sub Sistema()
        On Error Resume Next
        If DaSub.Count = 0 AndAlso AltriSub.Count > 0 Then
            DaSub.Add(AltriSub.Item(0))
            ASub.Add(AltriSub.Item(0))
            AltriSub.RemoveAt(0)
        End If
        ' Keeps at most four ranges, cutting both lists at the same index so the pairs stay
        ' aligned.
        If DaSub.Count > 4 Then
            DaSub.RemoveRange(4, DaSub.Count - 4)
            ASub.RemoveRange(4, ASub.Count - 4)

        End If
        ' Keeps at most nineteen single subunits.
        If AltriSub.Count > 19 Then
            AltriSub.RemoveRange(19, AltriSub.Count - 19)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the text form that Crea parses, so the two round-trip: ranges become "from;to"
    ''' joined by ",", followed by the singles.
    ''' </summary>
    Public Overrides Function ToString() As String
        On Error Resume Next
        If DaSub.Count = 0 AndAlso ASub.Count = 0 AndAlso AltriSub.Count = 0 Then Return String.Empty
        ' A single range collapses to one value when both ends are equal, so "7;7" prints as "7".
        If DaSub.Count = 1 AndAlso ASub.Count = 1 AndAlso AltriSub.Count = 0 Then
            If DaSub.Item(0) = ASub.Item(0) Then Return DaSub.Item(0)
            Return DaSub.Item(0) & ";" & ASub.Item(0)
        End If
        Dim stringa As String = String.Empty
        If DaSub.Count > 0 Then
            ' Every range gets a trailing ",", and the last one is removed after the loop; ranges
            ' [1;3],[8;9] give "1;3,8;9".
            For i As Int16 = 0 To DaSub.Count - 1
                stringa &= DaSub(i) & ";" & ASub(i) & ","
            Next
            stringa = stringa.Remove(stringa.Length - 1)
        End If

        ' With no ranges, the result starts with "," because the singles are appended after a
        ' separator.
        If AltriSub.Count > 0 Then
            stringa &= "," & String.Join(",", AltriSub)
        End If
        Return stringa
    End Function
End Class


<Serializable()>
<System.Xml.Serialization.XmlRoot("MiniEolico")>
Public Class cl_MiniEolico
    Implements ICloneable
    Public Enum E_TIPO
        MINIEOLICO
        FOTOVOLTAICO
        ' named by 021's UNI/TS 11300 calculation: no type filter (Edificio.Get_MiniEolici_Attivi's -1)
        Tutti = -1
    End Enum
    <XmlAttribute("x1")>
    Public Property Nome As String = ""
    <XmlAttribute("x2")>
    Public Property GUID As String = ""
    <XmlArray("x3")>
    <XmlArrayItem("x")>
    Public Property listGUID_UI As New List(Of String)
    ''' <summary>
    ''' Becomes part of the generator's file name through nomeFileSlrY.
    ''' </summary>
    <XmlAttribute("x4")>
    Public Property Stato As String = "STATODIFATTO"
    <XmlIgnore()>
    Public Property Tag As String = ""
    <XmlAttribute("x5")>
    Public Property Tipo As E_TIPO
    <XmlAttribute("x6")>
    Public Property AnnoInstallazione As Integer

    <XmlAttribute("x7")>
    Public Property PotNomEl As Double

    <XmlElement("out")>
    Public Property out As New cl_MiniEolico_OUTPUT

    ''' <summary>
    ''' Runs only when the reader is on a MiniEolico element. It reads the children in WriteXml
    ''' order and then delegates the nested output block.
    ''' </summary>
    Public Sub ReadXml(reader As XmlReader)
        On Error Resume Next
        If reader.Name = "MiniEolico" Then
            reader.ReadStartElement("MiniEolico")
            If reader.Name = "Nome" Then
                Nome = (reader.ReadElementString("Nome"))
            End If
            If reader.Name = "GUID" Then
                GUID = (reader.ReadElementString("GUID"))
            End If
            listGUID_UI = New List(Of String)
            While reader.Name = "GUID_UI"
                listGUID_UI.Add(reader.ReadElementString("GUID_UI"))
            End While
            If reader.Name = "Stato" Then
                Stato = (reader.ReadElementString("Stato"))
            End If
            ' Reads and discards this element so that the reader moves past it.
            If reader.Name = "boolAttivo" Then
                reader.ReadElementString("boolAttivo")
            End If
            If reader.Name = "PotNomEl" Then
                PotNomEl = Val(reader.ReadElementString("PotNomEl"))
            End If
            ' The type is stored as its integer value. When the element is absent, the type is
            ' inferred from the name, and only names containing "fotovolt" become FOTOVOLTAICO.
            If reader.Name = "Tipo" Then
                Tipo = CInt(reader.ReadElementString("Tipo"))
            Else
                If Nome.ToLower.Contains("fotovolt") Then Tipo = E_TIPO.FOTOVOLTAICO
            End If
            If reader.Name = "AnnoInstallazione" Then
                ' An absent year leaves the value 0, which matches WriteXml leaving out a zero
                ' year.
                AnnoInstallazione = CInt(Val(reader.ReadElementString("AnnoInstallazione")))
            End If
            ' The output block must come last, because the closing MiniEolico tag is consumed
            ' immediately after it.
            out.ReadXml(reader)
            reader.ReadEndElement()
        End If
    End Sub

    Public Sub WriteXml(writer As XmlWriter)
        On Error Resume Next


        writer.WriteStartElement("MiniEolico")
        writer.WriteElementString("Nome", Nome)
        writer.WriteElementString("GUID", GUID)
        For Each item In listGUID_UI
            writer.WriteElementString("GUID_UI", item)
        Next
        writer.WriteElementString("Stato", Stato)
        ' Str always writes "." as the decimal separator, whatever the culture, and Val in ReadXml
        ' reads it back the same way.
        writer.WriteElementString("PotNomEl", Str(PotNomEl))
        writer.WriteElementString("Tipo", CStr(CInt(Tipo)))
        If AnnoInstallazione <> 0 Then
            writer.WriteElementString("AnnoInstallazione", Str(AnnoInstallazione))
        End If

        out.WriteXml(writer)
        writer.WriteEndElement()


    End Sub

    ''' <summary>
    ''' Every new instance gets a fresh GUID, so two default generators never share one.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        GUID = System.Guid.NewGuid.ToString()
        Nome = "Solare Fotovoltaico1"
        Tipo = E_TIPO.MINIEOLICO
    End Sub
    ''' <summary>
    ''' Returns the count plus one, so 2 existing generators give "Minieolico3".
    ''' </summary>
    Public Shared Function CreaNome_Default(nSolariFotovoltaici As Integer) As String
        On Error Resume Next
        Return "Minieolico" & (nSolariFotovoltaici + 1).ToString
    End Function
    ''' <summary>
    ''' Combines the folder with "DatiPannelloFotovoltaico_", the GUID and the current Stato; the
    ''' next method uses a caller-given state instead, so one generator's files for different states
    ''' can be compared.
    ''' </summary>
    Public Function nomeFileSlrY(folderTemp As String) As String
        Return IO.Path.Combine(folderTemp, "DatiPannelloFotovoltaico_" & GUID & "_" & Stato & ".xml")
    End Function
    Public Function nomeFileSlrY_Confronta(folderTemp As String, _STATO_ As String) As String
        Return IO.Path.Combine(folderTemp, "DatiPannelloFotovoltaico_" & GUID & "_" & _STATO_ & ".xml")
    End Function
    Public Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next
        Return RensaTra.Serializzatore.Serializzatore.Clone(Me, GetType(cl_MiniEolico))
    End Function
End Class
<Serializable()>
<System.Xml.Serialization.XmlRoot("MiniEolici")>
Public Class cl_CollezioneMiniEolico
    Inherits List(Of cl_MiniEolico)
    Implements ICloneable

    Public Sub New()
        MyBase.New()
    End Sub
    Public Overloads Sub Add(item As cl_MiniEolico)
        MyBase.Add(item)
    End Sub

    Default Public Overloads Property Item(ByVal index As Integer) As cl_MiniEolico
        Get
            Return MyBase.Item(index)
        End Get
        Set(ByVal value As cl_MiniEolico)
            MyBase.Item(index) = value
        End Set
    End Property
    Public Overloads Function Remove(ByVal item As cl_MiniEolico) As Boolean
        Return MyBase.Remove(item)
    End Function
    Public Overloads Function Find(GUID As String) As cl_MiniEolico
        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).GUID = GUID Then Return Me.Item(i)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Looks up the item by index and removes it. With an out-of-range index, the error is ignored
    ''' and the list stays unchanged.
    ''' </summary>
    Public Overloads Sub Remove(indice As Integer)
        On Error Resume Next
        Me.Remove(Me.Item(indice))
    End Sub
    ''' <summary>
    ''' Clones each generator separately, so the copy shares no generator objects with the original.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next
        Dim _CollezioneMiniEolico As New cl_CollezioneMiniEolico
        For Each item As cl_MiniEolico In Me
            _CollezioneMiniEolico.Add(CType(item.Clone, cl_MiniEolico))
        Next
        Return _CollezioneMiniEolico
    End Function
End Class


<Serializable()>
<System.Xml.Serialization.XmlRoot("MiniE_Out")>
Public Class cl_MiniEolico_OUTPUT
    Implements ICloneable
    <XmlElement("o1")>
    Public Q_Phv_el_in(11) As Double
    <XmlElement("o2")>
    Public Q_Phv_el_out(11) As Double

    ''' <summary>
    ''' Zeroes all twelve months of both arrays.
    ''' </summary>
    Public Sub Azzero()
        On Error Resume Next
        Array.Clear(Q_Phv_el_in, 0, 12)
        Array.Clear(Q_Phv_el_out, 0, 12)
    End Sub
    ''' <summary>
    ''' Adds up the twelve months; for example, twelve months of 10 give 120.
    ''' </summary>
    Public ReadOnly Property Q_Phv_el_in_Stagionale As Double
        Get
            Dim valore As Double = 0
            For mese = 0 To 11
                valore += Q_Phv_el_in(mese)
            Next
            Return valore
        End Get
    End Property
    Public ReadOnly Property Q_Phv_el_out_Stagionale As Double
        Get
            Dim valore As Double = 0
            For mese = 0 To 11
                valore += Q_Phv_el_out(mese)
            Next
            Return valore
        End Get
    End Property
    ''' <summary>
    ''' Expects the interleaved in/out pairs written by WriteXml. Months whose elements are missing
    ''' keep their previous values.
    ''' </summary>
    Public Sub ReadXml(reader As XmlReader)
        On Error Resume Next
        If reader.Name = "cl_MiniEolico_OUTPUT" Then
            reader.ReadStartElement("cl_MiniEolico_OUTPUT")

            For mese = 0 To 11
                If reader.Name = "Q_Phv_el_in" Then
                    Q_Phv_el_in(mese) = Val(reader.ReadElementString("Q_Phv_el_in"))
                End If
                If reader.Name = "Q_Phv_el_out" Then
                    Q_Phv_el_out(mese) = Val(reader.ReadElementString("Q_Phv_el_out"))
                End If

            Next
            reader.ReadEndElement()
        End If
    End Sub

    Public Sub WriteXml(writer As XmlWriter)
        On Error Resume Next

        writer.WriteStartElement("cl_MiniEolico_OUTPUT")
        For mese = 0 To 11
            writer.WriteElementString("Q_Phv_el_in", Str(Q_Phv_el_in(mese)))
            writer.WriteElementString("Q_Phv_el_out", Str(Q_Phv_el_out(mese)))
        Next
        writer.WriteEndElement()


    End Sub


    Public Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next
        Return RensaTra.Serializzatore.Serializzatore.Clone(Me, GetType(cl_MiniEolico_OUTPUT))
    End Function
End Class
