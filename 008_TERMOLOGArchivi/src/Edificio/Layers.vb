' Two list collections. Layers holds DXF layer entries and sets their visibility, lock and snap
' flags, either by position or by name. It can also add expected names to an existing list and
' save itself to, or load itself from, layers.ini in the program's INI folder. Its XML nests a
' Layer wrapper per entry inside a Layers element, and the file wraps that in a LayersDefault
' root. Livelli holds Livello objects: it finds them by GUID, renumbers structure codes per type
' across every level, and proposes unused names.
Namespace Edificio
    <Serializable>
    Public Class Layers
        Inherits List(Of DXF.LayerDXF)
        Implements Xml.Serialization.IXmlSerializable
        Implements ICloneable

        ''' <summary>
        ''' Works by fixed positions, not names: indices 2–3 are shown and 4–12 hidden, while 0, 1
        ''' and anything past 12 keep their state. On Error Resume Next lets the loops run on a
        ''' shorter list, skipping each missing index.
        ''' </summary>
        Public Sub SoloVerticali()
            On Error Resume Next
            Dim c As Integer
            For c = 2 To 3
                Item(c).Visibile = True
            Next c
            For c = 4 To 12
                Item(c).Visibile = False
            Next c
        End Sub

        ''' <summary>
        ''' Mirror of SoloVerticali by position: 2–4 hidden, 5–12 shown. Index 4 ends up hidden
        ''' after either method.
        ''' </summary>
        Public Sub SoloOrizzontali()
            On Error Resume Next
            Dim c As Integer
            For c = 2 To 4
                Item(c).Visibile = False
            Next c
            For c = 5 To 12
                Item(c).Visibile = True
            Next c
        End Sub

        Public Sub AccendiTutti()
            Dim n As Integer
            For n = 0 To Count - 1
                Item(n).Visibile = True
            Next n
        End Sub


        Public Sub SpegniTutti()
            Dim n As Integer
            For n = 0 To Count - 1
                Item(n).Visibile = False
            Next n
        End Sub

        ''' <summary>
        ''' valore is untyped, so whatever is passed is converted when assigned to Bloccato.
        ''' </summary>
        Public Sub BloccaTutti(ByVal valore)
            Dim n As Integer
            For n = 0 To Count - 1
                Item(n).Bloccato = valore
            Next n
        End Sub

        ''' <summary>
        ''' Matching ignores case through ToLower, and only the first matching entry is hidden
        ''' because of Exit For.
        ''' </summary>
        Public Sub NascondiLayer(ByVal Nome As String)
            On Error Resume Next
            Dim n As Integer
            For n = 0 To Count - 1
                If Item(n).Nome.ToLower = Nome.ToLower Then
                    Item(n).Visibile = False
                    Exit For
                End If
            Next n
        End Sub

        Public Sub SnappaTutti(ByVal valore As Boolean)
            Dim n As Integer
            For n = 0 To Count - 1
                Item(n).Snap = valore
            Next n
        End Sub

        ''' <summary>
        ''' Unlike NascondiLayer and Esiste, the name must match exactly, case included. The first
        ''' match decides, and an unknown name gives False.
        ''' </summary>
        Public Function LayerBloccato(ByVal Nome As String) As Boolean
            On Error Resume Next
            Dim i As Integer
            For i = 0 To Count - 1
                If Item(i).Nome = Nome Then Return Item(i).Bloccato
            Next
            Return False
        End Function

        ''' <summary>
        ''' Same exact, case-sensitive lookup as LayerBloccato. A missing layer reads as not
        ''' visible.
        ''' </summary>
        Public Function LayerVisibile(ByVal Nome As String) As Boolean
            On Error Resume Next
            Dim i As Integer
            For i = 0 To Count - 1
                If Item(i).Nome = Nome Then Return Item(i).Visibile
            Next
            Return False
        End Function

        ''' <summary>
        ''' No Exit For here, so every entry with this exact name gets the value.
        ''' </summary>
        Public Sub SetLayerVisibile(ByVal Nome As String, ByVal valore As Boolean)
            On Error Resume Next
            Dim i As Integer
            For i = 0 To Count - 1
                If Item(i).Nome = Nome Then Item(i).Visibile = valore
            Next
        End Sub

        ''' <summary>
        ''' Entries read from the file are appended to the current contents without clearing them.
        ''' Loading into a filled list therefore adds duplicates. If the file is absent, nothing
        ''' changes.
        ''' </summary>
        Public Sub CaricaDefault()
            On Error Resume Next
            Dim file_layers As String = IO.Path.Combine(Strumenti.Programma.Folder_INI, "layers.ini")
            If IO.File.Exists(file_layers) = True Then
                Dim str_in As New IO.StreamReader(file_layers)
                Dim xml_in As New Xml.XmlTextReader(str_in)
                ' Without whitespace nodes, ReadStartElement and IsStartElement land straight on
                ' the next element.
                xml_in.WhitespaceHandling = Xml.WhitespaceHandling.None
                xml_in.ReadStartElement("LayersDefault")
                ReadXml(xml_in)
                xml_in.ReadEndElement()
                xml_in.Close()
                str_in.Close()
            End If
        End Sub

        ''' <summary>
        ''' The file is overwritten on each call. An empty list produces a LayersDefault element
        ''' with no Layers inside, and ReadXml skips such a file.
        ''' </summary>
        Public Sub SalvaDefault()
            On Error Resume Next
            Dim file_layers As String = IO.Path.Combine(Strumenti.Programma.Folder_INI, "layers.ini")
            Dim str_out As New IO.StreamWriter(file_layers)
            Dim xml_out As New Xml.XmlTextWriter(str_out)
            xml_out.WriteStartElement("LayersDefault")
            WriteXml(xml_out)
            xml_out.WriteEndElement()
            xml_out.Close()
            str_out.Close()
        End Sub

        ''' <summary>
        ''' Comparison uses the current culture and ignores case, so "sonde" counts as present for
        ''' "Sonde".
        ''' </summary>
        Public Function Esiste(nome As String) As Boolean
            On Error Resume Next
            For i As Integer = 0 To Count - 1
                If String.Equals(Item(i).Nome, nome, StringComparison.CurrentCultureIgnoreCase) Then Return True
            Next
            Return False
        End Function

        'serve per aggiorare l'esistente
        Public Sub AggiungiLayersMancanti()
            ' Each name is appended at the end only if no entry already has it, ignoring case.
            ' Running this twice therefore adds nothing the second time.
            If Not Esiste("Sonde") Then Add(New DXF.LayerDXF("Sonde", Color.Black, True, "", 0))
            If Not Esiste("Linee") Then Add(New DXF.LayerDXF("Linee", Color.Black, True, "", 0))
            If Not Esiste("Abaco") Then Add(New DXF.LayerDXF("Abaco", Color.Black, True, "", 0))
            If Not Esiste("Collettori") Then Add(New DXF.LayerDXF("Collettori", Color.Black, True, "", 0))
            If Not Esiste("Tubi") Then Add(New DXF.LayerDXF("Tubi", Color.Black, True, "", 0))
            If Not Esiste("Radiatori") Then Add(New DXF.LayerDXF("Radiatori", Color.Black, True, "", 0))
            If Not Esiste("Ventilconvettori") Then Add(New DXF.LayerDXF("Ventilconvettori", Color.Black, True, "", 0))
            If Not Esiste("Pannelli") Then Add(New DXF.LayerDXF("Pannelli", Color.Black, True, "", 0))
            If Not Esiste("Adduzioni") Then Add(New DXF.LayerDXF("Adduzioni", Color.Black, True, "", 0))
            If Not Esiste("Altro") Then Add(New DXF.LayerDXF("Altro", Color.Black, True, "", 0))
            If Not Esiste("Alberi") Then Add(New DXF.LayerDXF("Alberi", Color.Black, True, "", 0))
            If Not Esiste("Pilastri") Then Add(New DXF.LayerDXF("Pilastri", Color.Black, True, "", 0))
            If Not Esiste("Parapetti") Then Add(New DXF.LayerDXF("Parapetti", Color.Black, True, "", 0))
            If Not Esiste("Geotermia") Then Add(New Archivi.DXF.LayerDXF("Geotermia", Color.Black, True, "", 0))
            If Not Esiste("Oscuranti") Then Add(New Archivi.DXF.LayerDXF("Oscuranti", Color.Black, True, "", 0))

            ' Every entry whose name starts with "Ostacoli" (any case) gets two new entries after
            ' it. Both are inserted at i+1, so the second pushes the first down. Example: [A,
            ' Ostacoli, B] becomes [A, Ostacoli, AggettiV, AggettiH, B]. The loop limit is fixed
            ' when the For starts, and the entries just inserted do not match the prefix, so none
            ' is paired again.
            If Not Esiste("AggettiH") Then
                For i As Integer = 0 To Count - 1
                    If Item(i).Nome.ToLower.StartsWith("Ostacoli".ToLower) Then
                        Item(i).Descrizione = "Ostacoli"
                        Insert(i + 1, New DXF.LayerDXF("AggettiH", Color.Black, True, "Aggetti orizzontali", 0))
                        Insert(i + 1, New DXF.LayerDXF("AggettiV", Color.Black, True, "Aggetti verticali", 0))
                    End If
                Next
            End If
            ' Relies on an AggettiV entry, which the block above may just have added. The same
            ' double insert gives the order AggettiV, PannelliTermici, PannelliFotovoltaici. With
            ' no AggettiV entry, nothing is added.
            If Not Esiste("PannelliFotovoltaici") Then
                For i As Integer = 0 To Count - 1
                    If Item(i).Nome.ToLower.StartsWith("AggettiV".ToLower) Then
                        Insert(i + 1, New DXF.LayerDXF("PannelliFotovoltaici", Color.Black, True, "Pannelli fotovoltaici", 0))
                        Insert(i + 1, New DXF.LayerDXF("PannelliTermici", Color.Black, True, "Pannelli termici", 0))
                    End If
                Next
            End If
            ' Only an exact, case-sensitive "PontiTermici_Orizzontali" entry is renamed in
            ' description and followed by the soffitto entry.
            If Not Esiste("PontiTermici_OrizzontaliS") Then
                For i As Integer = 0 To Count - 1
                    If Item(i).Nome = "PontiTermici_Orizzontali" Then
                        Item(i).Descrizione = "Ponti termici orizzontali pavimento"
                        Insert(i + 1, New DXF.LayerDXF("PontiTermici_OrizzontaliS", Color.Black, True, "Ponti termici orizzontali soffitto", 0))
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Returns the first entry with exactly this GUID, or Nothing.
        ''' </summary>
        Public Function Item2(ByVal GUID As String) As DXF.LayerDXF
            For i As Integer = 0 To Count - 1
                If Item(i).GUID = GUID Then Return Item(i)
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Exact, case-sensitive name lookup. Nothing is returned when no entry matches.
        ''' </summary>
        Public Function Item3(nome As String) As DXF.LayerDXF
            For i As Integer = 0 To Count - 1
                If Item(i).Nome = nome Then Return Item(i)
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Each entry goes through LayerDXF.Clone, so the new list holds its own layer objects in
        ''' the same order.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            On Error Resume Next
            Dim nuovo_layers As New Layers
            For i As Integer = 0 To Count - 1
                Dim nuovo_layer As DXF.LayerDXF = Item(i).Clone
                nuovo_layers.Add(nuovo_layer)
            Next
            Return nuovo_layers
        End Function

        Public Function GetSchema() As Xml.Schema.XmlSchema Implements Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

        ''' <summary>
        ''' Acts only when the reader sits on a Layers element. Otherwise it reads nothing, which
        ''' matches WriteXml writing nothing for an empty list. Layers read are appended to the
        ''' existing ones.
        ''' </summary>
        Public Sub ReadXml(reader As Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml
            If reader.Name = "Layers" Then
                reader.ReadStartElement("Layers")
                Dim Layer As DXF.LayerDXF
                While reader.IsStartElement("Layer")
                    ' WriteXml wraps each layer's own Layer element in another one.
                    reader.ReadStartElement("Layer")
                    Layer = New DXF.LayerDXF
                    Layer.ReadXml(reader)
                    Add(Layer)
                    reader.ReadEndElement()
                End While
                reader.ReadEndElement()
            End If
        End Sub

        Public Sub WriteXml(writer As Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml
            Dim settings As New Xml.XmlWriterSettings()
            settings.Indent = True
            settings.NewLineOnAttributes = True
            ' An empty list writes no element at all, not even an empty Layers.
            If Count = 0 Then Exit Sub
            writer.WriteStartElement("Layers")
            Dim Layer As DXF.LayerDXF
            For Each Layer In Me
                writer.WriteStartElement("Layer")
                Layer.WriteXml(writer)
                writer.WriteEndElement()
            Next
            writer.WriteEndElement()
        End Sub
    End Class

    <Serializable()> <Xml.Serialization.XmlRootAttribute("Livelli")>
    Public Class Livelli
        Inherits List(Of Livello)
        Implements ICloneable

        ''' <summary>
        ''' First Livello whose GUID equals the argument, or Nothing when none does.
        ''' </summary>
        Public Function Find(ByVal Guid As String) As Livello
            On Error Resume Next
            For i As Integer = 0 To Count - 1
                If Item(i).GUID = Guid Then Return Item(i)
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' One counter per structure type is shared across all levels and advances in list order.
        ''' Example: level 1 has two structures of type T and level 2 has one, so they get codes 1,
        ''' 2 and 3, while another type U starts again at 1. The types in the first Case get no code
        ''' and do not advance any counter.
        ''' </summary>
        Public Sub RiGeneraCodici()
            On Error Resume Next
            Dim dizionarioTipi As New Dictionary(Of TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI, Integer)
            For Each liv In Me
                For Each s In liv.Strutture
                    Select Case s.Tipo
                        Case TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_VANO, TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PENDENZA_FALDA, TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_STRUTTURA_DUMMY, TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_FABBRICATO, TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_UNITAIMMOBILIARE, TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_AGGETTO_INCLINATO
                        Case Else
                            If Not dizionarioTipi.ContainsKey(s.Tipo) Then dizionarioTipi.Add(s.Tipo, 0)
                            dizionarioTipi(s.Tipo) += 1
                            Dim codice As UInteger = dizionarioTipi(s.Tipo)
                            s.GeneraCodice(codice)
                    End Select
                Next
            Next
        End Sub
        ''' <summary>
        ''' Finds the smallest n from 1 up for which no level is named "prefix n", comparing
        ''' exactly. Each collision bumps n and restarts the scan from index 0, so list order does
        ''' not matter. Example: with "Piano 1" and "Piano 2" present it returns "Piano 3"; with
        ''' only "Piano 2" it returns "Piano 1". An empty prefix uses the livello resource string.
        ''' </summary>
        Public Function GetNomeNuovo(ByVal prefisso As String) As String
            Dim s_appo As String
            If prefisso <> "" Then
                s_appo = prefisso & " {0}"
            Else
                s_appo = My.Resources.livello & " {0}"
            End If
            Dim s As String = String.Format(s_appo, 1.ToString("0"))
            Dim i As Integer
            Dim num_magg As Integer = 1
            While i <= Count - 1
                If Item(i).Nome = s Then
                    num_magg += 1
                    s = String.Format(s_appo, num_magg.ToString("0"))
                    i = 0
                Else
                    i += 1
                End If
            End While
            Return s
        End Function


        ''' <summary>
        ''' Each Livello's own Clone supplies the items, in the same order, in a new Livelli list.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            On Error Resume Next
            Dim nuovo_livelli As New Livelli
            For Each Livello As Livello In Me
                nuovo_livelli.Add(Livello.Clone)
            Next
            Return nuovo_livelli
        End Function


    End Class
End Namespace
