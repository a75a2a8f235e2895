' Holds the fields shared by a branch record and its XML form, plus a helper that names new
' branches and one that prunes emission terminals from a zone's branch file. ReadXml and WriteXml
' are Overridable and handle only child elements; they write short tag names and read either short
' or long ones. Terminale_Pulisci loads the H, W and C branch lists with their own ReadXml
' methods. It then drops terminals of each H branch that are flagged Grafico and absent from a
' list of GUIDs. The whole file is rewritten only when something was removed.
Imports System.Xml.Serialization

<Serializable, XmlRoot("Ram")> _
Public Class cl_Ramificazione
    Public Sub New()
        Me.New(String.Empty)
    End Sub
    Public Sub New(ByVal _GUID_SI As String)
        Me.GUID = System.Guid.NewGuid.ToString
        Me.GUID_SI = _GUID_SI
    End Sub

    Public Property GUID As String = ""
    Public Property ID_Cened As String = ""
    Public Property Nome As String = ""
    Public Property GUID_SI As String = ""
    Public Property Stato As String = "STATODIFATTO"
    Public Property boolAttiva_2013 As Boolean = False
    Public Property NPriorita_SI_utilizzato As Integer = 1
    Public Property NPriorita_Ramificazione_sul_SI As Integer = 1

    ''' <summary>
    ''' Builds a prefix from the service letter plus the next ordinal, so two existing branches for
    ''' service H give "RH3". A service value not listed leaves Nome unassigned, and Nothing is
    ''' returned.
    ''' </summary>
    Public Shared Function CreaNome_Default(ByVal nRamificazioni As Integer, ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO) As String
        On Error Resume Next
        Dim Nome As String
        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                Nome = "RH" & (nRamificazioni + 1).ToString
            Case clDati.E_SINGOLO_SERVIZIO.W
                Nome = "RW" & (nRamificazioni + 1).ToString
            Case clDati.E_SINGOLO_SERVIZIO.C
                Nome = "RC" & (nRamificazioni + 1).ToString
        End Select
        Return Nome
    End Function

    ''' <summary>
    ''' Returns True only when at least one terminal was removed and the file was rewritten without
    ''' error. A missing file, an error while reading, or nothing to remove all give False and leave
    ''' the file unchanged.
    ''' </summary>
    Public Shared Function Terminale_Pulisci(ByVal idZona As Integer, ByVal cartella As String, ByVal listaEsistenti As List(Of String)) As Boolean
        On Error Resume Next
        Dim fmt As String = "input\ZR_Ramificazioni_{0}.xml"
        ' With idZona 3 the path is cartella\input\ZR_Ramificazioni_3.xml.
        Dim FilePath As String = IO.Path.Combine(cartella, String.Format(fmt, idZona.ToString))
        If Not IO.File.Exists(FilePath) Then Return False

        Dim collRamH As New cl_Collezione_Ramificazioni_H
        Dim collRamW As New cl_Collezione_Ramificazioni_W
        Dim collRamC As New cl_Collezione_Ramificazioni_C

        Dim sr As New IO.StreamReader(FilePath)
        Dim Reader As New Xml.XmlTextReader(sr)
        ' Clearing the resolver stops the reader from fetching external DTDs or entities
        ' referenced in the file.
        Reader.XmlResolver = Nothing

        If Reader.Name = "" Then Reader.Read()
        If Reader.Name = "Ramificazioni" Then
            Dim itm_H As cl_Ramificazione_H
            Dim itm_W As cl_Ramificazione_W
            Dim itm_C As cl_Ramificazione_C

            Reader.ReadStartElement("Ramificazioni")

            If Reader.Name = "Ramificazioni_H" Then
                collRamH.Clear()
                Reader.ReadStartElement("Ramificazioni_H")
                Do While Reader.Name = "Ramificazione_H"
                    itm_H = New cl_Ramificazione_H("")
                    itm_H.ReadXml(Reader)
                    collRamH.Add(itm_H)
                Loop
                If Reader.Name = "Ramificazioni_H" Then Reader.ReadEndElement()
            End If
            If Reader.Name = "Ramificazioni_W" Then
                collRamW.Clear()
                Reader.ReadStartElement("Ramificazioni_W")
                Do While Reader.Name = "Ramificazione_W"
                    itm_W = New cl_Ramificazione_W("")
                    itm_W.ReadXml(Reader)
                    collRamW.Add(itm_W)
                Loop
                If Reader.Name = "Ramificazioni_W" Then Reader.ReadEndElement()
            ElseIf Reader.Name = "Ramificazione_W" Then
                collRamW.Clear()
                itm_W = New cl_Ramificazione_W("")
                itm_W.ReadXml(Reader)
                collRamW.Add(itm_W)
            End If
            If Reader.Name = "Ramificazioni_C" Then
                collRamC.Clear()
                Reader.ReadStartElement("Ramificazioni_C")
                Do While Reader.Name = "Ramificazione_C"
                    itm_C = New cl_Ramificazione_C("")
                    itm_C.ReadXml(Reader)
                    collRamC.Add(itm_C)
                Loop
                If Reader.Name = "Ramificazioni_C" Then Reader.ReadEndElement()
            End If
            If Reader.Name = "Ramificazioni" Then Reader.ReadEndElement()
        End If
        Reader.Close()
        sr.Close()
        ' Reading errors are skipped one statement at a time, so this check of Err after closing
        ' the reader is what stops a partly read file from being written back with branches
        ' missing.
        If Err.Number <> 0 Then Return False

        Dim doSave As Boolean

        'Lista dei terminali da eliminare
        Dim listaTerminaliEmissioneDaEliminare As New List(Of cl_Ramificazione_TerminaleEmissione)
        ' Only H branches are pruned; the W and C lists are loaded just so they can be written
        ' back intact.
        For iR As Integer = 0 To collRamH.Count - 1

            '1. Individuo la liste dei terminali da eliminare
            listaTerminaliEmissioneDaEliminare.Clear()
            ' Terminals are collected first and removed afterwards, because removing inside this
            ' index loop would shift later terminals and skip or overrun entries. Terminals whose
            ' Grafico is False are kept whatever their GUID.
            For iT As Integer = 0 To collRamH(iR).coll_TerminaliEmissione.Count - 1
                If collRamH(iR).coll_TerminaliEmissione(iT).Grafico = True Then
                    If Not listaEsistenti.Contains(collRamH(iR).coll_TerminaliEmissione(iT).GUID) Then
                        '2. Accodo ad "una collezione" di rimozione
                        listaTerminaliEmissioneDaEliminare.Add(collRamH(iR).coll_TerminaliEmissione(iT))
                        doSave = True
                    End If
                End If
            Next
            If listaTerminaliEmissioneDaEliminare.Count = 0 Then Continue For
            '3. rimuovo dalla collezione i terminali da remuovere
            For iT As Integer = 0 To listaTerminaliEmissioneDaEliminare.Count - 1
                collRamH(iR).coll_TerminaliEmissione.Remove(listaTerminaliEmissioneDaEliminare(iT))
            Next

        Next

        ' The file is rewritten with all three group elements even if a group was absent in the
        ' original. The plural wrappers are always used, so a bare Ramificazione_W comes back
        ' inside Ramificazioni_W.
        If doSave Then
            Dim sw As New IO.StreamWriter(FilePath)
            Dim writer As New Xml.XmlTextWriter(sw)

            writer.WriteStartElement("Ramificazioni")
            writer.WriteStartElement("Ramificazioni_H")
            For i As Integer = 0 To collRamH.Count - 1
                collRamH(i).WriteXml(writer)
            Next
            writer.WriteEndElement()
            writer.WriteStartElement("Ramificazioni_W")
            For i As Integer = 0 To collRamW.Count - 1
                collRamW(i).WriteXml(writer)
            Next
            writer.WriteEndElement()
            writer.WriteStartElement("Ramificazioni_C")
            For i As Integer = 0 To collRamC.Count - 1
                collRamC(i).WriteXml(writer)
            Next
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.Close()
            sw.Close()

            Return Err.Number = 0
        End If
        Return False
    End Function

    ''' <summary>
    ''' Reads only the child elements at the reader's position, each optional but in the fixed order
    ''' GUID, ID_Cened, name, GUID_SI, state, flag, then the two priorities; the enclosing element
    ''' is left to the caller. A missing element leaves the property's current value. The exceptions
    ''' are ID_Cened, Stato and boolAttiva_2013, which are first reset to their defaults because
    ''' WriteXml omits them when they hold those defaults.
    ''' </summary>
    Public Overridable Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        On Error Resume Next
        ' GUID is not reset, so an element without it keeps the GUID generated by the constructor.
        If reader.Name = "GUID" Then GUID = reader.ReadElementString("GUID")
        ID_Cened = ""
        If reader.Name = "ID_Cened" Then ID_Cened = reader.ReadElementString("ID_Cened")
        If reader.Name = "n" OrElse reader.Name = "Nome" Then Nome = reader.ReadElementString(reader.Name)
        If reader.Name = "g" OrElse reader.Name = "GUID_SI" Then GUID_SI = reader.ReadElementString(reader.Name)
        Stato = "STATODIFATTO"
        If reader.Name = "s" OrElse reader.Name = "Stato" Then Stato = reader.ReadElementString(reader.Name)
        boolAttiva_2013 = False
        If reader.Name = "b" OrElse reader.Name = "boolAttiva_2013" Then boolAttiva_2013 = CBool(reader.ReadElementString(reader.Name))
        If reader.Name = "n1" OrElse reader.Name = "NPriorita_SI_utilizzato" Then NPriorita_SI_utilizzato = CInt(Val(reader.ReadElementString(reader.Name)))
        If reader.Name = "n2" OrElse reader.Name = "NPriorita_Ramificazione_sul_SI" Then NPriorita_Ramificazione_sul_SI = CInt(Val(reader.ReadElementString(reader.Name)))
    End Sub

    ''' <summary>
    ''' Uses the short tags n, g, s, b, n1 and n2, which ReadXml accepts alongside the long names.
    ''' Str puts a leading space before non-negative numbers, so priority 1 is written as " 1"; Val
    ''' in ReadXml skips the space and returns 1.
    ''' </summary>
    Public Overridable Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error Resume Next
        writer.WriteElementString("GUID", GUID)
        If Me.ID_Cened <> "" Then writer.WriteElementString("ID_Cened", ID_Cened)
        writer.WriteElementString("n", Nome)
        writer.WriteElementString("g", GUID_SI)
        If Stato <> "STATODIFATTO" Then writer.WriteElementString("s", Stato)
        If Me.boolAttiva_2013 Then writer.WriteElementString("b", Str(boolAttiva_2013))
        writer.WriteElementString("n1", Str(NPriorita_SI_utilizzato))
        writer.WriteElementString("n2", Str(NPriorita_Ramificazione_sul_SI))
    End Sub
End Class
