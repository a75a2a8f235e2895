' Turns one internal-boundary heat-loss surface into a new entry of the certificate's
' trasmissione.confineInterno array. The structure behind the surface is read from the current
' project database, either as a layered opaque element or as a precalculated one. Its kind is
' mapped to a numeric tipo and a translated closure-category code, and area, U value, tilt and
' thermal capacity are copied in. iopaca is shared with the caller by reference: it indexes the
' slot being filled and moves on only after an opaque or precalculated structure has been written.
Imports LibraryEvidenzia
Imports Syncfusion.DocIO.DLS
Imports TERMOLOG.ArchiviUI
Imports Termolog.SACE2016

Partial Public Class SACECertificato2016

    Private Sub DispersioniInterno(disp As Archivi.Edificio.clDispersione_11300, prg As Archivi.clProgetto, zona As Archivi.Edificio.clZonaRiscaldata_11300, outinv As Archivi.Edificio.clDispersione_OUTPUT_INV, ByRef iopaca As Integer, ByRef trasmissione As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissione)
        ' Under On Error Resume Next a failing lookup or assignment skips only that statement,
        ' leaving that field at its default while the rest of the entry is still filled.
        On Error Resume Next
        ' ReDim Preserve grows the array to iopaca + 1 elements and keeps earlier entries, so
        ' iopaca = 3 yields slots 0 to 3 with the new one last.
        ReDim Preserve trasmissione.confineInterno(iopaca)
        trasmissione.confineInterno(iopaca) = New Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneSuperficieOpaca()
        ' Select Case True takes the first branch whose condition holds; any other structure type
        ' fills nothing beyond the empty slot and leaves iopaca unchanged, so the next call reuses
        ' that slot.
        Select Case True
            Case disp.tipoStrutt = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                Dim o As New Archivi.Elementi.Opaca()
                ' The element is read by disp.IDStruttura from the database named by
                ' Nome_dbRelazioneCorrente for foldertemp.
                o.RetrieveFromId(Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), disp.IDStruttura, False, Nothing)
                trasmissione.confineInterno(iopaca).StrutturaChiusuraOpaca = New typeStrutturaChiusuraOpaca()
                ' Walls and pillars get tipo 0, floors 1, ceilings and roofs 2; each kind fills
                ' only the matching category field of StrutturaChiusuraOpaca.
                Select Case o.TipoOpaca
                    Case Archivi.Elementi.Opaca.E_TIPO.PARETE, Archivi.Elementi.Opaca.E_TIPO.PILASTRO
                        trasmissione.confineInterno(iopaca).tipo = 0
                        ' The combo table gives the category chosen for this element, keyed by its
                        ' plain Id, and TraduciOpacheVerticali converts it to the certificate
                        ' code. Setting the Specified flag follows the XmlSerializer convention
                        ' that lets the optional value be written.
                        trasmissione.confineInterno(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpache = TraduciOpacheVerticali(IDComboOpacheVerticali(o.Id))
                        trasmissione.confineInterno(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpacheSpecified = True
                        trasmissione.confineInterno(iopaca).StrutturaChiusuraOpaca.AltroChiusureVerticaliOpache = IDComboOpacheVerticaliAltro(o.Id)
                    Case Archivi.Elementi.Opaca.E_TIPO.PAVIMENTO
                        trasmissione.confineInterno(iopaca).tipo = 1
                        trasmissione.confineInterno(iopaca).StrutturaChiusuraOpaca.IDChiusureBasamento = TraduciOpacheBasamento(IDComboOpacheBasamento(o.Id))
                        trasmissione.confineInterno(iopaca).StrutturaChiusuraOpaca.IDChiusureBasamentoSpecified = True
                        trasmissione.confineInterno(iopaca).StrutturaChiusuraOpaca.AltroChiusureBasamento = IDComboOpacheBasamentoAltro(o.Id)
                    Case Archivi.Elementi.Opaca.E_TIPO.SOFFITTO, Archivi.Elementi.Opaca.E_TIPO.COPERTURA
                        trasmissione.confineInterno(iopaca).tipo = 2
                        trasmissione.confineInterno(iopaca).StrutturaChiusuraOpaca.IDChiusureCoperturaOpache = TraduciOpacheCopertura(IDComboOpacheCoperture(o.Id))
                        trasmissione.confineInterno(iopaca).StrutturaChiusuraOpaca.IDChiusureCoperturaOpacheSpecified = True
                        trasmissione.confineInterno(iopaca).StrutturaChiusuraOpaca.AltroChiusureCoperturaOpache = IDComboOpacheCopertureAltro(o.Id)
                    Case Archivi.Elementi.Opaca.E_TIPO.PAVIMENTO
                        trasmissione.confineInterno(iopaca).tipo = 3
                        trasmissione.confineInterno(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpache = TraduciOpacheVerticali(IDComboOpacheVerticali(o.Id))
                        trasmissione.confineInterno(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpacheSpecified = True
                        trasmissione.confineInterno(iopaca).StrutturaChiusuraOpaca.AltroChiusureVerticaliOpache = IDComboOpacheVerticaliAltro(o.Id)
                End Select
                ' Names of 100 characters or more are cut to their first 100, so a 130-character
                ' name keeps 100 and a 99-character name stays whole.
                If o.Nome.Length > 99 Then
                    trasmissione.confineInterno(iopaca).descrizione = o.Nome.Substring(0, 100)
                Else
                    trasmissione.confineInterno(iopaca).descrizione = o.Nome
                End If
                ' Area is the net area from the dispersion record and tilt is its beta angle; the
                ' element supplies U and capacity.
                trasmissione.confineInterno(iopaca).superficieDisperdente = disp.AreaNetta
                trasmissione.confineInterno(iopaca).trasmittanza = GetCampoTrasmittanza(o.U)
                trasmissione.confineInterno(iopaca).inclinazione = disp.beta
                ' For opaque elements the transmittance source is the selected index of the
                ' element's calculation-type choice; precalculated ones always record 0.
                trasmissione.confineInterno(iopaca).fonteTrasmittanza = o.cmbTipoCalcolo_SelectedIndex
                ' The component id is built from the element Id, so Id 12 gives "Stratigrafia 12".
                trasmissione.confineInterno(iopaca).idComponenteStratigrafia = "Stratigrafia " & o.Id
                trasmissione.confineInterno(iopaca).capacitaTermica = o.CapacitàTermicaAreica
                ' Advancing the shared counter makes the caller's next call append after this
                ' entry.
                iopaca = iopaca + 1
            Case disp.tipoStrutt = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                Dim p As New Archivi.Elementi.Precalcolata()
                ' Precalculated structures are read with the same database name and
                ' disp.IDStruttura, through their own RetrieveFromId.
                p.RetrieveFromId(Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), disp.IDStruttura, Nothing)
                trasmissione.confineInterno(iopaca).StrutturaChiusuraOpaca = New typeStrutturaChiusuraOpaca()
                Select Case p.Tipo
                    Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PARETE, Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PORTA
                        ' strutture verticali
                        trasmissione.confineInterno(iopaca).tipo = 0
                        ' The combo tables key precalculated structures as Id + 100000, so p.Id 7
                        ' is looked up as 100007, apart from opaque elements, which use their
                        ' plain Id.
                        trasmissione.confineInterno(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpache = TraduciOpacheVerticali(IDComboOpacheVerticali(p.Id + 100000))
                        trasmissione.confineInterno(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpacheSpecified = True
                        trasmissione.confineInterno(iopaca).StrutturaChiusuraOpaca.AltroChiusureVerticaliOpache = IDComboOpacheVerticaliAltro(p.Id + 100000)
                    Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO
                        ' strutture basamento
                        trasmissione.confineInterno(iopaca).tipo = 1
                        trasmissione.confineInterno(iopaca).StrutturaChiusuraOpaca.IDChiusureBasamento = TraduciOpacheBasamento(IDComboOpacheBasamento(p.Id + 100000))
                        trasmissione.confineInterno(iopaca).StrutturaChiusuraOpaca.IDChiusureBasamentoSpecified = True
                        trasmissione.confineInterno(iopaca).StrutturaChiusuraOpaca.AltroChiusureBasamento = IDComboOpacheBasamentoAltro(p.Id + 100000)
                    Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.COPERTURA, Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.SOFFITTO
                        ' strutture orizzontali
                        trasmissione.confineInterno(iopaca).tipo = 2
                        trasmissione.confineInterno(iopaca).StrutturaChiusuraOpaca.IDChiusureCoperturaOpache = TraduciOpacheCopertura(IDComboOpacheCoperture(p.Id + 100000))
                        trasmissione.confineInterno(iopaca).StrutturaChiusuraOpaca.IDChiusureCoperturaOpacheSpecified = True
                        trasmissione.confineInterno(iopaca).StrutturaChiusuraOpaca.AltroChiusureCoperturaOpache = IDComboOpacheCopertureAltro(p.Id + 100000)
                    ' A roller-shutter box gets tipo 3 but is classified with the vertical closure
                    ' categories.
                    Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.CASSONETTO
                        ' strutture orizzontali
                        trasmissione.confineInterno(iopaca).tipo = 3
                        trasmissione.confineInterno(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpache = TraduciOpacheVerticali(IDComboOpacheVerticali(p.Id + 100000))
                        trasmissione.confineInterno(iopaca).StrutturaChiusuraOpaca.IDChiusureVerticaliOpacheSpecified = True
                        trasmissione.confineInterno(iopaca).StrutturaChiusuraOpaca.AltroChiusureVerticaliOpache = IDComboOpacheVerticaliAltro(p.Id + 100000)
                End Select
                ' The same 100-character limit applies to precalculated names.
                If p.Nome.Length > 99 Then
                    trasmissione.confineInterno(iopaca).descrizione = p.Nome.Substring(0, 100)
                Else
                    trasmissione.confineInterno(iopaca).descrizione = p.Nome
                End If
                trasmissione.confineInterno(iopaca).superficieDisperdente = disp.AreaNetta
                trasmissione.confineInterno(iopaca).trasmittanza = GetCampoTrasmittanza(p.U)
                trasmissione.confineInterno(iopaca).inclinazione = disp.beta
                trasmissione.confineInterno(iopaca).fonteTrasmittanza = 0
                trasmissione.confineInterno(iopaca).idComponenteStratigrafia = "Stratigrafia " & p.Id
                ' Thermal capacity comes from the precalculated value Capacita rather than from an
                ' areal capacity computed from layers.
                trasmissione.confineInterno(iopaca).capacitaTermica = p.Capacita
                ' The counter advances only here and at the opaque branch's end, each time a slot
                ' has been filled.
                iopaca = iopaca + 1
        End Select
    End Sub

End Class
