' Sets up a new project object: the constructor fills identity, version, licensing and option
' state from the program's general settings, and, for a new report, also seeds dates, location,
' the applicable decree and conversion factors. The monthly arrays hold twelve values, indices 0
' to 11, and every public array is serialized under a short XML element name. In the new-report
' branch, Comune and DataDIA are set before the decree is chosen, and Decreto is set before the
' conversion-factor defaults are applied.
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Elementi

Partial Public Class clProgetto
    Private _VersioneTermologProgressivo As Integer

    Dim p_SoloBonusFiscali As Boolean = False
    Dim p_SoloProgettoPDC As Boolean = False

    <XmlElement("r15")>
    Public ER_L10_Capitolo1(21) As Boolean
    <XmlElement("r16")>
    Public ER_L10_Capitolo5(13) As Boolean

    <XmlElement("c6")>
    Public Comune_Temperatura_MediaMensile_CALCOLO(11) As Double
    <XmlElement("c7")>
    Public Comune_Irradiazione_Diretta_H_CALCOLO(11) As Double
    <XmlElement("c8")>
    Public Comune_Irradiazione_Diffusa_H_CALCOLO(11) As Double
    <XmlElement("c14")>
    Public Comune_Pe_CALCOLO(11) As Double
    <XmlElement("c15")>
    Public Comune_DeltaTheta_CALCOLO(11) As Double

    <XmlElement("c20")>
    Public ggMeseRiscaldamento(11) As Double
    <XmlElement("c21")>
    Public ggMeseRaffrescamento(11) As Double

    <XmlElement("c22")>
    Public Albedo_Mensile(11) As E_ALBEDO

    Dim pEdificioNonDotatoDiImpianto_RAFF_2013 As Boolean = False
    Dim pEdificioNonDotatoDiImpianto_VENT_2013 As Boolean = True
    Dim pEdificioNonDotatoDiImpianto_ILL_2013 As Boolean = True
    Dim pEdificioNonDotatoDiImpianto_TRA_2013 As Boolean = True
    Dim pEdificioNonDotatoDiSistemi_BACS As Boolean = True

    Public Sub New(_folderTemp As String, Optional NuovaRelazione As Boolean = False)
        ' With this in effect, a failing step is skipped and construction continues, so fields
        ' after a failed call can keep their default values.
        On Error Resume Next
        Utilizza_DatiClimatici_10349_2013 = True
        Me.Revisioni = New TERMOLOG.Archivi.Revisioni.clRevisioni
        Me._folderTemp = _folderTemp
        ' Joins the program name and version number with a single space.
        VersioneTermolog = Strumenti.Programma.NomeProgrammaEnh("") & " " & Strumenti.Autoupdate.numeroVersione()
        _VersioneTermologProgressivo = Strumenti.Programma.ProgressivoProgramma()
        ComuneCatastale = Strumenti.Programma.opzioniGenerali.Comune.Catastale
        AutoSaveON = Strumenti.Programma.opzioniGenerali.legge10.AutoSave
        AutoSaveSuReteAvvisato = False
        SuperBonus_Autorizzazione = 0
        GUID = System.Guid.NewGuid().ToString()
        NoteAPE = ""
        NoteFER = ""
        NoteImpianto = ""
        NoteInvolucro = ""
        NoteGenericheAttestato = ""
        TipoCertificatore = E_TIPOLOGIA_CERTIFICAZIONE.TecnicoAbilitato
        CodiceCliente = CStr(Strumenti.Abilitazione.CodiceClienteStrong())
        Trial = Strumenti.Programma.IsProva()
        If NuovaRelazione Then
            APE2015_OggettoAttestato = E_OGGETTO_ATTESTATO_APE2015.UNITA_IMMOBILIARE
            MotivoRilascio = E_MOTIVAZIONE_RILASCIO.Passaggio_di_proprieta
            DataCreazione = Today
            DataUltimaModifica = Today
            DataDIA = Today
            DataConcEdil = Today
            DataVarianteEdil = Today
            DataVerbale = Today
            DataRilascioCertificato = Today
            ' AddYears keeps the month and day, so an issue date of 29 February expires on 28
            ' February ten years later.
            DataScadenzaCertificato = DataRilascioCertificato.AddYears(10)
            AnnoCostruzione = Today.Year
            AnnoCostruzione_Intervallo = 0
            For d As Integer = 0 To 11
                Albedo_Mensile(d) = E_ALBEDO.Ambiente_circostante_generico
            Next
            Comune = Strumenti.Programma.opzioniGenerali.Comune.Comune
            CoordinateGISLat = CStr(Strumenti.Programma.opzioniGenerali.Comune.Latitudine)
            CoordinateGISLon = CStr(Strumenti.Programma.opzioniGenerali.Comune.Longitudine)
            Decreto = DecretoRispettoComune(Comune, DataDIA)
            ' The Lombardy decree switches the last-calculation and last-check decrees to the
            ' NAEVLARIX variant; any other decree is copied into both fields as is.
            If Decreto = eDECRETO.Legge90_LOMBARDIA Then
                DecretoUltimoCalcolo = eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                DecretoUltimaVerifica = eDECRETO.Legge90_NORMATIVA_NAEVLARIX
            Else
                DecretoUltimoCalcolo = Decreto
                DecretoUltimaVerifica = Decreto
            End If
            DecretoNaevlarixLombardia = True
            OttimizzaCalcoloPolivalenti = True
            FattoriConversione_DefaultRispettoDecreto()
            Relazione_Rel_NellaTEMP_Scrivo_Record_FattoriConversione_ConCampiInizializzati()
            OggettoAttestato = 3
        End If
        ' These lists are created outside the If, so they are never left unset, whether or not
        ' NuovaRelazione is True.
        QuoteTerreno = New List(Of clTerreno)
        Me.NuovaRelazione = NuovaRelazione
        SchemiSelezionati = New List(Of String)
    End Sub

End Class
