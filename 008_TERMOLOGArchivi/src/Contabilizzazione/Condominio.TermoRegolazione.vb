' Balances the heating system of a condominium. For each building, distribution and riser it
' computes flow rates, available heads and delivered power, and it picks a thermostatic valve
' preset for every radiator side of every emission terminal. Both methods first copy radiator data
' onto the terminals and cache valve and lockshield records read from the database. They then walk
' each riser from its last terminal to its first, adding flows and losses into riser,
' distribution, building and plant totals kept in Risultati and pRisultati. Problems go into
' pErrori, which is cleared at the start of each run. The two methods differ only in how a preset
' is picked from the valve's Kv table and in whether meter and generator losses are also stored on
' their own.
Imports System.Math
Imports System.Data.SqlServerCe
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Serializzazione
Imports TERMOLOG.Archivi.sCondominio
Imports TERMOLOG.Archivi.Sistem
Imports TERMOLOG.Strumenti

Namespace Contabilizzazione
Partial Public Class Condominio
    Implements IXmlSerializable  , ICloneable


    ''' <summary>
    ''' Picks presets by comparing a required Kv against the valve's Kv table. Its results overwrite
    ''' earlier ones on terminals, risers, distributions, buildings and pRisultati.
    ''' </summary>
    Public Sub Calcola_TermoRegolazioneNEW()
        ' A runtime error in any statement skips only that statement, and the calculation goes on
        ' with the next one. No exception reaches the caller, and results can be left partly
        ' computed.
        On Error Resume Next
        Dim lRadiatore As Radiatore
        Dim myTerm As TerminaleEmissione
        ' Both caches are keyed by database ID, so each valve or lockshield record is read once
        ' per run even when many radiators share it.
        Dim lDictionaryValvole As New Dictionary(Of Integer, TERMOLOG.Archivi.Elementi.clValvolaTermostatica)
        Dim lDictionaryDetentori As New Dictionary(Of Integer, clValvoleDetentori)
        Dim lDeltaHColonnaVeloc As Double
        Dim lDeltaHPerditeConcentrate As Double
        Dim lDeltaHDispMontante As Double
        Dim lDeltaHDispMontanteTMP As Double
        Dim lDiam As Double
        Dim lVarieTaratura As TERMOLOG.Archivi.Elementi.clValvolaTermostatica
        Dim lkv As Double
        Dim lG As Double
        Dim lGEdificio As Double
        Dim lKvRichiesto As Double
        Dim lQMontante As Double
        Dim lQDistribuzione As Double
        Dim lQEdificio As Double

#Region "INIZIALIZZAZIONE DATI"
        ' These are reset before anything else because every later step only appends errors and
        ' adds to these totals.
        pErrori.Clear()

        pRisultati.G = 0
        pRisultati.H = 0
        pRisultati.Q = 0
