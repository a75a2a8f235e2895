' Turns one heat-loss element of a heated zone into entries for the external-boundary section of
' the 2016 SACE certificate data. Depending on the structure kind, it reads a window, an opaque
' structure, a precalculated structure or a thermal bridge from the current project database. It
' then appends a matching entry to the glazed, opaque or bridge array of confineesterno. The three
' ByRef counters hold the next free index of each array, and each appended entry grows its array
' with ReDim Preserve before bumping its counter, so a caller looping over a zone's dispersions
' must start them at zero and pass the same confineesterno each time. Monthly shading, extra-flux
' and solar-gain values are copied from the paired outinv record.
Option Explicit On
Option Strict Off
Imports System.IO.Directory
Imports System.Windows.Forms

Imports Microsoft.VisualBasic.CompilerServices

Imports Termolog.SACE2016


Partial Public Class SACECertificato2016

    ''' <summary>
    ''' Calcola le dispersioni verso l'esterno.
    ''' </summary>
    Private Sub DispersioniEsterno(ByVal disp As Archivi.Edificio.clDispersione_11300, ByVal prg As Archivi.clProgetto, ByVal zona As Archivi.Edificio.clZonaRiscaldata_11300, ByVal outinv As Archivi.Edificio.clDispersione_OUTPUT_INV, ByRef iponte As Integer, ByRef iopaca As Integer, ByRef ivetrata As Integer, ByRef confineesterno As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsterno)

        ' With On Error Resume Next, any exception skips only the statement that raised it, such
        ' as a failed database read or an assignment into a nested object that was never created.
        ' The remaining fields are still written and the counter is still advanced, so an entry
        ' can reach the certificate only partly filled.
        On Error Resume Next

        ' Branches on the dispersion's structure kind. Each branch appends to its own array and
        ' advances only its own counter, so a window call leaves iopaca and iponte unchanged.
        Select Case disp.tipoStrutt
            Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA

                Dim lfin As New TERMOLOG.Archivi.Elementi.Finestra
                ' Reads the window by id from the relation database located through the
                ' class-level foldertemp path. Its geometry, glazing and transmittance fields feed
                ' the entry built below.
                lfin.RetrieveFromId(TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), disp.IDStruttura)

                ' ReDim Preserve to upper bound ivetrata makes the array ivetrata+1 long and keeps
                ' earlier windows. With ivetrata = 0 the array gets its first slot; with ivetrata
                ' = 3 a fourth slot is added after indices 0..2. The counter must therefore equal
                ' the array's current length when this runs.
                ReDim Preserve confineesterno.superficieVetrata(ivetrata)

                confineesterno.superficieVetrata(ivetrata) = New Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoSuperficieVetrata
                ' Names longer than 99 characters are cut to their first 100, so the description
                ' never exceeds 100. A 130-character name keeps 100, a 100-character name passes
                ' through Substring unchanged, and a 99-character name is copied as is.
                If lfin.Nome.Length > 99 Then
                    confineesterno.superficieVetrata(ivetrata).descrizione = lfin.Nome.Substring(0, 100)
                Else
                    confineesterno.superficieVetrata(ivetrata).descrizione = lfin.Nome
                End If
                ' The dispersing surface is the dispersion's net area, not the window's own
                ' geometry. Perimeter, frame area and glass area come from the first frame
                ' geometry.
                confineesterno.superficieVetrata(ivetrata).superficieDisperdente = disp.AreaNetta
                confineesterno.superficieVetrata(ivetrata).perimetroVetro = lfin.primoGeometria.lg
                confineesterno.superficieVetrata(ivetrata).areaTelaio = lfin.primoGeometria.Af
                confineesterno.superficieVetrata(ivetrata).areaVetro = lfin.primoGeometria.Ag
                confineesterno.superficieVetrata(ivetrata).inclinazione = disp.beta

                ' Maps the compass point to an azimuth in degrees, measured from south and turning
                ' through west in 45-degree steps, so S is 0, W is 90, N is 180 and E is 270. Any
                ' other string, including an empty one, matches no case and leaves esposizione at
                ' its default.
                Select Case disp.Direzione
                    Case "S"
                        confineesterno.superficieVetrata(ivetrata).esposizione = 0
                    Case "SW"
                        confineesterno.superficieVetrata(ivetrata).esposizione = 45
                    Case "W"
                        confineesterno.superficieVetrata(ivetrata).esposizione = 90
                    Case "NW"
                        confineesterno.superficieVetrata(ivetrata).esposizione = 135
                    Case "N"
                        confineesterno.superficieVetrata(ivetrata).esposizione = 180
                    Case "NE"
                        confineesterno.superficieVetrata(ivetrata).esposizione = 225
                    Case "E"
                        confineesterno.superficieVetrata(ivetrata).esposizione = 270
                    Case "SE"
                        confineesterno.superficieVetrata(ivetrata).esposizione = 315
                End Select
                ' The movable-shading factor is written through Format with thousands grouping and
                ' exactly four decimals, using the current culture's separators. For example, 0.65
                ' becomes 0.6500 with the culture's decimal mark.
                confineesterno.superficieVetrata(ivetrata).schermatureMobili = Format(lfin.Fshut, "#,##0.0000")
                confineesterno.superficieVetrata(ivetrata).deltaR = lfin.DR
                confineesterno.superficieVetrata(ivetrata).EmissivitaSuperficieTrasparente = lfin.Epsilon
                confineesterno.superficieVetrata(ivetrata).EmissivitaSuperficieTrasparenteSpecified = True
                ' Emissivity and total solar transmittance are flagged Specified so they are
                ' emitted. Every transmittance-like value in this Sub passes through
                ' GetCampoTrasmittanza.
                confineesterno.superficieVetrata(ivetrata).TrasmittanzaEnergiaSolareTotale = Me.GetCampoTrasmittanza(lfin.primoCoeffTrasmSolare.g_gl_n)
                confineesterno.superficieVetrata(ivetrata).TrasmittanzaEnergiaSolareTotaleSpecified = True
                ' Two frame transmittances are exported: the window record's own Uw, and the
                ' dispersion's U as the corrected value.
                confineesterno.superficieVetrata(ivetrata).trasmittanzaInfisso = Me.GetCampoTrasmittanza(lfin.Uw)
                confineesterno.superficieVetrata(ivetrata).trasmittanzaInfissoCorretta = Me.GetCampoTrasmittanza(disp.U)
                confineesterno.superficieVetrata(ivetrata).fonteTrasmittanzaInfisso = Cert2016Tipo_Fonte.Progettistacondocumentazione
                ' The component id is the text "Finestra " followed by the window id, for example
                ' "Finestra 17". The second frame reuses the same text, so both frames point at
                ' one component.
                confineesterno.superficieVetrata(ivetrata).idComponenteVetrata = "Finestra " & lfin.Id
                confineesterno.superficieVetrata(ivetrata).StrutturaChiusuraTrasparente = New typeStrutturaChiusuraTrasparente()
                ' The closure classification comes from per-window lookups keyed by the window id.
                ' The combo value is passed through TraduciSerramenti to get the certificate code,
                ' while the "other" text is assigned directly.
                confineesterno.superficieVetrata(ivetrata).StrutturaChiusuraTrasparente.AltroChiusureTrasparenti = IDComboSerramentiAltro(lfin.Id)
                confineesterno.superficieVetrata(ivetrata).StrutturaChiusuraTrasparente.IDChiusureTrasparenti = TraduciSerramenti(IDComboSerramenti(lfin.Id))
                confineesterno.superficieVetrata(ivetrata).StrutturaChiusuraTrasparente.IDChiusureTrasparentiSpecified = True

                ' A second frame is exported only when its frame area is positive; a zero area
                ' leaves secondoInfisso unset. It reuses the dispersion's net area and the first
                ' frame's Uw, but takes its own glass area, frame area and perimeter.
                If lfin.secondoGeometria.Af > 0 Then
                    confineesterno.superficieVetrata(ivetrata).secondoInfisso = New Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoSuperficieVetrataSecondoInfisso
                    If lfin.secondoVetro.NomeOpaca_Vetro.Length > 99 Then
                        confineesterno.superficieVetrata(ivetrata).secondoInfisso.descrizione = lfin.secondoVetro.NomeOpaca_Vetro.Substring(0, 100)
                    Else
                        confineesterno.superficieVetrata(ivetrata).secondoInfisso.descrizione = lfin.secondoVetro.NomeOpaca_Vetro
                    End If
                    confineesterno.superficieVetrata(ivetrata).secondoInfisso.superficieDisperdente = disp.AreaNetta
                    confineesterno.superficieVetrata(ivetrata).secondoInfisso.areaVetro = lfin.secondoGeometria.Ag
                    confineesterno.superficieVetrata(ivetrata).secondoInfisso.areaTelaio = lfin.secondoGeometria.Af
                    confineesterno.superficieVetrata(ivetrata).secondoInfisso.fonteTrasmittanzaInfisso = Cert2016Tipo_Fonte.Progettistacondocumentazione
                    confineesterno.superficieVetrata(ivetrata).secondoInfisso.idComponenteVetrata = "Finestra " & lfin.Id
                    confineesterno.superficieVetrata(ivetrata).secondoInfisso.trasmittanzaInfisso = Me.GetCampoTrasmittanza(lfin.Uw)
                    confineesterno.superficieVetrata(ivetrata).secondoInfisso.perimetroVetro = lfin.secondoGeometria.lg
                End If

                ' New Decimal(11) {} creates 12 slots, indices 0 to 11, one per month with January
                ' at 0. The loop copies the monthly shading and extra-flux factors from outinv at
                ' the same index.
                confineesterno.superficieVetrata(ivetrata).fattoreOmbreggiatura = New Decimal(11) {}
                confineesterno.superficieVetrata(ivetrata).extraFlusso = New Decimal(11) {}
                confineesterno.superficieVetrata(ivetrata).apportiSolari = New Decimal(11) {}
                For im As Integer = 0 To 11
                    confineesterno.superficieVetrata(ivetrata).fattoreOmbreggiatura(im) = outinv.Fshob(im)
                    confineesterno.superficieVetrata(ivetrata).extraFlusso(im) = outinv.Fir(im)

                    ' Monthly solar gain uses the heating value unless it is exactly zero, in
                    ' which case it uses the cooling value. The chosen value is divided by 3.6, by
                    ' the days in month im+1 and by 24, then multiplied by 1000. Year 2001 is not
                    ' a leap year, so February always counts 28 days. Example: 360 in January
                    ' gives 360/3.6 = 100, then /31 = 3.2258, /24 = 0.13441, and x1000 ≈ 134.41.
                    If outinv.Qsol_Risc(im) = 0 Then
                        confineesterno.superficieVetrata(ivetrata).apportiSolari(im) = (outinv.Qsol_Raff(im) / 3.6 / DateTime.DaysInMonth(2001, im + 1)) / 24 * 1000
                    Else
                        confineesterno.superficieVetrata(ivetrata).apportiSolari(im) = (outinv.Qsol_Risc(im) / 3.6 / DateTime.DaysInMonth(2001, im + 1)) / 24 * 1000
                    End If
                Next
                ' The diffuse shading factor is assigned only when it is nonzero; otherwise the
                ' field keeps the value the new entry was created with.
                If outinv.Fer <> 0 Then
                    confineesterno.superficieVetrata(ivetrata).fattoreOmbreggiaturaDiffusa = outinv.Fer
                End If
                ' Advances past the filled slot, so the next window call grows the array by one.
                ivetrata = ivetrata + 1

            ' Plain opaque structures and opaque structures with openings share this branch. They
            ' also share the opaque array and iopaca with the precalculated structures below.
            Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA

                'SOLO STRUTTURA OPACA ed orizzontale


                ReDim Preserve confineesterno.superficieOpaca(iopaca)

                ' The entry object is created before the structure is read, so a slot object
                ' exists at this index even if the read fails.
                confineesterno.superficieOpaca(iopaca) = New Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoSuperficieOpaca

                Dim lopa As New Archivi.Elementi.Opaca
                ' Reads the opaque record, passing False as the third argument. The record
                ' supplies the kind, name, U, areal heat capacity and calculation-method index
                ' used below.
                lopa.RetrieveFromId(TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), disp.IDStruttura, False)

                confineesterno.superficieOpaca(iopaca).StrutturaChiusuraOpaca = New typeStrutturaChiusuraOpaca
                ' The opaque kind selects the certificate category and which lookup family
                ' (vertical, base or roof) fills StrutturaChiusuraOpaca. A kind not listed here
                ' leaves tipo and all closure ids unset, while the empty StrutturaChiusuraOpaca
                ' stays attached.
                Select Case lopa.TipoOpaca
                    ' Walls and doors are exported as vertical or lower-horizontal elements, using
                    ' the vertical-closure tables keyed by the structure id.
                    Case Archivi.Elementi.Opaca.E_TIPO.PARETE, Archivi.Elementi.Opaca.E_TIPO.Porta
                        confineesterno.superficieOpaca(iopaca).tipo = Cert2016Tipo_Opaca.VerticaleOrizzontaleInferiore
                        confineesterno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpache = Me.TraduciOpacheVerticali(IDComboOpacheVerticali(lopa.Id))
                        confineesterno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpacheSpecified = True
                        confineesterno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.AltroChiusureVerticaliOpache = IDComboOpacheVerticaliAltro(lopa.Id)

                    Case Archivi.Elementi.Opaca.E_TIPO.PAVIMENTO
                        confineesterno.superficieOpaca(iopaca).tipo = Cert2016Tipo_Opaca.Basamento
                        confineesterno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureBasamento = Me.TraduciOpacheBasamento(IDComboOpacheBasamento(lopa.Id))
                        confineesterno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureBasamentoSpecified = True
                        confineesterno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.AltroChiusureBasamento = IDComboOpacheBasamentoAltro(lopa.Id)

                    ' Ceilings are exported as coverings, using the roof-closure tables keyed by
                    ' the structure id.
                    Case Archivi.Elementi.Opaca.E_TIPO.Pavimento, Archivi.Elementi.Opaca.E_TIPO.Soffitto
                        confineesterno.superficieOpaca(iopaca).tipo = Cert2016Tipo_Opaca.Copertura
                        confineesterno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureCoperturaOpache = Me.TraduciOpacheCopertura(IDComboOpacheCoperture(lopa.Id))
                        confineesterno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureCoperturaOpacheSpecified = True
                        confineesterno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.AltroChiusureCoperturaOpache = IDComboOpacheCopertureAltro(lopa.Id)

                    ' Roller-shutter boxes also use the vertical-closure tables, but are classed
                    ' as upper-horizontal elements.
                    Case Archivi.Elementi.Opaca.E_TIPO.CASSONETTO
                        confineesterno.superficieOpaca(iopaca).tipo = Cert2016Tipo_Opaca.VerticaleOrizzontaleSuperiore
                        confineesterno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpache = Me.TraduciOpacheVerticali(IDComboOpacheVerticali(lopa.Id))
                        confineesterno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpacheSpecified = True
                        confineesterno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.AltroChiusureVerticaliOpache = IDComboOpacheVerticaliAltro(lopa.Id)
                End Select
                If lopa.Nome.Length > 99 Then
                    confineesterno.superficieOpaca(iopaca).descrizione = lopa.Nome.Substring(0, 100)
                Else
                    confineesterno.superficieOpaca(iopaca).descrizione = lopa.Nome
                End If

                ' Area, transmittance and tilt come from the dispersion and the structure as for
                ' windows. The tilt disp.beta is copied as given.
                confineesterno.superficieOpaca(iopaca).superficieDisperdente = disp.AreaNetta
                confineesterno.superficieOpaca(iopaca).trasmittanza = Me.GetCampoTrasmittanza(lopa.U)
                confineesterno.superficieOpaca(iopaca).inclinazione = disp.beta


                ' Uses the same compass-to-degrees mapping as for windows. esposizioneSpecified is
                ' set afterwards even when no case matched, so an unmatched direction is emitted
                ' with the default value.
                Select Case disp.Direzione
                    Case "S"
                        confineesterno.superficieOpaca(iopaca).esposizione = 0
                    Case "SW"
                        confineesterno.superficieOpaca(iopaca).esposizione = 45
                    Case "W"
                        confineesterno.superficieOpaca(iopaca).esposizione = 90
                    Case "NW"
                        confineesterno.superficieOpaca(iopaca).esposizione = 135
                    Case "N"
                        confineesterno.superficieOpaca(iopaca).esposizione = 180
                    Case "NE"
                        confineesterno.superficieOpaca(iopaca).esposizione = 225
                    Case "E"
                        confineesterno.superficieOpaca(iopaca).esposizione = 270
                    Case "SE"
                        confineesterno.superficieOpaca(iopaca).esposizione = 315
                End Select

                confineesterno.superficieOpaca(iopaca).esposizioneSpecified = True
                ' The calculation-method combo index is assigned directly to the source field.
                ' With Option Strict Off, the integer converts to the enumeration member whose
                ' underlying value equals the index, so the combo order must follow the
                ' enumeration order.
                confineesterno.superficieOpaca(iopaca).fonteTrasmittanza = lopa.cmbTipoCalcolo_SelectedIndex
                ' The external emissivity is fixed at 0.9 for every opaque entry, whatever the
                ' structure.
                confineesterno.superficieOpaca(iopaca).EmissivitaSuperficieEsterna = 0.9
                confineesterno.superficieOpaca(iopaca).EmissivitaSuperficieEsternaSpecified = True
                confineesterno.superficieOpaca(iopaca).FattoreAssorbimentoSolare = disp.ApportiSolari_fcDaSchermo_OpacaPrecalcolata
                confineesterno.superficieOpaca(iopaca).FattoreAssorbimentoSolareSpecified = True
                ' The text "Stratigrafia " plus the structure id ties the entry to its layered
                ' component.
                confineesterno.superficieOpaca(iopaca).idComponenteStratigrafia = "Stratigrafia " & lopa.Id
                confineesterno.superficieOpaca(iopaca).capacitaTermica = lopa.CapacitàTermicaAreica
                ' Choose is 1-based, hence the +1: schermo 0 gives Scuro, 1 gives Medio and 2
                ' gives Chiaro. Any other value makes Choose return Nothing, which becomes the
                ' colour field's default.
                confineesterno.superficieOpaca(iopaca).colore = Choose(disp.schermo_OpacaPrecalcolata + 1, Cert2016Tipo_ColoreSuperficie.Scuro, Cert2016Tipo_ColoreSuperficie.Medio, Cert2016Tipo_ColoreSuperficie.Chiaro)

                ' The monthly arrays are filled exactly as for windows, with the same
                ' heating-or-cooling choice and the same conversion of the solar gain.
                confineesterno.superficieOpaca(iopaca).fattoreOmbreggiatura = New Decimal(11) {}
                confineesterno.superficieOpaca(iopaca).extraFlusso = New Decimal(11) {}
                confineesterno.superficieOpaca(iopaca).apportiSolari = New Decimal(11) {}
                For im As Integer = 0 To 11
                    confineesterno.superficieOpaca(iopaca).fattoreOmbreggiatura(im) = outinv.Fshob(im)
                    confineesterno.superficieOpaca(iopaca).extraFlusso(im) = outinv.Fir(im)
                    If outinv.Qsol_Risc(im) = 0 Then
                        confineesterno.superficieOpaca(iopaca).apportiSolari(im) = (outinv.Qsol_Raff(im) / 3.6 / DateTime.DaysInMonth(2001, im + 1)) / 24 * 1000
                    Else
                        confineesterno.superficieOpaca(iopaca).apportiSolari(im) = (outinv.Qsol_Risc(im) / 3.6 / DateTime.DaysInMonth(2001, im + 1)) / 24 * 1000
                    End If
                Next

                If outinv.Fer <> 0 Then
                    confineesterno.superficieOpaca(iopaca).fattoreOmbreggiaturaDiffusa = outinv.Fer
                End If
                iopaca = iopaca + 1

            ' Precalculated structures are always written as opaque entries and advance the same
            ' iopaca counter as the branch above.
            Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                'la precalcolata è sempre opaca

                'SOLO STRUTTURA OPACA ed orizzontale


                ReDim Preserve confineesterno.superficieOpaca(iopaca)

                confineesterno.superficieOpaca(iopaca) = New Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoSuperficieOpaca

                Dim lopa As New Archivi.Elementi.Precalcolata
                ' Reads the precalculated record, which supplies the kind, name, U and heat
                ' capacity.
                lopa.RetrieveFromId(TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), disp.IDStruttura)

                confineesterno.superficieOpaca(iopaca).StrutturaChiusuraOpaca = New typeStrutturaChiusuraOpaca
                Select Case lopa.Tipo
                    Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PARETE, Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PORTA
                        confineesterno.superficieOpaca(iopaca).tipo = Cert2016Tipo_Opaca.VerticaleOrizzontaleInferiore
                        ' Lookups for precalculated structures are keyed by Id + 100000 rather
                        ' than the plain Id used for ordinary opaque structures, so precalculated
                        ' id 12 is looked up as 100012. This keeps the two id ranges apart within
                        ' the same lookup tables.
                        Dim idprecal As Integer = lopa.Id + 100000
                        confineesterno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpache = Me.TraduciOpacheVerticali(IDComboOpacheVerticali(idprecal))
                        confineesterno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpacheSpecified = True
                        confineesterno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.AltroChiusureVerticaliOpache = IDComboOpacheVerticaliAltro(idprecal)

                    Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO
                        confineesterno.superficieOpaca(iopaca).tipo = Cert2016Tipo_Opaca.Basamento
                        Dim idprecal As Integer = lopa.Id + 100000
                        confineesterno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureBasamento = Me.TraduciOpacheBasamento(IDComboOpacheBasamento(idprecal))
                        confineesterno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureBasamentoSpecified = True
                        confineesterno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.AltroChiusureBasamento = IDComboOpacheBasamentoAltro(idprecal)

                    ' Roofs and ceilings are exported as coverings through the roof-closure
                    ' tables.
                    Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.COPERTURA, Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.SOFFITTO
                        confineesterno.superficieOpaca(iopaca).tipo = Cert2016Tipo_Opaca.Copertura
                        Dim idprecal As Integer = lopa.Id + 100000
                        confineesterno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureCoperturaOpache = Me.TraduciOpacheCopertura(IDComboOpacheCoperture(idprecal))
                        confineesterno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureCoperturaOpacheSpecified = True
                        confineesterno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.AltroChiusureCoperturaOpache = IDComboOpacheCopertureAltro(idprecal)

                    Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.CASSONETTO
                        confineesterno.superficieOpaca(iopaca).tipo = Cert2016Tipo_Opaca.VerticaleOrizzontaleSuperiore
                        Dim idprecal As Integer = lopa.Id + 100000
                        confineesterno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpache = Me.TraduciOpacheVerticali(IDComboOpacheVerticali(idprecal))
                        confineesterno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpacheSpecified = True
                        confineesterno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.AltroChiusureVerticaliOpache = IDComboOpacheVerticaliAltro(idprecal)
                End Select

                If lopa.Nome.Length > 99 Then
                    confineesterno.superficieOpaca(iopaca).descrizione = lopa.Nome.Substring(0, 100)
                Else
                    confineesterno.superficieOpaca(iopaca).descrizione = lopa.Nome
                End If

                confineesterno.superficieOpaca(iopaca).superficieDisperdente = disp.AreaNetta
                confineesterno.superficieOpaca(iopaca).trasmittanza = Me.GetCampoTrasmittanza(lopa.U)
                confineesterno.superficieOpaca(iopaca).inclinazione = disp.beta

                Select Case disp.Direzione
                    Case "S"
                        confineesterno.superficieOpaca(iopaca).esposizione = 0
                    Case "SW"
                        confineesterno.superficieOpaca(iopaca).esposizione = 45
                    Case "W"
                        confineesterno.superficieOpaca(iopaca).esposizione = 90
                    Case "NW"
                        confineesterno.superficieOpaca(iopaca).esposizione = 135
                    Case "N"
                        confineesterno.superficieOpaca(iopaca).esposizione = 180
                    Case "NE"
                        confineesterno.superficieOpaca(iopaca).esposizione = 225
                    Case "E"
                        confineesterno.superficieOpaca(iopaca).esposizione = 270
                    Case "SE"
                        confineesterno.superficieOpaca(iopaca).esposizione = 315
                End Select

                confineesterno.superficieOpaca(iopaca).esposizioneSpecified = True
                ' The transmittance source here is always literature data, unlike ordinary opaque
                ' structures, which take it from their stored calculation method.
                confineesterno.superficieOpaca(iopaca).fonteTrasmittanza = Cert2016Tipo_Fonte.DatiLetteratura
                confineesterno.superficieOpaca(iopaca).EmissivitaSuperficieEsterna = 0.9
                confineesterno.superficieOpaca(iopaca).EmissivitaSuperficieEsternaSpecified = True
                confineesterno.superficieOpaca(iopaca).FattoreAssorbimentoSolare = disp.ApportiSolari_fcDaSchermo_OpacaPrecalcolata
                confineesterno.superficieOpaca(iopaca).FattoreAssorbimentoSolareSpecified = True
                confineesterno.superficieOpaca(iopaca).idComponenteStratigrafia = "Stratigrafia " & lopa.Id
                ' The heat capacity is taken from the precalculated record's Capacita rather than
                ' from a computed layered value.
                confineesterno.superficieOpaca(iopaca).capacitaTermica = lopa.Capacita
                confineesterno.superficieOpaca(iopaca).colore = Choose(disp.schermo_OpacaPrecalcolata + 1, Cert2016Tipo_ColoreSuperficie.Scuro, Cert2016Tipo_ColoreSuperficie.Medio, Cert2016Tipo_ColoreSuperficie.Chiaro)
                confineesterno.superficieOpaca(iopaca).fattoreOmbreggiatura = New Decimal(11) {}
                confineesterno.superficieOpaca(iopaca).extraFlusso = New Decimal(11) {}
                confineesterno.superficieOpaca(iopaca).apportiSolari = New Decimal(11) {}
                ' Monthly shading, extra flux and solar gain follow the same per-month rules and
                ' unit conversion used for windows.
                For im As Integer = 0 To 11
                    confineesterno.superficieOpaca(iopaca).fattoreOmbreggiatura(im) = outinv.Fshob(im)
                    confineesterno.superficieOpaca(iopaca).extraFlusso(im) = outinv.Fir(im)
                    If outinv.Qsol_Risc(im) = 0 Then
                        confineesterno.superficieOpaca(iopaca).apportiSolari(im) = (outinv.Qsol_Raff(im) / 3.6 / DateTime.DaysInMonth(2001, im + 1)) / 24 * 1000
                    Else
                        confineesterno.superficieOpaca(iopaca).apportiSolari(im) = (outinv.Qsol_Risc(im) / 3.6 / DateTime.DaysInMonth(2001, im + 1)) / 24 * 1000
                    End If
                Next
                iopaca = iopaca + 1

            Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                ' A thermal bridge with zero linear transmittance is dropped entirely. The Sub
                ' returns before any slot is added, so iponte does not advance and no entry
                ' appears.
                If disp.U = 0 Then Exit Sub

                Dim lpon As New TERMOLOG.Archivi.Elementi.PonteTermico

                ' The bridge record is read only for its category. The description, transmittance
                ' and length come from the dispersion itself.
                lpon.RetrieveFromId(TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), disp.IDStruttura, False)

                ReDim Preserve confineesterno.PonteTermico(iponte)

                confineesterno.PonteTermico(iponte) = New Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoPonteTermico
                ' The description comes from the dispersion's name and is cut to at most 100
                ' characters, as for the other elements.
                If disp.nome.Length > 99 Then
                    confineesterno.PonteTermico(iponte).descrizione = disp.nome.Substring(0, 100)
                Else
                    confineesterno.PonteTermico(iponte).descrizione = disp.nome
                End If

                confineesterno.PonteTermico(iponte).trasmittanzaLineare = Me.GetCampoTrasmittanza(disp.U)
                ' For bridges, the dispersion's AreaNetta field supplies the length that pairs
                ' with the linear transmittance.
                confineesterno.PonteTermico(iponte).lunghezza = disp.AreaNetta

                ' The stored category is upper-cased before matching, so "Balconi" and "BALCONI"
                ' both match. Broad group names and specific junction names are mapped onto a
                ' single certificate category each. A category not listed here leaves categoria at
                ' its default.
                Select Case lpon.Categoria.ToUpper
                    Case "COPERTURE", "PARETE CON COPERTURA INCLINATA", "COMPLUVI E DISPLUVI", "PARETE CON COPERTURA PIANA", "TETTO PIANO CON GRONDA", "TETTO PIANO CON PARAPETTO", "TETTO PIANO SENZA GRONDA", "TETTO SPIOVENTE", "TETTO SPIOVENTE CON TIMPANO"
                        confineesterno.PonteTermico(iponte).categoria = Cert2016Tipo_PonteTermico.PT_COPERTURE

                    Case "BALCONI", "PARETE VERTICALE CON BALCONE"
                        confineesterno.PonteTermico(iponte).categoria = Cert2016Tipo_PonteTermico.PT_BALCONI

                    Case "ANGOLI", "ANGOLO SPORGENTE CON E SENZA PILASTRO", "ANGOLO RIENTRANTE CON E SENZA PILASTRO", "ANGOLO SPORGENTE TRA PARETI DIVERSE"
                        confineesterno.PonteTermico(iponte).categoria = Cert2016Tipo_PonteTermico.PT_ANGOLI

                    Case "PAVIMENTI", "PARETE VERTICALE CON SOLAIO"
                        confineesterno.PonteTermico(iponte).categoria = Cert2016Tipo_PonteTermico.PT_PAVIMENTAZIONE

                    Case "PARETI INTERNE", "PARETE ESTERNA CON PARETE INTERNA"
                        confineesterno.PonteTermico(iponte).categoria = Cert2016Tipo_PonteTermico.PT_PARETEINTERNA

                    Case "PAVIMENTI SU TERRENO", "PAVIMENTO SU TERRENO", "PARETE SU SEMINTERRATO"
                        confineesterno.PonteTermico(iponte).categoria = Cert2016Tipo_PonteTermico.PT_PAVIMENTAZIONEONTERRATO

                    Case "PILASTRI", "PARETE CON PILASTRO"
                        confineesterno.PonteTermico(iponte).categoria = Cert2016Tipo_PonteTermico.PT_PILASTRI

                    Case "SERRAMENTI", "PARETE CON SERRAMENTO"
                        confineesterno.PonteTermico(iponte).categoria = Cert2016Tipo_PonteTermico.PT_SERRAMENTI

                    ' Floors on crawl spaces, wall-to-wall and shutter-box junctions, external
                    ' walls against basements, and cantilevers all go to the vespaio category.
                    Case "PAVIMENTI SU VESPAIO", "PARETE ESTERNA CON ALTRA PARETE", "PARETE-CASSONETTO", "SOLAIO-CASSONETTO", "PARETE ESTERNA-SEMINTERRATO", "SBALZI"
                        'PT_VESPAIO (non se ho capito male va bene anche per vespai intenzionali)
                        confineesterno.PonteTermico(iponte).categoria = Cert2016Tipo_PonteTermico.PT_VESPAIO

                End Select

                ' The bridge counter advances only after a bridge with non-zero transmittance has
                ' been appended.
                iponte = iponte + 1

            ' Elements facing the ground produce no external-boundary entry and advance no
            ' counter. A structure kind not listed in this Select also ends the Sub with no
            ' effect.
            Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO

        End Select

    End Sub

End Class
