' Turns one heat-loss element of a heated zone into an entry in the export document's section for
' a boundary with another climatized environment. DispersioniAC first finds which adjacent zone
' the element faces. It then picks a branch by structure type, loads the window, opaque,
' precalculated or thermal-bridge record from the current relation database, and appends a filled
' entry to the matching array of confineambienteclimatizzato. The three ByRef counters are shared
' with the caller across repeated calls and mark the next free slot in each array, so calls that
' build the same boundary must pass the same counters and object.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports Syncfusion.XlsIO
Imports Syncfusion.Windows.Forms.Grid
Imports ImportatoreXMLV5.APEV5
Imports TERMOLOG.Computi
Imports System.Windows.Forms.DataVisualization.Charting
Imports CHNM_Zone
Imports System.IO
Imports Syncfusion.Windows.Forms.Tools
Imports TERMOLOG.Archivi.Elementi
Imports System.Runtime.InteropServices.ComTypes

Partial Public Class EstesoV5

    ''' <summary>
    ''' Each call appends at most one entry. Only the branch that wrote to an array advances that
    ''' array's counter. outinv supplies the heat capacity copied onto opaque and precalculated
    ''' surfaces, and disp supplies area, transmittance, tilt and the facing zone name.
    ''' </summary>
    Private Sub DispersioniAC(ByVal disp As clDispersione_11300, ByVal prg As clProgetto, ByVal zona As Archivi.Edificio.clZonaRiscaldata_11300, ByVal outinv As clDispersione_OUTPUT_INV, ByRef iponte As Integer, ByRef iopaca As Integer, ByRef ivetrata As Integer, ByRef confineambienteclimatizzato As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzato)
        ' Because of On Error Resume Next, any failing statement is skipped and execution goes on.
        ' For example, if RetrieveFromId fails, an entry can still be appended with some fields
        ' left at their defaults, and its counter is still advanced.
        On Error Resume Next
        ' An element with zero transmittance is dropped, unless its structure type code is 4. In
        ' that case it is exported even with U = 0.
        If disp.U = 0 And disp.tipoStrutt <> 4 Then Exit Sub
        Dim i As Integer = 0
        Dim codZonaAdiacente As Integer


        ' The unheated-zone list is 1-based, hence i + 1. Only zones with TipoZNR = 2 whose Nome
        ' equals disp.Verso match, and the last match wins. If nothing matches, codZonaAdiacente
        ' stays 0 and every idAmbienteConfinante below becomes "Ambienti Climatizzati 0".
        For i = 0 To prg.IstanzaProprieta.gb_numZoneNon - 1
            If prg.IstanzaProprieta.gb_ZoneNon(i + 1).TipoZNR = 2 Then
                If disp.Verso = prg.IstanzaProprieta.gb_ZoneNon(i + 1).Nome Then
                    codZonaAdiacente = prg.IstanzaProprieta.gb_ZoneNon(i + 1).id
                End If
            End If
        Next


        Select Case disp.tipoStrutt
            Case clProprietaProgetto.E_TIPO_STRUTTURA.Finestra
                Dim f As New Archivi.Elementi.Finestra
                ' Loads the window by id from the relation database in foldertemp. Its first
                ' geometry supplies the glass perimeter and the frame and glass areas written
                ' below.
                f.RetrieveFromId(Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), disp.IDStruttura)
                ' ReDim Preserve grows the array to ivetrata + 1 elements while keeping earlier
                ' entries. For example, with ivetrata = 2 the array gets slots 0 to 2, slot 2 is
                ' filled, and ivetrata becomes 3.
                ReDim Preserve confineambienteclimatizzato.superficieVetrata(ivetrata)
                confineambienteclimatizzato.superficieVetrata(ivetrata) = New APEV5.documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzatoSuperficieVetrata
                confineambienteclimatizzato.superficieVetrata(ivetrata).descrizione = f.Nome
                confineambienteclimatizzato.superficieVetrata(ivetrata).superficieDisperdente = GetCampoRound(disp.AreaNetta, 4)
                ' The perimeter is copied as is, while the areas and transmittances are passed
                ' through GetCampoRound with 4.
                confineambienteclimatizzato.superficieVetrata(ivetrata).perimetroVetro = f.primoGeometria.lg
                confineambienteclimatizzato.superficieVetrata(ivetrata).areaTelaio = GetCampoRound(f.primoGeometria.Af, 4)
                confineambienteclimatizzato.superficieVetrata(ivetrata).areaVetro = GetCampoRound(f.primoGeometria.Ag, 4)
                ' A tilt above 90 is reduced by 90, so beta = 135 is exported as 45 and beta = 180
                ' as 90. Values up to 90 pass unchanged.
                If disp.beta <= 90 Then confineambienteclimatizzato.superficieVetrata(ivetrata).inclinazione = disp.beta Else confineambienteclimatizzato.superficieVetrata(ivetrata).inclinazione = disp.beta - 90
                confineambienteclimatizzato.superficieVetrata(ivetrata).deltaR = f.DR
                ' Uw goes into the plain frame transmittance and U into the corrected one.
                confineambienteclimatizzato.superficieVetrata(ivetrata).trasmittanzaInfisso = GetCampoRound(f.Uw, 4)
                confineambienteclimatizzato.superficieVetrata(ivetrata).trasmittanzaInfissoCorretta = GetCampoRound(f.U, 4)
                confineambienteclimatizzato.superficieVetrata(ivetrata).fonteTrasmittanzaInfisso = 1
                confineambienteclimatizzato.superficieVetrata(ivetrata).idComponenteVetrata = "Finestra " & f.Id
                ' Links the window to the adjacent zone found by the loop above, using the same
                ' prefix and id that the opaque and bridge entries use.
                confineambienteclimatizzato.superficieVetrata(ivetrata).idAmbienteConfinante = "Ambienti Climatizzati " & codZonaAdiacente
                ivetrata += 1
            Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                ' Same append pattern as for windows, but on the opaque-surface array, which is
                ' shared with the precalculated branch through iopaca.
                ReDim Preserve confineambienteclimatizzato.superficieOpaca(iopaca)
                confineambienteclimatizzato.superficieOpaca(iopaca) = New APEV5.documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzatoSuperficieOpaca

                Dim opaca As New Archivi.Elementi.Opaca
                opaca.RetrieveFromId(Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), disp.IDStruttura, False)
                ' Maps the element's kind onto the document's surface code: walls and balconies 0,
                ' internal walls 1, roofs 2, floors 3. Any other kind leaves tipo at its default
                ' value.
                Select Case opaca.TipoOpaca
                    Case Archivi.Elementi.Opaca.E_TIPO.Balcone, Archivi.Elementi.Opaca.E_TIPO.PARETE
                        confineambienteclimatizzato.superficieOpaca(iopaca).tipo = 0
                    Case Archivi.Elementi.Opaca.E_TIPO.Muro_interno
                        confineambienteclimatizzato.superficieOpaca(iopaca).tipo = 1
                    Case Archivi.Elementi.Opaca.E_TIPO.Copertura, Archivi.Elementi.Opaca.E_TIPO.Spnt_Cpt
                        confineambienteclimatizzato.superficieOpaca(iopaca).tipo = 2
                    Case Archivi.Elementi.Opaca.E_TIPO.Pavimento
                        confineambienteclimatizzato.superficieOpaca(iopaca).tipo = 3
                End Select
                confineambienteclimatizzato.superficieOpaca(iopaca).descrizione = opaca.Nome
                confineambienteclimatizzato.superficieOpaca(iopaca).superficieDisperdente = GetCampoRound(disp.AreaNetta, 4)
                confineambienteclimatizzato.superficieOpaca(iopaca).trasmittanza = GetCampoRound(opaca.U, 4)
                If disp.beta <= 90 Then confineambienteclimatizzato.superficieOpaca(iopaca).inclinazione = disp.beta Else confineambienteclimatizzato.superficieOpaca(iopaca).inclinazione = disp.beta - 90
                ' Marks the transmittance as coming from a layered stratigraphy. The precalculated
                ' branch writes 0 here instead.
                confineambienteclimatizzato.superficieOpaca(iopaca).fonteTrasmittanza = 1
                confineambienteclimatizzato.superficieOpaca(iopaca).idComponenteStratigrafia = "Stratigrafia " & opaca.Id
                ' The heat capacity comes from outinv, not from the element, so every opaque and
                ' precalculated surface written with the same outinv gets the same value.
                confineambienteclimatizzato.superficieOpaca(iopaca).capacitaTermica = GetCampoRound(outinv.C, 4)
                confineambienteclimatizzato.superficieOpaca(iopaca).idAmbienteConfinante = "Ambienti Climatizzati " & codZonaAdiacente


                iopaca += 1

            Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                ReDim Preserve confineambienteclimatizzato.superficieOpaca(iopaca)
                confineambienteclimatizzato.superficieOpaca(iopaca) = New APEV5.documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzatoSuperficieOpaca

                Dim prec As New Archivi.Elementi.Precalcolata
                ' Precalculated elements carry their own U value and type, so no layered
                ' stratigraphy is read.
                prec.RetrieveFromId(Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), disp.IDStruttura)

                ' Same four codes as for opaque elements. Interna maps to 1 in the same way as
                ' Muro_interno does.
                Select Case prec.Tipo
                    Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Balcone, Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PARETE
                        confineambienteclimatizzato.superficieOpaca(iopaca).tipo = 0
                    Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Interna
                        confineambienteclimatizzato.superficieOpaca(iopaca).tipo = 1
                    Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Copertura, Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Spnt_Cpt
                        confineambienteclimatizzato.superficieOpaca(iopaca).tipo = 2
                    Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Pavimento
                        confineambienteclimatizzato.superficieOpaca(iopaca).tipo = 3
                End Select
                confineambienteclimatizzato.superficieOpaca(iopaca).descrizione = prec.Nome
                confineambienteclimatizzato.superficieOpaca(iopaca).superficieDisperdente = GetCampoRound(disp.AreaNetta, 4)
                confineambienteclimatizzato.superficieOpaca(iopaca).trasmittanza = GetCampoRound(prec.U, 4)
                If disp.beta <= 90 Then confineambienteclimatizzato.superficieOpaca(iopaca).inclinazione = disp.beta Else confineambienteclimatizzato.superficieOpaca(iopaca).inclinazione = disp.beta - 90
                ' 0 distinguishes a precalculated transmittance from the computed one (1) used for
                ' opaque elements.
                confineambienteclimatizzato.superficieOpaca(iopaca).fonteTrasmittanza = 0
                confineambienteclimatizzato.superficieOpaca(iopaca).idComponenteStratigrafia = "Stratigrafia " & prec.Id
                confineambienteclimatizzato.superficieOpaca(iopaca).capacitaTermica = GetCampoRound(outinv.C, 4)
                confineambienteclimatizzato.superficieOpaca(iopaca).idAmbienteConfinante = "Ambienti Climatizzati " & codZonaAdiacente

                iopaca += 1
            Case clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                Dim ptermico As New Archivi.Elementi.PonteTermico
                ptermico.RetrieveFromId(Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), disp.IDStruttura, False)
                ' Thermal bridges go to their own array, indexed by iponte.
                ReDim Preserve confineambienteclimatizzato.PonteTermico(iponte)
                confineambienteclimatizzato.PonteTermico(iponte) = New documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzatoPonteTermico
                confineambienteclimatizzato.PonteTermico(iponte).descrizione = disp.nome
                ' For a bridge, disp.U is read as a linear transmittance and disp.AreaNetta as the
                ' bridge length, not as an area.
                confineambienteclimatizzato.PonteTermico(iponte).trasmittanzaLineare = GetCampoRound(disp.U, 4)
                confineambienteclimatizzato.PonteTermico(iponte).lunghezza = GetCampoRound(disp.AreaNetta, 4)
                confineambienteclimatizzato.PonteTermico(iponte).idAmbienteConfinante = "Ambienti Climatizzati " & codZonaAdiacente
                ' The category is upper-cased first, so matching ignores letter case. A category
                ' name not listed in any Case leaves categoria at its default value.
                Select Case ptermico.Categoria.ToUpper
                    Case "COPERTURE", "PARETE CON COPERTURA INCLINATA", "COMPLUVI E DISPLUVI", "PARETE CON COPERTURA PIANA", "TETTO PIANO CON GRONDA", "TETTO PIANO CON PARAPETTO", "TETTO PIANO SENZA GRONDA", "TETTO SPIOVENTE", "TETTO SPIOVENTE CON TIMPANO"
                        confineambienteclimatizzato.PonteTermico(iponte).categoria = 0
                    Case "BALCONI", "PARETE VERTICALE CON BALCONE"
                        confineambienteclimatizzato.PonteTermico(iponte).categoria = 1
                    Case "ANGOLI", "ANGOLO SPORGENTE CON E SENZA PILASTRO", "ANGOLO RIENTRANTE CON E SENZA PILASTRO", "ANGOLO SPORGENTE TRA PARETI DIVERSE"
                        confineambienteclimatizzato.PonteTermico(iponte).categoria = 2
                    Case "PAVIMENTI", "PARETE VERTICALE CON SOLAIO"
                        confineambienteclimatizzato.PonteTermico(iponte).categoria = 3
                    Case "PARETI INTERNE", "PARETE ESTERNA CON PARETE INTERNA"
                        confineambienteclimatizzato.PonteTermico(iponte).categoria = 4
                    Case "PAVIMENTI SU TERRENO", "PAVIMENTO SU TERRENO", "PARETE SU SEMINTERRATO"
                        confineambienteclimatizzato.PonteTermico(iponte).categoria = 5
                    Case "PILASTRI", "PARETE CON PILASTRO"
                        confineambienteclimatizzato.PonteTermico(iponte).categoria = 6
                    Case "SERRAMENTI", "PARETE CON SERRAMENTO"
                        confineambienteclimatizzato.PonteTermico(iponte).categoria = 7
                    ' Code 8 groups the remaining named details (crawl-space floors, wall-to-wall
                    ' joints, shutter boxes and overhangs).
                    Case "PAVIMENTI SU VESPAIO", "PARETE ESTERNA CON ALTRA PARETE", "PARETE-CASSONETTO", "SOLAIO-CASSONETTO", "PARETE ESTERNA-SEMINTERRATO", "SBALZI"
                        confineambienteclimatizzato.PonteTermico(iponte).categoria = 8
                End Select
                ' Advances only after the bridge entry is written, so the next call appends after
                ' this one.
                iponte += 1
            Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
        End Select

    End Sub


End Class