#Region "inizializzazione blob valvole e detentori"
        ' First pass: it copies power, pipe diameter and pipe length from each assigned radiator
        ' onto the terminal side and fills the caches. It must finish before the calculation pass,
        ' which reads these terminal fields and the valve cache.
        For Each myEdificio In Edifici
            For Each myDistribuzione In myEdificio.Distribuzioni
                For Each myMontante In myDistribuzione.Montanti
                    For Each myTerm In myMontante.Terminali
                        If myTerm.TerminaleSX AndAlso myTerm.GUIDRadSx <> "" Then
                            lRadiatore = GetRadiatore(myTerm.GUIDRadSx)
                            ' Only sides flagged as present and linked to a radiator GUID are
                            ' filled. Other sides keep whatever values they already held.
                            myTerm.WSx = lRadiatore.PotenzaRadiatore
                            myTerm.DiametroSx = lRadiatore.valvola.DiametroTubo
                            ' The pipe length of the side is the valve pipe plus the lockshield
                            ' pipe, e.g. 0.3 + 0.2 gives 0.5.
                            myTerm.LunghezzaTuboSx = lRadiatore.valvola.LunghezzaTubo + lRadiatore.Detentore.LunghezzaTubo
                            'IDDB DETENTORE SINISTRA
                            If lRadiatore.Detentore.Anagrafica.IDDB > 0 Then
                                Dim lValvollDettoretempo As New clValvoleDetentori
                                ' readFromDB fills a new object only on the first occurrence of an
                                ' ID. Later sides with the same ID reuse the cached object.
                                If Not lDictionaryDetentori.ContainsKey(lRadiatore.Detentore.Anagrafica.IDDB) Then
                                    lValvollDettoretempo.readFromDB(lRadiatore.Detentore.Anagrafica.IDDB, Nothing)
                                    lDictionaryDetentori.Add(lRadiatore.Detentore.Anagrafica.IDDB, lValvollDettoretempo)
                                Else
                                    lValvollDettoretempo = lDictionaryDetentori(lRadiatore.Detentore.Anagrafica.IDDB)
                                End If
                                myTerm.KvSx = lValvollDettoretempo.kv001
                            Else
                                myTerm.KvSx = 0
                            End If
                            'Dictionary valvole
                            If lRadiatore.valvola.Anagrafica.IDDB > 0 AndAlso Not lDictionaryValvole.ContainsKey(lRadiatore.TestinaTermostatica.IDDB) Then
                                Dim lValvolaTermostatica As New TERMOLOG.Archivi.Elementi.clValvolaTermostatica
                                lValvolaTermostatica.readFromDB(lRadiatore.TestinaTermostatica.IDDB, Nothing)
                                lDictionaryValvole.Add(lRadiatore.TestinaTermostatica.IDDB, lValvolaTermostatica)
                            End If
                        End If
                        ' The right side repeats the left-side steps and writes the Dx fields.
                        If myTerm.TerminaleDX AndAlso myTerm.GUIDRadDx <> "" Then
                            lRadiatore = GetRadiatore(myTerm.GUIDRadDx)
                            myTerm.WDx = lRadiatore.PotenzaRadiatore
                            myTerm.DiametroDx = lRadiatore.valvola.DiametroTubo
                            myTerm.LunghezzaTuboDx = lRadiatore.valvola.LunghezzaTubo + lRadiatore.Detentore.LunghezzaTubo
                            'IDDB DETENTORE DESTRA
                            If lRadiatore.Detentore.Anagrafica.IDDB > 0 Then
                                Dim lValvollDettoretempo As New clValvoleDetentori
                                If Not lDictionaryDetentori.ContainsKey(lRadiatore.Detentore.Anagrafica.IDDB) Then
                                    lValvollDettoretempo.readFromDB(lRadiatore.Detentore.Anagrafica.IDDB, Nothing)
                                    lDictionaryDetentori.Add(lRadiatore.Detentore.Anagrafica.IDDB, lValvollDettoretempo)
                                Else
                                    lValvollDettoretempo = lDictionaryDetentori(lRadiatore.Detentore.Anagrafica.IDDB)
                                End If
                                myTerm.KvDx = lValvollDettoretempo.kv001
                            Else
                                myTerm.KvDx = 0
                            End If
                            'Dictionary valvole
                            If lRadiatore.valvola.Anagrafica.IDDB > 0 AndAlso Not lDictionaryValvole.ContainsKey(lRadiatore.TestinaTermostatica.IDDB) Then
                                Dim lValvolaTermostatica As New TERMOLOG.Archivi.Elementi.clValvolaTermostatica
                                lValvolaTermostatica.readFromDB(lRadiatore.TestinaTermostatica.IDDB, Nothing)
                                lDictionaryValvole.Add(lRadiatore.TestinaTermostatica.IDDB, lValvolaTermostatica)
                            End If
                        End If
                    Next
                Next
            Next
        Next
#End Region
#End Region

