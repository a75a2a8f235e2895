' Extends clDati with shared routines that refresh which project structures are in use, return a
' gross heat-loss surface total, and load a municipality's climate data into the project. The
' climate routine loads the municipality record, derives heating and cooling season day totals,
' copies municipality and province values into the calculation fields, then averages monthly
' temperatures and fills the per-month heating and cooling day arrays. Per-month heating days come
' from Calcolo_Giorni_RISCALDAMENTO_2013. Every routine runs under On Error Resume Next, so a
' failing statement is skipped and execution continues.
Imports DevComponents.DotNetBar.Controls
Imports System.Data.SqlServerCe
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Edificio
Imports LOGICAL.Archivio
Imports TERMOLOG.Archivi.Impianto

Partial Public Class clDati

    '********************AGGIORNA LE STRUTTURE CHE HANNO UNA RELAZIONE CON LA PROPRIETa del progetto
    ''' <summary>
    ''' verifica le Strutture che hanno una relazione con la proprietà del progetto
    ''' </summary>
    ''' <param name="progettoCorrente"></param>
    ''' <remarks></remarks>
    Public Shared Sub AggiornaStruttureUtilizzate_ProprietaProgetto_QualiAllegatiStampare(folder As String, progettoCorrente As clProgetto)
        On Error Resume Next
        ' Structures are read from index 1 up to gb_numStrutture, so index 0 is never visited.
        Dim ac_Strutture As Integer = progettoCorrente.IstanzaProprieta.gb_numStrutture
        For cc As Integer = 1 To ac_Strutture
            With progettoCorrente.IstanzaProprieta.gb_Strutture(cc)
                ' If the relation check throws, the assignment is skipped and the structure keeps
                ' its previous utilizzata value.
                .utilizzata = clCollezioneDispersioni_11300.StrutturaUtilizzataInRelazione(folder, progettoCorrente, .Tipo, .id, True)
            End With
        Next
    End Sub
    '********************FINE AGGIORNA LE STRUTTURE CHE HANNO UNA RELAZIONE CON LA PROPRIETa del progetto
#Region "FUNZIONI CALCOLO AUTOMATICO TOTALI DISPERDENTI: REQUISITI MINIMI"

    Public Shared Function SVAUTO_CalcolaSuperficieLordaDisperdente(cosa As E_CalcolaSLordaDisperdente, Edificio As Edificio.Edificio, GUID_EI As String,
                                                                    folder As String, progettoCorrente As clProgetto, Optional cnn As SqlCeConnection = Nothing) As Double
        On Error Resume Next

        ' Only SuperficieTotale is passed on; if this call fails, ris stays Nothing, the Return
        ' line throws and is resumed, and the function yields the Double default of 0.
        Dim ris As Edificio.clSuperficie = clCollezioneDispersioni_11300.CalcolaSuperficieLordaDisperdente(cosa, GUID_EI, folder,
                                                                                                           progettoCorrente, cnn)
        Return ris.SuperficieTotale
    End Function


#End Region

#Region "DATI CLIMATICI"

    ''' <summary>
    ''' popola la struttura istanzaComune in base al nome passato come parametro
    ''' Calcola le temperature medie annuali e stagionali e inizializza le strutture ggStagionale, ggMeseRiscaldamento 
    ''' </summary>
    ''' <param name="NomeComune"></param>
    ''' <param name="cnn"></param>
    ''' <param name="progettoCorrente"></param>
    ''' <remarks></remarks>
    Public Shared Sub Aggiorna_ProgettoCorrente_Comune_DatiClimaticiCalcolo(
            NomeComune As String,
            cnn As SqlCeConnection,
            progettoCorrente As Archivi.clProgetto)

        On Error Resume Next
        ' The connection is closed only if this routine opened it, so a caller's connection stays
        ' open.
        Dim bChiudi As Boolean = cnn Is Nothing

        If cnn Is Nothing Then
            cnn = ClGlobal.ApriConnessioneDB(False)
        End If

        progettoCorrente.istanzaComune = New Elementi.Comune
        ' The record is read before the connection may be closed below.
        progettoCorrente.istanzaComune.RetrieveFromDb(NomeComune, "", cnn)

        If bChiudi Then
            clHelperDBSqlCE.ChiudiDB(cnn)
        End If


        progettoCorrente.ggTotaliRiscaldamento = ClGlobal.CalcolaGiorniStagioneRiscaldamento_Relazione(progettoCorrente.Decreto, progettoCorrente.istanzaComune.MeseINIZIALE_RISC, progettoCorrente.istanzaComune.MeseFINALE_RISC, progettoCorrente.istanzaComune.GiornoINIZIALE_RISC, progettoCorrente.istanzaComune.GiornoFINALE_RISC)
        progettoCorrente.ggTotaliRaffrescamento = ClGlobal.CalcolaGiorniStagioneRaffrescamento_Relazione(progettoCorrente.Decreto, progettoCorrente.istanzaComune.MeseINIZIALE_RISC, progettoCorrente.istanzaComune.MeseFINALE_RISC, progettoCorrente.istanzaComune.GiornoINIZIALE_RISC, progettoCorrente.istanzaComune.GiornoFINALE_RISC)

        ' These copies must run before the loop below, which reads
        ' Comune_Temperatura_MediaMensile_CALCOLO.
        Setta_ValoriCalcolo_uguali_ValoriComune_2013(progettoCorrente)
        Setta_ValoriCalcolo_uguali_ValoriProvincia_2013(progettoCorrente)

        Dim nnGradiGiorno As Double
        Dim nnTemperatura_MediaStagionale_RISC_CALCOLO As Double

        ' i is a 0-based month index, so month number is i + 1.
        For i As Short = 0 To 11
            nnGradiGiorno += progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(i)
            Dim nGiorniMese As Integer = 0

            ' Start month counts from the start day on: a 15 October start gives 31 - 14 = 17
            ' days. The fixed non-leap year 2010 gives February 28 days.
            If i + 1 = progettoCorrente.istanzaComune.MeseINIZIALE_RISC Then
                nGiorniMese = DateTime.DaysInMonth(2010, i + 1) - (progettoCorrente.istanzaComune.GiornoINIZIALE_RISC - 1)
            Else
                If i + 1 = progettoCorrente.istanzaComune.MeseFINALE_RISC Then
                    nGiorniMese = progettoCorrente.istanzaComune.GiornoFINALE_RISC
                Else
                    ' For a season crossing the year, such as October to April, months after the
                    ' start month and months before the end month count in full, while May to
                    ' September stay at 0.
                    If (i + 1 > progettoCorrente.istanzaComune.MeseINIZIALE_RISC And i + 1 <= 12) Or (i + 1 < progettoCorrente.istanzaComune.MeseFINALE_RISC) Then
                        nGiorniMese = DateTime.DaysInMonth(2010, i + 1)
                    End If
                End If
            End If

            ' Each month's temperature is weighted by its heating days to give a day-weighted sum.
            nnTemperatura_MediaStagionale_RISC_CALCOLO += nGiorniMese * progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(i)
        Next

        ' Despite its name, nnGradiGiorno holds the sum of the twelve monthly temperatures, so
        ' this is their plain mean.
        progettoCorrente.Comune_Temperatura_MediaAnnuale_CALCOLO = nnGradiGiorno / 12
        ' A zero N_GG_Riscaldamento yields Infinity or NaN here, since / on Double does not raise
        ' an error.
        progettoCorrente.Comune_Temperatura_MediaStagionale_RISC_CALCOLO = nnTemperatura_MediaStagionale_RISC_CALCOLO / progettoCorrente.istanzaComune.N_GG_Riscaldamento


        For i As Short = 0 To 11
            progettoCorrente.ggMeseRiscaldamento(i) = Calcolo_Giorni_RISCALDAMENTO_2013(progettoCorrente.Decreto, progettoCorrente.istanzaComune.MeseINIZIALE_RISC, progettoCorrente.istanzaComune.GiornoINIZIALE_RISC, progettoCorrente.istanzaComune.MeseFINALE_RISC, progettoCorrente.istanzaComune.GiornoFINALE_RISC, (i + 1))
            ' Cooling days are the full length of every month, with no season limits.
            progettoCorrente.ggMeseRaffrescamento(i) = DateTime.DaysInMonth(2010, CInt(i + 1))
        Next
        progettoCorrente.Comune_AggiornaDati(False)

    End Sub

    ''' <summary>
    ''' calcolo automatico dei ggRISC
    ''' </summary>
    ''' <param name="decreto"></param>
    ''' <param name="MeseINIZIALE"></param>
    ''' <param name="GiornoINIZIALE"></param>
    ''' <param name="MeseFINALE"></param>
    ''' <param name="GiornoFINALE"></param>
    ''' <param name="mese"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Calcolo_Giorni_RISCALDAMENTO_2013(decreto As clProgetto.eDECRETO, MeseINIZIALE As Integer, GiornoINIZIALE As Integer, MeseFINALE As Integer, GiornoFINALE As Integer, mese As Integer) As Integer
        On Error Resume Next
        Dim ris As Integer = 0
        Dim ggElimina As Integer = 0
        ' Same-month season: only that month gets days, counted as end minus start, so days 1 to
        ' 15 give 14.
        If MeseINIZIALE = MeseFINALE And GiornoINIZIALE < GiornoFINALE Then
            If mese = MeseINIZIALE Then
                ris = GiornoFINALE - GiornoINIZIALE
            End If
            Return ris
        Else
            ' Equal start and end dates leave every month at 0.
            If MeseINIZIALE = MeseFINALE And GiornoINIZIALE = GiornoFINALE Then


            Else

                ris = clGlobal.GiorniDiUnMese(mese)
                If mese = MeseINIZIALE Then
                    ' Start month keeps the days from GiornoINIZIALE onward, so a 15 October start
                    ' gives 31 - 14 = 17.
                    ggElimina = GiornoINIZIALE - 1
                    ris = ris - ggElimina
                Else
                    If mese = MeseFINALE Then
                        ' This reduces to ris = GiornoFINALE, so a 15 April end gives 15.
                        ggElimina = ris - GiornoFINALE
                        ris = ris - ggElimina
                    Else
                        ' Wrapping season (start month after end month): months strictly between
                        ' end and start get 0, so June gives 0 for October to April.
                        If MeseINIZIALE > MeseFINALE And mese > MeseFINALE And mese < MeseINIZIALE Then
                            ris = 0
                        Else
                            ' Non-wrapping season: months outside the start-to-end range get 0;
                            ' months inside keep their full length.
                            If MeseFINALE > MeseINIZIALE And ((mese > MeseFINALE) Or (mese < MeseINIZIALE)) Then
                                ris = 0
                            End If
                        End If
                    End If
                End If

            End If

        End If

        Return ris

    End Function

#End Region


End Class
