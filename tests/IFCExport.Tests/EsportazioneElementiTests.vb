Imports System.IO
Imports System.Text.RegularExpressions
Imports IFC_Export
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.ElementiGrafici
Imports Xunit

Public Class EsportazioneElementiTests

    ' A wall drawn with its own heights (H1 at the start, H2 at the end) is exported, its top clipped along the
    ' slope.
    <Fact> Sub Parete_con_altezze_proprie_esportata_con_la_sommita_tagliata()
        Dim edi As New Edificio()
        Dim liv = edi.Livelli(0)
        liv.Nome = "Piano terra"
        Dim muro As New Struttura(Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PARETE) With {.Nome = "Muro falda", .Spessore = 0.3F, .DimensioniAuto = False, .H1 = 2.7F, .H2 = 3.2F}
        muro.Grafica.Punti = New List(Of PointF) From {New PointF(0, 0), New PointF(5, 0)}
        liv.Strutture.Add(muro)
        Dim testo = Esporta(edi)
        Assert.Single(RigheStep(testo).Values, Function(r) r.StartsWith("IFCWALL(") AndAlso r.Contains("Muro falda'"))
        Assert.Contains("IFCBOOLEANCLIPPINGRESULT(", testo)
        Assert.Contains("IFCPOLYGONALBOUNDEDHALFSPACE(", testo)
    End Sub

    ' A room (its floor drawn on the level) carries its net area, net volume and mean net height as the space's
    ' base quantities.
    <Fact> Sub Locale_esportato_con_le_sue_quantita()
        Dim edi As New Edificio()
        Dim locale As New Struttura(Struttura.E_TIPO_OGGETTO_DISPERSIONI.Piano) With {.Nome = "Soggiorno", .Codice = "L1", .SuperficieUtile = 20, .VolumeNetto = 54}
        locale.Grafica.Punti = New List(Of PointF) From {New PointF(0, 0), New PointF(5, 0), New PointF(5, 4), New PointF(0, 4)}
        edi.Livelli(0).Strutture.Add(locale)
        Dim righe = RigheStep(Esporta(edi))
        Dim spazio = righe.Single(Function(r) r.Value.StartsWith("IFCSPACE(")).Key
        Dim rel = righe.Values.Single(Function(r) r.StartsWith("IFCRELDEFINESBYPROPERTIES(") AndAlso r.Contains("(#" & spazio & ")"))
        Dim quantita = righe(CInt(Regex.Match(rel, "#(\d+)\);?$").Groups(1).Value))
        Assert.StartsWith("IFCELEMENTQUANTITY(", quantita)
        Assert.Contains("'BaseQuantities'", quantita)
        Dim elenco = Regex.Matches(quantita, "#(\d+)").Cast(Of Match).Select(Function(m) righe(CInt(m.Groups(1).Value))).ToList()
        Assert.Contains(elenco, Function(r) r = "IFCQUANTITYAREA('Superficie utile','Superficie utile',$,20.,$)")
        Assert.Contains(elenco, Function(r) r = "IFCQUANTITYVOLUME('Volume netto','Volume netto',$,54.,$)")
        Assert.Contains(elenco, Function(r) r.StartsWith("IFCQUANTITYLENGTH('Altezza netta media'"))
    End Sub

    ' A wall of the archive's structure, copied into the project's report database: each property of its layers'
    ' materials is written in the measure of its own unit.
    <Fact> Sub Materiali_degli_strati_nelle_misure_delle_loro_unita()
        Dim id As Integer
        Dim db = RelazioneConStruttura(id)
        Dim edi As New Edificio()
        Dim muro As New Struttura(Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PARETE) With {.Nome = "Muro nord", .Spessore = 0.385F, .DimensioniAuto = True, .TabellaDB = "KS", .idDb = id}
        muro.Grafica.Punti = New List(Of PointF) From {New PointF(0, 0), New PointF(5, 0)}
        edi.Livelli(0).Strutture.Add(muro)
        Dim valori = RigheStep(Esporta(edi, db)).Values.Where(Function(r) r.StartsWith("IFCPROPERTYSINGLEVALUE(")).ToList()
        Dim misure As New Dictionary(Of String, String) From {
            {"SpecificHeatCapacity", "IFCSPECIFICHEATCAPACITYMEASURE("}, {"UpperVaporResistanceFactor", "IFCPOSITIVERATIOMEASURE("},
            {"LowerVaporResistanceFactor", "IFCPOSITIVERATIOMEASURE("}, {"VaporPermeability", "IFCVAPORPERMEABILITYMEASURE("},
            {"YoungModulus", "IFCMODULUSOFELASTICITYMEASURE("}, {"ShearModulus", "IFCMODULUSOFELASTICITYMEASURE("},
            {"PoissonRatio", "IFCPOSITIVERATIOMEASURE("}, {"ThermalExpansionCoefficient", "IFCTHERMALEXPANSIONCOEFFICIENTMEASURE("}}
        ' the four layers left once the surface films at both ends are taken off
        For Each m In misure
            Dim righe = valori.Where(Function(r) r.StartsWith("IFCPROPERTYSINGLEVALUE('" & m.Key & "',")).ToList()
            Assert.Equal(4, righe.Count)
            Assert.All(righe, Sub(r) Assert.StartsWith("IFCPROPERTYSINGLEVALUE('" & m.Key & "',$," & m.Value, r))
        Next
        Assert.Contains("IFCPROPERTYSINGLEVALUE('SpecificHeatCapacity',$,IFCSPECIFICHEATCAPACITYMEASURE(1.4500000476837158),$)", valori)
    End Sub

    ' A ground slab of the archive's structure: its layers are built up along the slab's thickness (its local Z,
    ' along which it is extruded), as a wall's are across its local Y.
    <Fact> Sub Strati_della_platea_lungo_il_suo_spessore()
        Dim id As Integer
        Dim db = RelazioneConStruttura(id)
        Dim edi As New Edificio()
        Dim platea As New Struttura(Struttura.E_TIPO_OGGETTO_DISPERSIONI.Platea) With {.Nome = "Platea", .Spessore = 0.385F, .TabellaDB = "KS", .idDb = id}
        platea.Grafica.Punti = New List(Of PointF) From {New PointF(0, 0), New PointF(5, 0), New PointF(5, 4), New PointF(0, 4)}
        edi.Livelli(0).Strutture.Add(platea)
        Dim righe = RigheStep(Esporta(edi, db))
        Dim solaio = righe.Single(Function(r) r.Value.StartsWith("IFCSLAB(") AndAlso r.Value.Contains("Platea'")).Key
        Dim rel = righe.Values.Single(Function(r) r.StartsWith("IFCRELASSOCIATESMATERIAL(") AndAlso r.Contains("(#" & solaio & ")"))
        Dim uso = righe(CInt(Regex.Match(rel, "#(\d+)\)$").Groups(1).Value))
        Assert.StartsWith("IFCMATERIALLAYERSETUSAGE(", uso)
        Assert.Contains(",.AXIS3.,", uso)
    End Sub

    ' Three levels of 0.3 m floors and ceilings towards the outside and 2.7 m net: the middle level's wall, whose
    ' height counts its whole floor, starts at the foot of that floor, 3.0 m up.
    <Fact> Sub Parete_del_livello_intermedio_dal_piede_del_suo_pavimento()
        Dim edi As New Edificio()
        edi.Livelli.Add(New Livello())
        edi.Livelli.Add(New Livello())
        For i = 0 To 2
            Dim liv = edi.Livelli(i)
            liv.Nome = "Livello " & i : liv.hPav = 0.3F : liv.hNetta = 2.7F : liv.hSof = 0.3F
            Dim muro As New Struttura(Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PARETE) With {.Nome = "Muro " & i, .Spessore = 0.3F, .DimensioniAuto = True}
            muro.Grafica.Punti = New List(Of PointF) From {New PointF(0, 0), New PointF(5, 0)}
            liv.Strutture.Add(muro)
        Next
        Dim righe = RigheStep(Esporta(edi))
        Dim parete = righe.Values.Single(Function(r) r.StartsWith("IFCWALL(") AndAlso r.Contains("Muro 1'"))
        Dim riferimenti = Function(r As String) Regex.Matches(r, "#(\d+)").Cast(Of Match).Select(Function(m) righe(CInt(m.Groups(1).Value))).ToList()
        Dim posto = riferimenti(riferimenti(riferimenti(parete)(0))(0))(0)
        Assert.Equal("IFCCARTESIANPOINT((0.,0.,3000.))", posto)
    End Sub

    ' The project's report database (the shipped empty one) with the archive's wall "Parete in mattoni pieni
    ' isolata" (id 1 of the shipped archive, the program's own) and its layers' materials copied in, as the
    ' structures tab copies a structure dropped on the project; id is its id there.
    Private Shared Function RelazioneConStruttura(ByRef id As Integer) As String
        Dim archivio = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, Path.DirectorySeparatorChar)
        Directory.CreateDirectory(Path.GetDirectoryName(archivio))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), archivio, True)
        Dim cartella = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "ifc112e_" & Guid.NewGuid().ToString("N"))).FullName
        Dim db = Path.Combine(cartella, "relazione.rel")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "relazione.sdf"), db)
        AggiornaDB.AggiornaRelazioneSDF(db)
        ClGlobal.folderTemp = cartella
        ClGlobal.CopiaDaArchivioARelazione_Tabella_STRUTTURE(cartella, "struttura", 1, archivio, True, id)
        Return db
    End Function

    Private Shared Function Esporta(edi As Edificio, Optional db As String = "") As String
        Dim ifc As New cl_creaIFC("Progetto", "Casa", Nothing, edi, Path.GetTempPath(), "", 0, 0)
        ifc.NomeDBRelazione = db
        ifc.FileName = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".ifc")
        ifc.creaIFC(edi, True)
        Return File.ReadAllText(ifc.FileName)
    End Function

    ' The DATA lines of a STEP file by their #number, without the trailing semicolon.
    Private Shared Function RigheStep(testo As String) As Dictionary(Of Integer, String)
        Return Regex.Matches(testo, "^#(\d+)= (.*);\r?$", RegexOptions.Multiline).Cast(Of Match).ToDictionary(Function(m) CInt(m.Groups(1).Value), Function(m) m.Groups(2).Value)
    End Function
End Class
