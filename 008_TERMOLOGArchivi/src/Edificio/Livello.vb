Imports TERMOLOG.Archivi
Imports System.Drawing
Imports TERMOLOG.Archivi.DXF
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Strumenti
Imports RensaTra.Serializzatore
Imports System.Xml.Serialization


Namespace Global.TERMOLOG.Archivi.Edificio


    ''' <summary>
    ''' rappresenta il livello da termotecnica.
    ''' </summary>
    <Serializable(), XmlRoot("Livello")>
    Public Class Livello
        Implements ICloneable


        ''' <summary>
        ''' indica verso dove il livello disperde. Il valore può essere: 0=esterno, 1=terreno, 2=zona non riscaldata, 3=spazio chiuso appartenente ad altra unità immobiliare, 4=spazio chiuso appartenente alla stessa unità immobiliare, 5=interno
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum E_DOVE_DISPERDO As Integer
            ''' <summary>
            ''' These values are saved as plain numbers, so renumbering changes the meaning of
            ''' existing files.
            ''' </summary>
            ESTERNO = 0
            TERRENO = 1
            ZNR = 2
            APP_ALTRO = 3
            APP_STESSO = 4
            INTERNO = 5
            ' named by part 016 (IG)
            LATO_EST = 6
            LATO_NORD = 7
            LATO_OVEST = 8
            LATO_SUD = 9
            nonDisperde = 10
            terra = 11
            VERSO_FRONTE_PRINCIPALE = 12
            VERSO_RETRO = 13
        End Enum


        ''' <summary>
        ''' variabili per la gestione della tipologia di altezza del pav e sof 
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum E_H_PAVSOF
            ''' <summary>
            ''' Saved as its number with CStr and read back with CInt.
            ''' </summary>
            VALORE_UTENTE = 0
            AGGANCIATO = 1
            ' named by part 016 (IG)
            DA_DIMENSIONI = 2
            fissa = 3
        End Enum

        ''' <summary>
        ''' identificativo univoco del livello. Il suo valore non può essere modificato
        ''' </summary>
        ''' <remarks></remarks>
        <XmlAttribute("x1")> Public Property GUID As String
        ''' <summary>
        ''' Empty when unset. ReadXml also sets it empty for files without a GUIDIFC element.
        ''' </summary>
        <XmlAttribute("x2")> Public Property GUIDIFC As String


        ''' <summary>
        ''' nome del livello
        ''' </summary>
        ''' <remarks></remarks>
        <XmlAttribute("x3")> Public Property Nome As String


        ''' <summary>
        ''' note facoltative associate al livello
        ''' </summary>
        ''' <remarks></remarks>
        <XmlAttribute("x4")> Public Property Note As String


        ''' <summary>
        ''' quota in metri del livello. è la distanza dal piano di riferimento
        ''' </summary>
        ''' <remarks></remarks>
        <XmlAttribute("x5")> Public Property Quota As Double

        ''' <summary>
        ''' altezza netta in metri del locale all'interno del livello
        ''' </summary>
        ''' <remarks></remarks>
        <XmlAttribute("x6")> Public Property hNetta As Double


        ''' <summary>
        ''' spessore in metri del soffitto del livello
        ''' </summary>
        ''' <remarks></remarks>
        <XmlAttribute("x7")> Public Property hSof As Single

        ''' <summary>
        ''' spessore in metri del pavimento del livello
        ''' </summary>
        ''' <remarks></remarks>
        <XmlAttribute("x8")> Public Property hPav As Single


        ''' <summary>
        ''' indica come il livello disperde attraverso il pavimento. Il valore può essere: 0=esterno, 1=terreno, 2=zona non riscaldata, 3=spazio chiuso appartenente ad altra unità immobiliare, 4=spazio chiuso appartenente alla stessa unità immobiliare, 5=interno
        ''' </summary>
        ''' <remarks></remarks>
        <XmlAttribute("x9")> Public Property PavDove As E_DOVE_DISPERDO


        ''' <summary>
        ''' indica come il livello disperde attraverso il soffitto. Il valore può essere: 0=esterno, 1=terreno, 2=zona non riscaldata, 3=spazio chiuso appartenente ad altra unità immobiliare, 4=spazio chiuso appartenente alla stessa unità immobiliare, 5=interno
        ''' </summary>
        ''' <remarks></remarks>
        <XmlAttribute("x10")> Public Property SofDove As E_DOVE_DISPERDO


        ''' <summary>
        ''' indica se il livello viene disegnato con il suo colore o con il colore grigio (true=colore grigio, false=colore del primo livello visibile)
        ''' </summary>
        ''' <remarks></remarks>
        <XmlAttribute("x11")> Public Property UsaColoreGrigio As Boolean

        ''' <summary>
        ''' colore di base per il locale, usato solo quando ha attivo il colore grigio
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property ColoreGrigio As Color


        ''' <summary>
        ''' il file dxf di sfondo
        ''' </summary>
        ''' <remarks></remarks>
        <XmlElement("x13")> Public Property SfondoDXF As SfondoDXF


        ''' <summary>
        ''' la lista delle linee guida presenti nel livello
        ''' </summary>
        ''' <remarks></remarks>
        <XmlArray("x14"), XmlArrayItem("x")> Public Property LineeGuida As Guide


        ''' <summary>
        ''' la lista di bottoni che vengono mostrati nella gestione del rilievo 
        ''' </summary>
        ''' <remarks></remarks>
        <XmlArray("x15"), XmlArrayItem("x")> Public Property Bottoni As List(Of Bottone)


        ''' <summary>
        ''' il contenitore per tutti gli oggetti grafici generici (rettangoli, linee...)
        ''' </summary>
        ''' <remarks></remarks>
        <XmlArray("x16"), XmlArrayItem("x")> Public Property Strutture As Strutture


        ''' <summary>
        ''' indica se il livello è aperto o meno nella vista termotecnico
        ''' </summary>
        ''' <remarks></remarks>
        <XmlAttribute("x17")> Public Property Aperto As Boolean


        ''' <summary>
        ''' indica se il prospetto deve essere disegnato in background
        ''' </summary>
        ''' <remarks></remarks>
        <XmlAttribute("x18")> Public Property DisegnaInBackGround As Boolean


        ''' <summary>
        ''' indica il tipo di altezza del pav e sof. può prendere 2 valori: 1 se aggancia l'altezza ai piv, 0 se è un valore pav e sof scelto dall'utente
        ''' </summary>
        ''' <remarks></remarks>
        <XmlAttribute("x19")> Public Property tipoHPav As E_H_PAVSOF
        ''' <summary>
        ''' 0.3 for a new level, but 0 when loading a file without these elements.
        ''' </summary>
        <XmlAttribute("x20")> Public Property tipoHPav_min As Single


        <XmlAttribute("x21")> Public Property tipoHSof As E_H_PAVSOF
        <XmlAttribute("x22")> Public Property tipoHSof_min As Single

        <XmlAttribute("x23")> Public Property abaco As Boolean
        <XmlAttribute("x24")> Public Property abaco_dx As Single
        <XmlAttribute("x25")> Public Property abaco_dy As Single


        ''' <summary>
        ''' elenco dei poligoni che riportano le varie zone titolate del livello
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Property ListaPoligoni As List(Of WW.Math.Geometry.Polygon2D)

        Public tavola_abaco As List(Of System.Tuple(Of String, String, String, String, String, Color))

        <XmlIgnore()>
        Public Property Nuvola As List(Of WW.Math.Point2D)

        <XmlIgnore()>
        Public Property NuvolaPerSerramenti As List(Of WW.Math.Point2D)


        ''' <summary>
        ''' indica se il livello è bloccato
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Property Bloccato As Boolean


        ''' <summary>
        ''' A new level starts with pav and sof heights attached. ReadXml instead falls back to user
        ''' values when the file lacks them.
        ''' </summary>
        Public Sub New()

            Nome = ""

            LineeGuida = New Guide
            Bottoni = New List(Of Bottone)
            Strutture = New ElementiGrafici.Strutture

            tipoHPav = E_H_PAVSOF.AGGANCIATO
            tipoHSof = E_H_PAVSOF.AGGANCIATO

            GUIDIFC = ""

            GUID = System.Guid.NewGuid.ToString

            Bloccato = False

            Nome = ""

            hNetta = 2.7

            hSof = 0.3
            hPav = 0.3

            tipoHPav_min = 0.3
            tipoHSof_min = 0.3

            ColoreGrigio = Color.Silver

        End Sub


        Public Overrides Function ToString() As String

            Return Nome

        End Function

        ''' <summary>
        ''' The reader must be on the Livello start element, otherwise nothing is read and the
        ''' reader does not move. Optional elements are checked by name so files without them still
        ''' load.
        ''' </summary>
        Public Sub ReadXml(reader As System.Xml.XmlReader)

            On Error Resume Next

            If reader.Name = "Livello" Then

                reader.ReadStartElement("Livello")

                GUID = reader.ReadElementString("pGUID")
                If reader.Name = "GUIDIFC" Then GUIDIFC = reader.ReadElementString("GUIDIFC") Else GUIDIFC = ""
                Nome = reader.ReadElementString("pNome")
                Note = reader.ReadElementString("pNote")
                ' Val always reads "." as the decimal point, stops at the first invalid character
                ' and gives 0 for an empty string. The text " 2.7" reads back as 2.7.
                Quota = Val(reader.ReadElementString("pQuota"))
                hNetta = Val(reader.ReadElementString("hNetta"))
                hPav = Val(reader.ReadElementString("hPav"))
                hSof = Val(reader.ReadElementString("hSof"))
                ' PavDove and SofDove are always written together, so finding PavDove means
                ' SofDove follows. Without them, both become ESTERNO.
                If reader.Name = "PavDove" Then
                    PavDove = Val(reader.ReadElementString("PavDove"))
                    SofDove = Val(reader.ReadElementString("SofDove"))
                Else
                    PavDove = E_DOVE_DISPERDO.ESTERNO
                    SofDove = E_DOVE_DISPERDO.ESTERNO
                End If
                UsaColoreGrigio = reader.ReadElementString("pUsaColoreGrigio")
                ColoreGrigio = ControlliStringhe.ConvertiColore(reader.ReadElementString("Colore"))

                ' A loaded level always has a SfondoDXF object, even when none was written.
                SfondoDXF = New DXF.SfondoDXF
                SfondoDXF.ReadXml(reader)

                If reader.Name = "LineeGuida" Then
                    ' The current list is replaced only when the element is present.
                    LineeGuida.Clear()
                    reader.ReadStartElement("LineeGuida")
                    ' Each Guida.ReadXml call must move past its own element, or this loop never
                    ' ends.
                    While reader.Name = "Guida"
                        Dim l As New Guida
                        l.ReadXml(reader)
                        LineeGuida.Add(l)
                    End While
                    ' An empty list is written as a self-closing element with no end tag, so the
                    ' end is read only when the reader is actually on it.
                    If reader.Name = "LineeGuida" Then reader.ReadEndElement()
                End If

                If reader.Name = "Bottoni" Then
                    Bottoni.Clear()

                    reader.ReadStartElement("Bottoni")

                    While reader.Name = "Bottone"

                        Dim b As New Bottone
                        b.ReadXml(reader)
                        Bottoni.Add(b)

                    End While

                    If reader.Name = "Bottoni" Then reader.ReadEndElement()
                End If

                ' WriteXml always calls Strutture.WriteXml at this position, so it is read here
                ' without a name check.
                Strutture.ReadXml(reader)
                ' Ap and bc are written only when true. When they are absent, the field keeps its
                ' current value, which is False on a new level.
                If reader.Name = "Ap" Then Aperto = CBool(reader.ReadElementString)

                If reader.Name = "bc" Then DisegnaInBackGround = CBool(reader.ReadElementString)

                ' These four values are read by position, not by name, so hpav, hpavm, hsof and
                ' hsofm must stay in this order.
                If reader.Name = "hpav" Then 'hsof e hpav vengono lette assieme alcune l'altz effetivva solo dell'ultima aperta.. ok, ma è cmq da salvare x ogni rl se cn agganciati o meno.
                    tipoHPav = CInt(reader.ReadElementString)
                    tipoHPav_min = Val(reader.ReadElementString)

                    tipoHSof = CInt(reader.ReadElementString)
                    tipoHSof_min = Val(reader.ReadElementString)
                Else
                    ' A file without these elements loads as user values with a 0 minimum, not
                    ' with the constructor defaults.
                    tipoHPav = E_H_PAVSOF.VALORE_UTENTE
                    tipoHPav_min = 0

                    tipoHSof = E_H_PAVSOF.VALORE_UTENTE
                    tipoHSof_min = 0
                End If

                If reader.Name = "abaco" Then
                    abaco = CBool(reader.ReadElementString)
                End If

                If reader.Name = "abaco_dx" Then
                    abaco_dx = Val(reader.ReadElementString)
                End If

                If reader.Name = "abaco_dy" Then
                    abaco_dy = Val(reader.ReadElementString)
                End If

                ' Every element must be read above for this to close the Livello element.
                reader.ReadEndElement()

            End If

        End Sub

        Public Sub WriteXml(writer As System.Xml.XmlWriter)

            On Error Resume Next

            writer.WriteStartElement("Livello")

            writer.WriteElementString("pGUID", GUID)
            writer.WriteElementString("GUIDIFC", GUIDIFC)
            writer.WriteElementString("pNome", Nome)
            writer.WriteElementString("pNote", Note)
            ' Str always writes "." as the decimal point and puts a space before non-negative
            ' numbers, so Str(2.7) is " 2.7". Val ignores that space.
            writer.WriteElementString("pQuota", Str(Quota))
            writer.WriteElementString("hNetta", Str(hNetta))
            writer.WriteElementString("hPav", Str(hPav))
            writer.WriteElementString("hSof", Str(hSof))
            writer.WriteElementString("PavDove", Str(PavDove))
            writer.WriteElementString("SofDove", Str(SofDove))
            ' The Boolean is written as "True" or "False", which ReadXml converts back.
            writer.WriteElementString("pUsaColoreGrigio", UsaColoreGrigio)
            writer.WriteElementString("Colore", ControlliStringhe.ConvertToString(ColoreGrigio))

            If Not SfondoDXF Is Nothing Then SfondoDXF.WriteXml(writer)

            writer.WriteStartElement("LineeGuida")
            For i As Integer = 0 To LineeGuida.Count - 1
                LineeGuida.Item(i).WriteXml(writer)
            Next
            writer.WriteEndElement()

            writer.WriteStartElement("Bottoni")
            For i As Integer = 0 To Bottoni.Count - 1

                Bottoni(i).WriteXml(writer)

            Next
            writer.WriteEndElement()

            Strutture.WriteXml(writer)

            If Aperto = True Then writer.WriteElementString("Ap", CStr(Aperto))

            If DisegnaInBackGround = True Then writer.WriteElementString("bc", CStr(DisegnaInBackGround))

            writer.WriteElementString("hpav", CStr(tipoHPav))
            writer.WriteElementString("hpavm", Str(tipoHPav_min).Trim)

            writer.WriteElementString("hsof", CStr(tipoHSof))
            writer.WriteElementString("hsofm", Str(tipoHSof_min).Trim)

            writer.WriteElementString("abaco", CStr(abaco))
            writer.WriteElementString("abaco_dx", Str(abaco_dx))
            writer.WriteElementString("abaco_dy", Str(abaco_dy))

            writer.WriteEndElement()

        End Sub

        Public Function Clone() As Object Implements ICloneable.Clone

            ' If cloning throws, Nothing is returned.
            On Error Resume Next

            Return Serializzatore.Clone(Me, GetType(Livello))

        End Function


        ''' <summary>
        ''' Copies the level by writing it with WriteXml to a temporary file and reading it back.
        ''' The copy keeps the source GUID. Members not written to XML, such as Bloccato,
        ''' ListaPoligoni, Nuvola and NuvolaPerSerramenti, get constructor values.
        ''' </summary>
        Public Function Clone2() As Livello

            On Error Resume Next

            Dim tempstring As String = My.Computer.FileSystem.SpecialDirectories.Temp
            Dim dummyTempFilename As String = System.IO.Path.Combine(tempstring, "clonalivello_" & System.Guid.NewGuid.ToString & ".xml")

            If System.IO.File.Exists(dummyTempFilename) Then System.IO.File.Delete(dummyTempFilename)

            Dim dummyStreamWriter As New System.IO.StreamWriter(dummyTempFilename)
            Dim xmlw As New Xml.XmlTextWriter(dummyStreamWriter)

            WriteXml(xmlw)
            ' Closing the writer also closes the StreamWriter, so the file is complete before it
            ' is read.
            xmlw.Close()

            Dim l As New Livello

            ' If the file was not written, a new empty level with a fresh GUID is returned.
            If System.IO.File.Exists(dummyTempFilename) Then
                Dim code As New System.IO.StreamReader(dummyTempFilename)
                Dim xmlr As New System.Xml.XmlTextReader(code)

                ' A new reader starts before the first node with an empty Name. One Read moves it
                ' to the Livello element that ReadXml checks for.
                If xmlr.Name = "" Then
                    xmlr.Read()
                End If

                l.ReadXml(xmlr)
                xmlr.Close()
                code.Close()

                System.IO.File.Delete(dummyTempFilename)
            End If

            Return l

        End Function

    End Class

End Namespace
