' Converts one heat-loss record toward an unheated zone into an entry of the APEV5 document's
' non-climatized boundary section. Depending on the record's structure type, the entry is a glazed
' surface, an opaque surface or a thermal bridge. The neighbouring zone's id is found by matching
' the record's Verso against the names of the project's unheated zones. Monthly solar gains and
' extra flows are copied from outinv. The caller keeps three running indices, passed by reference,
' so repeated calls append to the growing arrays.
Imports System.Data.SqlServerCe
Imports System.Data.Linq
Imports System.Math
Imports System.Windows.Forms
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Solare
Imports TERMOLOG.Computi
Imports TERMOLOG.Archivi.Elementi
Imports System.Web.Services
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.IO.Compression
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports TERMOLOG.ArchiviUI

Partial Public Class EstesoV5

    ''' <summary>
    ''' Each of iponte, iopaca and ivetrata must equal the number of elements already in its array,
    ''' because ReDim Preserve at that index gives length index+1. A smaller value would shrink the
    ''' array and replace its last element. Only the index of the branch that runs is advanced; the
    ''' other two come back unchanged.
    ''' </summary>
    Private Sub DispersioniANonC(disp As Archivi.Edificio.clDispersione_11300, prg As TERMOLOG.Archivi.clProgetto, zona As Archivi.Edificio.clZonaRiscaldata_11300, outinv As Archivi.Edificio.clDispersione_OUTPUT_INV, ByRef iponte As Integer, ByRef iopaca As Integer, ByRef ivetrata As Integer, ByRef confineAmbienteNonClimatizzato As APEV5.documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzato)

        ' Stays 0 when no unheated zone name matches disp.Verso, so every idAmbienteConfinante
        ' built below then ends in " 0".
        Dim idANC As Integer
        ' Any error, such as a failed retrieve or a missing geometry, skips to the next statement.
        ' A half-filled entry can therefore still be appended, and its index is still advanced.
        On Error Resume Next
        ' Records with zero U are ignored, except thermal bridges, which are exported whatever
        ' their U.
        If disp.U <> 0 OrElse disp.tipoStrutt = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then
            Dim a As Integer = 0
            ' gb_ZoneNon is read from index 1, so a+1 covers 1 to gb_numZoneNon. Zones with
            ' TipoZNR 2 never match, and if two names match, the later one wins.
            For a = 0 To prg.IstanzaProprieta.gb_numZoneNon - 1
                If prg.IstanzaProprieta.gb_ZoneNon(a + 1).TipoZNR <> 2 Then
                    If disp.Verso = prg.IstanzaProprieta.gb_ZoneNon(a + 1).Nome Then idANC = CInt(prg.IstanzaProprieta.gb_ZoneNon(a + 1).ID)
                End If
            Next


            Select Case disp.tipoStrutt
                Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                    Dim finestra As TERMOLOG.Archivi.Elementi.Finestra = New Archivi.Elementi.Finestra
                    finestra.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(Me.foldertemp), disp.IDStruttura, Nothing)

                    ' Grows the glazed array to ivetrata+1 elements, keeping the earlier entries,
                    ' before the new slot is filled.
                    ReDim Preserve confineAmbienteNonClimatizzato.superficieVetrata(ivetrata)
                    confineAmbienteNonClimatizzato.superficieVetrata(ivetrata) = New APEV5.documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzatoSuperficieVetrata
                    confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).descrizione = finestra.Nome
                    confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).superficieDisperdente = GetCampoRound(disp.AreaNetta, 4)
                    confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).perimetroVetro = finestra.primoGeometria.lg
                    confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).areaTelaio = GetCampoRound(finestra.primoGeometria.Af, 4)
                    confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).areaVetro = GetCampoRound(finestra.primoGeometria.Ag, 4)
                    ' Inclinations above 90 are reduced by 90: beta 120 is written as 30, while
                    ' beta 90 stays 90. The opaque and precalculated branches use the same rule.
                    If disp.beta <= 90 Then
                        confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).inclinazione = disp.beta
                    Else
                        confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).inclinazione = disp.beta - 90
                    End If
                    confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).deltaR = finestra.DR
                    confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).trasmittanzaInfisso = GetCampoRound(finestra.Uw, 4)
                    confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).trasmittanzaInfissoCorretta = GetCampoRound(finestra.U, 4)
                    ' The window branch always writes source 1 here.
                    confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).fonteTrasmittanzaInfisso = 1

                    ' Both ids are a fixed text prefix followed by a number, for example "Finestra
                    ' 7" and "Ambienti non Climatizzati 3".
                    confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).idComponenteVetrata = "Finestra " & finestra.Id
                    confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).idAmbienteConfinante = "Ambienti non Climatizzati " & idANC
                    ' ReDim without Preserve creates fresh 12-element arrays, indices 0 to 11, one
                    ' slot per month.
                    ReDim confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).extraFlusso(11)
                    ReDim confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).apportiSolari(11)
                    Dim m As Integer = 0
                    ' The test is at the bottom, so the body runs for m = 0 through 11, twelve
                    ' passes.
                    Do
                        ' The heating-season gain is used unless it is zero, in which case the
                        ' cooling-season gain replaces it. Either value is divided by 3.6 and by
                        ' the month's day count, then multiplied by 1000. For example,
                        ' Qsol_Risc(0) = 36 in January gives 36 / 3.6 / 31 * 1000 ≈ 322.58.
                        ' Because 2001 is not a leap year, February always counts 28 days.
                        If outinv.Qsol_Risc(m) = 0 Then
                            confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).apportiSolari(m) = outinv.Qsol_Raff(m) / 3.6 / Date.DaysInMonth(2001, m + 1) * 1000
                        Else
                            confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).apportiSolari(m) = outinv.Qsol_Risc(m) / 3.6 / Date.DaysInMonth(2001, m + 1) * 1000
                        End If
                        ' Fir is copied month by month without conversion.
                        confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).extraFlusso(m) = outinv.Fir(m)
                        m += 1
                    Loop While m <= 11
                    ' Moves to the next free slot so the following glazed surface appends after
                    ' this one.
                    ivetrata += 1
                ' Plain opaque structures and opaque structures with an opening share this branch
                ' and the iopaca counter.
                Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                    ReDim Preserve confineAmbienteNonClimatizzato.superficieOpaca(iopaca)
                    confineAmbienteNonClimatizzato.superficieOpaca(iopaca) = New APEV5.documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzatoSuperficieOpaca
                    Dim opaca As TERMOLOG.Archivi.Elementi.Opaca = New Archivi.Elementi.Opaca
                    opaca.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(Me.foldertemp), disp.IDStruttura, False, Nothing)
                    ' Maps the stored opaque type to the numeric codes 0 to 3. Pavement and wall
                    ' give 0, and ceiling and cavity wall give 2. A type not listed leaves tipo at
                    ' its default value.
                    Select Case opaca.TipoOpaca
                        Case Archivi.Elementi.Opaca.E_TIPO.PAVIMENTO, Archivi.Elementi.Opaca.E_TIPO.PARETE
                            confineAmbienteNonClimatizzato.superficieOpaca(iopaca).tipo = 0
                        Case Archivi.Elementi.Opaca.E_TIPO.Muro_interno
                            confineAmbienteNonClimatizzato.superficieOpaca(iopaca).tipo = 1
                        Case Archivi.Elementi.Opaca.E_TIPO.C_PARETI_CON_INTERCAPEDINE, Archivi.Elementi.Opaca.E_TIPO.SOFFITTO
                            confineAmbienteNonClimatizzato.superficieOpaca(iopaca).tipo = 2
                        Case Archivi.Elementi.Opaca.E_TIPO.VETRO
                            confineAmbienteNonClimatizzato.superficieOpaca(iopaca).tipo = 3
                    End Select
                    confineAmbienteNonClimatizzato.superficieOpaca(iopaca).descrizione = opaca.Nome
                    confineAmbienteNonClimatizzato.superficieOpaca(iopaca).superficieDisperdente = GetCampoRound(disp.AreaNetta, 4)
                    confineAmbienteNonClimatizzato.superficieOpaca(iopaca).trasmittanza = GetCampoRound(opaca.U, 4)
                    If disp.beta <= 90 Then
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).inclinazione = disp.beta
                    Else
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).inclinazione = disp.beta - 90
                    End If
                    ' Layered opaque structures are written with source 1, whereas precalculated
                    ' ones below use 0.
                    confineAmbienteNonClimatizzato.superficieOpaca(iopaca).fonteTrasmittanza = 1
                    confineAmbienteNonClimatizzato.superficieOpaca(iopaca).idComponenteStratigrafia = "Stratigrafia " & opaca.Id
                    confineAmbienteNonClimatizzato.superficieOpaca(iopaca).idAmbienteConfinante = "Ambienti non Climatizzati " & idANC

                    ' The thermal capacity comes from the per-record output outinv.C, not from the
                    ' retrieved structure.
                    confineAmbienteNonClimatizzato.superficieOpaca(iopaca).capacitaTermica = GetCampoRound(outinv.C, 4)

                    ReDim confineAmbienteNonClimatizzato.superficieOpaca(iopaca).extraFlusso(11)
                    ReDim confineAmbienteNonClimatizzato.superficieOpaca(iopaca).apportiSolari(11)

                    ' Same twelve-month fill as for windows, with the extra flow written before
                    ' the solar gain.
                    Dim m1 As Integer = 0
                    Do
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).extraFlusso(m1) = outinv.Fir(m1)
                        If outinv.Qsol_Risc(m1) = 0 Then
                            confineAmbienteNonClimatizzato.superficieOpaca(iopaca).apportiSolari(m1) = outinv.Qsol_Raff(m1) / 3.6 / Date.DaysInMonth(2001, m1 + 1) * 1000
                        Else
                            confineAmbienteNonClimatizzato.superficieOpaca(iopaca).apportiSolari(m1) = outinv.Qsol_Risc(m1) / 3.6 / Date.DaysInMonth(2001, m1 + 1) * 1000
                        End If
                        m1 += 1
                    Loop While m1 <= 11
                    ' The counter is shared with the precalculated branch.
                    iopaca += 1
                ' Precalculated structures also land in superficieOpaca and advance the same
                ' iopaca counter. Opaque and precalculated entries therefore interleave in the
                ' order the calls arrive.
                Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                    ReDim Preserve confineAmbienteNonClimatizzato.superficieOpaca(iopaca)
                    confineAmbienteNonClimatizzato.superficieOpaca(iopaca) = New APEV5.documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzatoSuperficieOpaca
                    Dim pre As TERMOLOG.Archivi.Elementi.Precalcolata = New Archivi.Elementi.Precalcolata
                    pre.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(Me.foldertemp), disp.IDStruttura, Nothing)
                    ' Generic and ground map to 0, wall to 1, horizontal partition and roof to 2,
                    ' and window to 3. Any other precalculated type leaves tipo unset.
                    Select Case pre.Tipo
                        Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Generica, Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Terreno
                            confineAmbienteNonClimatizzato.superficieOpaca(iopaca).tipo = 0
                        Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PARETE
                            confineAmbienteNonClimatizzato.superficieOpaca(iopaca).tipo = 1
                        Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Divisorio_orizzontale, Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Copertura
                            confineAmbienteNonClimatizzato.superficieOpaca(iopaca).tipo = 2
                        Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Finestra
                            confineAmbienteNonClimatizzato.superficieOpaca(iopaca).tipo = 3
                    End Select
                    confineAmbienteNonClimatizzato.superficieOpaca(iopaca).descrizione = pre.Nome
                    confineAmbienteNonClimatizzato.superficieOpaca(iopaca).superficieDisperdente = GetCampoRound(disp.AreaNetta, 4)
                    confineAmbienteNonClimatizzato.superficieOpaca(iopaca).trasmittanza = GetCampoRound(pre.U, 4)
                    If disp.beta <= 90 Then
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).inclinazione = disp.beta
                    Else
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).inclinazione = disp.beta - 90
                    End If
                    ' Source 0 distinguishes precalculated transmittance from the layered opaque
                    ' case.
                    confineAmbienteNonClimatizzato.superficieOpaca(iopaca).fonteTrasmittanza = 0
                    confineAmbienteNonClimatizzato.superficieOpaca(iopaca).idComponenteStratigrafia = "Stratigrafia " & pre.Id
                    confineAmbienteNonClimatizzato.superficieOpaca(iopaca).idAmbienteConfinante = "Ambienti non Climatizzati " & idANC

                    ' As in the opaque branch, capacity and the monthly arrays come from outinv,
                    ' not from pre.
                    confineAmbienteNonClimatizzato.superficieOpaca(iopaca).capacitaTermica = GetCampoRound(outinv.C, 4)

                    ReDim confineAmbienteNonClimatizzato.superficieOpaca(iopaca).extraFlusso(11)
                    ReDim confineAmbienteNonClimatizzato.superficieOpaca(iopaca).apportiSolari(11)
                    Dim m2 As Integer = 0
                    Do
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).extraFlusso(m2) = outinv.Fir(m2)
                        If outinv.Qsol_Risc(m2) = 0 Then
                            confineAmbienteNonClimatizzato.superficieOpaca(iopaca).apportiSolari(m2) = outinv.Qsol_Raff(m2) / 3.6 / Date.DaysInMonth(2001, m2 + 1) * 1000
                        Else
                            confineAmbienteNonClimatizzato.superficieOpaca(iopaca).apportiSolari(m2) = outinv.Qsol_Risc(m2) / 3.6 / Date.DaysInMonth(2001, m2 + 1) * 1000
                        End If
                        m2 += 1
                    Loop While m2 <= 11
                    iopaca += 1

                ' For a bridge, disp.U is written as the linear transmittance and disp.AreaNetta
                ' as the length.
                Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                    Dim pnt As TERMOLOG.Archivi.Elementi.PonteTermico = New Archivi.Elementi.PonteTermico
                    ' The retrieved bridge is used only for its category text; the description
                    ' comes from disp.nome.
                    pnt.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(Me.foldertemp), disp.IDStruttura, False, Nothing)
                    ' Grows the bridge array to iponte+1 elements, keeping the earlier ones.
                    ReDim Preserve confineAmbienteNonClimatizzato.PonteTermico(iponte)
                    confineAmbienteNonClimatizzato.PonteTermico(iponte) = New APEV5.documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzatoPonteTermico
                    confineAmbienteNonClimatizzato.PonteTermico(iponte).descrizione = disp.nome
                    confineAmbienteNonClimatizzato.PonteTermico(iponte).trasmittanzaLineare = GetCampoRound(disp.U, 4)
                    confineAmbienteNonClimatizzato.PonteTermico(iponte).lunghezza = GetCampoRound(disp.AreaNetta, 4)
                    confineAmbienteNonClimatizzato.PonteTermico(iponte).idAmbienteConfinante = "Ambienti non Climatizzati " & idANC

                    ' ToUpper makes the match independent of the stored letter case. Groups and
                    ' single cases collapse into codes 0 to 8, and both the singular and plural
                    ' ground-floor names give 5. A category outside these lists leaves categoria
                    ' at its default value.
                    Select Case pnt.Categoria.ToUpper
                        Case "COPERTURE", "PARETE CON COPERTURA INCLINATA", "COMPLUVI E DISPLUVI", "PARETE CON COPERTURA PIANA", "TETTO PIANO CON GRONDA", "TETTO PIANO CON PARAPETTO", "TETTO PIANO SENZA GRONDA", "TETTO SPIOVENTE", "TETTO SPIOVENTE CON TIMPANO"
                            confineAmbienteNonClimatizzato.PonteTermico(iponte).categoria = 0
                        Case "BALCONI", "PARETE VERTICALE CON BALCONE"
                            confineAmbienteNonClimatizzato.PonteTermico(iponte).categoria = 1
                        Case "ANGOLI", "ANGOLO SPORGENTE CON E SENZA PILASTRO", "ANGOLO RIENTRANTE CON E SENZA PILASTRO", "ANGOLO SPORGENTE TRA PARETI DIVERSE"
                            confineAmbienteNonClimatizzato.PonteTermico(iponte).categoria = 2
                        Case "PAVIMENTI", "PARETE VERTICALE CON SOLAIO"
                            confineAmbienteNonClimatizzato.PonteTermico(iponte).categoria = 3
                        Case "PARETI INTERNE", "PARETE ESTERNA CON PARETE INTERNA"
                            confineAmbienteNonClimatizzato.PonteTermico(iponte).categoria = 4
                        Case "PAVIMENTI SU TERRENO", "PAVIMENTO SU TERRENO", "PARETE SU SEMINTERRATO"
                            confineAmbienteNonClimatizzato.PonteTermico(iponte).categoria = 5
                        Case "PILASTRI", "PARETE CON PILASTRO"
                            confineAmbienteNonClimatizzato.PonteTermico(iponte).categoria = 6
                        Case "SERRAMENTI", "PARETE CON SERRAMENTO"
                            confineAmbienteNonClimatizzato.PonteTermico(iponte).categoria = 7
                        Case "PAVIMENTI SU VESPAIO", "PARETE ESTERNA CON ALTRA PARETE", "PARETE-CASSONETTO", "SOLAIO-CASSONETTO", "PARETE ESTERNA-SEMINTERRATO", "SBALZI"
                            confineAmbienteNonClimatizzato.PonteTermico(iponte).categoria = 8
                    End Select
                    ' Advances the bridge index so the next bridge appends.
                    iponte += 1
                ' Ground-contact records add nothing, and none of the three indices moves.
                Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO
                    'non faccio niente
            End Select


        End If

    End Sub

End Class
