Imports System.Data.SqlServerCe
Imports System.Globalization
Imports TERMOLOG.Archivi.ArchivioGenerale
Imports TERMOLOG.Strumenti

Namespace Elementi

''' <summary>
''' A municipality with its climate data, read from the Comune table of an archive (the general
''' archive or a report's database) and from its monthly tables: Comune_T_Irrad_2013 (UNI 10349
''' 2016 data, the "_2013" members) and Comune_T_Irrad (the earlier data, "_1994"). Monthly arrays
''' have 12 slots, index 0 is January. Columns the class does not hold are kept as read and written
''' back unchanged.
''' </summary>
<Serializable()>
Partial Public Class Comune

    ''' <summary>IDRegione of the Regione table.</summary>
    Public Enum E_ID_REGIONE
        NonAssegnata = 0
        Piemonte = 1
        Valle_D_Aosta = 2
        Liguria = 3
        Lombardia = 4
        Trentino_Alto_Adige = 5
        Veneto = 6
        Friuli_Venezia_Giulia = 7
        Emilia_Romagna = 8
        Toscana = 9
        Umbria = 10
        Marche = 11
        Lazio = 12
        Abruzzo = 13
        Molise = 14
        Campania = 15
        Puglia = 16
        Basilicata = 17
        Calabria = 18
        Sicilia = 19
        Sardegna = 20
        SardegnaNavi = 21
    End Enum

    Public Enum ClasseVento
        NonInDB = 0
        Classe1 = 1
        Classe2 = 2
        Classe3 = 3
    End Enum

    Public Enum DirettrixVento
        Nessuna = 0
        Nord = 1
        NordEst = 2
        Est = 3
        SudEst = 4
        Sud = 5
        SudWest = 6
        Ovest = 7
        NordWest = 8
    End Enum

    Private Const TABELLA As String = "Comune"
    Private Const CHIAVE As String = "IDComune"
    Private Const TABELLA_2013 As String = "Comune_T_Irrad_2013"
    Private Const TABELLA_1994 As String = "Comune_T_Irrad"

    Public Property ID As Integer
    Public Property GUID As String = ""
    Public Property Nome As String = ""
    Public Property IDRegione As E_ID_REGIONE
    Public Property IDProvincia As Integer
    ''' <summary>Province code (sigla).</summary>
    Public Property Provincia As String = ""
    Public Property IDProvRiferimento1 As Integer
    Public Property IDProvRiferimento2 As Integer
    Public Property CAP As String = ""
    Public Property Istat As Integer
    Public Property CategoriaCatastale As String = ""
    Public Property Nazione As String = ""
    Public Property Abitanti As Integer
    ''' <summary>Municipality hit by an earthquake (column EventoSismico).</summary>
    Public Property EventoSismico As Boolean
    Public Property Note As String = ""
    Public Property Immagine As Byte()
    Public Property LogoComuneByte As Byte()

    ''' <summary>Altitude, m.</summary>
    Public Property Altezza As Double
    Public Property LatitudineG As Integer
    Public Property LatitudineM As Integer
    Public Property LatitudineS As Double
    Public Property LongitudineG As Integer
    Public Property LongitudineM As Integer
    Public Property LongitudineS As Double
    Public Property TimeZone As Double

    Public Property GradiGiorno As Integer
    ''' <summary>Climatic zone 0..5 = A..F (DaIndexAZona).</summary>
    Public Property ZonaClimatica_INDICE As Integer
    ''' <summary>Outdoor design temperature, °C.</summary>
    Public Property TRif As Double
    ''' <summary>Heating season: first and last day (the year is not meaningful).</summary>
    Public Property DataInizio As Date = New Date(2010, 10, 15)
    Public Property DataFine As Date = New Date(2010, 4, 15)
    Public Property N_GG_Riscaldamento As Integer
    Public Property ZonaGeografica As String = ""
    Public Property WMO As String = ""
    Public Property IDStazione As Integer
    Public Property Stazione As Stazione

    Public Property Velvento_1994 As Double
    Public Property ZonaVento_1994 As Integer
    Public Property TMax_Estiva_2013 As Double
    Public Property DeltaTMax_2013 As Double
    Public Property Velvento_2013 As Double
    Public Property DirVento_2013 As DirettrixVento
    Public Property ZonaVento_2013 As ClasseVento
    Public Property Calcolato_2013 As Boolean

    Public Temperatura_MediaMensile_2013(11) As Double
    Public Irradiazione_Diretta_H_2013(11) As Double
    Public Irradiazione_Diffusa_H_2013(11) As Double
    ''' <summary>Partial pressure of water vapour, Pa.</summary>
    Public Pe_2013(11) As Double
    Public DeltaTheta_2013(11) As Double

    Public Temperatura_MediaMensile_1994(11) As Double
    Public Irradiazione_Diretta_H_1994(11) As Double
    Public Irradiazione_Diffusa_H_1994(11) As Double
    Public Irradiazione_S_1994(11) As Double
    Public Irradiazione_SO_SE_1994(11) As Double
    Public Irradiazione_E_O_1994(11) As Double
    Public Irradiazione_NE_NO_1994(11) As Double
    Public Irradiazione_N_1994(11) As Double

    ''' <summary>Hourly climate given by a file (EPW) instead of the monthly data; not saved with
    ''' the project (the engine keeps its own climate file).</summary>
    <Xml.Serialization.XmlIgnore()>
    Public Property DatiClimaticiOrari As EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Climate()
    Public Property DatiClimaticiOrariDaFile As Boolean

    ''' <summary>Columns read and not held above, written back as they were.</summary>
    Private altriCampi As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
    ''' <summary>GUID as read: a copy written as a new row (ID 0) keeping it gets a new one.</summary>
    Private guidLetto As String = ""

#Region "Valori derivati"

    Public ReadOnly Property MeseINIZIALE_RISC As Integer
        Get
            Return DataInizio.Month
        End Get
    End Property
    Public ReadOnly Property GiornoINIZIALE_RISC As Integer
        Get
            Return DataInizio.Day
        End Get
    End Property
    Public ReadOnly Property MeseFINALE_RISC As Integer
        Get
            Return DataFine.Month
        End Get
    End Property
    Public ReadOnly Property GiornoFINALE_RISC As Integer
        Get
            Return DataFine.Day
        End Get
    End Property

    ''' <summary>Design temperature of the Comune table (the same value as TRif).</summary>
    Public ReadOnly Property TRifDM27 As Double
        Get
            Return TRif
        End Get
    End Property

    ''' <summary>Decimal degrees (seconds included).</summary>
    Public ReadOnly Property Latitudine_sessagesimale As Double
        Get
            Dim v As Double = Math.Abs(LatitudineG) + LatitudineM / 60 + LatitudineS / 3600
            Return If(LatitudineG < 0, -v, v)
        End Get
    End Property
    Public ReadOnly Property Longitudine_sessagesimale As Double
        Get
            Dim v As Double = Math.Abs(LongitudineG) + LongitudineM / 60 + LongitudineS / 3600
            Return If(LongitudineG < 0, -v, v)
        End Get
    End Property
    Public ReadOnly Property Latitudine_StringaPerStampa As String
        Get
            Return LatitudineG & "°" & LatitudineM & "'"
        End Get
    End Property
    Public ReadOnly Property Longitudine_StringaPerStampa As String
        Get
            Return LongitudineG & "°" & LongitudineM & "'"
        End Get
    End Property

    Public ReadOnly Property Temperatura_MediaAnnuale_2013 As Double
        Get
            Return Temperatura_MediaMensile_2013.Average
        End Get
    End Property

    ''' <summary>Mean over the heating season, each month weighted by its heating days.</summary>
    Public ReadOnly Property Temperatura_MediaStagionale_RISC_2013 As Double
        Get
            Return MediaStagionale(Temperatura_MediaMensile_2013)
        End Get
    End Property
    Public ReadOnly Property Temperatura_MediaStagionale_RISC_1994 As Double
        Get
            Return MediaStagionale(Temperatura_MediaMensile_1994)
        End Get
    End Property
    ''' <summary>Mean daily irradiation on the horizontal over the heating season, MJ/m².</summary>
    Public ReadOnly Property Irradiazione_H_MediaStagionale_2013 As Double
        Get
            Dim h(11) As Double
            For m As Integer = 0 To 11
                h(m) = Irradiazione_Diretta_H_2013(m) + Irradiazione_Diffusa_H_2013(m)
            Next
            Return MediaStagionale(h)
        End Get
    End Property

    ''' <summary>Monthly outdoor relative humidity, %: Pe over the saturation pressure.</summary>
    Public ReadOnly Property Fie_2013 As Double()
        Get
            Dim fi(11) As Double
            For m As Integer = 0 To 11
                Dim ps As Double = CalcolaPressioneSaturazione(Temperatura_MediaMensile_2013(m))
                If ps > 0 Then fi(m) = Pe_2013(m) / ps * 100
            Next
            Return fi
        End Get
    End Property
    Public ReadOnly Property UmRelEst_2013 As Double
        Get
            Return Fie_2013.Average
        End Get
    End Property

    ''' <summary>Month (1..12) of highest daily irradiation on the horizontal.</summary>
    Public ReadOnly Property NMesePeggiore_Da1a12_2013 As Integer
        Get
            Dim mMax As Integer = 0
            For m As Integer = 1 To 11
                If Irradiazione_Diretta_H_2013(m) + Irradiazione_Diffusa_H_2013(m) > Irradiazione_Diretta_H_2013(mMax) + Irradiazione_Diffusa_H_2013(mMax) Then mMax = m
            Next
            Return mMax + 1
        End Get
    End Property
    ''' <summary>Month (0..11) of lowest mean outdoor temperature, as 021's envelope calculation counts months.</summary>
    Public ReadOnly Property MesePiuFreddo_2013 As Integer
        Get
            Dim mMin As Integer = 0
            For m As Integer = 1 To 11
                If Temperatura_MediaMensile_2013(m) < Temperatura_MediaMensile_2013(mMin) Then mMin = m
            Next
            Return mMin
        End Get
    End Property
    ''' <summary>Mean irradiance on the horizontal in the month of highest irradiation, W/m².</summary>
    Public ReadOnly Property Irradianza_H_MAX_2013 As Double
        Get
            Dim m As Integer = NMesePeggiore_Da1a12_2013 - 1
            Return (Irradiazione_Diretta_H_2013(m) + Irradiazione_Diffusa_H_2013(m)) * 1000000.0 / 86400
        End Get
    End Property

    ''' <summary>Heating days in month m (0..11) of a common year, between DataInizio and DataFine.</summary>
    Public Function GiorniRiscaldamentoMese(ByVal m As Integer) As Integer
        Dim inizio As Integer = New Date(2010, DataInizio.Month, DataInizio.Day).DayOfYear
        Dim fine As Integer = New Date(2010, DataFine.Month, DataFine.Day).DayOfYear
        Dim n As Integer = 0
        For g As Integer = 1 To Date.DaysInMonth(2010, m + 1)
            Dim d As Integer = New Date(2010, m + 1, g).DayOfYear
            If (inizio <= fine AndAlso d >= inizio AndAlso d <= fine) OrElse (inizio > fine AndAlso (d >= inizio OrElse d <= fine)) Then n += 1
        Next
        Return n
    End Function

    Private Function MediaStagionale(ByVal valori() As Double) As Double
        Dim somma, giorni As Double
        For m As Integer = 0 To 11
            Dim g As Integer = GiorniRiscaldamentoMese(m)
            somma += valori(m) * g
            giorni += g
        Next
        If giorni = 0 Then Return 0
        Return somma / giorni
    End Function