#Region "Calcolo"
#Region "Calcolo q_r"
        ' Second pass: flow, head and power totals restart for each building and for each
        ' distribution, while each riser starts from its distribution's available head.
        For Each myEdificio In Edifici
            'Ciclo su edifici
            lGEdificio = 0
            lDeltaHPerditeConcentrate = 0
            lQEdificio = 0
            For Each myDistribuzione In myEdificio.Distribuzioni
                'Ciclo su distribuzioni
                lG = 0
                lDeltaHColonnaVeloc = 0
                lQDistribuzione = 0
                ' Cleared because one entry per riser is appended below.
                myDistribuzione.Risultati.Clear()
                For Each myMontante In myDistribuzione.Montanti
                    'Ciclo su montanti
                    lDeltaHDispMontante = myDistribuzione.DeltaPDisp
                    ' Despite the name, this accumulates flow. After each terminal it holds the
                    ' sum of GSx + GDx for that terminal and for every terminal with a higher
                    ' index.
                    lDeltaHDispMontanteTMP = 0
                    lQMontante = 0

                    ' Terminals are visited from the last index down, so each one sees the head
                    ' already raised by the losses of the terminals processed before it. Example:
                    ' flows 10, 20 and 30 at indexes 2, 1 and 0 give G values of 10, 30 and 60.
                    For I = myMontante.Terminali.Count - 1 To 0 Step -1
                        myTerm = myMontante.Terminali(I)
                        ' Every terminal gets the plant supply temperature and the riser's
                        ' radiator loss coefficient on both sides before it is computed.
                        myTerm.Temperatura = Me.TMandata
                        myTerm.CsiSx = myMontante.CsiRadiatore
                        myTerm.CsiDx = myMontante.CsiRadiatore
                        ' DeltaHDisp is set before Calcola, and GSx, GDx and the valve heads are
                        ' read only after it.
                        myTerm.DeltaHDisp = lDeltaHDispMontante
                        myTerm.Calcola(DeltaT)
                        lDiam = TerminaleEmissione.ConvertiDiametro(myTerm.Diametro)
                        lDeltaHDispMontanteTMP += myTerm.GSx + myTerm.GDx
                        ' The pipe between floors adds twice the floor height times the per-length
                        ' loss of the accumulated flow, using the terminal's converted diameter.
                        ' Because the flow grows toward index 0, lower-index terminals add larger
                        ' increments.
                        lDeltaHDispMontante += 2 * myTerm.HPiano * TerminaleEmissione.PerditaLineare(lDeltaHDispMontanteTMP, lDiam, Me.TMandata)
                        myTerm.G = lDeltaHDispMontanteTMP
                        'VALVOLE
                        myTerm.PreregolazioneSx = ""
                        If myTerm.TerminaleSX AndAlso myTerm.GUIDRadSx <> "" Then
                            lRadiatore = GetRadiatore(myTerm.GUIDRadSx)
                            ' Power is counted for every assigned side, even one whose preset
                            ' search fails.
                            lQMontante += myTerm.WSx

                            If lDictionaryValvole.ContainsKey(lRadiatore.TestinaTermostatica.IDDB) Then
                                'Preregolazione
                                lVarieTaratura = lDictionaryValvole(lRadiatore.TestinaTermostatica.IDDB)
                                ' The required Kv comes from the side's flow and valve head. For
                                ' example, GSx 100 with DeltaHValvSx 0.0102 gives 100 * Sqrt(1) =
                                ' 100.
                                lKvRichiesto = myTerm.GSx * Sqrt(0.0102 / myTerm.DeltaHValvSx)
                                ' The table is scanned upward and zero Kv entries are skipped. The
                                ' chosen position is the one at the index before the first Kv
                                ' larger than required. Example: ArrayKv 0.2, 0.5, 1.0 with 0.6
                                ' required stops at 1.0 and picks ArrayPos(1). If no entry is
                                ' larger, the preset stays empty.
                                For J As Integer = 0 To lVarieTaratura.ArrayPos.Length - 1
                                    lkv = lVarieTaratura.ArrayKv(J)
                                    If Not lkv = 0 Then
                                        If lkv > lKvRichiesto Then
                                            myTerm.PreregolazioneSx = lVarieTaratura.ArrayPos(J - 1)
                                            Exit For
                                        End If
                                    End If
                                Next
                            Else
                                ' Set to Nothing so the checks below report the missing valve
                                ' instead of reusing the table of an earlier side.
                                lVarieTaratura = Nothing
                                'Il suffisso del GUID specifica: SX o DX
                                pErrori.Add(New clErrore(clErrore.E_CATEGORIA.ERRORE, My.Resources.Valvola_non_assegnata, myTerm.GUID & "SX", True))

                            End If
                            ' An empty preset adds a second, more specific error. A table with at
                            ' most one Kv has no presets, and a longer table had no suitable
                            ' entry. A missing valve gets the unassigned-to-radiator message, so
                            ' that side is reported twice.
                            If myTerm.PreregolazioneSx = "" Then
                                If Not lVarieTaratura Is Nothing Then
                                    If lVarieTaratura.ArrayKv.Length <= 1 Then
                                        ' Messages end with the radiator code and a closing
                                        ' bracket. The GUID suffix SX or DX tells which side
                                        ' failed.
                                        pErrori.Add(New clErrore(clErrore.E_CATEGORIA.ERRORE, My.Resources.Valvola_senza_preregolazioni_R & lRadiatore.Codice & "]", myTerm.GUID & "SX", True))
                                    Else
                                        pErrori.Add(New clErrore(clErrore.E_CATEGORIA.ERRORE, My.Resources.Valvola_non_calcolabile_Radiat & lRadiatore.Codice & "]", myTerm.GUID & "SX", True))
                                    End If
                                Else
                                    pErrori.Add(New clErrore(clErrore.E_CATEGORIA.ERRORE, My.Resources.Valvola_non_assegnata_al_radia & lRadiatore.Codice & "]", myTerm.GUID & "SX", True))
                                End If
                            End If
                        End If
                        ' The right side repeats the left-side preset search with GDx,
                        ' DeltaHValvDx and the DX suffix.
                        myTerm.PreregolazioneDx = ""
                        If myTerm.TerminaleDX AndAlso myTerm.GUIDRadDx <> "" Then
                            lRadiatore = GetRadiatore(myTerm.GUIDRadDx)
                            ' Right-side power is added to the same riser total as the left side.
                            lQMontante += myTerm.WDx

                            If lDictionaryValvole.ContainsKey(lRadiatore.TestinaTermostatica.IDDB) Then
                                'Preregolazione
                                lVarieTaratura = lDictionaryValvole(lRadiatore.TestinaTermostatica.IDDB)
                                lKvRichiesto = myTerm.GDx * Sqrt(0.0102 / myTerm.DeltaHValvDx)
                                For J As Integer = 0 To lVarieTaratura.ArrayPos.Length - 1
                                    lkv = lVarieTaratura.ArrayKv(J)
                                    If Not lkv = 0 Then
                                        If lkv > lKvRichiesto Then
                                            myTerm.PreregolazioneDx = lVarieTaratura.ArrayPos(J - 1)
                                            Exit For
                                        End If
                                    End If
                                Next
                            Else
                                lVarieTaratura = Nothing
                                'Il suffisso del GUID specifica: SX o DX
                                pErrori.Add(New clErrore(clErrore.E_CATEGORIA.ERRORE, My.Resources.Valvola_non_assegnata, myTerm.GUID & "DX", True))
                            End If
                            If myTerm.PreregolazioneDx = "" Then
                                If Not lVarieTaratura Is Nothing Then
                                    If lVarieTaratura.ArrayKv.Length <= 1 Then
                                        pErrori.Add(New clErrore(clErrore.E_CATEGORIA.ERRORE, My.Resources.Valvola_senza_preregolazioni_R & lRadiatore.Codice & "]", myTerm.GUID & "DX", True))
                                    Else
                                        pErrori.Add(New clErrore(clErrore.E_CATEGORIA.ERRORE, My.Resources.Valvola_non_calcolabile_Radiat & lRadiatore.Codice & "]", myTerm.GUID & "DX", True))
                                    End If
                                Else
                                    pErrori.Add(New clErrore(clErrore.E_CATEGORIA.ERRORE, My.Resources.Valvola_non_assegnata_al_radia & lRadiatore.Codice & "]", myTerm.GUID & "DX", True))
                                End If
                            End If
                        End If
                    Next
                    'Perdite lineari Montante
                    lDiam = TerminaleEmissione.ConvertiDiametro(myMontante.Diametro)
                    ' After the terminals, the riser's own length adds the per-length loss of its
                    ' total flow in the riser diameter, giving the head needed at its base.
                    lDeltaHDispMontante += TerminaleEmissione.PerditaLineare(lDeltaHDispMontanteTMP, lDiam, Me.TMandata) * myMontante.L
                    ' Riser results: G is the total flow of its terminals, H is the head including
                    ' all terminal and riser losses, and Q is the summed radiator power.
                    myMontante.Risultati.G = lDeltaHDispMontanteTMP
                    myMontante.Risultati.H = lDeltaHDispMontante
                    myMontante.Risultati.Q = lQMontante

                    ' Running totals for the distribution. lG includes this riser and every
                    ' earlier one in collection order.
                    lG += lDeltaHDispMontanteTMP
                    lDeltaHColonnaVeloc += lDeltaHDispMontante
                    lQDistribuzione += lQMontante
                    lDiam = TerminaleEmissione.ConvertiDiametro(myDistribuzione.Diametro)
                    ' lL becomes the smallest positive distance from this riser's connection
                    ' abscissa to that of any other riser. For example, abscissas 0, 5 and 12 give
                    ' 7 for the riser at 12 and 5 for the one at 5. The riser at 0 keeps
                    ' Double.MaxValue and adds no pipe loss.
                    Dim lL = Double.MaxValue
                    For Each lMontantetmp In myDistribuzione.Montanti
                        If (myMontante.AscissaAttacco - lMontantetmp.AscissaAttacco > 0) Then
                            lL = Min(myMontante.AscissaAttacco - lMontantetmp.AscissaAttacco, lL)
                        End If
                    Next
                    If Not lL = Double.MaxValue Then
                        ' The distribution pipe loss uses the running flow lG, so segments reached
                        ' later carry the flow of all risers counted so far.
                        lDeltaHColonnaVeloc += TerminaleEmissione.PerditaLineare(lG, lDiam, Me.TMandata) * lL
                    End If
                    If lL > Double.MaxValue Then
                        lDeltaHColonnaVeloc += TerminaleEmissione.PerditaConcentrata(lG, myDistribuzione.CsiTubo, Me.TMandata, lDiam) * lL
                    End If
                    'Totalizzazione permanente risultati distribuzione
                    myDistribuzione.Risultati.Add(New RisultatiTermoregolazione(lG, lDeltaHColonnaVeloc))
                Next
                'Totalizzazione permanente risultati Edificio
                lGEdificio += lG
                lDeltaHPerditeConcentrate += lDeltaHColonnaVeloc
                lQEdificio += lQDistribuzione

                ' Building totals are assigned inside the distribution loop, so after the last
                ' distribution they hold the sum of all of them.
                myEdificio.Risultati.G = lGEdificio
                myEdificio.Risultati.H = lDeltaHPerditeConcentrate
                myEdificio.Risultati.Q = lQEdificio
            Next
            'Totalizzazione permanente risultati Impianto     
            pRisultati.G += lGEdificio
            ' Plant totals add each building in turn, starting from the zeroed pRisultati.
            pRisultati.H += lDeltaHPerditeConcentrate
            pRisultati.Q += lQEdificio
        Next

        'Perdite Contatore
        If Not KvContatore = 0 Then
            ' Meter, generator and other losses are concentrated losses at the whole plant flow.
            ' Each is added to the head only when its Kv is not zero.
            pRisultati.H += TerminaleEmissione.PerditaConcentrata(pRisultati.G, KvContatore)
        End If

        'Perdite Generatore
        If Not KvGeneratore = 0 Then
            pRisultati.H += TerminaleEmissione.PerditaConcentrata(pRisultati.G, KvGeneratore)
        End If

        'Perdite Altro
        If Not KvAltro = 0 Then
            pRisultati.H += TerminaleEmissione.PerditaConcentrata(pRisultati.G, KvAltro)
        End If
