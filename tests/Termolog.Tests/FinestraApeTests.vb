Imports System.IO
Imports System.Reflection
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Xunit

Public Class FinestraApeTests

    Private Shared Function Privato(f As frmTermolog, nome As String, ParamArray args As Object()) As Object
        Return GetType(frmTermolog).GetMethod(nome, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(f, args)
    End Function

    ''' <summary>The window as `Termolog.exe "*.relx"` starts it: a temp folder of its own and IO_Nuova_Relazione(True, True).</summary>
    Private Shared Function NuovaRelazione() As frmTermolog
        For Each db In {Programma.Nome_dbRelazioneVuota, Programma.Nome_db}
            Directory.CreateDirectory(Path.GetDirectoryName(db))
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", Path.GetFileName(If(db.EndsWith("relazione.sdf"), "relazione.sdf", "ArchivioGenerale.sdf"))), db, True)
        Next
        AggiornaDB.AggiornaRelazioneSDF(Programma.Nome_dbRelazioneVuota)
        Dim f As New frmTermolog
        GetType(frmTermolog).GetField("FolderTemp", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(f, Programma.GetTempFolder)
        Assert.True(CBool(Privato(f, "IO_Nuova_Relazione", True, True)))
        Return f
    End Function

    ''' <summary>The first zone as the envelope tab makes it (ctrDispersioni.CreaZona's call) and the project read back.</summary>
    Private Shared Sub UnaZona(f As frmTermolog)
        TERMOLOG.Archivi.Edificio.clCollezione_ZoneRiscaldate.CreaZona("", 0, 0, 0, 0, 2.7, 3, True, ClGlobal.edificio.UnitàImmobiliari.Item(0).GUID, 0, "", Nothing)
        clDati.AggiornaDati_Comune_Zone_Strutture2(ClGlobal.folderTemp, f.progettoCorrente)
        Assert.Equal(1, f.progettoCorrente.IstanzaProprieta.gb_numZone)
    End Sub

    ''' <summary>The APE's XML as the print's APE export writes it (frmAPE2015_EsportaXML.EsportaXML, past the demo check,
    ''' its save dialog and the regional switch: the national v12 certificate of the unit) holds the project's data.</summary>
    <Fact> Sub APE_ScrittoConIDatiDelProgetto()
        Using f = NuovaRelazione()
            UnaZona(f)
            With f.progettoCorrente
                .Indirizzo = "Via Roma" : .NCivico = "12" : .AnnoCostruzione = 1975
            End With
            Dim ua = ClGlobal.edificio.UnitàImmobiliari(0)
            ua.Piano = "2" : ua.Dati_Aggiuntivi.Foglio = "7" : ua.Dati_Aggiuntivi.Particella = "301"
            Dim xml = Path.Combine(ClGlobal.folderTemp, "APE.xml")
            Call New Termolog.Elementi.Attestato(ua.GUID, Nothing, ClGlobal.folderTemp, frmTermolog.E_QUALE_STAMPA.SINTESI, False, "").EsportaCertificatoXML(xml, ClGlobal.prog, ua)
            Dim ape = XDocument.Load(xml).Root
            Dim id = ape.Element("datiGenerali").Element("datiIdentificativi")
            Assert.Equal({"Via Roma 12", "1975", "2"}, {id.Element("indirizzo").Value, id.Element("annoCostruzione").Value, id.Element("piano").Value})
            Assert.Equal({"7", "301"}, {id.Element("catasto").Element("datiCatastali").Element("foglio").Value, id.Element("catasto").Element("datiCatastali").Element("particella").Value})
            Assert.Equal("1", ape.Element("datiGenerali").Element("numeroUnitaImmobiliari").Value)
        End Using
    End Sub

End Class