#End Region

#Region "Lettura"

    Public Function RetrieveFromDbSqlCE(ByVal idComune As Integer, ByVal nomeDB As String) As Boolean
        Return Leggi(nomeDB, Nothing, Function(c) DAComune.GetComuneFromID(c, idComune))
    End Function

    Public Function RetrieveFromDbSqlCE(ByVal nomeComune As String, ByVal nomeDB As String) As Boolean
        Return Leggi(nomeDB, Nothing, Function(c) DAComune.GetComuneFromNome(c, nomeComune))
    End Function

    ''' <summary>Reads on the caller's connection; without DatiClimatici only the Comune row.</summary>
    Public Function RetrieveFromDbSqlCE(ByVal nomeComune As String, ByVal cnn As SqlCeConnection, ByVal DatiClimatici As Boolean) As Boolean
        Return Carica(DAComune.GetComuneFromNome(cnn, nomeComune), cnn, DatiClimatici)
    End Function

    ''' <summary>Reads from the report's database, on cnn when given, else on nomeDB.</summary>
    Public Function RetrieveFromDb(ByVal nomeComune As String, ByVal nomeDB As String, ByVal cnn As SqlCeConnection) As Boolean
        Return Leggi(nomeDB, cnn, Function(c) DAComune.GetComuneFromNome(c, nomeComune))
    End Function

    Public Function RetrieveFromDb(ByVal idComune As Integer, ByVal nomeDB As String, ByVal cnn As SqlCeConnection) As Boolean
        Return Leggi(nomeDB, cnn, Function(c) DAComune.GetComuneFromID(c, idComune))
    End Function

    ''' <summary>Finds the municipality by its cadastral code (as in a codice fiscale).</summary>
    Public Function RetrieveFromCatCatastale(ByVal catCatastale As String, ByVal nomeDB As String, ByVal cnn As SqlCeConnection) As Boolean
        Return Leggi(nomeDB, cnn, Function(c) DAComune.GetComuneFromCatCatastale(c, catCatastale))
    End Function

    Private Function Leggi(ByVal nomeDB As String, ByVal cnn As SqlCeConnection, ByVal cerca As Func(Of SqlCeConnection, DataRow)) As Boolean
        Dim propria As Boolean = cnn Is Nothing
        If propria Then cnn = clHelperDBSqlCE.getConnection(If(String.IsNullOrEmpty(nomeDB), Programma.Nome_db, nomeDB))
        Try
            Return Carica(cerca(cnn), cnn, True)
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            ID = 0
            Return False
        Finally
            If propria Then clHelperDBSqlCE.ChiudiDB(cnn)
        End Try
    End Function

    Private Function Carica(ByVal riga As DataRow, ByVal cnn As SqlCeConnection, ByVal datiClimatici As Boolean) As Boolean
        If riga Is Nothing Then
            ID = 0
            Return False
        End If
        altriCampi.Clear()
        For Each col As DataColumn In riga.Table.Columns
            altriCampi(col.ColumnName) = riga(col)
        Next

        ID = Num(riga, "IDComune")
        GUID = Testo(riga, "GUID")
        guidLetto = GUID
        Nome = Testo(riga, "Comune")
        IDRegione = CInt(Num(riga, "IDRegione"))
        IDProvincia = Num(riga, "IDProvincia")
        ' the provinces are the archive's (a report's database holds the municipality, not the province list)
        Provincia = DAComune.GetSiglaProvincia(Programma.Nome_db, IDProvincia)
        IDProvRiferimento1 = Num(riga, "IDProvRiferimento")
        IDProvRiferimento2 = Num(riga, "IDProvRiferimento2")
        CAP = Testo(riga, "CAP")
        Istat = Num(riga, "Istat")
        CategoriaCatastale = Testo(riga, "Categoria_Catastale")
        Nazione = Testo(riga, "Nazione")
        Abitanti = Num(riga, "Abitanti")
        EventoSismico = Num(riga, "EventoSismico") <> 0
        Note = Testo(riga, "note")
        Immagine = TryCast(Valore(riga, "Immagine"), Byte())
        LogoComuneByte = TryCast(Valore(riga, "Logo"), Byte())
        Altezza = Num(riga, "Altezza")
        LatitudineG = Num(riga, "LatitudineG")
        LatitudineM = Num(riga, "LatitudineM")
        LatitudineS = Num(riga, "LatitudineS")
        LongitudineG = Num(riga, "LongitudineG")
        LongitudineM = Num(riga, "LongitudineM")
        LongitudineS = Num(riga, "LongitudineS")
        TimeZone = Num(riga, "TimeZone")
        GradiGiorno = Num(riga, "GradiGiorno")
        ZonaClimatica_INDICE = Num(riga, "Zona")
        TRif = Num(riga, "Trif")
        If TypeOf Valore(riga, "Dal") Is Date Then DataInizio = Valore(riga, "Dal")
        If TypeOf Valore(riga, "Al") Is Date Then DataFine = Valore(riga, "Al")
        N_GG_Riscaldamento = Num(riga, "N_GG_Riscaldamento")
        ZonaGeografica = Testo(riga, "ZonaGeografica")
        WMO = Testo(riga, "WMO")
        IDStazione = Num(riga, "IDStazione")
        Velvento_1994 = Num(riga, "VelVento")
        ZonaVento_1994 = Num(riga, "ZonaVento")
        TMax_Estiva_1994 = Num(riga, "TMax")
        Montano = Num(riga, "Montano") <> 0
        SoggettoAdInfrazione = Num(riga, "Infrazione") <> 0
        TMax_Estiva_2013 = Num(riga, "TMax_2013")
        DeltaTMax_2013 = Num(riga, "DeltaTMax_2013")
        Velvento_2013 = Num(riga, "VelVento_2013")
        DirVento_2013 = CInt(Num(riga, "DirVento_2013"))
        ZonaVento_2013 = CInt(Num(riga, "ZonaVento_2013"))
        Calcolato_2013 = Num(riga, "Calcolato_2013") <> 0

        If datiClimatici Then
            For Each r As DataRow In Righe(cnn, TABELLA_2013)
                Dim m As Integer = Num(r, "mese") - 1
                If m < 0 OrElse m > 11 Then Continue For
                Temperatura_MediaMensile_2013(m) = Num(r, "temperatura")
                Irradiazione_Diretta_H_2013(m) = Num(r, "irrad_dir_orizz")
                Irradiazione_Diffusa_H_2013(m) = Num(r, "irrad_dif_oriz")
                Pe_2013(m) = Num(r, "Pa")
                DeltaTheta_2013(m) = Num(r, "DeltaTheta")
            Next
            For Each r As DataRow In Righe(cnn, TABELLA_1994)
                Dim m As Integer = Num(r, "mese") - 1
                If m < 0 OrElse m > 11 Then Continue For
                Temperatura_MediaMensile_1994(m) = Num(r, "temperatura")
                Irradiazione_Diretta_H_1994(m) = Num(r, "irrad_dir_orizz")
                Irradiazione_Diffusa_H_1994(m) = Num(r, "irrad_dif_oriz")
                Irradiazione_S_1994(m) = Num(r, "irrad_glob_vert_SUD")
                Irradiazione_SO_SE_1994(m) = Num(r, "irrad_glob_vert_SW_SE")
                Irradiazione_E_O_1994(m) = Num(r, "irrad_glob_vert_E_W")
                Irradiazione_NE_NO_1994(m) = Num(r, "irrad_glob_vert_NE_NW")
                Irradiazione_N_1994(m) = Num(r, "irrad_glob_vert_NORD")
            Next
            Stazione = Nothing
            If IDStazione > 0 Then
                Dim s As New Stazione
                If s.RetrieveFromDbSqlCE(IDStazione, cnn) AndAlso s.ID > 0 Then Stazione = s
            End If
        End If
        Return ID > 0
    End Function

    ''' <summary>Monthly rows of this municipality in a climate table; none when the table is missing.</summary>
    Private Function Righe(ByVal cnn As SqlCeConnection, ByVal tabella As String) As DataRowCollection
        Try
            Return New DataAccess(cnn, tabella, "IDComuneTIrrad").SelectWhere(String.Format("IDComune = {0}", ID)).Rows
        Catch ex As Exception
            Return New DataTable().Rows
        End Try
    End Function

    Private Shared Function Valore(ByVal riga As DataRow, ByVal colonna As String) As Object
        If Not riga.Table.Columns.Contains(colonna) OrElse IsDBNull(riga(colonna)) Then Return Nothing
        Return riga(colonna)
    End Function
    Private Shared Function Num(ByVal riga As DataRow, ByVal colonna As String) As Double
        Dim v As Object = Valore(riga, colonna)
        If v Is Nothing Then Return 0
        If TypeOf v Is Boolean Then Return If(CBool(v), 1, 0)
        Return Convert.ToDouble(v, CultureInfo.InvariantCulture)
    End Function
    Private Shared Function Testo(ByVal riga As DataRow, ByVal colonna As String) As String
        Dim v As Object = Valore(riga, colonna)
        If v Is Nothing Then Return ""
        Return v.ToString
    End Function

