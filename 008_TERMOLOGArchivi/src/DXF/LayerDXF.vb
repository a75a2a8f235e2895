' Holds one drawing layer's name, description, colour, GUID and its visibility, lock, protection,
' snap and selection flags, together with an order index (Posizione) derived from the layer name.
' XmlSerializer uses the short attribute and element names x1 to x12, while ReadXml and WriteXml
' use a separate element format under a "Layer" element. ReadXml only works on elements in the
' exact order WriteXml writes them, because each optional element is read only when the reader is
' already on it. Posizione is never written, and it is recomputed from the name both on
' construction and on reading.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Drawing


Namespace DXF
''' <summary>
''' Renaming an XmlAttribute or XmlElement name here changes the XmlSerializer format, and data
''' saved under the old names will no longer be read into these properties.
''' </summary>
<Serializable(), XmlRoot("LayerDXF")> _
Public Class LayerDXF
    Implements ICloneable
    <XmlAttribute("x1")> _
    Public Property Descrizione As String
    <XmlAttribute("x2")> _
    Public Property NomeDXF As String
    <XmlAttribute("x3")> _
    Public Property FromDXF As Boolean
    <XmlAttribute("x4")> _
    Public Property Bloccato As Boolean
    <XmlAttribute("x5")> _
    Public Property Nome As String
    <XmlAttribute("x6")> _
    Public Property GUID As String
    <XmlAttribute("x7")> _
    Public Property Visibile As Boolean
    ''' <summary>
    ''' Snap and Selezionabile start True, and the other booleans start False in both constructors
    ''' unless they are set.
    ''' </summary>
    <XmlAttribute("x8")> _
    Public Property Snap As Boolean = True
    <XmlAttribute("x9")> _
    Public Property Protetto As Boolean
    <XmlAttribute("x10")> _
    Public Property Selezionabile As Boolean = True
    <XmlAttribute("x11")> _
    Public Property Posizione As Integer
    <XmlElement("x12")> _
    Public Property Colore As Color



    ''' <summary>
    ''' Only assigns a fresh GUID, so Visibile stays False and Posizione stays 0. Clone relies on
    ''' this constructor and then overwrites every property.
    ''' </summary>
    Public Sub New()
        GUID = System.Guid.NewGuid.ToString
    End Sub


    Public Sub New(_Nome As String, _Colore As Color, _protetto As Boolean, Optional _Descrizione As String = "", Optional _posizione As Integer = 0)
        Visibile = True
        Bloccato = False
        Protetto = _protetto
        ' Spaces become underscores in Nome, but Descrizione falls back to the raw _Nome. For
        ' example, "Zone non riscaldate" gives Nome "Zone_non_riscaldate", Descrizione "Zone non
        ' riscaldate" and Posizione 11.
        Nome = Replace(_Nome, " ", "_")
        FromDXF = False
        NomeDXF = ""
        Colore = _Colore
        GUID = System.Guid.NewGuid.ToString
        If _Descrizione = "" Then
            Me.Descrizione = _Nome
        Else
            Me.Descrizione = _Descrizione
        End If

        ' Runs on the normalised name, so the cases below must use the underscore forms.
        CalcolaPosisizione(Me.Nome)
    End Sub

    ''' <summary>
    ''' Maps each known layer name to a fixed index from 0 to 35. Any name not listed falls to 0,
    ''' the same index as layer "0", so several layers can share a position.
    ''' </summary>
    Private Sub CalcolaPosisizione(nome As String)
        Select Case nome
            Case "0"
                Posizione = 0
            Case "Pareti"
                Posizione = 1
            Case "Finestre"
                Posizione = 2
            Case "Porte"
                Posizione = 3

            Case "Pavimenti"
                Posizione = 4

            Case "Soffitti"
                Posizione = 5

            Case "Coperture"
                Posizione = 6

            Case "PontiTermici_Orizzontali"
                Posizione = 7

            Case "PontiTermici_OrizzontaliS"
                Posizione = 8

            Case "PontiTermici_Verticali"
                Posizione = 9
            Case "Locali"
                Posizione = 10
            Case "Zone_non_riscaldate"
                Posizione = 11
            Case "Ostacoli"
                Posizione = 12
            Case "Alberi"
                Posizione = 13

            Case "AggettiH"
                Posizione = 14

            Case "AggettiV"
                Posizione = 15

            Case "Sonde"
                Posizione = 16
            Case "Termotab"
                Posizione = 17

            Case "Immagine_di_sfondo"
                Posizione = 18
            Case "Impianto"
                Posizione = 19
            Case "Guide"
                Posizione = 20
            Case "Linee"
                Posizione = 21
            Case "Abaco"
                Posizione = 22
            Case "PannelliFotovoltaici"
                Posizione = 23
            Case "PannelliTermici"
                Posizione = 24
            Case "Collettori"
                Posizione = 25
            Case "Tubi"
                Posizione = 26
            Case "Radiatori"
                Posizione = 27
            Case "Ventilconvettori"
                Posizione = 28
            Case "Pannelli"
                Posizione = 29
            Case "Adduzioni"
                Posizione = 30
            Case "Pilastri"
                Posizione = 31
            Case "Parapetti"
                Posizione = 32
            Case "Altro"
                Posizione = 33
            Case "Geotermia"
                Posizione = 34
            Case "Oscuranti"
                Posizione = 35
            Case Else
                Posizione = 0
        End Select
    End Sub

    ''' <summary>
    ''' Copies all twelve properties one by one, including GUID, so the copy keeps the original's
    ''' identity. Posizione is copied as stored and not recomputed.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Dim myNuovo As New LayerDXF
        myNuovo.Nome = Nome
        myNuovo.Snap = Snap
        myNuovo.Visibile = Visibile
        myNuovo.Colore = Colore
        myNuovo.GUID = GUID
        myNuovo.Protetto = Protetto
        myNuovo.NomeDXF = NomeDXF
        myNuovo.Bloccato = Bloccato
        myNuovo.Descrizione = Descrizione
        myNuovo.Posizione = Posizione
        myNuovo.Selezionabile = Selezionabile
        myNuovo.FromDXF = FromDXF
        Return myNuovo
    End Function

    ''' <summary>
    ''' Produces text such as "1.Pareti-Pareti" for a layer built with name "Pareti" and no
    ''' description.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim s As String = String.Format("{0}.{1}-{2}", Posizione.ToString, Nome, Descrizione)
        Return s
    End Function
    Public Sub ReadXml(reader As XmlReader)
        ' Any failing read or string-to-Boolean conversion jumps to the next statement and leaves
        ' that property unchanged.
        On Error Resume Next
        reader.ReadStartElement("Layer")
        If reader.Name = "Nome" Then Nome = reader.ReadElementString("Nome")
        ' Normalising again lets names stored with spaces reach the same Posizione cases as names
        ' built by the constructor.
        Nome = Replace(Nome, " ", "_")
        If reader.Name = "pVisibile" Then Visibile = reader.ReadElementString("pVisibile")
        If reader.Name = "pBloccato" Then Bloccato = reader.ReadElementString("pBloccato")

        If reader.Name = "pNomeDXF" Then NomeDXF = reader.ReadElementString("pNomeDXF")
        If reader.Name = "pProtetto" Then Protetto = reader.ReadElementString("pProtetto")
        If reader.Name = "pFromDXF" Then FromDXF = reader.ReadElementString("pFromDXF")
        If reader.Name = "pSnappa" Then Snap = reader.ReadElementString("pSnappa")
        If reader.Name = "GUID" Then GUID = reader.ReadElementString("GUID")
        If reader.Name = "Descrizione" Then
            ' A missing Descrizione falls back to the already normalised Nome, not to a name with
            ' spaces.
            Descrizione = reader.ReadElementString("Descrizione") : Else : Descrizione = Nome
        End If
        If reader.Name = "Selezionabile" Then
            Selezionabile = reader.ReadElementString("Selezionabile")
        Else
            ' A missing Selezionabile resets the flag to True rather than keeping the current
            ' value.
            Selezionabile = True
        End If
        ' Colore is read without checking the element name, so it must come last, right before the
        ' closing element.
        Colore = Strumenti.ControlliStringhe.ConvertiColore(reader.ReadElementString("Colore"))
        ' Posizione is taken from the name because WriteXml never stores it.
        CalcolaPosisizione(Nome)
        reader.ReadEndElement()
    End Sub
    Public Sub WriteXml(writer As XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("Layer")
        ' Empty strings and False booleans, except pSnappa, are not written. On reading, a missing element leaves
        ' the property at its current value.
        If Nome <> "" Then writer.WriteElementString("Nome", Nome)
        If Visibile = True Then writer.WriteElementString("pVisibile", Visibile)
        If Bloccato = True Then writer.WriteElementString("pBloccato", Bloccato)

        If NomeDXF <> "" Then writer.WriteElementString("pNomeDXF", NomeDXF)
        If Protetto = True Then writer.WriteElementString("pProtetto", Protetto)
        If FromDXF = True Then writer.WriteElementString("pFromDXF", FromDXF)
        ' pSnappa is always written, even when False, because omitting it would leave Snap at its
        ' default of True on reading.
        writer.WriteElementString("pSnappa", Snap)
        If GUID <> "" Then writer.WriteElementString("GUID", GUID)
        If Descrizione <> "" Then writer.WriteElementString("Descrizione", Descrizione)
        ' Selezionabile is always written, because ReadXml sets it to True when the element is
        ' absent.
        writer.WriteElementString("Selezionabile", Selezionabile)
        writer.WriteElementString("Colore", Strumenti.ControlliStringhe.ConvertToString(Colore))
        writer.WriteEndElement()
    End Sub


End Class
End Namespace
