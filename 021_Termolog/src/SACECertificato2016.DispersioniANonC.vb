' Converts one heat-loss element on the boundary with an unheated zone into an entry of the SACE
' 2016 certificate's boundary record. DispersioniANonC first finds the id of the unheated zone
' that the element faces. It then branches on the structure type. Windows, opaque and precomputed
' structures are loaded by id from the current relation database and copied into the glazed or
' opaque surface arrays. Thermal bridges go into the bridge array with a numeric category. The
' three ByRef counters are shared with the caller across repeated calls, and each handled element
' appends one slot at its counter's index and then advances that counter.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports System.Windows.Forms
Imports RensaTra


Imports TERMOLOG.Computi
Imports TERMOLOG.Archivi.Elementi

Partial Public Class SACECertificato2016

    ''' <summary>
    ''' Fills confineAmbienteNonClimatizzato for a single element disp; outinv supplies the monthly
    ''' solar and extra-flow values used for windows. The caller must keep each counter equal to the
    ''' current length of its array, starting at 0 with the array still Nothing, because ReDim
    ''' Preserve sizes the array to counter + 1. After a handled element, the counter again equals
    ''' the new length.
    ''' </summary>
    Private Sub DispersioniANonC(ByVal disp As Archivi.Edificio.clDispersione_11300, ByVal prg As Archivi.clProgetto, ByVal zona As Archivi.Edificio.clZonaRiscaldata_11300, ByVal outinv As Archivi.Edificio.clDispersione_OUTPUT_INV, ByRef iponte As Integer, ByRef iopaca As Integer, ByRef ivetrata As Integer, ByRef confineAmbienteNonClimatizzato As SACE2016.Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzato)
        Dim f As Integer
        ' With On Error Resume Next, a statement that raises an error is skipped and the next one
        ' runs. A failed load or lookup therefore leaves an entry partly filled, yet its counter
        ' is still advanced.
        On Error Resume Next
        Dim idnc As Integer = 0
        ' gb_ZoneNon is read from index 1 up to gb_numZoneNon, so the loop bound is the count
        ' minus one and the array is indexed with idnc + 1.
        Dim c As Integer = prg.IstanzaProprieta.gb_numZoneNon - 1
        For idnc = 0 To c
            ' Zones with TipoZNR 2 are skipped. Among the rest, the last zone whose Nome equals
            ' disp.Verso sets f. If none matches, f keeps its default 0 and the reference becomes
            ' "Ambienti non Climatizzati 0".
            If prg.IstanzaProprieta.gb_ZoneNon(idnc + 1).TipoZNR <> 2 Then
                If disp.Verso = prg.IstanzaProprieta.gb_ZoneNon(idnc + 1).Nome Then
                    f = CInt(prg.IstanzaProprieta.gb_ZoneNon(idnc + 1).id)
                End If
            End If
        Next
        Select Case disp.tipoStrutt
            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                Dim objFinestra As New Archivi.Elementi.Finestra
                objFinestra.RetrieveFromId(Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), disp.IDStruttura, Nothing)
                ' ReDim Preserve with ivetrata as the upper bound adds exactly one slot when
                ' ivetrata equals the current length, keeping earlier windows. For example, with
                ' two windows stored and ivetrata = 2, the array grows to three elements.
                ReDim Preserve confineAmbienteNonClimatizzato.superficieVetrata(ivetrata)
                confineAmbienteNonClimatizzato.superficieVetrata(ivetrata) = New SACE2016.Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzatoSuperficieVetrata
                ' Names of 100 characters or more are cut to their first 100. A 120-character name
                ' keeps 100 characters, and a 100-character name is kept whole.
                If objFinestra.Nome.Length > 99 Then
                    confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).descrizione = objFinestra.Nome.Substring(0, 100)
                Else
                    confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).descrizione = objFinestra.Nome
                End If

                ' The net area comes from the heat-loss element, while perimeter, frame area and
                ' glass area come from the window's first geometry record.
                confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).superficieDisperdente = disp.AreaNetta

                confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).perimetroVetro = objFinestra.primoGeometria.lg
                confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).areaTelaio = objFinestra.primoGeometria.Af
                confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).areaVetro = objFinestra.primoGeometria.Ag
                confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).inclinazione = disp.beta
                confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).schermatureMobili = Format(objFinestra.Fshut, "#,##0.00")


                confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).deltaR = objFinestra.DR
                ' The nominal transmittance is taken from the window record and the corrected one
                ' from the heat-loss element. The source flag is always 1 for windows.
                confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).trasmittanzaInfisso = GetCampoTrasmittanza(objFinestra.Uw)
                confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).trasmittanzaInfissoCorretta = GetCampoTrasmittanza(disp.U)
                confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).fonteTrasmittanzaInfisso = 1
                confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).EmissivitaSuperficieTrasparente = objFinestra.Epsilon
                confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).EmissivitaSuperficieTrasparenteSpecified = True
                confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).TrasmittanzaEnergiaSolareTotale = objFinestra.primoCoeffTrasmSolare.g_gl_n
                confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).TrasmittanzaEnergiaSolareTotaleSpecified = True
                ' Component and zone references are text keys built from the ids, e.g. "Finestra
                ' 12" and "Ambienti non Climatizzati 3".
                confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).idComponenteVetrata = "Finestra " & CStr(objFinestra.Id)
                confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).idAmbienteConfinante = "Ambienti non Climatizzati " & f

                confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).StrutturaChiusuraTrasparente = New SACE2016.typeStrutturaChiusuraTrasparente
                ' The closure class is found through the window id by IDComboSerramenti and then
                ' converted by TraduciSerramenti. The "other" text is looked up separately with
                ' the same id.
                confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).StrutturaChiusuraTrasparente.AltroChiusureTrasparenti = IDComboSerramentiAltro(objFinestra.Id)
                confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).StrutturaChiusuraTrasparente.IDChiusureTrasparenti = TraduciSerramenti(IDComboSerramenti(objFinestra.Id))
                confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).StrutturaChiusuraTrasparente.IDChiusureTrasparentiSpecified = True

                'inserimento valori irraggiati
                confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).extraFlusso = New Decimal(11) {}
                confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).apportiSolari = New Decimal(11) {}
                ' This overwrites the two-decimal value set earlier, so the stored shading factor
                ' keeps four decimals.
                confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).schermatureMobili = Format(objFinestra.Fshut, "#,##0.0000")
                ' Each month's gain is divided by 3.6, divided by the days in that month and
                ' multiplied by 1000. Year 2001 is not a leap year, so February counts 28 days.
                ' For example, a January value of 111.6 gives 111.6 / 3.6 = 31, then 31 / 31 = 1,
                ' and 1 × 1000 = 1000.
                For idm As Integer = 0 To 11
                    ' When the heating-season gain for a month is exactly zero, the cooling-season
                    ' gain is used instead. Otherwise the heating value wins.
                    If outinv.Qsol_Risc(idm) = 0 Then
                        confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).apportiSolari(idm) = outinv.Qsol_Raff(idm) / 3.6 / System.DateTime.DaysInMonth(2001, idm + 1) * 1000
                    Else
                        confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).apportiSolari(idm) = outinv.Qsol_Risc(idm) / 3.6 / System.DateTime.DaysInMonth(2001, idm + 1) * 1000
                    End If
                    confineAmbienteNonClimatizzato.superficieVetrata(ivetrata).extraFlusso(idm) = outinv.Fir(idm)
                Next
                ivetrata = ivetrata + 1
            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                ' Opaque and precomputed structures share the superficieOpaca array and the iopaca
                ' counter, so their entries are interleaved in call order.
                ReDim Preserve confineAmbienteNonClimatizzato.superficieOpaca(iopaca)
                confineAmbienteNonClimatizzato.superficieOpaca(iopaca) = New SACE2016.Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzatoSuperficieOpaca
                Dim objOpaca As New Archivi.Elementi.Opaca
                objOpaca.RetrieveFromId(Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), disp.IDStruttura, False, Nothing)

                confineAmbienteNonClimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca = New SACE2016.typeStrutturaChiusuraOpaca
                ' tipo codes: walls and doors give 0, floors give 1, ceilings and roofs give 2,
                ' and roller-shutter boxes give 3. Walls, doors and boxes fill the
                ' vertical-closure fields, floors fill the basement fields and ceilings and roofs
                ' fill the covering fields. Any other TipoOpaca sets neither a tipo nor a closure
                ' id.
                Select Case objOpaca.TipoOpaca
                    Case Opaca.E_TIPO.PARETE, Opaca.E_TIPO.PORTA
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).tipo = 0
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpache = TraduciOpacheVerticali(IDComboOpacheVerticali(objOpaca.Id))
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpacheSpecified = True
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.AltroChiusureVerticaliOpache = IDComboOpacheVerticaliAltro(objOpaca.Id)
                    Case Opaca.E_TIPO.PAVIMENTO
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).tipo = 1
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureBasamento = TraduciOpacheBasamento(IDComboOpacheBasamento(objOpaca.Id))
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureBasamentoSpecified = True
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.AltroChiusureBasamento = IDComboOpacheBasamentoAltro(objOpaca.Id)
                    Case Opaca.E_TIPO.SOFFITTO, Opaca.E_TIPO.COPERTURA
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).tipo = 2
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureCoperturaOpache = TraduciOpacheCopertura(IDComboOpacheCoperture(objOpaca.Id))
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureCoperturaOpacheSpecified = True
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.AltroChiusureCoperturaOpache = IDComboOpacheCopertureAltro(objOpaca.Id)
                    Case Opaca.E_TIPO.CASSONETTO
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).tipo = 3
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpache = TraduciOpacheVerticali(IDComboOpacheVerticali(objOpaca.Id))
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpacheSpecified = True
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.AltroChiusureVerticaliOpache = IDComboOpacheVerticaliAltro(objOpaca.Id)
                End Select

                If objOpaca.Nome.Length > 99 Then
                    confineAmbienteNonClimatizzato.superficieOpaca(iopaca).descrizione = objOpaca.Nome.Substring(0, 100)
                Else
                    confineAmbienteNonClimatizzato.superficieOpaca(iopaca).descrizione = objOpaca.Nome
                End If
                confineAmbienteNonClimatizzato.superficieOpaca(iopaca).superficieDisperdente = disp.AreaNetta
                confineAmbienteNonClimatizzato.superficieOpaca(iopaca).trasmittanza = GetCampoTrasmittanza(objOpaca.U)
                confineAmbienteNonClimatizzato.superficieOpaca(iopaca).inclinazione = disp.beta
                ' The transmittance source is the index stored from the opaque structure's
                ' calculation-type selection, while precomputed structures always get 0.
                confineAmbienteNonClimatizzato.superficieOpaca(iopaca).fonteTrasmittanza = objOpaca.cmbTipoCalcolo_SelectedIndex
                confineAmbienteNonClimatizzato.superficieOpaca(iopaca).idComponenteStratigrafia = "Stratigrafia " & CStr(objOpaca.Id)
                confineAmbienteNonClimatizzato.superficieOpaca(iopaca).idAmbienteConfinante = "Ambienti non Climatizzati " & f
                ' The areal heat capacity comes straight from the opaque record. For precomputed
                ' structures, Capacita plays the same role.
                confineAmbienteNonClimatizzato.superficieOpaca(iopaca).capacitaTermica = objOpaca.CapacitàTermicaAreica

                'inserimento valori irraggiati
                confineAmbienteNonClimatizzato.superficieOpaca(iopaca).extraFlusso = New Decimal(11) {}
                confineAmbienteNonClimatizzato.superficieOpaca(iopaca).apportiSolari = New Decimal(11) {}
                For idm As Integer = 0 To 11
                Next
                iopaca = iopaca + 1
            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                ReDim Preserve confineAmbienteNonClimatizzato.superficieOpaca(iopaca)
                confineAmbienteNonClimatizzato.superficieOpaca(iopaca) = New SACE2016.Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzatoSuperficieOpaca
                Dim pre As New Archivi.Elementi.Precalcolata
                pre.RetrieveFromId(Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), disp.IDStruttura, Nothing)

                confineAmbienteNonClimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca = New SACE2016.typeStrutturaChiusuraOpaca
                ' The same tipo codes and closure fields as for opaque structures apply, keyed on
                ' E_TIPO_PRECALCOLATA instead of Opaca.E_TIPO.
                Select Case pre.Tipo
                    Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PARETE, Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PORTA
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).tipo = 0
                        ' The lookups receive the precomputed Id plus 100000, whereas opaque
                        ' structures pass their Id unchanged. For example, precomputed Id 7 is
                        ' looked up as 100007, although the stratigraphy reference still uses the
                        ' plain Id, "Stratigrafia 7".
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpache = TraduciOpacheVerticali(IDComboOpacheVerticali(pre.Id + 100000))
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpacheSpecified = True
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.AltroChiusureVerticaliOpache = IDComboOpacheVerticaliAltro(pre.Id + 100000)
                    Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).tipo = 1
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureBasamento = TraduciOpacheBasamento(IDComboOpacheBasamento(pre.Id + 100000))
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureBasamentoSpecified = True
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.AltroChiusureBasamento = IDComboOpacheBasamentoAltro(pre.Id + 100000)
                    Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.SOFFITTO, Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.COPERTURA
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).tipo = 2
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureCoperturaOpache = TraduciOpacheCopertura(IDComboOpacheCoperture(pre.Id + 100000))
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureCoperturaOpacheSpecified = True
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.AltroChiusureCoperturaOpache = IDComboOpacheCopertureAltro(pre.Id + 100000)
                    Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.CASSONETTO
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).tipo = 3
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpache = TraduciOpacheVerticali(IDComboOpacheVerticali(pre.Id + 100000))
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpacheSpecified = True
                        confineAmbienteNonClimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.AltroChiusureVerticaliOpache = IDComboOpacheVerticaliAltro(pre.Id + 100000)
                End Select
                If pre.Nome.Length > 99 Then
                    confineAmbienteNonClimatizzato.superficieOpaca(iopaca).descrizione = pre.Nome.Substring(0, 100)
                Else
                    confineAmbienteNonClimatizzato.superficieOpaca(iopaca).descrizione = pre.Nome
                End If
                confineAmbienteNonClimatizzato.superficieOpaca(iopaca).superficieDisperdente = disp.AreaNetta
                confineAmbienteNonClimatizzato.superficieOpaca(iopaca).trasmittanza = GetCampoTrasmittanza(pre.U)
                confineAmbienteNonClimatizzato.superficieOpaca(iopaca).inclinazione = disp.beta
                confineAmbienteNonClimatizzato.superficieOpaca(iopaca).fonteTrasmittanza = 0
                confineAmbienteNonClimatizzato.superficieOpaca(iopaca).idComponenteStratigrafia = "Stratigrafia " & CStr(pre.Id)
                confineAmbienteNonClimatizzato.superficieOpaca(iopaca).idAmbienteConfinante = "Ambienti non Climatizzati " & f
                confineAmbienteNonClimatizzato.superficieOpaca(iopaca).capacitaTermica = pre.Capacita
                'inserimento valori irraggiati
                confineAmbienteNonClimatizzato.superficieOpaca(iopaca).extraFlusso = New Decimal(11) {}
                confineAmbienteNonClimatizzato.superficieOpaca(iopaca).apportiSolari = New Decimal(11) {}
                For idm As Integer = 0 To 11
                Next
                iopaca = iopaca + 1
            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                ' The bridge record is loaded only to read its Categoria. Description, linear
                ' transmittance and length all come from the heat-loss element itself.
                Dim pt As New Archivi.Elementi.PonteTermico
                pt.RetrieveFromId(Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), disp.IDStruttura, False, Nothing)

                ReDim Preserve confineAmbienteNonClimatizzato.PonteTermico(iponte)
                confineAmbienteNonClimatizzato.PonteTermico(iponte) = New SACE2016.Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzatoPonteTermico

                ' Unlike the other branches, the description is taken from the heat-loss element's
                ' own name rather than from the loaded record. It is truncated to 100 characters
                ' in the same way.
                If disp.nome.Length > 99 Then
                    confineAmbienteNonClimatizzato.PonteTermico(iponte).descrizione = disp.nome.Substring(0, 100)
                Else
                    confineAmbienteNonClimatizzato.PonteTermico(iponte).descrizione = disp.nome
                End If
                confineAmbienteNonClimatizzato.PonteTermico(iponte).trasmittanzaLineare = disp.U
                ' For thermal bridges, the element's AreaNetta is stored as the length.
                confineAmbienteNonClimatizzato.PonteTermico(iponte).lunghezza = disp.AreaNetta
                confineAmbienteNonClimatizzato.PonteTermico(iponte).idAmbienteConfinante = "Ambienti non Climatizzati " & f

                ' Category text is matched exactly, including case and spacing, to codes 0 to 8:
                ' roofs 0, balconies 1, corners 2, floors 3, internal walls 4, ground 5, pillars
                ' 6, windows 7 and the remaining listed cases 8. A category text not listed leaves
                ' categoria at its default.
                Select Case pt.Categoria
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

                iponte = iponte + 1
            ' Ground-contact structures add no entry here and leave all three counters unchanged.
            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO

        End Select
    End Sub

End Class
