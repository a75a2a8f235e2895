' Turns one heat-loss element into an entry of the certificate's confineAmbienteClimatizzato
' record, picking a glazed, opaque or thermal-bridge entry from the element's structure type. The
' caller keeps three running counters, passed ByRef. Each branch grows the matching array by one
' slot at the counter's index, fills that slot and then advances the counter, so repeated calls
' over a zone's elements build contiguous arrays. Element details are loaded by id from the
' current relation database in foldertemp. Classification codes come from the IDCombo lookup
' tables, keyed by element id, which the class is expected to have filled before this runs.
Imports Termolog.SACE2016

Partial Public Class SACECertificato2016

#Region "Dispersioni AC"
    ''' <summary>
    ''' iponte, iopaca and ivetrata each hold the index of the next free slot in PonteTermico,
    ''' superficieOpaca and superficieVetrata. The caller must start them at zero, or at the current
    ''' array length, and pass the same variables to every call so that the slots stay contiguous.
    ''' </summary>
    Private Sub DispersioniAC(disp As TERMOLOG.Archivi.Edificio.clDispersione_11300, prg As TERMOLOG.Archivi.clProgetto, zona As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300, outinv As TERMOLOG.Archivi.Edificio.clDispersione_OUTPUT_INV, ByRef iponte As Integer, ByRef iopaca As Integer, ByRef ivetrata As Integer, ByRef confineambienteclimatizzato As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzato)
        ' Any runtime error skips the failing statement and execution carries on. A missing lookup
        ' key or an element that fails to load therefore leaves a partly filled entry instead of
        ' raising an exception, and the counter is still advanced.
        On Error Resume Next
        ' If no zone matches, this stays 0, and every entry below gets the id "Ambienti
        ' Climatizzati 0".
        Dim idlcondizionato As Integer
        Dim c As Integer = 0
        ' gb_ZoneNon is read 1-based through c + 1. Only zones with TipoZNR = 2 whose Nome equals
        ' disp.Verso are considered. If several of them share that name, the last one in the list
        ' supplies the id.
        For c = 0 To prg.IstanzaProprieta.gb_numZoneNon - 1
            If prg.IstanzaProprieta.gb_ZoneNon(c + 1).TipoZNR = 2 Then
                If disp.Verso = prg.IstanzaProprieta.gb_ZoneNon(c + 1).Nome Then
                    idlcondizionato = prg.IstanzaProprieta.gb_ZoneNon(c + 1).id
                End If
            End If
        Next
        ' Exactly one array receives an entry per call. A structure type not listed here, like
        ' STRU_VS_TERRENO below, adds nothing and moves no counter.
        Select Case disp.tipoStrutt
            Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                Dim tml As New TERMOLOG.Archivi.Elementi.Finestra
                ' The window's name, geometry, transmittances and solar data are all loaded from
                ' the database through disp.IDStruttura.
                tml.RetrieveFromId(TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), disp.IDStruttura, Nothing)

                ' ReDim Preserve sets the upper bound, so the array length becomes ivetrata + 1
                ' and the existing entries are kept. For example, with ivetrata = 2 the array
                ' grows to three slots and the new one is index 2. This only lines up if the
                ' counter equals the current length.
                ReDim Preserve confineambienteclimatizzato.superficieVetrata(ivetrata)
                confineambienteclimatizzato.superficieVetrata(ivetrata) = New Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzatoSuperficieVetrata

                ' Descriptions are capped at 100 characters. A name of exactly 100 characters
                ' takes this branch and Substring(0, 100) returns it whole. A 130-character name
                ' is cut to its first 100.
                If tml.Nome.Length > 99 Then
                    confineambienteclimatizzato.superficieVetrata(ivetrata).descrizione = tml.Nome.Substring(0, 100)
                Else
                    confineambienteclimatizzato.superficieVetrata(ivetrata).descrizione = tml.Nome
                End If

                ' The dispersing surface is the element's net area from disp. Perimeter, frame
                ' area and glass area come from the window's own first geometry.
                confineambienteclimatizzato.superficieVetrata(ivetrata).superficieDisperdente = disp.AreaNetta
                confineambienteclimatizzato.superficieVetrata(ivetrata).perimetroVetro = tml.primoGeometria.lg
                confineambienteclimatizzato.superficieVetrata(ivetrata).areaTelaio = tml.primoGeometria.Af
                confineambienteclimatizzato.superficieVetrata(ivetrata).areaVetro = tml.primoGeometria.Ag
                confineambienteclimatizzato.superficieVetrata(ivetrata).inclinazione = disp.beta
                ' Stored as text with two decimals and group separators in the current culture.
                ' For example, 0.6 becomes "0.60", or "0,60" where the comma is the decimal
                ' separator.
                confineambienteclimatizzato.superficieVetrata(ivetrata).schermatureMobili = Format(tml.Fshut, "#,##0.00")
                confineambienteclimatizzato.superficieVetrata(ivetrata).deltaR = tml.DR
                ' The window's own Uw goes to trasmittanzaInfisso, while the value computed on the
                ' dispersion, disp.U, goes to the corrected field.
                confineambienteclimatizzato.superficieVetrata(ivetrata).trasmittanzaInfisso = GetCampoTrasmittanza(tml.Uw)
                confineambienteclimatizzato.superficieVetrata(ivetrata).trasmittanzaInfissoCorretta = GetCampoTrasmittanza(disp.U)
                ' Windows always report source 1. Opaque elements take the selected calculation
                ' type instead.
                confineambienteclimatizzato.superficieVetrata(ivetrata).fonteTrasmittanzaInfisso = 1
                confineambienteclimatizzato.superficieVetrata(ivetrata).EmissivitaSuperficieTrasparente = tml.Epsilon
                confineambienteclimatizzato.superficieVetrata(ivetrata).EmissivitaSuperficieTrasparenteSpecified = True
                ' The Specified flags must be set, or these optional values are typically left out
                ' when the object is serialized.
                confineambienteclimatizzato.superficieVetrata(ivetrata).TrasmittanzaEnergiaSolareTotale = tml.primoCoeffTrasmSolare.g_gl_n
                confineambienteclimatizzato.superficieVetrata(ivetrata).TrasmittanzaEnergiaSolareTotaleSpecified = True
                'SERVE PER COLLEGARE SERRAMENTO E VETRO IN RELAZIONE RNC 
                confineambienteclimatizzato.superficieVetrata(ivetrata).idComponenteVetrata = "Finestra " & tml.Id
                ' This links the surface to the matched zone through the same "Ambienti
                ' Climatizzati " prefix used by the opaque and bridge entries.
                confineambienteclimatizzato.superficieVetrata(ivetrata).idAmbienteConfinante = "Ambienti Climatizzati " & idlcondizionato
                confineambienteclimatizzato.superficieVetrata(ivetrata).StrutturaChiusuraTrasparente = New typeStrutturaChiusuraTrasparente
                ' Both lookups use the window's Id as key. The numeric code is passed through
                ' TraduciSerramenti, while the "Altro" value is copied as it is.
                confineambienteclimatizzato.superficieVetrata(ivetrata).StrutturaChiusuraTrasparente.AltroChiusureTrasparenti = IDComboSerramentiAltro.Item(tml.Id)
                confineambienteclimatizzato.superficieVetrata(ivetrata).StrutturaChiusuraTrasparente.IDChiusureTrasparenti = TraduciSerramenti(IDComboSerramenti.Item(tml.Id))
                confineambienteclimatizzato.superficieVetrata(ivetrata).StrutturaChiusuraTrasparente.IDChiusureTrasparentiSpecified = True
                ivetrata += 1
            ' Both wall and floor dispersions load an Opaca element. The code written out depends
            ' on the element's own TipoOpaca, not on disp.tipoStrutt.
            Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PARETE, TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PAVIMENTO
                ' The slot is created before the element is loaded, so a failed load still leaves
                ' an entry in place and iopaca still advances.
                ReDim Preserve confineambienteclimatizzato.superficieOpaca(iopaca)
                confineambienteclimatizzato.superficieOpaca(iopaca) = New Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzatoSuperficieOpaca
                Dim tml As New TERMOLOG.Archivi.Elementi.Opaca
                tml.RetrieveFromId(TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), disp.IDStruttura, False, Nothing)

                confineambienteclimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca = New typeStrutturaChiusuraOpaca

                ' tipo is 0 for walls and doors, 1 for floors, 2 for roofs and ceilings, and 3 for
                ' roller-shutter boxes. Boxes reuse the vertical-closure lookups and differ from
                ' walls only in tipo. A TipoOpaca outside these cases leaves tipo at its default
                ' and StrutturaChiusuraOpaca empty.
                Select Case tml.TipoOpaca
                    Case TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.PARETE, TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.PORTA
                        confineambienteclimatizzato.superficieOpaca(iopaca).tipo = 0
                        confineambienteclimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpache = TraduciOpacheVerticali(IDComboOpacheVerticali.Item(tml.Id))
                        confineambienteclimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpacheSpecified = True
                        confineambienteclimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.AltroChiusureVerticaliOpache = IDComboOpacheVerticaliAltro.Item(tml.Id)
                    Case TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.PAVIMENTO
                        confineambienteclimatizzato.superficieOpaca(iopaca).tipo = 1
                        confineambienteclimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureBasamento = TraduciOpacheBasamento(IDComboOpacheBasamento.Item(tml.Id))
                        confineambienteclimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureBasamentoSpecified = True
                        confineambienteclimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.AltroChiusureBasamento = IDComboOpacheBasamentoAltro.Item(tml.Id)
                    Case TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.COPERTURA, TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.SOFFITTO
                        confineambienteclimatizzato.superficieOpaca(iopaca).tipo = 2
                        confineambienteclimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureCoperturaOpache = TraduciOpacheCopertura(IDComboOpacheCoperture.Item(tml.Id))
                        confineambienteclimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureCoperturaOpacheSpecified = True
                        confineambienteclimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.AltroChiusureCoperturaOpache = IDComboOpacheCopertureAltro.Item(tml.Id)
                    Case TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.CASSONETTO
                        confineambienteclimatizzato.superficieOpaca(iopaca).tipo = 3
                        confineambienteclimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpache = TraduciOpacheVerticali(IDComboOpacheVerticali.Item(tml.Id))
                        confineambienteclimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpacheSpecified = True
                        confineambienteclimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.AltroChiusureVerticaliOpache = IDComboOpacheVerticaliAltro.Item(tml.Id)
                End Select

                If tml.Nome.Length > 99 Then
                    confineambienteclimatizzato.superficieOpaca(iopaca).descrizione = tml.Nome.Substring(0, 100)
                Else
                    confineambienteclimatizzato.superficieOpaca(iopaca).descrizione = tml.Nome
                End If


                confineambienteclimatizzato.superficieOpaca(iopaca).superficieDisperdente = disp.AreaNetta
                confineambienteclimatizzato.superficieOpaca(iopaca).trasmittanza = GetCampoTrasmittanza(tml.U)
                confineambienteclimatizzato.superficieOpaca(iopaca).inclinazione = disp.beta
                ' The transmittance source is the index of the calculation type chosen for the
                ' element.
                confineambienteclimatizzato.superficieOpaca(iopaca).fonteTrasmittanza = tml.cmbTipoCalcolo_SelectedIndex
                ' The same Id without any offset names the layer build-up.
                confineambienteclimatizzato.superficieOpaca(iopaca).idComponenteStratigrafia = "Stratigrafia " & tml.Id
                confineambienteclimatizzato.superficieOpaca(iopaca).capacitaTermica = tml.CapacitàTermicaAreica
                confineambienteclimatizzato.superficieOpaca(iopaca).idAmbienteConfinante = "Ambienti Climatizzati " & idlcondizionato
                iopaca += 1
            ' Precalculated structures fill the same opaque array and share the iopaca counter
            ' with Opaca elements, so both kinds end up interleaved in dispersion order.
            Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                ReDim Preserve confineambienteclimatizzato.superficieOpaca(iopaca)
                confineambienteclimatizzato.superficieOpaca(iopaca) = New Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzatoSuperficieOpaca
                Dim tml As New TERMOLOG.Archivi.Elementi.Precalcolata
                tml.RetrieveFromId(TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), disp.IDStruttura, Nothing)
                confineambienteclimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca = New typeStrutturaChiusuraOpaca

                Select Case tml.Tipo
                    Case TERMOLOG.Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PARETE, TERMOLOG.Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PORTA
                        confineambienteclimatizzato.superficieOpaca(iopaca).tipo = 0
                        ' Lookup keys for precalculated elements are offset by 100000, so they do
                        ' not collide with Opaca ids in the same tables. For example,
                        ' precalculated id 12 is looked up as 100012, while the opaque element
                        ' with id 12 uses key 12.
                        confineambienteclimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpache = TraduciOpacheVerticali(IDComboOpacheVerticali.Item(tml.Id + 100000))
                        confineambienteclimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpacheSpecified = True
                        confineambienteclimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.AltroChiusureVerticaliOpache = IDComboOpacheVerticaliAltro.Item(tml.Id + 100000)
                    Case TERMOLOG.Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO
                        confineambienteclimatizzato.superficieOpaca(iopaca).tipo = 1
                        confineambienteclimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureBasamento = TraduciOpacheBasamento(IDComboOpacheBasamento.Item(tml.Id + 100000))
                        confineambienteclimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureBasamentoSpecified = True
                        confineambienteclimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.AltroChiusureBasamento = IDComboOpacheBasamentoAltro.Item(tml.Id + 100000)
                    Case TERMOLOG.Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.COPERTURA, TERMOLOG.Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.SOFFITTO
                        confineambienteclimatizzato.superficieOpaca(iopaca).tipo = 2
                        confineambienteclimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureCoperturaOpache = TraduciOpacheCopertura(IDComboOpacheCoperture.Item(tml.Id + 100000))
                        confineambienteclimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureCoperturaOpacheSpecified = True
                        confineambienteclimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.AltroChiusureCoperturaOpache = IDComboOpacheCopertureAltro.Item(tml.Id + 100000)
                    Case TERMOLOG.Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.CASSONETTO
                        confineambienteclimatizzato.superficieOpaca(iopaca).tipo = 3
                        confineambienteclimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpache = TraduciOpacheVerticali(IDComboOpacheVerticali.Item(tml.Id + 100000))
                        confineambienteclimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpacheSpecified = True
                        confineambienteclimatizzato.superficieOpaca(iopaca).StrutturaChiusuraOpaca.AltroChiusureVerticaliOpache = IDComboOpacheVerticaliAltro.Item(tml.Id + 100000)
                End Select

                If tml.Nome.Length > 99 Then
                    confineambienteclimatizzato.superficieOpaca(iopaca).descrizione = tml.Nome.Substring(0, 100)
                Else
                    confineambienteclimatizzato.superficieOpaca(iopaca).descrizione = tml.Nome
                End If


                confineambienteclimatizzato.superficieOpaca(iopaca).superficieDisperdente = disp.AreaNetta
                confineambienteclimatizzato.superficieOpaca(iopaca).trasmittanza = GetCampoTrasmittanza(tml.U)
                confineambienteclimatizzato.superficieOpaca(iopaca).inclinazione = disp.beta
                ' Precalculated elements always report transmittance source 0.
                confineambienteclimatizzato.superficieOpaca(iopaca).fonteTrasmittanza = 0
                ' Unlike the lookups above, the stratigraphy id uses the plain Id with no 100000
                ' offset.
                confineambienteclimatizzato.superficieOpaca(iopaca).idComponenteStratigrafia = "Stratigrafia " & tml.Id
                ' Capacity comes from the precalculated element's Capacita field rather than
                ' CapacitàTermicaAreica.
                confineambienteclimatizzato.superficieOpaca(iopaca).capacitaTermica = tml.Capacita
                confineambienteclimatizzato.superficieOpaca(iopaca).idAmbienteConfinante = "Ambienti Climatizzati " & idlcondizionato
                iopaca += 1
            Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                ' The bridge element is loaded only to read its Categoria. Description,
                ' transmittance and length all come from disp.
                Dim tml As New TERMOLOG.Archivi.Elementi.PonteTermico
                tml.RetrieveFromId(TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), disp.IDStruttura, False, Nothing)
                ReDim Preserve confineambienteclimatizzato.PonteTermico(iponte)
                confineambienteclimatizzato.PonteTermico(iponte) = New Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzatoPonteTermico


                If disp.nome.Length > 99 Then
                    confineambienteclimatizzato.PonteTermico(iponte).descrizione = disp.nome.Substring(0, 100)
                Else
                    confineambienteclimatizzato.PonteTermico(iponte).descrizione = disp.nome
                End If

                confineambienteclimatizzato.PonteTermico(iponte).trasmittanzaLineare = GetCampoTrasmittanza(disp.U)
                ' The bridge length is read from disp.AreaNetta, the same field that gives the
                ' surface area of glazed and opaque entries.
                confineambienteclimatizzato.PonteTermico(iponte).lunghezza = disp.AreaNetta
                confineambienteclimatizzato.PonteTermico(iponte).idAmbienteConfinante = "Ambienti Climatizzati " & idlcondizionato

                ' The category name is upper-cased and must match one of the listed strings
                ' exactly, including spaces and hyphens. For example, "Balconi" becomes "BALCONI"
                ' and gives 1. A name that is not listed leaves categoria at its default, but the
                ' bridge is still counted.
                Select Case tml.Categoria.ToUpper
                    ' Roof-related junctions, flat or pitched, map to code 0.
                    Case "COPERTURE", "PARETE CON COPERTURA INCLINATA", "COMPLUVI E DISPLUVI", "PARETE CON COPERTURA PIANA", "TETTO PIANO CON GRONDA", "TETTO PIANO CON PARAPETTO", "TETTO PIANO SENZA GRONDA", "TETTO SPIOVENTE", "TETTO SPIOVENTE CON TIMPANO"
                        confineambienteclimatizzato.PonteTermico(iponte).categoria = 0
                    Case "BALCONI", "PARETE VERTICALE CON BALCONE"

                        ' - BALCONI (01)
                        confineambienteclimatizzato.PonteTermico(iponte).categoria = 1

                    Case "ANGOLI", "ANGOLO SPORGENTE CON E SENZA PILASTRO", "ANGOLO RIENTRANTE CON E SENZA PILASTRO", "ANGOLO SPORGENTE TRA PARETI DIVERSE"

                        ' - ANGOLI (02)
                        confineambienteclimatizzato.PonteTermico(iponte).categoria = 2


                    Case "PAVIMENTI", "PARETE VERTICALE CON SOLAIO"

                        ' - SOLAI (03)
                        confineambienteclimatizzato.PonteTermico(iponte).categoria = 3

                    Case "PARETI INTERNE", "PARETE ESTERNA CON PARETE INTERNA"

                        ' - DIVISORI INTERNI (04)
                        confineambienteclimatizzato.PonteTermico(iponte).categoria = 4

                    Case "PAVIMENTI SU TERRENO", "PAVIMENTO SU TERRENO", "PARETE SU SEMINTERRATO"

                        ' - PIAN TERRENO (05)
                        confineambienteclimatizzato.PonteTermico(iponte).categoria = 5

                    Case "PILASTRI", "PARETE CON PILASTRO"

                        ' - PILASTRI (06)
                        confineambienteclimatizzato.PonteTermico(iponte).categoria = 6

                    Case "SERRAMENTI", "PARETE CON SERRAMENTO"

                        ' - SERRAMENTI (07)
                        confineambienteclimatizzato.PonteTermico(iponte).categoria = 7
                    ' The remaining known junction types are grouped under code 8.
                    Case "PAVIMENTI SU VESPAIO", "PARETE ESTERNA CON ALTRA PARETE", "PARETE-CASSONETTO", "SOLAIO-CASSONETTO", "PARETE ESTERNA-SEMINTERRATO", "SBALZI"
                        ' - ALTRO (08)
                        confineambienteclimatizzato.PonteTermico(iponte).categoria = 8

                End Select
                ' The counter advances whether or not a category matched, so every processed
                ' bridge keeps its own slot.
                iponte += 1
            ' Elements against the ground get no entry here, and no counter changes.
            Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO
                'NON INSERITO DA NOI

        End Select
    End Sub
#End Region
End Class