#End Region

#Region "Scrittura"

    ''' <summary>
    ''' Inserts the municipality (ID 0 or less, then ID is the new key) or updates it; unless
    ''' SoloAnagrafica, also replaces its rows of monthly 2013 climate data. Works on cnn when given
    ''' (left open), else on nomeDB (the general archive when empty).
    ''' </summary>
    Public Function WriteOnDB(ByVal nomeDB As String, ByVal cnn As SqlCeConnection, ByVal SoloAnagrafica As Boolean) As Boolean
        Dim propria As Boolean = cnn Is Nothing
        If propria Then cnn = clHelperDBSqlCE.getConnectionWrite(If(String.IsNullOrEmpty(nomeDB), Programma.Nome_db, nomeDB))
        Dim apertaQui As Boolean = cnn.State <> ConnectionState.Open
        Try
            If apertaQui Then cnn.Open()
            If String.IsNullOrEmpty(GUID) OrElse (ID <= 0 AndAlso GUID = guidLetto) Then GUID = System.Guid.NewGuid.ToString

            Dim cmd As SqlCeCommand = DAComune.GetCommandParametersComune()
            cmd.Connection = cnn
            Dim campi As New List(Of String)
            For Each p As SqlCeParameter In cmd.Parameters
                Dim nomeCampo As String = p.ParameterName.Substring(1)
                Dim v As Object = ValoreDaScrivere(nomeCampo)
                p.Value = If(v, DBNull.Value)
                If Not nomeCampo.Equals(CHIAVE, StringComparison.OrdinalIgnoreCase) Then campi.Add(nomeCampo)
            Next

            If ID <= 0 Then
                cmd.CommandText = String.Format("INSERT INTO {0} ({1}) VALUES ({2})", TABELLA, String.Join(",", campi), String.Join(",", campi.Select(Function(c) "@" & c)))
                cmd.ExecuteNonQuery()
                cmd.CommandText = "SELECT @@IDENTITY"
                ID = Convert.ToInt32(cmd.ExecuteScalar())
            Else
                cmd.CommandText = String.Format("UPDATE {0} SET {1} WHERE {2} = @{2}", TABELLA, String.Join(",", campi.Select(Function(c) c & " = @" & c)), CHIAVE)
                cmd.ExecuteNonQuery()
            End If

            If Not SoloAnagrafica Then
                Using del As New SqlCeCommand(String.Format("DELETE FROM {0} WHERE IDComune = @id", TABELLA_2013), cnn)
                    del.Parameters.AddWithValue("@id", ID)
                    del.ExecuteNonQuery()
                End Using
                For m As Integer = 0 To 11
                    Using ins As New SqlCeCommand(String.Format("INSERT INTO {0} (IDComune, mese, temperatura, irrad_dir_orizz, irrad_dif_oriz, Pa, DeltaTheta) VALUES (@id, @mese, @t, @dir, @dif, @pa, @dt)", TABELLA_2013), cnn)
                        ins.Parameters.AddWithValue("@id", ID)
                        ins.Parameters.AddWithValue("@mese", m + 1)
                        ins.Parameters.AddWithValue("@t", Temperatura_MediaMensile_2013(m))
                        ins.Parameters.AddWithValue("@dir", Irradiazione_Diretta_H_2013(m))
                        ins.Parameters.AddWithValue("@dif", Irradiazione_Diffusa_H_2013(m))
                        ins.Parameters.AddWithValue("@pa", Pe_2013(m))
                        ins.Parameters.AddWithValue("@dt", DeltaTheta_2013(m))
                        ins.ExecuteNonQuery()
                    End Using
                Next
            End If
            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return False
        Finally
            If apertaQui Then cnn.Close()
            If propria Then clHelperDBSqlCE.ChiudiDB(cnn)
        End Try
    End Function

    Private Function ValoreDaScrivere(ByVal campo As String) As Object
        Select Case campo.ToLower
            Case "idcomune" : Return ID
            Case "guid" : Return GUID
            Case "comune" : Return Nome
            Case "idregione" : Return CInt(IDRegione)
            Case "idprovincia" : Return IDProvincia
            Case "idprovriferimento" : Return IDProvRiferimento1
            Case "idprovriferimento2" : Return IDProvRiferimento2
            Case "cap" : Return CAP
            Case "istat" : Return Istat
            Case "categoria_catastale" : Return CategoriaCatastale
            Case "nazione" : Return Nazione
            Case "abitanti" : Return Abitanti
            Case "eventosismico" : Return EventoSismico
            Case "note" : Return Note
            Case "immagine" : Return Immagine
            Case "logo" : Return LogoComuneByte
            Case "altezza" : Return Altezza
            Case "latitudineg" : Return LatitudineG
            Case "latitudinem" : Return LatitudineM
            Case "latitudines" : Return LatitudineS
            Case "longitudineg" : Return LongitudineG
            Case "longitudinem" : Return LongitudineM
            Case "longitudines" : Return LongitudineS
            Case "timezone" : Return TimeZone
            Case "gradigiorno" : Return GradiGiorno
            Case "zona" : Return ZonaClimatica_INDICE
            Case "trif" : Return TRif
            Case "dal" : Return DataInizio
            Case "al" : Return DataFine
            Case "n_gg_riscaldamento" : Return N_GG_Riscaldamento
            Case "zonageografica" : Return ZonaGeografica
            Case "wmo" : Return WMO
            Case "idstazione" : Return IDStazione
            Case "velvento" : Return Velvento_1994
            Case "tmax_2013" : Return TMax_Estiva_2013
            Case "deltatmax_2013" : Return DeltaTMax_2013
            Case "velvento_2013" : Return Velvento_2013
            Case "dirvento_2013" : Return CInt(DirVento_2013)
            Case "zonavento_2013" : Return CInt(ZonaVento_2013)
            Case "calcolato_2013" : Return Calcolato_2013
            Case "stazioneprovincia" : Return DatiClimaticiProvincia
            Case "biomassa" : Return ZonaBiomassa <> 0
            Case "datamodifica" : Return Now
        End Select
        If altriCampi.ContainsKey(campo) AndAlso Not IsDBNull(altriCampi(campo)) Then Return altriCampi(campo)
        Return Nothing
    End Function

#End Region

#Region "Dati climatici"

    ''' <summary>Saturation pressure of water vapour at temperatura (°C), Pa (EN ISO 13788).</summary>
    Public Shared Function CalcolaPressioneSaturazione(ByVal temperatura As Double) As Double
        If temperatura >= 0 Then Return 610.5 * Math.Exp(17.269 * temperatura / (237.3 + temperatura))
        Return 610.5 * Math.Exp(21.875 * temperatura / (265.5 + temperatura))
    End Function

    ''' <summary>
    ''' Vertical temperature gradient, °C per metre, used to carry the station's temperatures to
    ''' the municipality's altitude: 1/178 in the northern zones, 1/200 elsewhere.
    ''' </summary>
    Public Shared Function Calcola_GradienteTemperatura(ByVal zonaGeografica As String) As Double
        If zonaGeografica IsNot Nothing AndAlso zonaGeografica.ToUpper.Contains("SETTENTRIONALE") Then Return 1 / 178
        Return 1 / 200
    End Function

    ''' <summary>
    ''' Fills the 2013 climate data of comune from its weather station (or, with
    ''' usaStazioneProvincia and no station of its own, the station of its province): temperatures
    ''' carried to the municipality's altitude with the vertical gradient, vapour pressure kept
    ''' below saturation, irradiation, daily swing and wind as the station's.
    ''' </summary>
    Public Shared Function Calcola_DatiClimaticiCompleti_2013(ByVal comune As Comune, ByVal usaStazioneProvincia As Boolean) As Boolean
        Dim s As Stazione = comune.Stazione
        If s Is Nothing AndAlso usaStazioneProvincia AndAlso comune.IDProvincia > 0 Then
            Dim id As Integer = DAComune.GetIDStazioneProvincia(Programma.Nome_db, comune.IDProvincia)
            If id > 0 Then
                s = New Stazione
                If Not s.RetrieveFromDbSqlCE(id) OrElse s.ID <= 0 Then s = Nothing
            End If
        End If
        If s Is Nothing Then Return False

        Dim dT As Double = Calcola_GradienteTemperatura(comune.ZonaGeografica) * (comune.Altezza - s.Altezza)
        For m As Integer = 0 To 11
            comune.Temperatura_MediaMensile_2013(m) = s.Temperatura_MediaMensile(m) - dT
            comune.Irradiazione_Diretta_H_2013(m) = s.Irradiazione_Diretta_H(m)
            comune.Irradiazione_Diffusa_H_2013(m) = s.Irradiazione_Diffusa_H(m)
            comune.DeltaTheta_2013(m) = s.DeltaTheta(m)
            comune.Pe_2013(m) = Math.Min(s.Pe(m), CalcolaPressioneSaturazione(comune.Temperatura_MediaMensile_2013(m)))
        Next
        comune.TMax_Estiva_2013 = s.TMax_Estiva - dT
        comune.DeltaTMax_2013 = s.DeltaTMax
        comune.Velvento_2013 = s.VelVento
        comune.DirVento_2013 = s.DirVento
        comune.ZonaVento_2013 = s.ZonaVento
        comune.Calcolato_2013 = True
        Return True
    End Function

    Public Shared Function Comune_HaDatiCimatici_2013_SqlCE(ByVal nomeComune As String, ByVal nomeDB As String) As Boolean
        Dim id As Integer = FromComuneToId(nomeComune, nomeDB)
        If id <= 0 Then Return False
        Return DAT_Irrad.HasDatiClimatici_2013(nomeDB, id)
    End Function

    ''' <summary>Recomputes the 2013 climate data of a municipality of the general archive and saves them, without messages.</summary>
    Public Shared Function Comune_ForzaRicalcoloDatiClimaticiSilente_ArchivioGenerale(ByVal nomeComune As String, ByVal usaStazioneProvincia As Boolean) As Boolean
        Try
            Dim c As New Comune
            If Not c.RetrieveFromDbSqlCE(nomeComune, Programma.Nome_db) Then Return False
            If Not Calcola_DatiClimaticiCompleti_2013(c, usaStazioneProvincia) Then Return False
            Return c.WriteOnDB(Programma.Nome_db, Nothing, False)
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return False
        End Try
    End Function

    ''' <summary>Fills FRsi(0..11) with the monthly outdoor relative humidity (%) of the municipality.</summary>
    Public Shared Sub calcola_Text_SqlCE(ByVal nomeComune As String, ByRef FRsi() As Single)
        Dim c As New Comune
        c.RetrieveFromDbSqlCE(nomeComune, Programma.Nome_db)
        Dim fi() As Double = c.Fie_2013
        For m As Integer = 0 To 11
            FRsi(m) = CSng(fi(m))
        Next
    End Sub

#End Region

#Region "Ricerche"

    Public Shared Function DaIndexAZona(ByVal indice As Integer) As String
        If indice < 0 OrElse indice > 5 Then Return ""
        Return "ABCDEF".Substring(indice, 1)
    End Function

    ''' <summary>IDComune of the name; -1 when not found.</summary>
    Public Shared Function FromComuneToId(ByVal nomeComune As String, ByVal nomeDB As String) As Integer
        Return DAComune.GetIDComuneFromNome(nomeDB, nomeComune)
    End Function

    ''' <summary>Degrees, minutes, seconds of a decimal angle; the sign stays on the degrees.</summary>
    Public Shared Function Calcola_Coordinate_decimali(ByVal valore As Double) As Tuple(Of Integer, Integer, Double)
        Dim a As Double = Math.Abs(valore)
        Dim g As Integer = CInt(Math.Floor(a))
        Dim m As Integer = CInt(Math.Floor((a - g) * 60))
        Dim s As Double = Math.Round(((a - g) * 60 - m) * 60, 3)
        Return Tuple.Create(If(valore < 0, -g, g), m, s)
    End Function

    ''' <summary>Country name of an ISO 3166 code (2 or 3 letters); the code itself when unknown.</summary>
    Public Shared Function FromCountryCodeToCountry(ByVal codice As String) As String
        If String.IsNullOrEmpty(codice) Then Return ""
        For Each cult As CultureInfo In CultureInfo.GetCultures(CultureTypes.SpecificCultures)
            Try
                Dim r As New RegionInfo(cult.Name)
                If r.TwoLetterISORegionName.Equals(codice, StringComparison.OrdinalIgnoreCase) OrElse r.ThreeLetterISORegionName.Equals(codice, StringComparison.OrdinalIgnoreCase) Then Return r.EnglishName
            Catch
            End Try
        Next
        Return codice
    End Function

    Public Shared Sub GetCAPeProvincia_SqlCE(ByVal nomeComune As String, ByRef cap As String, ByRef provincia As String)
        Dim c As New Comune
        If c.RetrieveFromDbSqlCE(nomeComune, Programma.Nome_db) Then
            cap = c.CAP
            provincia = c.Provincia
        End If
    End Sub

    Public Shared Sub GetProvinciaeComuneFromCAP_SqlCE(ByVal nomeDB As String, ByVal cap As String, ByRef nomeComune As String, ByRef provincia As String)
        Dim riga As DataRow = DAComune.GetComuneFromCAP(nomeDB, cap)
        If riga Is Nothing Then Return
        nomeComune = riga("Comune").ToString
        If Not IsDBNull(riga("IDProvincia")) Then provincia = DAComune.GetSiglaProvincia(nomeDB, CInt(riga("IDProvincia")))
    End Sub

    ''' <summary>Region id and province code of a municipality of the general archive.</summary>
    Public Shared Sub GetProvinciaRegione_SqlCE(ByVal nomeDB As String, ByVal nomeComune As String, ByRef idRegione As Integer, ByRef provincia As String)
        Dim c As New Comune
        If c.RetrieveFromDbSqlCE(nomeComune, nomeDB) Then
            idRegione = c.IDRegione
            provincia = c.Provincia
        End If
    End Sub

    ''' <summary>As GetProvinciaRegione_SqlCE, from a report's database.</summary>
    Public Shared Sub GetProvinciaRegione_Relazione(ByVal nomeDB As String, ByVal nomeComune As String, ByRef idRegione As Integer, ByRef provincia As String)
        Dim c As New Comune
        If c.RetrieveFromDb(nomeComune, nomeDB, Nothing) Then
            idRegione = c.IDRegione
            provincia = c.Provincia
        End If
    End Sub

    Public Shared Function RecuperaLatitudineComune_SqlCE(ByVal nomeComune As String) As Single
        Dim c As New Comune
        c.RetrieveFromDbSqlCE(nomeComune, Programma.Nome_db)
        Return CSng(c.Latitudine_sessagesimale)
    End Function

    Public Shared Function RecuperaLatitudineComune_Relazione(ByVal nomeComune As String, ByVal nomeDB As String) As Single
        Dim c As New Comune
        c.RetrieveFromDb(nomeComune, nomeDB, Nothing)
        Return CSng(c.Latitudine_sessagesimale)
    End Function

    Public Shared Sub elencaComuniAutoComplete_SqlCE(ByVal txt As TextBox)
        ImpostaAutoComplete(txt, DAComune.GetComuniLookup(Programma.Nome_db), "Comune")
    End Sub

    Public Shared Sub elencaProvincieAutoComplete_SqlCE(ByVal txt As TextBox)
        ImpostaAutoComplete(txt, DAComune.GetProvinceOrder(Programma.Nome_db, "Sigla"), "Sigla")
    End Sub

    Public Shared Sub elencaCAPAutoComplete_SqlCE(ByVal txt As TextBox)
        ImpostaAutoComplete(txt, DAComune.GetComuniFromQuery(Programma.Nome_db, "SELECT DISTINCT CAP FROM Comune ORDER BY CAP"), "CAP")
    End Sub

    Private Shared Sub ImpostaAutoComplete(ByVal txt As TextBox, ByVal tabella As DataTable, ByVal colonna As String)
        Dim voci As New AutoCompleteStringCollection
        If tabella IsNot Nothing Then
            For Each r As DataRow In tabella.Rows
                If Not IsDBNull(r(colonna)) Then voci.Add(r(colonna).ToString)
            Next
        End If
        txt.AutoCompleteCustomSource = voci
        txt.AutoCompleteSource = AutoCompleteSource.CustomSource
        txt.AutoCompleteMode = AutoCompleteMode.SuggestAppend
    End Sub

#End Region

#Region "Limiti delle coordinate"

    ''' <summary>Approximate bounding box of each region (lat min, lat max, lon min, lon max), islands included.</summary>
    Private Shared ReadOnly LimitiRegioni As New Dictionary(Of E_ID_REGIONE, Double()) From {
        {E_ID_REGIONE.Piemonte, {44.05, 46.47, 6.62, 9.22}},
        {E_ID_REGIONE.Valle_D_Aosta, {45.46, 45.99, 6.8, 7.95}},
        {E_ID_REGIONE.Liguria, {43.77, 44.68, 7.49, 10.07}},
        {E_ID_REGIONE.Lombardia, {44.68, 46.64, 8.49, 11.43}},
        {E_ID_REGIONE.Trentino_Alto_Adige, {45.67, 47.09, 10.38, 12.48}},
        {E_ID_REGIONE.Veneto, {44.79, 46.68, 10.62, 13.1}},
        {E_ID_REGIONE.Friuli_Venezia_Giulia, {45.58, 46.65, 12.32, 13.92}},
        {E_ID_REGIONE.Emilia_Romagna, {43.73, 45.14, 9.2, 12.76}},
        {E_ID_REGIONE.Toscana, {42.24, 44.47, 9.68, 12.37}},
        {E_ID_REGIONE.Umbria, {42.36, 43.62, 11.89, 13.27}},
        {E_ID_REGIONE.Marche, {42.69, 43.97, 12.17, 13.92}},
        {E_ID_REGIONE.Lazio, {40.78, 42.84, 11.45, 14.03}},
        {E_ID_REGIONE.Abruzzo, {41.68, 42.9, 13.02, 14.79}},
        {E_ID_REGIONE.Molise, {41.36, 42.07, 13.94, 15.16}},
        {E_ID_REGIONE.Campania, {39.99, 41.51, 13.76, 15.81}},
        {E_ID_REGIONE.Puglia, {39.79, 42.23, 14.93, 18.52}},
        {E_ID_REGIONE.Basilicata, {39.9, 41.14, 15.33, 16.87}},
        {E_ID_REGIONE.Calabria, {37.91, 40.15, 15.62, 17.21}},
        {E_ID_REGIONE.Sicilia, {35.49, 38.82, 11.92, 15.66}},
        {E_ID_REGIONE.Sardegna, {38.86, 41.32, 8.12, 9.83}}}

    ''' <summary>Tolerance on the boxes, degrees.</summary>
    Private Const MARGINE_LIMITI As Double = 0.1

    ''' <summary>True when lat falls in the region (regions without limits accept any value).</summary>
    Public Shared Function IsLatitudineNeiLimiti_Regione(ByVal lat As Double, ByVal regione As E_ID_REGIONE, ByVal provincia As String) As Boolean
        If Not LimitiRegioni.ContainsKey(regione) Then Return True
        Dim l() As Double = LimitiRegioni(regione)
        Return lat >= l(0) - MARGINE_LIMITI AndAlso lat <= l(1) + MARGINE_LIMITI
    End Function

    Public Shared Function IsLongitudineNeiLimiti_Regione(ByVal lon As Double, ByVal regione As E_ID_REGIONE, ByVal provincia As String) As Boolean
        If Not LimitiRegioni.ContainsKey(regione) Then Return True
        Dim l() As Double = LimitiRegioni(regione)
        Return lon >= l(2) - MARGINE_LIMITI AndAlso lon <= l(3) + MARGINE_LIMITI
    End Function

#End Region

End Class

End Namespace
