Imports System.IO
Imports System.Reflection
Imports TERMOLOG.Archivi
Imports Xunit

' The UNI/TS 11300 certificate sums take the zones' areal heat capacity as an area-weighted mean.
Public Class CapacitaTermicaCertificatoTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>Two zones of 15 and 10 kJ/m²K over 400 and 100 m² give the building 14 kJ/m²K, total Cm over total area.</summary>
    <Fact> Sub Capacita_termica_areica_media_pesata_sulle_aree_delle_zone()
        Dim d = Path.Combine(Path.GetTempPath(), "calc_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Dim p As New clProgetto(d, True)
        Dim edi As New Edificio.Edificio(True)
        Dim ui = edi.UnitàImmobiliari(0).GUID
        Dim grande As New Edificio.clZonaRiscaldata_11300(p, d) With {.GUID_UI = ui, .SupUtile = 300}
        grande.outINV.Cm_J_K = 6000000 : grande.outINV.sommaAreaDisperdente_perCM = 400
        Dim piccola As New Edificio.clZonaRiscaldata_11300(p, d) With {.GUID_UI = ui, .SupUtile = 80}
        piccola.outINV.Cm_J_K = 1000000 : piccola.outINV.sommaAreaDisperdente_perCM = 100

        Dim calc As New Termolog.cl11300_2017("", edi, p, d, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
        calc.ZoneRiscaldate = New Edificio.clCollezione_ZoneRiscaldate(p, d) From {grande, piccola}
        GetType(Termolog.cl11300_2017).GetField("Dispersioni_Calcolate_Thread", Tutti).SetValue(calc, True)
        Dim cert As New clCertificazione_OUTPUT()
        GetType(Termolog.cl11300_2017).GetMethod("Epix5_Certificazione_Sommatoria_ZoneRiscaldate", Tutti).Invoke(calc, {cert, ""})

        Assert.Equal(500.0, cert.sommaAreaDisperdente_perCM, 6)
        Assert.Equal(14.0, cert.CM_kJ, 6)
    End Sub

End Class
