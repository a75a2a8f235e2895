' Converts one heat-loss entry toward the ground into the SACE 2016 ground-boundary block,
' appending either an opaque surface or a thermal bridge. The procedure switches on the entry's
' structure type and loads the referenced element from the current project database. It maps the
' element to certificate codes through the class's combo dictionaries and translation functions,
' then copies area, transmittance, tilt and description. The two ByRef counters hold the next free
' index in the surface and bridge arrays; each call grows one array by one slot and advances its
' counter, so the caller must carry both counters across calls for the same block.
Imports System.Data.SqlServerCe
Imports System.Runtime.InteropServices.Marshal
Imports System.Xml.Serialization

Imports TERMOLOG.Solare
Imports TERMOLOG.ArchiviUI.Localizzazione
Imports TERMOLOG.PontiTermiciFEM
Imports TERMOLOG.Formattazioni
Imports System.Web.Services.Protocols
Imports Syncfusion.XlsIO
Imports Syncfusion.Windows.Forms.Tools
Imports System.Collections.Generic
Imports System.Diagnostics.CodeAnalysis
Imports DevComponents.DotNetBar.Controls
Imports Termolog.chiusureVetrate2015
Imports TERMOLOG.ArchiviUI


Partial Public Class SACECertificato2016

    ''' <summary>
    ''' All six combo dictionaries are keyed by structure id: plain Id for opaque elements, Id +
    ''' 100000 for precalculated ones and Id + 500000 for floors.
    ''' </summary>
    ''' <summary>
    ''' The Altro dictionaries use the same keys as the matching combo dictionaries and supply the
    ''' free-text companion value.
    ''' </summary>

    ''' <summary>
    ''' Conversione delle dispersioni verso terreno
    ''' </summary>
    Private Sub DispersioniTerreno(disp As TERMOLOG.Archivi.Edificio.clDispersione_11300, prg As TERMOLOG.Archivi.clProgetto,
                                   zona As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300, outinv As TERMOLOG.Archivi.Edificio.clDispersione_OUTPUT_INV,
                                   ByRef iponte As Integer, ByRef iopaca As Integer, ByRef confineTerreno As Termolog.SACE2016.Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineTerreno)
        ' After any runtime error, such as a dictionary lookup on a missing key, execution goes on
        ' with the following statement, so the failed field keeps its default while the rest of
        ' the element is still filled and the counter still advanced.
        On Error Resume Next
        ' The three surface branches follow the same order: grow the array, create the element,
        ' create its structure object, set the type and codes, then copy the values.
        Select Case disp.tipoStrutt
            ' MURO
            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                ' ReDim Preserve with upper bound iopaca gives iopaca + 1 slots and keeps the
                ' earlier ones; with iopaca = 0 and no array yet it creates a one-element array,
                ' so iopaca must equal the number of surfaces already written.
                ReDim Preserve confineTerreno.superficieOpaca(iopaca)
                confineTerreno.superficieOpaca(iopaca) = New Termolog.SACE2016.Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineTerrenoSuperficieOpaca
                Dim opaca As New TERMOLOG.Archivi.Elementi.Opaca
                ' The wall is read from the current report database found under foldertemp, using
                ' the dispersion's IDStruttura.
                opaca.RetrieveFromId(TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), disp.IDStruttura, False, Nothing)

                ' The structure object must exist before its ID fields are set; without it every
                ' assignment below would fail and be skipped silently.
                confineTerreno.superficieOpaca(iopaca).StrutturaChiusuraOpaca = New Termolog.SACE2016.typeStrutturaChiusuraOpaca
                ' Vertical elements become tipo 0, floors 1 and roofs or ceilings 2; any other
                ' element type leaves tipo and the structure codes unset.
                Select Case opaca.TipoOpaca
                    Case TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.PARETE, TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.PORTA
                        confineTerreno.superficieOpaca(iopaca).tipo = 0
                        ' The combo key here is the plain Id (Id 42 gives key 42), and setting the
                        ' Specified flag makes XmlSerializer write the translated code.
                        confineTerreno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpache = TraduciOpacheVerticali(IDComboOpacheVerticali(opaca.Id))
                        confineTerreno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpacheSpecified = True
                        ' The free-text companion comes from the Altro dictionary with the same
                        ' key.
                        confineTerreno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.AltroChiusureVerticaliOpache = IDComboOpacheVerticaliAltro(opaca.Id)
                    Case TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.PAVIMENTO
                        confineTerreno.superficieOpaca(iopaca).tipo = 1
                        confineTerreno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureBasamento = TraduciOpacheBasamento(IDComboOpacheBasamento(opaca.Id))
                        confineTerreno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureBasamentoSpecified = True
                        confineTerreno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.AltroChiusureBasamento = IDComboOpacheBasamentoAltro(opaca.Id)
                    Case TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.COPERTURA, TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.SOFFITTO
                        confineTerreno.superficieOpaca(iopaca).tipo = 2
                        confineTerreno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureCoperturaOpache = TraduciOpacheCopertura(IDComboOpacheCoperture(opaca.Id))
                        confineTerreno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureCoperturaOpacheSpecified = True
                        confineTerreno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.AltroChiusureCoperturaOpache = IDComboOpacheCopertureAltro(opaca.Id)

                End Select

                ' Caps the description at 100 characters: a 150-character name keeps its first
                ' 100, while a name of exactly 100 takes the Else branch unchanged.
                If opaca.Nome.Length > 99 Then
                    confineTerreno.superficieOpaca(iopaca).descrizione = opaca.Nome.Substring(0, 100)
                Else
                    confineTerreno.superficieOpaca(iopaca).descrizione = opaca.Nome
                End If

                ' Area and inclination come from the dispersion entry, while transmittance comes
                ' from the element's U, formatted by GetCampoTrasmittanza.
                confineTerreno.superficieOpaca(iopaca).superficieDisperdente = disp.AreaNetta
                confineTerreno.superficieOpaca(iopaca).trasmittanza = GetCampoTrasmittanza(opaca.U)
                confineTerreno.superficieOpaca(iopaca).inclinazione = disp.beta

                ' The transmittance source is the element's calculation-method combo index, so the
                ' certificate code follows that list's order.
                confineTerreno.superficieOpaca(iopaca).fonteTrasmittanza = opaca.cmbTipoCalcolo_SelectedIndex

                ' Links the surface to its layer description by id, e.g. Id 42 gives "Stratigrafia
                ' 42".
                confineTerreno.superficieOpaca(iopaca).idComponenteStratigrafia = "Stratigrafia " & opaca.Id
                confineTerreno.superficieOpaca(iopaca).capacitaTermica = opaca.CapacitàTermicaAreica
                ' The counter advances only after the slot is filled, and Exit Sub ends the call
                ' here.
                iopaca += 1
                Exit Sub
            ' PONTI TERMICI
            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                ' The bridge record is loaded from the same report database only to read its
                ' category.
                Dim ponte As New TERMOLOG.Archivi.Elementi.PonteTermico
                ponte.RetrieveFromId(TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), disp.IDStruttura, False, Nothing)

                ' Bridges go into their own array with their own counter iponte, grown the same
                ' way as the surface array.
                ReDim Preserve confineTerreno.PonteTermico(iponte)
                confineTerreno.PonteTermico(iponte) = New Termolog.SACE2016.Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineTerrenoPonteTermico
                ' Takes the description from the dispersion's name rather than the bridge
                ' record's, with the same 100-character cap.
                If disp.nome.Length > 99 Then
                    confineTerreno.PonteTermico(iponte).descrizione = disp.nome.Substring(0, 100)
                Else
                    confineTerreno.PonteTermico(iponte).descrizione = disp.nome
                End If
                confineTerreno.PonteTermico(iponte).trasmittanzaLineare = GetCampoTrasmittanza(disp.U)
                ' The bridge length is read from the dispersion's AreaNetta field.
                confineTerreno.PonteTermico(iponte).lunghezza = disp.AreaNetta

                ' The category is upper-cased before matching, so e.g. "Parete con pilastro"
                ' becomes "PARETE CON PILASTRO" and gets code 6; a name missing from every list
                ' leaves categoria unassigned.
                Select Case ponte.Categoria.ToUpper
                    Case "COPERTURE", "PARETE CON COPERTURA INCLINATA", "COMPLUVI E DISPLUVI", "PARETE CON COPERTURA PIANA",
                         "TETTO PIANO CON GRONDA", "TETTO PIANO CON PARAPETTO", "TETTO PIANO SENZA GRONDA", "TETTO SPIOVENTE", "TETTO SPIOVENTE CON TIMPANO"
                        confineTerreno.PonteTermico(iponte).categoria = 0
                    Case "BALCONI", "PARETE VERTICALE CON BALCONE"
                        confineTerreno.PonteTermico(iponte).categoria = 1
                    Case "ANGOLI", "ANGOLO SPORGENTE CON E SENZA PILASTRO", "ANGOLO RIENTRANTE CON E SENZA PILASTRO",
                         "ANGOLO SPORGENTE TRA PARETI DIVERSE"
                        confineTerreno.PonteTermico(iponte).categoria = 2
                    Case "PAVIMENTI", "PARETE VERTICALE CON SOLAIO"
                        confineTerreno.PonteTermico(iponte).categoria = 3
                    Case "PARETI INTERNE", "PARETE ESTERNA CON PARETE INTERNA"
                        confineTerreno.PonteTermico(iponte).categoria = 4
                    Case "PAVIMENTI SU TERRENO", "PAVIMENTO SU TERRENO", "PARETE SU SEMINTERRATO"
                        confineTerreno.PonteTermico(iponte).categoria = 5
                    Case "PILASTRI", "PARETE CON PILASTRO"
                        confineTerreno.PonteTermico(iponte).categoria = 6
                    Case "SERRAMENTI", "PARETE CON SERRAMENTO"
                        confineTerreno.PonteTermico(iponte).categoria = 7
                    Case "PAVIMENTI SU VESPAIO", "PARETE ESTERNA CON ALTRA PARETE", "PARETE-CASSONETTO", "SOLAIO-CASSONETTO", "PARETE ESTERNA-SEMINTERRATO", "SBALZI"
                        confineTerreno.PonteTermico(iponte).categoria = 8
                End Select
                ' Advances the bridge counter only; iopaca is left untouched.
                iponte += 1
                Exit Sub
            ' Ground floors are loaded through a Pavimento built from the project and foldertemp,
            ' and are always exported as basamento.
            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO
                ReDim Preserve confineTerreno.superficieOpaca(iopaca)
                confineTerreno.superficieOpaca(iopaca) = New Termolog.SACE2016.Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineTerrenoSuperficieOpaca
                Dim pavimento As New TERMOLOG.Archivi.Elementi.Pavimento(prg, foldertemp)
                pavimento.RetrieveFromId(disp.IDStruttura, Nothing)

                confineTerreno.superficieOpaca(iopaca).StrutturaChiusuraOpaca = New Termolog.SACE2016.typeStrutturaChiusuraOpaca

                confineTerreno.superficieOpaca(iopaca).tipo = 1 ' basamento
                ' Floors use Id + 500000 as the combo key, e.g. Id 42 gives key 500042, keeping
                ' them apart from opaque elements with the same Id.
                confineTerreno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureBasamento = TraduciOpacheBasamento(IDComboOpacheBasamento(pavimento.Id + 500000))
                confineTerreno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureBasamentoSpecified = True
                confineTerreno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.AltroChiusureBasamento = IDComboOpacheBasamentoAltro(pavimento.Id + 500000)

                If pavimento.Nome.Length > 99 Then
                    confineTerreno.superficieOpaca(iopaca).descrizione = pavimento.Nome.Substring(0, 100)
                Else
                    confineTerreno.superficieOpaca(iopaca).descrizione = pavimento.Nome
                End If

                confineTerreno.superficieOpaca(iopaca).superficieDisperdente = disp.AreaNetta
                ' Transmittance is the floor's Ub, and the transmittance source and thermal
                ' capacity are fixed at 0 for this branch.
                confineTerreno.superficieOpaca(iopaca).trasmittanza = GetCampoTrasmittanza(pavimento.Ub)
                confineTerreno.superficieOpaca(iopaca).inclinazione = disp.beta
                confineTerreno.superficieOpaca(iopaca).fonteTrasmittanza = 0

                ' The layer link uses the plain floor Id without the 500000 offset.
                confineTerreno.superficieOpaca(iopaca).idComponenteStratigrafia = "Stratigrafia " & pavimento.Id
                confineTerreno.superficieOpaca(iopaca).capacitaTermica = 0


                iopaca += 1
                Exit Sub
            ' Precalculated elements read their type and values from a Precalcolata record instead
            ' of a layered Opaca.
            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA

                ReDim Preserve confineTerreno.superficieOpaca(iopaca)
                confineTerreno.superficieOpaca(iopaca) = New Termolog.SACE2016.Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineTerrenoSuperficieOpaca
                Dim precalc As New TERMOLOG.Archivi.Elementi.Precalcolata
                precalc.RetrieveFromId(TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), disp.IDStruttura, Nothing)

                confineTerreno.superficieOpaca(iopaca).StrutturaChiusuraOpaca = New Termolog.SACE2016.typeStrutturaChiusuraOpaca

                Select Case precalc.Tipo
                    Case TERMOLOG.Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PARETE, TERMOLOG.Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PORTA
                        confineTerreno.superficieOpaca(iopaca).tipo = 0 ' verticale
                        ' Precalculated elements use Id + 100000 as the combo key, e.g. Id 42
                        ' gives key 100042.
                        confineTerreno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpache = TraduciOpacheVerticali(IDComboOpacheVerticali(precalc.Id + 100000))
                        confineTerreno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpacheSpecified = True
                        confineTerreno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.AltroChiusureVerticaliOpache = IDComboOpacheVerticaliAltro(precalc.Id + 100000)
                    Case TERMOLOG.Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO
                        confineTerreno.superficieOpaca(iopaca).tipo = 1 ' basamento
                        confineTerreno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureBasamento = TraduciOpacheBasamento(IDComboOpacheBasamento(precalc.Id + 100000))
                        confineTerreno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureBasamentoSpecified = True
                        confineTerreno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.AltroChiusureBasamento = IDComboOpacheBasamentoAltro(precalc.Id + 100000)
                    Case TERMOLOG.Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.COPERTURA, TERMOLOG.Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.SOFFITTO
                        confineTerreno.superficieOpaca(iopaca).tipo = 2 ' copertura
                        confineTerreno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureCoperturaOpache = TraduciOpacheCopertura(IDComboOpacheCoperture(precalc.Id + 100000))
                        confineTerreno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureCoperturaOpacheSpecified = True
                        confineTerreno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.AltroChiusureCoperturaOpache = IDComboOpacheCopertureAltro(precalc.Id + 100000)
                    ' Cassonetto elements get tipo 3 but still take their code from the
                    ' vertical-element dictionaries.
                    Case TERMOLOG.Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.CASSONETTO
                        confineTerreno.superficieOpaca(iopaca).tipo = 3 ' inclinata
                        confineTerreno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpache = TraduciOpacheVerticali(IDComboOpacheVerticali(precalc.Id + 100000))
                        confineTerreno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpacheSpecified = True
                        confineTerreno.superficieOpaca(iopaca).StrutturaChiusuraOpaca.AltroChiusureVerticaliOpache = IDComboOpacheVerticaliAltro(precalc.Id + 100000)

                End Select

                If precalc.Nome.Length > 99 Then
                    confineTerreno.superficieOpaca(iopaca).descrizione = precalc.Nome.Substring(0, 100)
                Else
                    confineTerreno.superficieOpaca(iopaca).descrizione = precalc.Nome
                End If


                confineTerreno.superficieOpaca(iopaca).superficieDisperdente = disp.AreaNetta
                confineTerreno.superficieOpaca(iopaca).trasmittanza = GetCampoTrasmittanza(precalc.U)
                confineTerreno.superficieOpaca(iopaca).inclinazione = disp.beta
                confineTerreno.superficieOpaca(iopaca).fonteTrasmittanza = 0
                ' Only this branch sets emissivity, fixed at 0.9, and the solar absorption factor,
                ' with their Specified flags; the other branches leave them unspecified, so
                ' XmlSerializer omits them.
                confineTerreno.superficieOpaca(iopaca).EmissivitaSuperficieEsterna = 0.9D
                confineTerreno.superficieOpaca(iopaca).EmissivitaSuperficieEsternaSpecified = True
                ' The solar absorption factor comes from the dispersion's
                ' ApportiSolari_fcDaSchermo_OpacaPrecalcolata value, not from the precalculated
                ' record.
                confineTerreno.superficieOpaca(iopaca).FattoreAssorbimentoSolare = disp.ApportiSolari_fcDaSchermo_OpacaPrecalcolata
                confineTerreno.superficieOpaca(iopaca).FattoreAssorbimentoSolareSpecified = True
                confineTerreno.superficieOpaca(iopaca).idComponenteStratigrafia = "Stratigrafia " & precalc.Id
                ' Thermal capacity comes from the precalculated record's Capacita.
                confineTerreno.superficieOpaca(iopaca).capacitaTermica = precalc.Capacita
                ' No Exit Sub follows because this is the last case, so control leaves the Select
                ' and the method.
                iopaca += 1

        End Select
    End Sub


End Class
