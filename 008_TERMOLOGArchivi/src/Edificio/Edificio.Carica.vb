' Builds a new project with a complete default state, and loads a saved project from an XML file
' into an existing instance. The constructor fills the collections and settings the object
' carries: one real-estate unit, one level, the drawing layers, one accounting building, a section
' plane, a view and five lights. Carica opens the file, steps inside its Progetto root element and
' hands the reader to ReadXml, then expects the closing Progetto tag. GetSchema completes the
' IXmlSerializable contract.
Imports System.Xml.Serialization
Imports System.Xml
Imports System.IO
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.Contabilizzazione
Namespace Edificio
Partial Public Class Edificio
    Implements IXmlSerializable
    Implements ICloneable

    Private pAnagrafiche As New Dictionary(Of Integer, Elementi.clAnagrafica)

    Public Sub New(ByVal CreaArchivi As Boolean)
        ' Any statement that raises an error is skipped and construction continues with the next
        ' one, so a failing default leaves only that member unset instead of aborting the whole
        ' object.
        On Error Resume Next
        GUID = System.Guid.NewGuid.ToString
        Me.Prescrizioni = New Prescrizioni
        UnitàImmobiliari = New clCollezioneUnitàImmobiliari()
        Me.InizializzoCollezioni_2013()
        ' The project starts with exactly one unit, and its name comes from the collection's
        ' GetNomeNuovo instead of a fixed string.
        UnitàImmobiliari.Add(New UnitàImmobiliare())
        UnitàImmobiliari(0).Nome = UnitàImmobiliari.GetNomeNuovo("")
        Me.CreaDefaultImpianto_2013()
        Livelli = New Livelli
        ' A single level is created the same way and placed at elevation 0.
        Livelli.Add(New Livello)
        Livelli(0).Nome = Livelli.GetNomeNuovo("")
        Livelli(0).Quota = 0

        Layers = New Layers
        ' Thirty-six layers are added in this fixed order, all with Color.Black, True and 0,
        ' differing only in name and the fourth text, which is sometimes empty.
        Layers.Add(New DXF.LayerDXF("0", Color.Black, True, "0", 0))
        Layers.Add(New DXF.LayerDXF("Guide", Color.Black, True, "", 0))
        Layers.Add(New DXF.LayerDXF(cLayerPareti, Color.Black, True, "", 0))
        Layers.Add(New DXF.LayerDXF("Tramezzi", Color.Black, True, "", 0))
        Layers.Add(New DXF.LayerDXF(cLayerPorte, Color.Black, True, "", 0))
        Layers.Add(New DXF.LayerDXF(cLayerSoffitti, Color.Black, True, "", 0))
        Layers.Add(New DXF.LayerDXF(cLayerPavimenti, Color.Black, True, "", 0))
        Layers.Add(New DXF.LayerDXF(cLayerCoperture, Color.Black, True, "", 0))
        Layers.Add(New DXF.LayerDXF(cLayerLocali, Color.Black, True, "", 0))
        Layers.Add(New DXF.LayerDXF("Zone non riscaldate", Color.Black, True, "Zone non riscaldate", 0))
        Layers.Add(New DXF.LayerDXF(cLayerFinestre, Color.Black, True, "", 0))
        Layers.Add(New DXF.LayerDXF("PontiTermici_Orizzontali", Color.Black, True, "Ponti termici orizzontali pavimento", 0))
        Layers.Add(New DXF.LayerDXF("PontiTermici_OrizzontaliS", Color.Black, True, "Ponti termici orizzontali soffitto", 0))
        Layers.Add(New DXF.LayerDXF("PontiTermici_Verticali", Color.Black, True, "Ponti termici verticali", 0))
        Layers.Add(New DXF.LayerDXF(cLayerOstacoli, Color.Black, True, cLayerOstacoli, 0))
        Layers.Add(New DXF.LayerDXF("AggettiH", Color.Black, True, "Aggetti orizzontali", 0))
        Layers.Add(New DXF.LayerDXF("AggettiV", Color.Black, True, "Aggetti verticali", 0))
        Layers.Add(New DXF.LayerDXF("PannelliFotovoltaici", Color.Black, True, "Pannelli fotovoltaici", 0))
        Layers.Add(New DXF.LayerDXF("PannelliTermici", Color.Black, True, "Pannelli termici", 0))

        Layers.Add(New DXF.LayerDXF("Impianto", Color.Black, True, "", 0))
        Layers.Add(New DXF.LayerDXF("Termotab", Color.Black, True, "", 0))
        Layers.Add(New DXF.LayerDXF("Immagine di sfondo", Color.Black, True, "Immagine di sfondo", 0))
        Layers.Add(New DXF.LayerDXF("Sonde", Color.Black, True, "", 0))
        Layers.Add(New DXF.LayerDXF("Linee", Color.Black, True, "", 0))

        Layers.Add(New DXF.LayerDXF("Abaco", Color.Black, True, "", 0))
        Layers.Add(New DXF.LayerDXF("Collettori", Color.Black, True, "", 0))
        Layers.Add(New DXF.LayerDXF("Tubi", Color.Black, True, "", 0))
        Layers.Add(New DXF.LayerDXF("Radiatori", Color.Black, True, "", 0))
        Layers.Add(New DXF.LayerDXF("Ventilconvettori", Color.Black, True, "", 0))
        Layers.Add(New DXF.LayerDXF("Pannelli", Color.Black, True, "", 0))
        Layers.Add(New DXF.LayerDXF("Adduzioni", Color.Black, True, "", 0))
        Layers.Add(New DXF.LayerDXF("Altro", Color.Black, True, "", 0))
        Layers.Add(New DXF.LayerDXF("Alberi", Color.Black, True, "Alberi", 0))
        Layers.Add(New DXF.LayerDXF("Pilastri", Color.Black, True, "Pilastri", 0))
        Layers.Add(New DXF.LayerDXF("Parapetti", Color.Black, True, "Parapetti", 0))
        Layers.Add(New DXF.LayerDXF("Geotermia", Color.Black, True, "Centrale e geotermia", 0))

        ' CaricaDefault runs only after every Add above, so it works on the full layer list.
        Layers.CaricaDefault()

        ' Editor defaults: grid on and shown, rulers on, every snap on except SnapDXF and
        ' SnapMagnete, cursor size 20.
        Me.GridON = True
        Me.GridSHOW = True
        Me.RighelliON = True
        Me.SnapDXF = False
        Me.SnapOGGETTI = True
        Me.SnapVICINO = True
        Me.SnapGUIDE = True
        Me.SnapGriglia = True
        Me.SnapMagnete = False
        Me.DimCursore = 20
        Me.Città = New Città

        Me.Studio = New Anagrafica
        Me.Committente = New Anagrafica
        Me.Proprietà = New Anagrafica
        Me.Progettista = New Anagrafica
        Me.DirettoreLavori = New Anagrafica

        Me.NomeProgetto = "Nuovo progetto"
        Me.TipoIntervento = "Progetto e verifica dell'isolamento acustico"
        Me.TipoEdificio = "Residenza civile"


        Me.Stampa_Capitoli = New List(Of Boolean)
        Me.Stampa_NomiFile = New List(Of String)

        Locali = New System.Collections.Generic.List(Of Locale)
        Me.AggettiAutomatici_CopertureAggettanti = True
        ElementiGraficiPrimitivi = New List(Of Primitiva)

        Immagine = ""
        Consumi = New DIAGNOSI.clConsumi

        Me.Squadratura = New Squadratura

        Me.Trasporto_MontaScale = New MontaScale
        Me.Trasporto_MontaCarichi = New MontaCarichi
        Me.Trasporto_Ascensori = New Ascensori
        Me.Trasporto_ScaleMobili = New ScaleMobili

        ' One accounting building named "Edificio" is created. The first unit refers to it by
        ' GUID, not by object reference, taking whatever GUID the building holds at this point.
        Me.Edifici = New Contabilizzazione.Edifici
        Dim TempEdificio As New Contabilizzazione.Edificio
        TempEdificio.Nome = "Edificio"
        Edifici.Add(TempEdificio)
        UnitàImmobiliari(0).Edificio = TempEdificio.GUID


        Me.My_Settings_TREDBordi = False
        Me.My_Settings_TREDOmbra = True
        Me.My_Settings_TREDSfondo = True
        Me.My_Settings_TREDGriglia = True
        Me.My_Settings_TREDOpacità = 50
        Me.My_Settings_TREDVista = 8
        Me.My_Settings_TREDColoreLuce = System.Drawing.Color.Tomato
        Me.My_Settings_AttenuaSfondo_Colore = 128

        Me.My_Settings_SunChart = False
        Me.My_Settings_TREDLivelli = False
        Me.My_Settings_TREDBase = True

        Me.IFC = New IFC
        Me.PianiDiTAglio = New PianiDiSezione
        ' One section plane exists from the start, inactive and with Protetto set.
        Me.PianiDiTAglio.Add(New PianoDiSezione)
        Me.PianiDiTAglio(0).Attivo = False
        Me.PianiDiTAglio(0).Protetto = True


        Me.Viste = New Viste
        ' The single initial view is marked Protetta.
        Me.Viste.Add(New Vista)
        Me.Viste(0).Protetta = True
        Me.Luci = New Luci
        ' Five lights: indices 0 and 1 get gray 165, indices 2 to 4 get gray 192. Only 2 and 3 are
        ' switched on here, 4 is switched off, and 0 and 1 keep Luce's own Attiva value.
        Me.Luci.Add(New Luce)
        Me.Luci.Add(New Luce)
        Me.Luci.Add(New Luce)
        Me.Luci.Add(New Luce)
        Me.Luci.Add(New Luce)
        Me.Luci(0).Colore = System.Drawing.Color.FromArgb(165, 165, 165)
        Me.Luci(1).Colore = System.Drawing.Color.FromArgb(165, 165, 165)
        Me.Luci(2).Colore = System.Drawing.Color.FromArgb(192, 192, 192)
        Me.Luci(3).Colore = System.Drawing.Color.FromArgb(192, 192, 192)
        Me.Luci(4).Colore = System.Drawing.Color.FromArgb(192, 192, 192)
        Me.Luci(2).Attiva = True
        Me.Luci(3).Attiva = True
        Me.Luci(4).Attiva = False
        ' Today's date with the time fixed at 13:00:00. An instance built on any day at 09:40
        ' gives that same day at 13:00.
        Dim tempData As New DateTime(Now.Year, Now.Month, Now.Day, 13, 0, 0)
        Me.Luci(4).Data = tempData

    End Sub

    Public Sub Carica(ByVal xml As String)
        ' Because each failing statement resumes at the next, the Close calls still run after a
        ' failed read. Whatever ReadXml assigned before the failure stays on the object.
        On Error Resume Next

        ' A path that does not exist returns silently and leaves the current state untouched.
        If File.Exists(xml) Then
            Dim myStreamReader As New StreamReader(xml)
            Dim MyXmlTextReader As New XmlTextReader(myStreamReader)

            ' With no resolver, external entity and DTD references in the file are not fetched.
            MyXmlTextReader.XmlResolver = Nothing
            ' Whitespace-only nodes are dropped, so ReadXml meets elements directly.
            MyXmlTextReader.WhitespaceHandling = WhitespaceHandling.None
            ' ReadStartElement requires the first content element to be named Progetto and moves
            ' the reader past it. Any other root raises an error, which is skipped here.
            MyXmlTextReader.ReadStartElement("Progetto")

            Me.ReadXml(MyXmlTextReader)
            ' ReadEndElement only succeeds if ReadXml leaves the reader on the closing Progetto
            ' tag.
            MyXmlTextReader.ReadEndElement()

            MyXmlTextReader.Close()
            myStreamReader.Close()

        End If

    End Sub

    ''' <summary>
    ''' Returning Nothing is the conventional IXmlSerializable answer; no schema is supplied for the
    ''' project XML.
    ''' </summary>
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

End Class


End Namespace
