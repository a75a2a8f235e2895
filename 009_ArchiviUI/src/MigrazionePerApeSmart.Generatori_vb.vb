' Holds a plant-generator script and moves it between memory and an XML file. The script is made
' of an id, a name, a flag, the list of chosen generator kinds and one generator collection per
' kind. `salva` writes the file through `WriteXml`, and `carica` reads it back through `ReadXml`.
' After loading, `carica` gives every loaded generator a new GUID and rewrites the solar-thermal
' references to match. `WriteXml` and `ReadXml` share one fixed layout: a root `I`, then `g`,
' `nome`, an optional `elimina`, then `scelte` and the per-kind sections, each with an `n` count
' attribute. `Clone` makes a deep copy through binary serialization, and `contaGen` and `getStat`
' report how many generators each chosen kind holds.
Imports System.IO
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.Serialization

''' <summary>
''' The Serializable attribute is what lets `Clone` push the object through `BinaryFormatter`. Every
''' field type, the generator collections included, must be serializable as well, or `Clone` throws.
''' </summary>
<Serializable()> Public Class clWizardImpianti
    Implements ICloneable
    Implements IXmlSerializable


    ''' <summary>
    ''' This flag is neither written by `WriteXml` nor read by `ReadXml`, so a save and load loses
    ''' it. It survives only through `Clone`.
    ''' </summary>
    Public perAPESmart As Boolean

    ''' <summary>
    ''' Each new instance starts with a fresh GUID. `ReadXml` overwrites it with the saved one, and
    ''' `carica` does not regenerate it; only the generator GUIDs are regenerated.
    ''' </summary>
    Public guid As String = System.Guid.NewGuid().ToString()
    Public nome As String = "script"

    ''' <summary>
    ''' The default is True, but `WriteXml` writes `elimina` only when the flag is True, and
    ''' `ReadXml` sets it to False when the element is missing. So a script saved with False loads
    ''' back as False, not as the default.
    ''' </summary>
    Public EliminaTuttiGliImpianti As Boolean = True ' quando applico lo script lo elimina e poi lo ricrea

    ''' <summary>
    ''' These are the generator kinds picked for the script. They are saved as their integer codes
    ''' in the `scelte` section, and `getStat` uses them to choose which kinds to report.
    ''' </summary>
    Public generatori_Scelte As New List(Of clWizardImpianti_Generatori.E_GENERATORI)
    ''' <summary>
    ''' Each collection below maps to one XML section in `WriteXml` and `ReadXml`, one GUID pass in
    ''' `carica` and one branch in `contaGen`. A new collection must be added to all four, and in
    ''' the same section order in both XML methods.
    ''' </summary>
    Public generatori_Caldaie As New clWizardImpianti_Generatori
    Public generatori_PDC As New clWizardImpianti_Generatori
    Public generatori_PDCGEO As New clWizardImpianti_Generatori
    Public generatori_TuttaAria As New clWizardImpianti_Generatori
    Public generatori_CaminoStufa As New clWizardImpianti_Generatori
    Public generatori_termoconvettori As New clWizardImpianti_Generatori
    Public generatori_radiatioriEl As New clWizardImpianti_Generatori
    Public generatori_AriaCalda As New clWizardImpianti_Generatori
    Public generatori_Biomassa As New clWizardImpianti_Generatori
    Public generatori_Boiler As New clWizardImpianti_Generatori
    Public generatori_MacchineFrigo As New clWizardImpianti_Generatori
    Public generatori_ScaldaAcqua_pdc As New clWizardImpianti_Generatori
    Public generatori_ScaldaAcqua_GasGasolio As New clWizardImpianti_Generatori
    Public generatori_Teleriscaldamenti As New clWizardImpianti_Generatori
    Public generatori_VRFVRV As New clWizardImpianti_Generatori
    Public generatori_Cogeneratori As New clWizardImpianti_Generatori
    Public generatori_Split As New clWizardImpianti_Generatori
    Public generatori_AriaPrimaria As New clWizardImpianti_Generatori
    Public generatori_SolareTermico As New clWizardImpianti_Generatori
    Public generatori_SolareFotovoltaico As New clWizardImpianti_Generatori
    Public generatori_ibridi As New clWizardImpianti_Generatori



    ''' <summary>
    ''' Overwrites the file. A failure to open, write or close the file is passed to the caller,
    ''' and a partly written file can remain.
    ''' </summary>
    Public Sub salva(ByVal filename As String) 'ok ripulito
        ' The `StreamWriter` constructor truncates an existing file at this path before anything
        ' is written.
        Dim fs As New System.IO.StreamWriter(filename)
        Try
            ' `WriteStartDocument` is not called, so no XML declaration is emitted and the file
            ' begins directly with the `I` element that `ReadXml` looks for.
            Dim writer As New XmlTextWriter(fs)

            WriteXml(writer)
            ' Closing the XML writer flushes its buffered output into the stream; without it the
            ' file could end up incomplete.
            writer.Close()
        Finally
            ' The `Finally` releases the file handle even when writing or closing the XML writer
            ' throws.
            fs.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Loads a script written by `salva` into this instance and then replaces the generator GUIDs.
    ''' Since `ReadXml` appends, this is meant for a freshly created instance; loading into a filled
    ''' one adds the file's generators to the existing ones.
    ''' </summary>
    Public Sub carica(ByVal filename As String) 'ok ripulito

        ' With `Resume Next`, a failing statement is skipped and execution continues with the next
        ' one. The only error that reaches the caller is the one captured around `ReadXml`.
        On Error Resume Next

        ' A missing file is not an error: the method returns and the instance keeps its current
        ' values.
        If Not IO.File.Exists(filename) Then
            Exit Sub
        End If

        Dim fs As New System.IO.StreamReader(filename)
        Dim reader As New XmlTextReader(fs)
        ' With no resolver, the reader does not fetch external DTDs or entities referenced by the
        ' file.
        reader.XmlResolver = Nothing

        ' Clearing first ensures that the exception captured next comes from `ReadXml`, not from
        ' an earlier skipped statement.
        Err.Clear()
        ReadXml(reader)
        ' An exception thrown inside `ReadXml` or a generator's `ReadXml` unwinds to this method.
        ' `Resume Next` then continues here, where `Err` still holds it.
        Dim erroreLettura As Exception = Err.GetException()

        ' The reader and stream are closed before rethrowing, so a parse failure does not leave
        ' the file open.
        reader.Close()
        fs.Close()
        If erroreLettura IsNot Nothing Then
            ' Handling is switched off so that the `Throw` actually leaves the method instead of
            ' being skipped by `Resume Next`.
            On Error GoTo 0
            Throw erroreLettura
        End If


        ' ricreo i guid
        Dim sostituzioni As New Dictionary(Of String, String)

        For Each gen As clWizardImpianti_Generatore In generatori_Caldaie
            ' If two loaded generators share a GUID, the second `Add` throws and is skipped. The
            ' next line then reads the first mapping, so both generators end up with the same new
            ' GUID. For example, two boilers saved as A and A would both become the one new value
            ' assigned to A.
            sostituzioni.Add(gen.GUID, System.Guid.NewGuid().ToString())
            gen.GUID = sostituzioni(gen.GUID)
        Next

        For Each gen As clWizardImpianti_Generatore In generatori_TuttaAria
            sostituzioni.Add(gen.GUID, System.Guid.NewGuid().ToString())
            gen.GUID = sostituzioni(gen.GUID)
        Next

        For Each gen As clWizardImpianti_Generatore In generatori_PDC
            sostituzioni.Add(gen.GUID, System.Guid.NewGuid().ToString())
            gen.GUID = sostituzioni(gen.GUID)
        Next

        For Each gen As clWizardImpianti_Generatore In generatori_PDCGEO
            sostituzioni.Add(gen.GUID, System.Guid.NewGuid().ToString())
            gen.GUID = sostituzioni(gen.GUID)
        Next

        For Each gen As clWizardImpianti_Generatore In generatori_CaminoStufa
            sostituzioni.Add(gen.GUID, System.Guid.NewGuid().ToString())
            gen.GUID = sostituzioni(gen.GUID)
        Next

        For Each gen As clWizardImpianti_Generatore In generatori_termoconvettori
            sostituzioni.Add(gen.GUID, System.Guid.NewGuid().ToString())
            gen.GUID = sostituzioni(gen.GUID)
        Next

        For Each gen As clWizardImpianti_Generatore In generatori_radiatioriEl
            sostituzioni.Add(gen.GUID, System.Guid.NewGuid().ToString())
            gen.GUID = sostituzioni(gen.GUID)
        Next

        For Each gen As clWizardImpianti_Generatore In generatori_AriaCalda
            sostituzioni.Add(gen.GUID, System.Guid.NewGuid().ToString())
            gen.GUID = sostituzioni(gen.GUID)
        Next

        For Each gen As clWizardImpianti_Generatore In generatori_Biomassa
            sostituzioni.Add(gen.GUID, System.Guid.NewGuid().ToString())
            gen.GUID = sostituzioni(gen.GUID)
        Next

        For Each gen As clWizardImpianti_Generatore In generatori_Boiler
            sostituzioni.Add(gen.GUID, System.Guid.NewGuid().ToString())
            gen.GUID = sostituzioni(gen.GUID)
        Next

        For Each gen As clWizardImpianti_Generatore In generatori_MacchineFrigo
            sostituzioni.Add(gen.GUID, System.Guid.NewGuid().ToString())
            gen.GUID = sostituzioni(gen.GUID)
        Next

        For Each gen As clWizardImpianti_Generatore In generatori_Teleriscaldamenti
            sostituzioni.Add(gen.GUID, System.Guid.NewGuid().ToString())
            gen.GUID = sostituzioni(gen.GUID)
        Next

        For Each gen As clWizardImpianti_Generatore In generatori_ScaldaAcqua_GasGasolio
            sostituzioni.Add(gen.GUID, System.Guid.NewGuid().ToString())
            gen.GUID = sostituzioni(gen.GUID)
        Next

        For Each gen As clWizardImpianti_Generatore In generatori_ScaldaAcqua_pdc
            sostituzioni.Add(gen.GUID, System.Guid.NewGuid().ToString())
            gen.GUID = sostituzioni(gen.GUID)
        Next


        For Each gen As clWizardImpianti_Generatore In generatori_VRFVRV
            sostituzioni.Add(gen.GUID, System.Guid.NewGuid().ToString())
            gen.GUID = sostituzioni(gen.GUID)
        Next

        For Each gen As clWizardImpianti_Generatore In generatori_Cogeneratori
            sostituzioni.Add(gen.GUID, System.Guid.NewGuid().ToString())
            gen.GUID = sostituzioni(gen.GUID)
        Next

        For Each gen As clWizardImpianti_Generatore In generatori_Split
            sostituzioni.Add(gen.GUID, System.Guid.NewGuid().ToString())
            gen.GUID = sostituzioni(gen.GUID)
        Next

        For Each gen As clWizardImpianti_Generatore In generatori_AriaPrimaria
            sostituzioni.Add(gen.GUID, System.Guid.NewGuid().ToString())
            gen.GUID = sostituzioni(gen.GUID)
        Next

        For Each gen As clWizardImpianti_Generatore In generatori_SolareTermico
            sostituzioni.Add(gen.GUID, System.Guid.NewGuid().ToString())
            gen.GUID = sostituzioni(gen.GUID)
        Next

        For Each gen As clWizardImpianti_Generatore In generatori_SolareFotovoltaico
            sostituzioni.Add(gen.GUID, System.Guid.NewGuid().ToString())
            gen.GUID = sostituzioni(gen.GUID)
        Next

        For Each gen As clWizardImpianti_Generatore In generatori_ibridi
            sostituzioni.Add(gen.GUID, System.Guid.NewGuid().ToString())
            gen.GUID = sostituzioni(gen.GUID)
        Next

        ' This pass must run after every GUID loop, because it looks up the old GUID stored in
        ' `CentraleSolareTermico` among all replacements. A value that matches no loaded generator
        ' makes the lookup throw; `Resume Next` skips that assignment and the field keeps its old
        ' value.
        For Each gen As clWizardImpianti_Generatore In generatori_SolareTermico
            gen.CentraleSolareTermico = sostituzioni(gen.CentraleSolareTermico)
        Next
    End Sub

    ''' <summary>
    ''' No schema is supplied; `IXmlSerializable` allows returning `Nothing` here.
    ''' </summary>
    Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function

    ''' <summary>
    ''' Reads the layout that `WriteXml` produces. Every part after `g` and `nome` is optional, but
    ''' sections are checked once each in a fixed order, so a section placed out of order is not
    ''' read. Loaded items are appended to the existing lists rather than replacing them.
    ''' </summary>
    Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml


        ' preparazione
        If reader.Name = "" Then
            reader.Read()
        End If

        If reader.Name = "I" Then
            'è il mio segnale di inizio
            reader.ReadStartElement("I")


            ' The first two child elements are taken by position, not by name, as the GUID and the
            ' name. `g` and `nome` must therefore stay the first two elements that `WriteXml`
            ' writes.
            guid = reader.ReadElementString()
            nome = reader.ReadElementString()

            ' `elimina` is read only when it is the next element; otherwise the flag falls back to
            ' False.
            If reader.Name = "elimina" Then
                EliminaTuttiGliImpianti = CBool(reader.ReadElementString())
            Else
                EliminaTuttiGliImpianti = False
            End If

            ' generatori 
            If reader.Name = "scelte" Then
                ' `n` tells how many child elements to read. The loop reads exactly that many, so
                ' a count that differs from the real number of children leaves the reader
                ' misplaced for the next check.
                Dim i As Integer = CInt(reader.GetAttribute("n"))
                reader.ReadStartElement("scelte")
                For n As Integer = 1 To i
                    ' Each stored integer is cast straight to the enum with no range check.
                    generatori_Scelte.Add(CType(CInt(reader.ReadElementString()), clWizardImpianti_Generatori.E_GENERATORI))
                Next
                ' A section with no children, for example `n="0"`, is written as a self-closing
                ' element with no end tag. `ReadStartElement` already steps past it, so
                ' `ReadEndElement` is called only when a real end tag is present.
                If reader.Name = "scelte" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If


            End If

            ' Each boiler element is parsed by the generator's own `ReadXml`, which must leave the
            ' reader on the node that follows that element so the next iteration and the checks
            ' below line up.
            If reader.Name = "caldaie" Then
                Dim i As Integer = CInt(reader.GetAttribute("n"))
                reader.ReadStartElement("caldaie")
                For n As Integer = 1 To i
                    Dim gen As New clWizardImpianti_Generatore()
                    gen.ReadXml(reader)
                    generatori_Caldaie.Add(gen)
                Next
                If reader.Name = "caldaie" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If

            End If

            ' This section and the ones after it repeat the `caldaie` pattern, differing only in
            ' element name and target collection. The names must match those used in `WriteXml`
            ' exactly.
            If reader.Name = "tuttaria" Then
                Dim i As Integer = CInt(reader.GetAttribute("n"))
                reader.ReadStartElement("tuttaria")
                For n As Integer = 1 To i
                    Dim gen As New clWizardImpianti_Generatore()
                    gen.ReadXml(reader)
                    generatori_TuttaAria.Add(gen)
                Next
                If reader.Name = "tuttaria" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If

            End If

            If reader.Name = "pdc" Then
                Dim i As Integer = CInt(reader.GetAttribute("n"))
                reader.ReadStartElement("pdc")
                For n As Integer = 1 To i
                    Dim gen As New clWizardImpianti_Generatore()
                    gen.ReadXml(reader)
                    generatori_PDC.Add(gen)
                Next
                If reader.Name = "pdc" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If

            End If

            If reader.Name = "pdcgeo" Then
                Dim i As Integer = CInt(reader.GetAttribute("n"))
                reader.ReadStartElement("pdcgeo")
                For n As Integer = 1 To i
                    Dim gen As New clWizardImpianti_Generatore()
                    gen.ReadXml(reader)
                    generatori_PDCGEO.Add(gen)
                Next
                If reader.Name = "pdcgeo" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If

            End If


            ' The stove section's tag is `stufa`, while its collection is
            ' `generatori_CaminoStufa`.
            If reader.Name = "stufa" Then
                Dim i As Integer = CInt(reader.GetAttribute("n"))
                reader.ReadStartElement("stufa")
                For n As Integer = 1 To i
                    Dim gen As New clWizardImpianti_Generatore()
                    gen.ReadXml(reader)
                    generatori_CaminoStufa.Add(gen)
                Next
                If reader.Name = "stufa" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If

            End If


            If reader.Name = "termoconvettori" Then
                Dim i As Integer = CInt(reader.GetAttribute("n"))
                reader.ReadStartElement("termoconvettori")
                For n As Integer = 1 To i
                    Dim gen As New clWizardImpianti_Generatore()
                    gen.ReadXml(reader)
                    generatori_termoconvettori.Add(gen)
                Next
                If reader.Name = "termoconvettori" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If

            End If

            If reader.Name = "radel" Then
                Dim i As Integer = CInt(reader.GetAttribute("n"))
                reader.ReadStartElement("radel")
                For n As Integer = 1 To i
                    Dim gen As New clWizardImpianti_Generatore()
                    gen.ReadXml(reader)
                    generatori_radiatioriEl.Add(gen)
                Next
                If reader.Name = "radel" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If

            End If

            If reader.Name = "ariacalda" Then
                Dim i As Integer = CInt(reader.GetAttribute("n"))
                reader.ReadStartElement("ariacalda")
                For n As Integer = 1 To i
                    Dim gen As New clWizardImpianti_Generatore()
                    gen.ReadXml(reader)
                    generatori_AriaCalda.Add(gen)
                Next
                If reader.Name = "ariacalda" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If

            End If


            If reader.Name = "bio" Then
                Dim i As Integer = CInt(reader.GetAttribute("n"))
                reader.ReadStartElement("bio")
                For n As Integer = 1 To i
                    Dim gen As New clWizardImpianti_Generatore()
                    gen.ReadXml(reader)
                    generatori_Biomassa.Add(gen)
                Next
                If reader.Name = "bio" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If

            End If

            If reader.Name = "boi" Then
                Dim i As Integer = CInt(reader.GetAttribute("n"))
                reader.ReadStartElement("boi")
                For n As Integer = 1 To i
                    Dim gen As New clWizardImpianti_Generatore()
                    gen.ReadXml(reader)
                    generatori_Boiler.Add(gen)
                Next
                If reader.Name = "boi" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If

            End If

            If reader.Name = "fri" Then
                Dim i As Integer = CInt(reader.GetAttribute("n"))
                reader.ReadStartElement("fri")
                For n As Integer = 1 To i
                    Dim gen As New clWizardImpianti_Generatore()
                    gen.ReadXml(reader)
                    generatori_MacchineFrigo.Add(gen)
                Next
                If reader.Name = "fri" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If

            End If

            If reader.Name = "tele" Then
                Dim i As Integer = CInt(reader.GetAttribute("n"))
                reader.ReadStartElement("tele")
                For n As Integer = 1 To i
                    Dim gen As New clWizardImpianti_Generatore()
                    gen.ReadXml(reader)
                    generatori_Teleriscaldamenti.Add(gen)
                Next
                If reader.Name = "tele" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If

            End If

            If reader.Name = "scgas" Then
                Dim i As Integer = CInt(reader.GetAttribute("n"))
                reader.ReadStartElement("scgas")
                For n As Integer = 1 To i
                    Dim gen As New clWizardImpianti_Generatore()
                    gen.ReadXml(reader)
                    generatori_ScaldaAcqua_GasGasolio.Add(gen)
                Next
                If reader.Name = "scgas" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If

            End If

            If reader.Name = "scpdc" Then
                Dim i As Integer = CInt(reader.GetAttribute("n"))
                reader.ReadStartElement("scpdc")
                For n As Integer = 1 To i
                    Dim gen As New clWizardImpianti_Generatore()
                    gen.ReadXml(reader)
                    generatori_ScaldaAcqua_pdc.Add(gen)
                Next
                If reader.Name = "scpdc" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If

            End If

            If reader.Name = "vrf" Then
                Dim i As Integer = CInt(reader.GetAttribute("n"))
                reader.ReadStartElement("vrf")
                For n As Integer = 1 To i
                    Dim gen As New clWizardImpianti_Generatore()
                    gen.ReadXml(reader)
                    generatori_VRFVRV.Add(gen)
                Next
                If reader.Name = "vrf" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If

            End If

            If reader.Name = "cgn" Then
                Dim i As Integer = CInt(reader.GetAttribute("n"))
                reader.ReadStartElement("cgn")
                For n As Integer = 1 To i
                    Dim gen As New clWizardImpianti_Generatore()
                    gen.ReadXml(reader)
                    generatori_Cogeneratori.Add(gen)
                Next
                If reader.Name = "cgn" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If

            End If

            If reader.Name = "splt" Then
                Dim i As Integer = CInt(reader.GetAttribute("n"))
                reader.ReadStartElement("splt")
                For n As Integer = 1 To i
                    Dim gen As New clWizardImpianti_Generatore()
                    gen.ReadXml(reader)
                    generatori_Split.Add(gen)
                Next
                If reader.Name = "splt" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If

            End If

            If reader.Name = "api" Then
                Dim i As Integer = CInt(reader.GetAttribute("n"))
                reader.ReadStartElement("api")
                For n As Integer = 1 To i
                    Dim gen As New clWizardImpianti_Generatore()
                    gen.ReadXml(reader)
                    generatori_AriaPrimaria.Add(gen)
                Next
                If reader.Name = "api" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If

            End If

            ' Solar-thermal generators are loaded with their `CentraleSolareTermico` values as
            ' saved. Those values are old GUIDs until `carica` remaps them.
            If reader.Name = "ter" Then
                Dim i As Integer = CInt(reader.GetAttribute("n"))
                reader.ReadStartElement("ter")
                For n As Integer = 1 To i
                    Dim gen As New clWizardImpianti_Generatore()
                    gen.ReadXml(reader)
                    generatori_SolareTermico.Add(gen)
                Next
                If reader.Name = "ter" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If

            End If

            If reader.Name = "fot" Then
                Dim i As Integer = CInt(reader.GetAttribute("n"))
                reader.ReadStartElement("fot")
                For n As Integer = 1 To i
                    Dim gen As New clWizardImpianti_Generatore()
                    gen.ReadXml(reader)
                    generatori_SolareFotovoltaico.Add(gen)
                Next
                If reader.Name = "fot" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If

            End If

            ' `ibr` is the last section; the reader must now be on the closing `I` for the call
            ' below.
            If reader.Name = "ibr" Then
                Dim i As Integer = CInt(reader.GetAttribute("n"))
                reader.ReadStartElement("ibr")
                For n As Integer = 1 To i
                    Dim gen As New clWizardImpianti_Generatore()
                    gen.ReadXml(reader)
                    generatori_ibridi.Add(gen)
                Next
                If reader.Name = "ibr" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If

            End If


            ' Consumes the closing "I". If a section was skipped or malformed, this call fails and
            ' the error reaches the caller.
            reader.ReadEndElement()
        End If




    End Sub

    ''' <summary>
    ''' Writes the layout `ReadXml` expects: root `I`, then `g`, `nome`, an optional `elimina`,
    ''' `scelte`, and every per-kind section in the same order `ReadXml` checks them. Each section
    ''' carries its item count in `n`.
    ''' </summary>
    Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml


        ' Under `Resume Next`, a failing write is skipped and writing carries on, so the caller is
        ' not told about it.
        On Error Resume Next

        ' The root element is `I`, which `ReadXml` requires before reading anything.
        writer.WriteStartElement("I") ' inserto un elemento

        ' GUID
        writer.WriteElementString("g", guid)
        writer.WriteElementString("nome", nome)

        ' Leaving `elimina` out when the flag is False matches `ReadXml`, which reads a missing
        ' element as False.
        If EliminaTuttiGliImpianti Then
            ' `CStr` of True gives "True", which `CBool` in `ReadXml` parses back to True.
            writer.WriteElementString("elimina", CStr(EliminaTuttiGliImpianti))
        End If

        ' in aggiunta
        writer.WriteStartElement("scelte")
        writer.WriteAttributeString("n", generatori_Scelte.Count.ToString())
        For Each proprieta As clWizardImpianti_Generatori.E_GENERATORI In generatori_Scelte
            ' Kinds are stored as their integer codes, so changing the enum's values changes how
            ' existing files are read.
            writer.WriteElementString("s", CInt(proprieta).ToString())
        Next
        writer.WriteEndElement()


        ' Each section is written even when its collection is empty, and every generator writes
        ' its own element through its `WriteXml`. The count written to `n` is what `ReadXml`
        ' relies on to know how many of those elements to read.
        writer.WriteStartElement("caldaie")
        writer.WriteAttributeString("n", generatori_Caldaie.Count.ToString())
        For Each gen As clWizardImpianti_Generatore In generatori_Caldaie
            gen.WriteXml(writer)
        Next
        writer.WriteEndElement()

        writer.WriteStartElement("tuttaria")
        writer.WriteAttributeString("n", generatori_TuttaAria.Count.ToString())
        For Each gen As clWizardImpianti_Generatore In generatori_TuttaAria
            gen.WriteXml(writer)
        Next
        writer.WriteEndElement()

        writer.WriteStartElement("pdc")
        writer.WriteAttributeString("n", generatori_PDC.Count.ToString())
        For Each gen As clWizardImpianti_Generatore In generatori_PDC
            gen.WriteXml(writer)
        Next
        writer.WriteEndElement()

        writer.WriteStartElement("pdcgeo")
        writer.WriteAttributeString("n", generatori_PDCGEO.Count.ToString())
        For Each gen As clWizardImpianti_Generatore In generatori_PDCGEO
            gen.WriteXml(writer)
        Next
        writer.WriteEndElement()

        writer.WriteStartElement("stufa")
        writer.WriteAttributeString("n", generatori_CaminoStufa.Count.ToString())
        For Each gen As clWizardImpianti_Generatore In generatori_CaminoStufa
            gen.WriteXml(writer)
        Next
        writer.WriteEndElement()

        writer.WriteStartElement("termoconvettori")
        writer.WriteAttributeString("n", generatori_termoconvettori.Count.ToString())
        For Each gen As clWizardImpianti_Generatore In generatori_termoconvettori
            gen.WriteXml(writer)
        Next
        writer.WriteEndElement()

        writer.WriteStartElement("radel")
        writer.WriteAttributeString("n", generatori_radiatioriEl.Count.ToString())
        For Each gen As clWizardImpianti_Generatore In generatori_radiatioriEl
            gen.WriteXml(writer)
        Next
        writer.WriteEndElement()

        writer.WriteStartElement("ariacalda")
        writer.WriteAttributeString("n", generatori_AriaCalda.Count.ToString())
        For Each gen As clWizardImpianti_Generatore In generatori_AriaCalda
            gen.WriteXml(writer)
        Next
        writer.WriteEndElement()

        writer.WriteStartElement("bio")
        writer.WriteAttributeString("n", generatori_Biomassa.Count.ToString())
        For Each gen As clWizardImpianti_Generatore In generatori_Biomassa
            gen.WriteXml(writer)
        Next
        writer.WriteEndElement()

        writer.WriteStartElement("boi")
        writer.WriteAttributeString("n", generatori_Boiler.Count.ToString())
        For Each gen As clWizardImpianti_Generatore In generatori_Boiler
            gen.WriteXml(writer)
        Next
        writer.WriteEndElement()

        writer.WriteStartElement("fri")
        writer.WriteAttributeString("n", generatori_MacchineFrigo.Count.ToString())
        For Each gen As clWizardImpianti_Generatore In generatori_MacchineFrigo
            gen.WriteXml(writer)
        Next
        writer.WriteEndElement()

        writer.WriteStartElement("tele")
        writer.WriteAttributeString("n", generatori_Teleriscaldamenti.Count.ToString())
        For Each gen As clWizardImpianti_Generatore In generatori_Teleriscaldamenti
            gen.WriteXml(writer)
        Next
        writer.WriteEndElement()


        writer.WriteStartElement("scgas")
        writer.WriteAttributeString("n", generatori_ScaldaAcqua_GasGasolio.Count.ToString())
        For Each gen As clWizardImpianti_Generatore In generatori_ScaldaAcqua_GasGasolio
            gen.WriteXml(writer)
        Next
        writer.WriteEndElement()


        writer.WriteStartElement("scpdc")
        writer.WriteAttributeString("n", generatori_ScaldaAcqua_pdc.Count.ToString())
        For Each gen As clWizardImpianti_Generatore In generatori_ScaldaAcqua_pdc
            gen.WriteXml(writer)
        Next
        writer.WriteEndElement()

        writer.WriteStartElement("vrf")
        writer.WriteAttributeString("n", generatori_VRFVRV.Count.ToString())
        For Each gen As clWizardImpianti_Generatore In generatori_VRFVRV
            gen.WriteXml(writer)
        Next
        writer.WriteEndElement()

        writer.WriteStartElement("cgn")
        writer.WriteAttributeString("n", generatori_Cogeneratori.Count.ToString())
        For Each gen As clWizardImpianti_Generatore In generatori_Cogeneratori
            gen.WriteXml(writer)
        Next
        writer.WriteEndElement()

        writer.WriteStartElement("splt")
        writer.WriteAttributeString("n", generatori_Split.Count.ToString())
        For Each gen As clWizardImpianti_Generatore In generatori_Split
            gen.WriteXml(writer)
        Next
        writer.WriteEndElement()


        writer.WriteStartElement("api")
        writer.WriteAttributeString("n", generatori_AriaPrimaria.Count.ToString())
        For Each gen As clWizardImpianti_Generatore In generatori_AriaPrimaria
            gen.WriteXml(writer)
        Next
        writer.WriteEndElement()

        ' Solar-thermal generators are written with their current `CentraleSolareTermico`
        ' references. These must name generators saved in this same file for `carica` to remap
        ' them.
        writer.WriteStartElement("ter")
        writer.WriteAttributeString("n", generatori_SolareTermico.Count.ToString())
        For Each gen As clWizardImpianti_Generatore In generatori_SolareTermico
            gen.WriteXml(writer)
        Next
        writer.WriteEndElement()

        writer.WriteStartElement("fot")
        writer.WriteAttributeString("n", generatori_SolareFotovoltaico.Count.ToString())
        For Each gen As clWizardImpianti_Generatore In generatori_SolareFotovoltaico
            gen.WriteXml(writer)
        Next
        writer.WriteEndElement()

        writer.WriteStartElement("ibr")
        writer.WriteAttributeString("n", generatori_ibridi.Count.ToString())
        For Each gen As clWizardImpianti_Generatore In generatori_ibridi
            gen.WriteXml(writer)
        Next
        writer.WriteEndElement()

        ' This closes the root `I` element.
        writer.WriteEndElement() ' impianto
    End Sub

    ''' <summary>
    ''' Produces a deep copy by serializing the whole object graph and deserializing it from the
    ''' start of the stream. Unlike `carica`, the copy keeps the same script GUID and the same
    ''' generator GUIDs as the original, and it also carries `perAPESmart`.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Dim m_stream As New MemoryStream
        Dim formatter As New BinaryFormatter
        formatter.Serialize(m_stream, Me)
        m_stream.Seek(0, SeekOrigin.Begin)
        Dim copia As clWizardImpianti
        copia = CType(formatter.Deserialize(m_stream), clWizardImpianti)
        m_stream.Close()
        Return copia
    End Function

    ''' <summary>
    ''' Returns the size of the collection for the given kind. A kind with no matching branch leaves
    ''' the result at the Integer default of zero.
    ''' </summary>
    Public Function contaGen(ByVal tipo As clWizardImpianti_Generatori.E_GENERATORI) As Integer
        On Error Resume Next

        If tipo = clWizardImpianti_Generatori.E_GENERATORI.Caldaia Then
            Return generatori_Caldaie.Count
        End If
        If tipo = clWizardImpianti_Generatori.E_GENERATORI.Tuttaria Then
            Return generatori_TuttaAria.Count
        End If
        If tipo = clWizardImpianti_Generatori.E_GENERATORI.PDC Then
            Return generatori_PDC.Count
        End If
        If tipo = clWizardImpianti_Generatori.E_GENERATORI.Geotermia Then
            Return generatori_PDCGEO.Count
        End If

        If tipo = clWizardImpianti_Generatori.E_GENERATORI.CaminoStufa Then
            Return generatori_CaminoStufa.Count
        End If
        If tipo = clWizardImpianti_Generatori.E_GENERATORI.TermoconvettoreGas Then
            Return generatori_termoconvettori.Count
        End If
        If tipo = clWizardImpianti_Generatori.E_GENERATORI.TermoconvettoreElettrico Then
            Return generatori_radiatioriEl.Count
        End If
        If tipo = clWizardImpianti_Generatori.E_GENERATORI.AriaCalda Then
            Return generatori_AriaCalda.Count
        End If
        If tipo = clWizardImpianti_Generatori.E_GENERATORI.Biomassa Then
            Return generatori_Biomassa.Count
        End If
        If tipo = clWizardImpianti_Generatori.E_GENERATORI.Teleriscaldamento Then
            Return generatori_Teleriscaldamenti.Count
        End If

        If tipo = clWizardImpianti_Generatori.E_GENERATORI.BoilerElettrico Then
            Return generatori_Boiler.Count
        End If

        If tipo = clWizardImpianti_Generatori.E_GENERATORI.ScaldaAcquaGasGasolio Then
            Return generatori_ScaldaAcqua_GasGasolio.Count
        End If
        If tipo = clWizardImpianti_Generatori.E_GENERATORI.ScaldaAcquaPDC Then
            Return generatori_ScaldaAcqua_pdc.Count
        End If
        If tipo = clWizardImpianti_Generatori.E_GENERATORI.VRFVRV Then
            Return generatori_VRFVRV.Count
        End If
        If tipo = clWizardImpianti_Generatori.E_GENERATORI.MicroCogenerazione Then
            Return generatori_Cogeneratori.Count
        End If

        If tipo = clWizardImpianti_Generatori.E_GENERATORI.AriaPrimaria Then
            Return generatori_AriaPrimaria.Count
        End If

        If tipo = clWizardImpianti_Generatori.E_GENERATORI.Split Then
            Return generatori_Split.Count
        End If

        If tipo = clWizardImpianti_Generatori.E_GENERATORI.SolareTermico Then
            Return generatori_SolareTermico.Count
        End If
        If tipo = clWizardImpianti_Generatori.E_GENERATORI.Fotovoltaico Then
            Return generatori_SolareFotovoltaico.Count
        End If

        If tipo = clWizardImpianti_Generatori.E_GENERATORI.Ibrido Then
            Return generatori_ibridi.Count
        End If

        ' This branch assigns the result variable instead of returning. Since no later code
        ' changes it, the function still returns this count.
        If tipo = clWizardImpianti_Generatori.E_GENERATORI.MacchinaFrigo Then
            contaGen = generatori_MacchineFrigo.Count
        End If


    End Function

    ''' <summary>
    ''' Builds a compact summary of the chosen kinds in the form "code+count-". For example, a
    ''' chosen kind whose code is 2 and that holds 3 generators adds "2+3-". When no kind is chosen,
    ''' the result is an empty string.
    ''' </summary>
    Public Function getStat() As String
        Dim st As String = ""
        ' Iterating the enum values means the output follows the enum's order, not the order of
        ' `generatori_Scelte`. A kind listed twice in the choices is reported only once.
        For Each elemento As clWizardImpianti_Generatori.E_GENERATORI In [Enum].GetValues(GetType(clWizardImpianti_Generatori.E_GENERATORI))
            If generatori_Scelte.Contains(elemento) Then
                st += $"{CInt(elemento).ToString()}+{contaGen(elemento).ToString()}-"
            End If
        Next
        Return st
    End Function

End Class
