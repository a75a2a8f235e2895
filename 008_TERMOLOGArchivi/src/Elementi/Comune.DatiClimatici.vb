Imports TERMOLOG.Archivi.ArchivioGenerale
Imports TERMOLOG.Strumenti

Namespace Elementi

''' <summary>
''' What the municipality editors of part 009 (ArchiviUI) ask of a Comune: the Protetto flag and
''' the province-station choice (columns of the Comune table), the lookup tables of their combos,
''' angle conversion, the 2013 data from a chosen station and the print.
''' </summary>
Partial Public Class Comune

    ''' <summary>A shipped municipality: its climate data and country cannot be edited.</summary>
    Public Property Protetto As Boolean
        Get
            Return altriCampi.ContainsKey("Protetto") AndAlso Not IsDBNull(altriCampi("Protetto")) AndAlso CBool(altriCampi("Protetto"))
        End Get
        Set(value As Boolean)
            altriCampi("Protetto") = value
        End Set
    End Property

    ''' <summary>The 2013 data come from the station of the province (IDStazioneProvincia); column StazioneProvincia.</summary>
    Public Property DatiClimaticiProvincia As Boolean
        Get
            Return altriCampi.ContainsKey("StazioneProvincia") AndAlso Not IsDBNull(altriCampi("StazioneProvincia")) AndAlso CBool(altriCampi("StazioneProvincia"))
        End Get
        Set(value As Boolean)
            altriCampi("StazioneProvincia") = value
        End Set
    End Property

    Public ReadOnly Property IDStazioneProvincia As Integer
        Get
            If IDProvincia <= 0 Then Return 0
            Return DAComune.GetIDStazioneProvincia(Programma.Nome_db, IDProvincia)
        End Get
    End Property

    Public ReadOnly Property Italiano As Boolean
        Get
            Return Nazione = "" OrElse Nazione.Equals("Italia", StringComparison.OrdinalIgnoreCase)
        End Get
    End Property

    ''' <summary>The hourly climate of the municipality's file, when it has one (DatiClimaticiOrariDaFile).</summary>
    Public Sub CaricaDatiClimaticiOrariDaXML()
        If Not DatiClimaticiOrariDaFile Then Return
        Dim f As String = IO.Path.Combine(IO.Path.GetDirectoryName(Programma.Nome_db), "DatiClimaticiOrari", GUID & ".xml")
        If Not IO.File.Exists(f) Then Return
        Using s As IO.Stream = IO.File.OpenRead(f)
            DatiClimaticiOrari = CType(New Xml.Serialization.XmlSerializer(GetType(EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Climate())).Deserialize(s), EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Climate())
        End Using
    End Sub

    Public Shared Function Esiste(ByVal nomeComune As String) As Boolean
        Return FromComuneToId(nomeComune, Programma.Nome_db) > 0
    End Function

    ''' <summary>Decimal degrees of degrees, minutes, seconds (the sign on the degrees).</summary>
    Public Shared Function Calcola_Coordinate_sessagesimali(ByVal g As Integer, ByVal m As Integer, ByVal s As Double) As Double
        Dim v As Double = Math.Abs(g) + m / 60.0 + s / 3600.0
        Return If(g < 0, -v, v)
    End Function

    Public Shared Function calcola_Latitudine_sessagesimale(ByVal g As Double, ByVal m As Double) As Double
        Return Calcola_Coordinate_sessagesimali(CInt(g), CInt(m), 0)
    End Function

    ''' <summary>Days from the first to the last day of the heating season, both counted (across the new year).</summary>
    Public Shared Function CalcolaGiorniStagioneRiscaldamento_Comune(ByVal meseInizio As Integer, ByVal meseFine As Integer, ByVal giornoInizio As Integer, ByVal giornoFine As Integer) As Integer
        Dim dal As New Date(2009, meseInizio, giornoInizio)
        Dim al As New Date(If(meseFine < meseInizio OrElse (meseFine = meseInizio AndAlso giornoFine < giornoInizio), 2010, 2009), meseFine, giornoFine)
        Return CInt((al - dal).TotalDays) + 1
    End Function

    Public Shared Function GetTabellaProvince(ByVal idRegione As E_ID_REGIONE) As DataTable
        Return DAComune.GetProvince(Programma.Nome_db, CInt(idRegione))
    End Function

    ''' <summary>Climatic zones A..F (ID 0..5).</summary>
    Public Shared Function GetTabellaZonaClimatica() As DataTable
        Dim t As New DataTable
        t.Columns.Add("ID", GetType(Integer))
        t.Columns.Add("Zona", GetType(String))
        For i As Integer = 0 To 5
            t.Rows.Add(i, DaIndexAZona(i))
        Next
        Return t
    End Function

    ''' <summary>Wind directions as DirettrixVento.</summary>
    Public Shared Function GetTabellaDirezioneVento() As DataTable
        Dim t As New DataTable
        t.Columns.Add("ID", GetType(Integer))
        t.Columns.Add("Direzione", GetType(String))
        For Each d As DirettrixVento In [Enum].GetValues(GetType(DirettrixVento))
            t.Rows.Add(CInt(d), d.ToString())
        Next
        Return t
    End Function

    ''' <summary>Countries of the archive's municipalities.</summary>
    Public Shared Function GetCountries() As List(Of String)
        Dim l As New List(Of String)
        Dim t As DataTable = DAComune.GetNazioni(Programma.Nome_db)
        If t Is Nothing Then Return l
        For Each r As DataRow In t.Rows
            If Not IsDBNull(r(0)) AndAlso CStr(r(0)) <> "" Then l.Add(CStr(r(0)))
        Next
        Return l
    End Function

    ''' <summary>Wind speed of the municipality: the station's, as the station's wind zone is the one that holds it.</summary>
    Public Shared Function Calcola_VelVento_DaComuneDiPartenza(ByVal zonaVentoStazione As Integer, ByVal indiceZonaVentoComune As Integer, ByVal velVentoStazione As Double) As Double
        Return velVentoStazione
    End Function

    ''' <summary>The 2013 monthly data of the station carried to the altitude with the given gradient (°C/m).</summary>
    Public Shared Sub Calcola_DatiClimatici_2013(ByVal s As Stazione, ByVal comune As Comune, ByVal altezza As Integer, ByVal gradiente As Double)
        comune.Altezza = altezza
        comune.Stazione = s
        comune.IDStazione = s.ID
        Dim dT As Double = gradiente * (altezza - s.Altezza)
        For m As Integer = 0 To 11
            comune.Temperatura_MediaMensile_2013(m) = s.Temperatura_MediaMensile(m) - dT
            comune.Irradiazione_Diretta_H_2013(m) = s.Irradiazione_Diretta_H(m)
            comune.Irradiazione_Diffusa_H_2013(m) = s.Irradiazione_Diffusa_H(m)
            comune.DeltaTheta_2013(m) = s.DeltaTheta(m)
            comune.Pe_2013(m) = Math.Min(s.Pe(m), CalcolaPressioneSaturazione(comune.Temperatura_MediaMensile_2013(m)))
        Next
        comune.TMax_Estiva_2013 = s.TMax_Estiva - dT
        comune.DeltaTMax_2013 = s.DeltaTMax
        comune.Calcolato_2013 = True
    End Sub

    ''' <summary>Vapour pressures kept below saturation at the (changed) monthly temperatures.</summary>
    Public Shared Sub Calcola_DatiClimatici_ValoriAggiuntivi(ByVal comune As Comune)
        For m As Integer = 0 To 11
            comune.Pe_2013(m) = Math.Min(comune.Pe_2013(m), CalcolaPressioneSaturazione(comune.Temperatura_MediaMensile_2013(m)))
        Next
    End Sub

    ''' <summary>The municipality names, as a search box's suggestions (every caller passes False).</summary>
    Public Shared Function elencaComuniAutoComplete_SqlCE(ByVal aggiorna As Boolean) As AutoCompleteStringCollection
        Dim voci As New AutoCompleteStringCollection
        Dim tabella As DataTable = DAComune.GetComuniLookup(Programma.Nome_db)
        If tabella IsNot Nothing Then
            For Each r As DataRow In tabella.Rows
                If Not IsDBNull(r("Comune")) Then voci.Add(r("Comune").ToString)
            Next
        End If
        Return voci
    End Function

    ''' <summary>The municipality's sheet, written in folder (the temporary folder when none); opened when mostra.</summary>
    Public Shared Sub Stampa(ByVal idComune As Integer, ByVal mostra As Boolean, ByVal folder As String)
        Dim p As New ComunePerStampa(idComune, Programma.Nome_db)
        p.NomeFileFinale = IO.Path.Combine(If(folder = "", IO.Path.GetTempPath(), folder), "Comune_" & idComune & ".rtf")
        p.Stampa()
        If mostra AndAlso IO.File.Exists(p.NomeFileFinale) Then Process.Start(p.NomeFileFinale)
    End Sub

End Class

End Namespace