#End Region
#End Region
    End Sub

    ''' <summary>
    ''' Computes the same plant as Calcola_TermoRegolazioneNEW, but picks each preset from the head
    ''' loss each Kv would cause. It also stores meter and generator flow and head in their own
    ''' result objects.
    ''' </summary>
    Public Sub Calcola_TermoRegolazione()
        On Error Resume Next
        Dim lRadiatore As Radiatore
        Dim myTerm As TerminaleEmissione
        Dim lDictionaryValvole As New Dictionary(Of Integer, TERMOLOG.Archivi.Elementi.clValvolaTermostatica)
        Dim lDictionaryDetentori As New Dictionary(Of Integer, clValvoleDetentori)
        Dim lDeltaHColonnaVeloc As Double
        Dim lDeltaHPerditeConcentrate As Double
        Dim lDeltaHDispMontante As Double
        Dim lDeltaHDispMontanteTMP As Double
        Dim lDiam As Double
        Dim lVarieTaratura As TERMOLOG.Archivi.Elementi.clValvolaTermostatica
        Dim lkv As Double
        Dim lG As Double
        Dim lGEdificio As Double
        ' Holds the head loss a candidate Kv would cause at the side's flow. It is compared
        ' against the valve head computed by the terminal.
        Dim lDeltaHColonNew As Double
        Dim lQMontante As Double
        Dim lQDistribuzione As Double
        Dim lQEdificio As Double

#Region "INIZIALIZZAZIONE DATI"
        pErrori.Clear()

        pRisultati.G = 0
        pRisultati.H = 0
        pRisultati.Q = 0
#Region "inizializzazione blob valvole e detentori"
        ' Same first pass as in Calcola_TermoRegolazioneNEW: radiator data goes onto terminals,
        ' and each valve or lockshield ID is read from the database once.
        For Each myEdificio In Edifici
            For Each myDistribuzione In myEdificio.Distribuzioni
                For Each myMontante In myDistribuzione.Montanti
                    For Each myTerm In myMontante.Terminali
                        If myTerm.TerminaleSX AndAlso myTerm.GUIDRadSx <> "" Then
                            lRadiatore = GetRadiatore(myTerm.GUIDRadSx)
                            myTerm.WSx = lRadiatore.PotenzaRadiatore
                            myTerm.DiametroSx = lRadiatore.valvola.DiametroTubo
                            myTerm.LunghezzaTuboSx = lRadiatore.valvola.LunghezzaTubo + lRadiatore.Detentore.LunghezzaTubo
                            'IDDB DETENTORE SINISTRA
                            If lRadiatore.Detentore.Anagrafica.IDDB > 0 Then
                                Dim lValvollDettoretempo As New clValvoleDetentori
                                If Not lDictionaryDetentori.ContainsKey(lRadiatore.Detentore.Anagrafica.IDDB) Then
                                    lValvollDettoretempo.readFromDB(lRadiatore.Detentore.Anagrafica.IDDB, Nothing)
                                    lDictionaryDetentori.Add(lRadiatore.Detentore.Anagrafica.IDDB, lValvollDettoretempo)
                                Else
                                    lValvollDettoretempo = lDictionaryDetentori(lRadiatore.Detentore.Anagrafica.IDDB)
                                End If
                                myTerm.KvSx = lValvollDettoretempo.kv001
                            Else
                                myTerm.KvSx = 0
                            End If
                            'Dictionary valvole
                            If lRadiatore.valvola.Anagrafica.IDDB > 0 AndAlso Not lDictionaryValvole.ContainsKey(lRadiatore.TestinaTermostatica.IDDB) Then
                                Dim lValvolaTermostatica As New TERMOLOG.Archivi.Elementi.clValvolaTermostatica
                                lValvolaTermostatica.readFromDB(lRadiatore.TestinaTermostatica.IDDB, Nothing)
                                lDictionaryValvole.Add(lRadiatore.TestinaTermostatica.IDDB, lValvolaTermostatica)
                            End If
                        End If
                        If myTerm.TerminaleDX AndAlso myTerm.GUIDRadDx <> "" Then
                            lRadiatore = GetRadiatore(myTerm.GUIDRadDx)
                            myTerm.WDx = lRadiatore.PotenzaRadiatore
                            myTerm.DiametroDx = lRadiatore.valvola.DiametroTubo
                            myTerm.LunghezzaTuboDx = lRadiatore.valvola.LunghezzaTubo + lRadiatore.Detentore.LunghezzaTubo
                            'IDDB DETENTORE DESTRA
                            If lRadiatore.Detentore.Anagrafica.IDDB > 0 Then
                                Dim lValvollDettoretempo As New clValvoleDetentori
                                If Not lDictionaryDetentori.ContainsKey(lRadiatore.Detentore.Anagrafica.IDDB) Then
                                    lValvollDettoretempo.readFromDB(lRadiatore.Detentore.Anagrafica.IDDB, Nothing)
                                    lDictionaryDetentori.Add(lRadiatore.Detentore.Anagrafica.IDDB, lValvollDettoretempo)
                                Else
                                    lValvollDettoretempo = lDictionaryDetentori(lRadiatore.Detentore.Anagrafica.IDDB)
                                End If
                                myTerm.KvDx = lValvollDettoretempo.kv001
                            Else
                                myTerm.KvDx = 0
                            End If
                            'Dictionary valvole
                            If lRadiatore.valvola.Anagrafica.IDDB > 0 AndAlso Not lDictionaryValvole.ContainsKey(lRadiatore.TestinaTermostatica.IDDB) Then
                                Dim lValvolaTermostatica As New TERMOLOG.Archivi.Elementi.clValvolaTermostatica
                                lValvolaTermostatica.readFromDB(lRadiatore.TestinaTermostatica.IDDB, Nothing)
                                lDictionaryValvole.Add(lRadiatore.TestinaTermostatica.IDDB, lValvolaTermostatica)
                            End If
                        End If
                    Next
                Next
            Next
        Next
#End Region
#End Region

#Region "Calcolo"
#Region "Calcolo q_r"
        ' Same accumulation of flow, head and power as in Calcola_TermoRegolazioneNEW. Only the
        ' preset search and the final losses differ.
        For Each myEdificio In Edifici
            'Ciclo su edifici
            lGEdificio = 0
            lDeltaHPerditeConcentrate = 0
            lQEdificio = 0
            For Each myDistribuzione In myEdificio.Distribuzioni
                'Ciclo su distribuzioni
                lG = 0
                lDeltaHColonnaVeloc = 0
                lQDistribuzione = 0
                myDistribuzione.Risultati.Clear()
                For Each myMontante In myDistribuzione.Montanti
                    'Ciclo su montanti
                    lDeltaHDispMontante = myDistribuzione.DeltaPDisp
                    lDeltaHDispMontanteTMP = 0
                    lQMontante = 0

                    ' The reverse order matters here as well: each terminal's DeltaHDisp includes
                    ' the pipe losses of all higher-index terminals.
                    For I = myMontante.Terminali.Count - 1 To 0 Step -1
                        myTerm = myMontante.Terminali(I)
                        myTerm.Temperatura = Me.TMandata
                        myTerm.CsiSx = myMontante.CsiRadiatore
                        myTerm.CsiDx = myMontante.CsiRadiatore
                        myTerm.DeltaHDisp = lDeltaHDispMontante
                        myTerm.Calcola(DeltaT)
                        lDiam = TerminaleEmissione.ConvertiDiametro(myTerm.Diametro)
                        lDeltaHDispMontanteTMP += myTerm.GSx + myTerm.GDx
                        lDeltaHDispMontante += 2 * myTerm.HPiano * TerminaleEmissione.PerditaLineare(lDeltaHDispMontanteTMP, lDiam, Me.TMandata)
                        myTerm.G = lDeltaHDispMontanteTMP
                        'VALVOLE
                        myTerm.PreregolazioneSx = ""
                        If myTerm.TerminaleSX AndAlso myTerm.GUIDRadSx <> "" Then
                            lRadiatore = GetRadiatore(myTerm.GUIDRadSx)
                            lQMontante += myTerm.WSx

                            If lDictionaryValvole.ContainsKey(lRadiatore.TestinaTermostatica.IDDB) Then
                                'Preregolazione
                                lVarieTaratura = lDictionaryValvole(lRadiatore.TestinaTermostatica.IDDB)

                                ' The table is scanned from the last entry down, skipping zero Kv.
                                ' The first position whose loss 0.0102 * (G / Kv)^2 reaches the
                                ' valve head is chosen. Example: GSx 10, ArrayKv 0.5, 1, 2 and
                                ' DeltaHValvSx 1.0; Kv 2 gives 0.255, which is too low, and Kv 1
                                ' gives 1.02, so ArrayPos(1) is chosen. If no entry reaches the
                                ' head, the preset stays empty.
                                For J As Integer = lVarieTaratura.ArrayPos.Length - 1 To 0 Step -1
                                    lkv = lVarieTaratura.ArrayKv(J)
                                    If Not lkv = 0 Then
                                        lDeltaHColonNew = 0.0102 * (myTerm.GSx / lkv) ^ 2
                                        If lDeltaHColonNew >= myTerm.DeltaHValvSx Then
                                            myTerm.PreregolazioneSx = lVarieTaratura.ArrayPos(J)
                                            Exit For
                                        End If
                                    End If
                                Next
                            Else
                                ' Set to Nothing so the checks below do not use the table of the
                                ' previous side.
                                lVarieTaratura = Nothing
                                'Il suffisso del GUID specifica: SX o DX
                                pErrori.Add(New clErrore(clErrore.E_CATEGORIA.ERRORE, My.Resources.Valvola_non_assegnata, myTerm.GUID & "SX", True))
                            End If
                            ' Same error classification as in Calcola_TermoRegolazioneNEW, with
                            ' the SX suffix.
                            If myTerm.PreregolazioneSx = "" Then
                                If Not lVarieTaratura Is Nothing Then
                                    If lVarieTaratura.ArrayKv.Length <= 1 Then
                                        pErrori.Add(New clErrore(clErrore.E_CATEGORIA.ERRORE, My.Resources.Valvola_senza_preregolazioni_R & lRadiatore.Codice & "]", myTerm.GUID & "SX", True))
                                    Else
                                        pErrori.Add(New clErrore(clErrore.E_CATEGORIA.ERRORE, My.Resources.Valvola_non_calcolabile_Radiat & lRadiatore.Codice & "]", myTerm.GUID & "SX", True))
                                    End If
                                Else
                                    pErrori.Add(New clErrore(clErrore.E_CATEGORIA.ERRORE, My.Resources.Valvola_non_assegnata_al_radia & lRadiatore.Codice & "]", myTerm.GUID & "SX", True))
                                End If
                            End If
                        End If
                        myTerm.PreregolazioneDx = ""
                        If myTerm.TerminaleDX AndAlso myTerm.GUIDRadDx <> "" Then
                            lRadiatore = GetRadiatore(myTerm.GUIDRadDx)
                            lQMontante += myTerm.WDx

                            If lDictionaryValvole.ContainsKey(lRadiatore.TestinaTermostatica.IDDB) Then
                                'Preregolazione
                                lVarieTaratura = lDictionaryValvole(lRadiatore.TestinaTermostatica.IDDB)
                                ' The right side uses the same downward scan with GDx and
                                ' DeltaHValvDx.
                                For J As Integer = lVarieTaratura.ArrayPos.Length - 1 To 0 Step -1
                                    lkv = lVarieTaratura.ArrayKv(J)
                                    If Not lkv = 0 Then
                                        lDeltaHColonNew = 0.0102 * (myTerm.GDx / lkv) ^ 2
                                        If lDeltaHColonNew >= myTerm.DeltaHValvDx Then
                                            myTerm.PreregolazioneDx = lVarieTaratura.ArrayPos(J)
                                            Exit For
                                        End If
                                    End If
                                Next
                            Else
                                lVarieTaratura = Nothing
                                'Il suffisso del GUID specifica: SX o DX
                                pErrori.Add(New clErrore(clErrore.E_CATEGORIA.ERRORE, My.Resources.Valvola_non_assegnata, myTerm.GUID & "DX", True))
                            End If
                            If myTerm.PreregolazioneDx = "" Then
                                If Not lVarieTaratura Is Nothing Then
                                    If lVarieTaratura.ArrayKv.Length <= 1 Then
                                        pErrori.Add(New clErrore(clErrore.E_CATEGORIA.ERRORE, My.Resources.Valvola_senza_preregolazioni_R & lRadiatore.Codice & "]", myTerm.GUID & "DX", True))
                                    Else
                                        pErrori.Add(New clErrore(clErrore.E_CATEGORIA.ERRORE, My.Resources.Valvola_non_calcolabile_Radiat & lRadiatore.Codice & "]", myTerm.GUID & "DX", True))
                                    End If
                                Else
                                    pErrori.Add(New clErrore(clErrore.E_CATEGORIA.ERRORE, My.Resources.Valvola_non_assegnata_al_radia & lRadiatore.Codice & "]", myTerm.GUID & "DX", True))
                                End If
                            End If
                        End If
                    Next

                    'Perdite lineari Montante
                    lDiam = TerminaleEmissione.ConvertiDiametro(myMontante.Diametro)
                    ' The riser length loss is added once, after all terminals, using the riser's
                    ' total flow.
                    lDeltaHDispMontante += TerminaleEmissione.PerditaLineare(lDeltaHDispMontanteTMP, lDiam, Me.TMandata) * myMontante.L
                    myMontante.Risultati.G = lDeltaHDispMontanteTMP
                    myMontante.Risultati.H = lDeltaHDispMontante
                    myMontante.Risultati.Q = lQMontante

                    lG += lDeltaHDispMontanteTMP
                    lDeltaHColonnaVeloc += lDeltaHDispMontante
                    lQDistribuzione += lQMontante
                    lDiam = TerminaleEmissione.ConvertiDiametro(myDistribuzione.Diametro)
                    ' Same nearest-upstream-distance search as in Calcola_TermoRegolazioneNEW. A
                    ' riser with no smaller abscissa gets no distribution pipe loss.
                    Dim lL = Double.MaxValue
                    For Each lMontantetmp In myDistribuzione.Montanti
                        If (myMontante.AscissaAttacco - lMontantetmp.AscissaAttacco > 0) Then
                            lL = Min(myMontante.AscissaAttacco - lMontantetmp.AscissaAttacco, lL)
                        End If
                    Next
                    If Not lL = Double.MaxValue Then
                        lDeltaHColonnaVeloc += TerminaleEmissione.PerditaLineare(lG, lDiam, Me.TMandata) * lL
                    End If
                    If lL > Double.MaxValue Then
                        lDeltaHColonnaVeloc += TerminaleEmissione.PerditaConcentrata(lG, myDistribuzione.CsiTubo, Me.TMandata, lDiam) * lL
                    End If
                    'Totalizzazione permanente risultati distribuzione
                    myDistribuzione.Risultati.Add(New RisultatiTermoregolazione(lG, lDeltaHColonnaVeloc))
                Next
                'Totalizzazione permanente risultati Edificio
                lGEdificio += lG
                lDeltaHPerditeConcentrate += lDeltaHColonnaVeloc
                lQEdificio += lQDistribuzione

                ' After the last distribution these hold the building's full totals.
                myEdificio.Risultati.G = lGEdificio
                myEdificio.Risultati.H = lDeltaHPerditeConcentrate
                myEdificio.Risultati.Q = lQEdificio
            Next
            'Totalizzazione permanente risultati Impianto     
            pRisultati.G += lGEdificio
            pRisultati.H += lDeltaHPerditeConcentrate
            pRisultati.Q += lQEdificio
        Next

        'Perdite Contatore
        If Not KvContatore = 0 Then
            ' The meter flow is the whole plant flow. Its head is kept in RisultatiContatore and
            ' also added to the plant head.
            RisultatiContatore.G = pRisultati.G
            RisultatiContatore.H = TerminaleEmissione.PerditaConcentrata(pRisultati.G, KvContatore)
            pRisultati.H += RisultatiContatore.H
        End If

        'Perdite Generatore
        If Not KvGeneratore = 0 Then
            ' Generator results go to RisultatiCaldaia the same way. With a zero Kv neither result
            ' object is written in this run, so each keeps what it held before.
            RisultatiCaldaia.G = pRisultati.G
            RisultatiCaldaia.H = TerminaleEmissione.PerditaConcentrata(pRisultati.G, KvGeneratore)
            pRisultati.H += RisultatiCaldaia.H
        End If

        'Perdite Altro
        If Not KvAltro = 0 Then
            ' The other loss is added to the plant head only and has no result object of its own.
            pRisultati.H += TerminaleEmissione.PerditaConcentrata(pRisultati.G, KvAltro)
        End If
#End Region
#End Region
    End Sub
End Class
End Namespace
