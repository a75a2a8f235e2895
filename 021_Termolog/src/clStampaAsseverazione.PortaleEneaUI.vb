' Fills an ENEA asseveration Word document for one unit of the chosen scenario. A template is
' copied to the temporary folder, opened with Syncfusion DocIO, filled through mail-merge nested
' groups, saved, and its path returned. Data flows from the scenario's substitutions, the unit's
' zones and dispersions, the old and new plants and the per-unit spending caps into lists and
' totals shared by later sections. Each section builds a fresh DataSet and merges one group; a
' group merged without rows is removed, which is how optional chapters drop out. Sections run in a
' fixed order and reuse earlier results.
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS

Partial Public Class clStampaAsseverazione

    ''' <summary>
    ''' Returns the path of the filled copy. lstCentrali is read as the plants being replaced: it is
    ''' matched through GUIDCentraleDaSostuire and gives the replaced-generator label.
    ''' lstCentraliNew holds the plants after the works: it is matched through GUIDCentraleNuova and
    ''' feeds the trained generator sections. When trainanteStrutture is True the opaque-structure
    ''' chapter is dropped. When trainanteGeneratore is True the boiler, heat-pump, cogeneration and
    ''' biomass chapters are dropped. The class members foldertemp, pNomeDB and verifiche_STRUTTURE
    ''' must be set before the call, and cnn is used only to read the post-works opaque structures.
    ''' </summary>
    Private Function StampaPortaleEneaUI(pScenarioSelezionatoDallUtente As TERMOLOG.Archivi.Certificazione.Scenario,
                                         ui As Archivi.Edificio.UnitàImmobiliare,
                                         trainanteStrutture As Boolean,
                                         trainanteGeneratore As Boolean,
                                         zoneriscaldate As Archivi.Edificio.clCollezione_ZoneRiscaldate,
                                         listaSerramenti As Archivi.Elementi.clCollezioneFinestre,
                                         lstCentraliNew As List(Of Archivi.cl_CentraleTermica),
                                         lstCentrali As List(Of Archivi.cl_CentraleTermica),
                                         risultati_2013 As Archivi.Risultati.Stampa.clCertificazionePerStampa,
                                         cnn As System.Data.SqlServerCe.SqlCeConnection) As String

        ' With this in force, a runtime error makes execution continue at the next statement
        ' instead of leaving the method. A failing statement leaves its target at the value it
        ' already had; a Dim whose initializer throws keeps the type's default of 0 or Nothing.
        ' The document is still saved and its path returned, so the return value does not show
        ' whether a section failed.
        On Error Resume Next
        ' The copy is named after the unit and written into the class's temporary folder. Passing
        ' True overwrites a copy left by an earlier run for a unit with the same name, and the
        ' template file is only read, so each run starts from the template's content.
        Dim fileDestinazione As String = IO.Path.Combine(foldertemp, "Stampa_asseverazione_ENEA_" & ui.Nome & ".docx")
        Dim fileOriginale As String = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Stampa_asseverazione_ENEA_UI.docx")
        IO.File.Copy(fileOriginale, fileDestinazione, True)

        '-------------------------------

        Dim Massimaliui As Dictionary(Of String, Archivi.Certificazione.MassimaleUI) = pScenarioSelezionatoDallUtente.ValutazioneMassimaliSpesa(TERMOLOG.Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.EcoSismaBonus).MassimaliUI
        Dim valoredelMassimale As Archivi.Certificazione.MassimaleUI = Nothing
        ' When the unit has no entry, valoredelMassimale stays Nothing. Each later read of its
        ' Interventi then raises an error that On Error Resume Next skips, so the affected total
        ' keeps its previous or default value.
        If Massimaliui.ContainsKey(ui.GUID) Then valoredelMassimale = Massimaliui(ui.GUID)

        ' Buckets for the unit's envelope substitutions: the first gets walls, the second roofs
        ' and coverings, the third ceilings and the fourth floors. Each entry pairs the
        ' substitution with its measured surface and the printable properties of the structure
        ' after the works.
        Dim listaoasostruttanteparete As New List(Of structSostituzione)
        Dim listaotrasostruttanteparete As New List(Of structSostituzione)
        Dim listaootrasostruttantepavim As New List(Of structSostituzione)
        Dim listaootrasostruttanteaccessori As New List(Of structSostituzione)

        ' Sums the Area of each accepted wall, roof, covering or ceiling substitution that was not
        ' skipped for its dispersion direction.
        Dim isempiu30000 As Double

        ' Per-bucket surface totals. A bucket is printed only if it has entries and its total is
        ' above zero, so a bucket whose surfaces all measure 0 counts as empty. sommasupverticale
        ' collects the ceiling surfaces.
        Dim sommasupparete As Double = 0
        Dim sommasuptetto As Double = 0
        Dim sommasupverticale As Double = 0
        Dim sommasuppavim As Double = 0

        ' Scratch list handed to dammiRisparmio. It is cleared before the solar pass and before
        ' the BACS pass, so each pass starts empty.
        Dim listaerrorinomi As New List(Of String)

        ' Substitutions are read in scenario order, so the rows within each bucket keep that order
        ' in the document.
        For Each sost As Archivi.Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
            ' Accepts substitutions of type sostituzione whose structure is a wall, roof, covering
            ' or ceiling: the double negation reduces to membership in the first three types, and
            ' the OrElse adds the ceiling. Floors go to the ElseIf, which does not look at Tipo,
            ' so a floor record of any substitution type lands in the floor bucket.
            If sost.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.sostituzione AndAlso
                (Not (sost.TipoStruttura <> Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE AndAlso
                 sost.TipoStruttura <> Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.tetto AndAlso
                 sost.TipoStruttura <> Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA) OrElse
                 sost.TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO) Then


                Dim sup_elem_del_rif As Double

                ' A positive IdPrima is measured as a wall, and any other value as a covering,
                ' with the id passed unchanged. Later filters therefore compare IdPrima * -1 with
                ' the covering ids taken from the dispersions. For example, IdPrima -12 is
                ' measured with the COPERTURA type and then matched against covering id 12.
                If sost.IdPrima > 0 Then
                    sup_elem_del_rif = dammiSuperficie(sost.IdPrima, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PARETE, zoneriscaldate, ui.GUID)
                Else
                    sup_elem_del_rif = dammiSuperficie(sost.IdPrima, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.COPERTURA, zoneriscaldate, ui.GUID)
                End If

                Dim singola As structSostituzione = Nothing
                singola.sost = sost
                singola.superficie = sup_elem_del_rif

                Dim tempOpaca As New Archivi.Elementi.Opaca


                ' Loads the post-works opaque structure (IdDopo) from the project database through
                ' the caller's open connection. Structures that disperse toward a room inside the
                ' zone or toward a heated neighbouring building are skipped right after, before
                ' reaching a bucket. They add no row, no surface and no Area.
                tempOpaca.RetrieveFromId(pNomeDB, singola.sost.IdDopo, False, cnn)

                'esclude struttura interne e su zone non climatizzate 
                If tempOpaca.DisperdeVerso.ToLower = "locale interno alla zona" OrElse tempOpaca.DisperdeVerso.ToLower = "edificio confinante riscaldato" Then Continue For

                ' The phase-shift modulus is left unset when it is 0. Values below 0.01 print as
                ' the fixed text 0,01. Larger values are formatted with the #,##0.000 pattern, so
                ' 0.1234 becomes 0.123 with the current culture's separators.
                If tempOpaca.Sfasamento_Y12_Modulo <> 0 Then
                    If tempOpaca.Sfasamento_Y12_Modulo < 0.01 Then
                        singola.Sfasamento_Y12_Modulo = "0,01"
                    Else
                        singola.Sfasamento_Y12_Modulo = IIf(tempOpaca.Sfasamento_Y12_Modulo <> 0, Format(tempOpaca.Sfasamento_Y12_Modulo, "#,##0.000"), "-")
                    End If
                End If
                singola.DisperdeVerso = tempOpaca.DisperdeVerso
                ' InsufflaggioToString(True) supplies the text later printed in the Coibentazione
                ' column.
                singola.posizioneIsolante = tempOpaca.InsufflaggioToString(True)

                ' Routes the entry by structure type. Walls go to the first list and
                ' sommasupparete. Roofs and coverings share the second list and sommasuptetto.
                ' Ceilings go to the third list and sommasupverticale.
                Select Case sost.TipoStruttura
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE
                        listaoasostruttanteparete.Add(singola)
                        sommasupparete += sup_elem_del_rif
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.tetto, Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA
                        listaotrasostruttanteparete.Add(singola)
                        sommasuptetto += sup_elem_del_rif
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO
                        listaootrasostruttantepavim.Add(singola)
                        sommasupverticale += sup_elem_del_rif
                End Select


                isempiu30000 += sost.Area
            ElseIf sost.TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO Then

                ' Floor branch: the post-works floor record is loaded first, and its type decides
                ' which opaque structure describes it.
                Dim pav As New Archivi.Elementi.Pavimento
                pav.RetrieveFromId(sost.IdDopo, Nothing)

                Dim tempOpaca As New Archivi.Elementi.Opaca

                ' Floors over a ventilated space or cavity, and basements with heated and unheated
                ' rooms side by side, are described by the suspended slab. Every other floor type
                ' is described by the ground-contact floor. Both are looked up by description in
                ' the current report database under foldertemp.
                If pav.Tipo = Archivi.Elementi.Pavimento.E_TIPO_PAVI.PAVIMENTO_SU_SPAZIO_AREATO_INTERCAPEDINE OrElse pav.Tipo = Archivi.Elementi.Pavimento.E_TIPO_PAVI.PIANO_INTERRATO_COSTITUITO_AMBIENTI_AFFIANCATI_RISCALDATI_E_NON Then
                    tempOpaca.RetrieveFromDescrizione(Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), pav.SolettaSospesa, False, Nothing)

                Else
                    tempOpaca.RetrieveFromDescrizione(Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), pav.PavimentoControterra, False, Nothing)

                End If


                ' supTetto holds the floor surface for IdPrima, measured as a PAVIMENTO. Floor
                ' rows print a dash for the phase-shift modulus.
                Dim supTetto As Double = dammiSuperficie(sost.IdPrima, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PAVIMENTO, zoneriscaldate, ui.GUID)


                Dim singola As New structSostituzione
                singola.sost = sost
                singola.superficie = supTetto
                singola.Sfasamento_Y12_Modulo = "-"
                singola.DisperdeVerso = tempOpaca.DisperdeVerso
                singola.posizioneIsolante = tempOpaca.InsufflaggioToString(True)
                listaootrasostruttanteaccessori.Add(singola)

                sommasuppavim += supTetto
            End If

        Next

        ' Counts the units of the whole building flagged for a Superbonus intervention, not just
        ' the current unit.
        Dim intcasa30000 As Integer = 0

        For Each Uimm In Archivi.ClGlobal.edificio.UnitàImmobiliari
            If Uimm.Dati_Aggiuntivi.InterventoSuperBonus Then
                intcasa30000 += 1
            End If
        Next

        Dim detrazioneCasaFin2500 As Double = 0
        Dim detrazioneCasa As Double = 0

        ' detrazioneCasa sums the useful surface of every zone passed in, while
        ' detrazioneCasaFin2500 keeps only the zones of this unit. With zones of 80 m² for this
        ' unit and 60 m² for another, they end at 140 and 80. The unit figure is printed as SupUI
        ' in the BACS chapter.
        For i As Integer = 0 To zoneriscaldate.Count - 1
            detrazioneCasa += zoneriscaldate(i).SupUtile
            If zoneriscaldate(i).GUID_UI = ui.GUID Then
                detrazioneCasaFin2500 += zoneriscaldate(i).SupUtile
            End If
        Next


        ' Distinct structure ids per type found in this unit's dispersions: walls, windows,
        ' coverings, floors and roofs (listaStruttureEdificio4). These lists decide which
        ' substitutions belong to the unit. Opaque rows are filtered against the wall, covering
        ' and floor ids, windows against listaStruttureVetri, and zanzariera substitutions against
        ' the roof list.
        Dim listaStruttureEdificio As New List(Of Integer)       'parete
        Dim listaStruttureVetri As New List(Of Integer)
        Dim listaStruttureEdificio2 As New List(Of Integer)
        Dim listaStruttureEdificio3 As New List(Of Integer)       'pavimento
        Dim listaStruttureEdificio4 As New List(Of Integer)
        Dim ventilazionemeccanicaa As New List(Of Integer)
        For Each zona As Archivi.Edificio.clZonaRiscaldata_11300 In zoneriscaldate
            ' Zones of other units are skipped, so the id lists reflect only the current unit.
            If zona.GUID_UI <> ui.GUID Then Continue For

            For Each locale As Archivi.Edificio.clLocale_11300 In zona.collLocali
                For Each disp As Archivi.Edificio.clDispersione_11300 In locale.collDispersioni
                    ' Types handled by empty branches add no id to the structure lists.
                    Select Case disp.tipoStrutt
                        Case (Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA)
                            If Not listaStruttureVetri.Contains(disp.IDStruttura) Then listaStruttureVetri.Add(disp.IDStruttura)
                        Case (Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PARETE)
                            If Not listaStruttureEdificio.Contains(disp.IDStruttura) Then listaStruttureEdificio.Add(disp.IDStruttura)
                        Case (Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.COPERTURA)
                            If Not listaStruttureEdificio2.Contains(disp.IDStruttura) Then listaStruttureEdificio2.Add(disp.IDStruttura)
                        Case (Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.TETTO)
                            If Not listaStruttureEdificio4.Contains(disp.IDStruttura) Then listaStruttureEdificio4.Add(disp.IDStruttura)
                        Case (Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PAVIMENTO)
                            If Not listaStruttureEdificio3.Contains(disp.IDStruttura) Then listaStruttureEdificio3.Add(disp.IDStruttura)
                        Case (Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.VENTILAZIONE_MECCANICA)
                        Case (Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.GRUPPO_VETRO)
                        Case (Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA)
                    End Select

                    ' Outside the Select, each dispersion id of the unit is recorded whatever its
                    ' structure type. The shading passes later keep a window check only if the
                    ' field at index 2 of its Tag is one of these ids.
                    If Not ventilazionemeccanicaa.Contains(disp.IDDispersione) Then ventilazionemeccanicaa.Add(disp.IDDispersione)
                Next
            Next
        Next


        ' The temporary copy is opened, not the template, and the later Save writes back over that
        ' copy.
        Dim doc As WordDocument = New WordDocument()
        doc.Open(fileDestinazione, FormatType.Docx)

        ' RemoveEmptyGroup drops a group region that received no rows, RemoveEmptyParagraphs drops
        ' paragraphs left blank, and ClearFields removes merge fields that got no value. Together
        ' they let a section hide a template chapter simply by merging an empty table under that
        ' chapter's group name.
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        ' With no custom field mappings, each column name must match the merge field name used in
        ' the template.
        doc.MailMerge.MappedFields.Clear()


        'unità immobiliare
        Dim array_data_source As ArrayList = New ArrayList()
        ' ds and array_data_source are reused by every section. Each section replaces ds with a
        ' new DataSet and clears array_data_source before adding its own entry, so a merge never
        ' touches a group left over from the section before.
        Dim ds As DataSet

        ds = New DataSet()
        ds.Tables.Add("catasto")
        ds.Tables("catasto").Columns.Add("Foglio", GetType(String))
        ds.Tables("catasto").Columns.Add("Particella", GetType(String))
        ds.Tables("catasto").Columns.Add("Subalterno", GetType(String))
        ds.Tables("catasto").Columns.Add("Categoria", GetType(String))
        ds.Tables("catasto").Columns.Add("MillInv", GetType(String))
        ds.Tables("catasto").Columns.Add("MillIMP", GetType(String))

        array_data_source.Clear()
        ' The entry's key names the group region to merge and matches the name of the table added
        ' to ds.
        Dim element As New DictionaryEntry("catasto", String.Empty)
        array_data_source.Add(element)
        ' One row for the unit. Sheet, parcel and subaltern are printed as stored, the category
        ' index is converted to its text, and the two thousandths values are formatted with two
        ' decimals.
        ds.Tables("catasto").Rows.Add({ui.Dati_Aggiuntivi.Foglio, ui.Dati_Aggiuntivi.Particella,
                                       ui.Dati_Aggiuntivi.Subalterno, Archivi.cl_Dati_Aggiuntivi.CategoriaCatastale_DaIndexAStringa(ui.Dati_Aggiuntivi.CategoriaCatastale),
                                       ui.Dati_Aggiuntivi.MillesimiInvolucro.ToString("N2"),
                                       ui.Dati_Aggiuntivi.MillesimiImpianti.ToString("N2")})
        doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)


        'beneficiario
        ds = New DataSet()
        ds.Tables.Add("Beneficiario")
        ds.Tables("Beneficiario").Columns.Add("TipoBeneficiario", GetType(String))
        ds.Tables("Beneficiario").Columns.Add("TitoloPossesso", GetType(String))
        ds.Tables("Beneficiario").Columns.Add("NomeBeneficiario", GetType(String))
        ds.Tables("Beneficiario").Columns.Add("CognomeBeneficiario", GetType(String))
        ds.Tables("Beneficiario").Columns.Add("CFBeneficiario", GetType(String))
        ds.Tables("Beneficiario").Columns.Add("DataBeneficiario", GetType(String))
        ds.Tables("Beneficiario").Columns.Add("NazioneNascitaBeneficiario", GetType(String))
        ds.Tables("Beneficiario").Columns.Add("ComuneNascitaBeneficiario", GetType(String))
        ds.Tables("Beneficiario").Columns.Add("NazioneResidenzaBeneficiario", GetType(String))
        ds.Tables("Beneficiario").Columns.Add("ComuneResidenzaBeneficiario", GetType(String))
        ds.Tables("Beneficiario").Columns.Add("IndirizzoResidenzaBeneficiario", GetType(String))
        ds.Tables("Beneficiario").Columns.Add("CAPResidenzaBeneficiario", GetType(String))
        ds.Tables("Beneficiario").Columns.Add("TelBeneficiario", GetType(String))
        array_data_source.Clear()
        element = New DictionaryEntry("Beneficiario", String.Empty)
        array_data_source.Add(element)

        ' One Beneficiario row per beneficiary of the unit, in list order. With no beneficiaries
        ' the table stays empty and the group region is removed.
        For i As Integer = 0 To ui.BeneficiariBonus.Count - 1
            Dim singoloana As New Archivi.Elementi.clAnagrafica()
            ' Each beneficiary entry holds only an id, so the personal data are reloaded from the
            ' SQL CE archive for each row.
            singoloana.RetrieveFromDbSqlce(ui.BeneficiariBonus(i).idAnagrafica, False)

            ' Street and house number are joined with a space, and the birth date uses the current
            ' culture's short date format.
            ds.Tables("Beneficiario").Rows.Add({ui.BeneficiariBonus(i).GetTipo, ui.BeneficiariBonus(i).GetTitoloPossesso,
                                                singoloana.Nome, singoloana.Cognome, singoloana.cf, singoloana.data_nascita.ToShortDateString,
                                                singoloana.Comune_Nascita.Nazione, singoloana.Comune_Nascita.Nome, singoloana.Comune_Abitazione.Nazione,
                                                singoloana.Comune_Abitazione.Nome, singoloana.indirizzo_abitazione & " " & singoloana.CivicoAbitazione,
                                                singoloana.cap_abitazione, singoloana.tel_abitazione})
        Next
        doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)

        '---------
        'Opache Trainate - se trainante struttura intero capitolo solo 1 caso (totale)

        If (trainanteStrutture) = False AndAlso ((listaoasostruttanteparete.Count > 0 AndAlso sommasupparete > 0) OrElse (listaotrasostruttanteparete.Count > 0 AndAlso sommasuptetto > 0) OrElse
            (listaootrasostruttantepavim.Count > 0 AndAlso sommasupverticale > 0) OrElse
        (listaootrasostruttanteaccessori.Count > 0 AndAlso sommasuppavim > 0)) Then

            '-----

            If listaoasostruttanteparete.Count > 0 AndAlso sommasupparete > 0 Then
                ' The opaque chapter is reached only when trainanteStrutture is False and at least
                ' one bucket has entries with a positive total. Inside it, each bucket follows the
                ' same pattern. If the bucket qualifies, its rows are merged and its Cancella
                ' wrapper gets one blank row, so the region stays. Otherwise the wrapper is merged
                ' empty and drops out.
                ds = New DataSet()
                ds.Tables.Add("opacheTrainate")
                ds.Tables("opacheTrainate").Columns.Add("SupInt", GetType(String))
                ds.Tables("opacheTrainate").Columns.Add("TrasmStruttAnte", GetType(String))
                ds.Tables("opacheTrainate").Columns.Add("TrasmStruttPost", GetType(String))
                ds.Tables("opacheTrainate").Columns.Add("YIE", GetType(String))
                ds.Tables("opacheTrainate").Columns.Add("Verso", GetType(String))
                ds.Tables("opacheTrainate").Columns.Add("Coibentazione", GetType(String))
                array_data_source.Clear()
                element = New DictionaryEntry("opacheTrainate", String.Empty)
                array_data_source.Add(element)

                For Each sost As structSostituzione In listaoasostruttanteparete

                    ' A substitution is printed only if its structure appears in this unit's
                    ' dispersions: a wall by its id, a covering by its negated id. A qualifying
                    ' bucket can therefore print no rows when no id matches, while its wrapper is
                    ' still kept.
                    If listaStruttureEdificio.Contains(sost.sost.IdPrima) OrElse listaStruttureEdificio2.Contains(sost.sost.IdPrima * -1) Then
                        ds.Tables("opacheTrainate").Rows.Add({sost.superficie.ToString("N2"), sost.sost.Uprima.ToString("N2"), sost.sost.Udopo.ToString("N2"), sost.Sfasamento_Y12_Modulo, sost.DisperdeVerso, sost.posizioneIsolante})
                    End If
                Next
                doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)


                'NON TRAINANTE
                ds = New DataSet()
                ' The single empty-string row is what keeps the wrapper region; its one field
                ' prints blank.
                ds.Tables.Add("CancellaParetiTrainate")
                ds.Tables("CancellaParetiTrainate").Columns.Add("nullo", GetType(String))
                array_data_source.Clear()
                element = New DictionaryEntry("CancellaParetiTrainate", String.Empty)
                array_data_source.Add(element)
                ds.Tables("CancellaParetiTrainate").Rows.Add({""})
                doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)
            Else
                'NON TRAINANTE
                ds = New DataSet()
                ' Merging the wrapper with an empty table removes the walls part of the chapter.
                ds.Tables.Add("CancellaParetiTrainate")
                ds.Tables("CancellaParetiTrainate").Columns.Add("nullo", GetType(String))
                array_data_source.Clear()
                element = New DictionaryEntry("CancellaParetiTrainate", String.Empty)
                array_data_source.Add(element)
                doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)
            End If

            ' Roof and covering substitutions pass through the same id filter as walls, since both
            ' kinds were gathered into the second bucket.
            If listaotrasostruttanteparete.Count > 0 AndAlso sommasuptetto > 0 Then
                ds = New DataSet()
                ds.Tables.Add("copertureTrainate")
                ds.Tables("copertureTrainate").Columns.Add("SupInt", GetType(String))
                ds.Tables("copertureTrainate").Columns.Add("TrasmStruttAnte", GetType(String))
                ds.Tables("copertureTrainate").Columns.Add("TrasmStruttPost", GetType(String))
                ds.Tables("copertureTrainate").Columns.Add("YIE", GetType(String))
                ds.Tables("copertureTrainate").Columns.Add("Verso", GetType(String))
                ds.Tables("copertureTrainate").Columns.Add("Coibentazione", GetType(String))
                array_data_source.Clear()
                element = New DictionaryEntry("copertureTrainate", String.Empty)
                array_data_source.Add(element)

                For Each sost As structSostituzione In listaotrasostruttanteparete

                    If listaStruttureEdificio.Contains(sost.sost.IdPrima) OrElse listaStruttureEdificio2.Contains(sost.sost.IdPrima * -1) Then
                        ds.Tables("copertureTrainate").Rows.Add({sost.superficie.ToString("N2"), sost.sost.Uprima.ToString("N2"), sost.sost.Udopo.ToString("N2"), sost.Sfasamento_Y12_Modulo, sost.DisperdeVerso, sost.posizioneIsolante})
                    End If
                Next
                doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)


                'NON TRAINANTE
                ds = New DataSet()
                ds.Tables.Add("CancellaCopertureTrainate")
                ds.Tables("CancellaCopertureTrainate").Columns.Add("nullo", GetType(String))
                array_data_source.Clear()
                element = New DictionaryEntry("CancellaCopertureTrainate", String.Empty)
                array_data_source.Add(element)
                ds.Tables("CancellaCopertureTrainate").Rows.Add({""})
                doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)
            Else
                'NON TRAINANTE
                ds = New DataSet()
                ds.Tables.Add("CancellaCopertureTrainate")
                ds.Tables("CancellaCopertureTrainate").Columns.Add("nullo", GetType(String))
                array_data_source.Clear()
                element = New DictionaryEntry("CancellaCopertureTrainate", String.Empty)
                array_data_source.Add(element)
                doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)
            End If

            ' Ceilings and floors share one pavimentiTrainati table, and this part is printed when
            ' either bucket qualifies.
            If (listaootrasostruttantepavim.Count > 0 AndAlso sommasupverticale > 0) OrElse
             (listaootrasostruttanteaccessori.Count > 0 AndAlso sommasuppavim > 0) Then
                ds = New DataSet()
                ds.Tables.Add("pavimentiTrainati")
                ds.Tables("pavimentiTrainati").Columns.Add("SupInt", GetType(String))
                ds.Tables("pavimentiTrainati").Columns.Add("TrasmStruttAnte", GetType(String))
                ds.Tables("pavimentiTrainati").Columns.Add("TrasmStruttPost", GetType(String))
                ds.Tables("pavimentiTrainati").Columns.Add("YIE", GetType(String))
                ds.Tables("pavimentiTrainati").Columns.Add("Verso", GetType(String))
                ds.Tables("pavimentiTrainati").Columns.Add("Coibentazione", GetType(String))
                array_data_source.Clear()
                element = New DictionaryEntry("pavimentiTrainati", String.Empty)
                array_data_source.Add(element)

                For Each sost As structSostituzione In listaootrasostruttantepavim

                    ' Ceiling entries are matched against the wall and covering id lists.
                    If listaStruttureEdificio.Contains(sost.sost.IdPrima) OrElse listaStruttureEdificio2.Contains(sost.sost.IdPrima * -1) Then
                        ds.Tables("pavimentiTrainati").Rows.Add({sost.superficie.ToString("N2"), sost.sost.Uprima.ToString("N2"), sost.sost.Udopo.ToString("N2"), sost.Sfasamento_Y12_Modulo, sost.DisperdeVerso, sost.posizioneIsolante})
                    End If
                Next
                For Each sost As structSostituzione In listaootrasostruttanteaccessori
                    ' Floor entries are matched against the floor ids collected from the
                    ' dispersions.
                    If listaStruttureEdificio3.Contains(sost.sost.IdPrima) Then
                        ds.Tables("pavimentiTrainati").Rows.Add({sost.superficie.ToString("N2"), sost.sost.Uprima.ToString("N2"), sost.sost.Udopo.ToString("N2"), sost.Sfasamento_Y12_Modulo, sost.DisperdeVerso, sost.posizioneIsolante})
                    End If

                Next
                doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)


                'NON TRAINANTE
                ds = New DataSet()
                ds.Tables.Add("CancellaPavimentiTrainati")
                ds.Tables("CancellaPavimentiTrainati").Columns.Add("nullo", GetType(String))
                array_data_source.Clear()
                element = New DictionaryEntry("CancellaPavimentiTrainati", String.Empty)
                array_data_source.Add(element)
                ds.Tables("CancellaPavimentiTrainati").Rows.Add({""})
                doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)
            Else
                'NON TRAINANTE
                ds = New DataSet()
                ds.Tables.Add("CancellaPavimentiTrainati")
                ds.Tables("CancellaPavimentiTrainati").Columns.Add("nullo", GetType(String))
                array_data_source.Clear()
                element = New DictionaryEntry("CancellaPavimentiTrainati", String.Empty)
                array_data_source.Add(element)
                doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)
            End If

            'CHIAMO DA SOLO CON IL TOTALE
            ds = New DataSet()
            ' The chapter wrapper gets one row with the total cost of the structure intervention.
            ' That total comes from the unit's cap entry, not from summing the printed rows.
            ds.Tables.Add("CancellaOpacheTrainate")
            ds.Tables("CancellaOpacheTrainate").Columns.Add("SommaCostoTot", GetType(String))

            array_data_source.Clear()
            element = New DictionaryEntry("CancellaOpacheTrainate", String.Empty)
            array_data_source.Add(element)


            ' If valoredelMassimale is Nothing, this initializer fails and cModTOT stays 0,
            ' printed as 0.00.
            Dim cModTOT As Double = valoredelMassimale.Interventi(TERMOLOG.Archivi.Certificazione.MassimaleIntervento.TipoInterventoMassimale.Strutture).CostoComplessivo
            ds.Tables("CancellaOpacheTrainate").Rows.Add({cModTOT.ToString("N2")})
            doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)

        Else
            ' Merging the outer wrapper empty removes the whole opaque chapter.
            ds = New DataSet()
            ds.Tables.Add("CancellaOpacheTrainate")
            ds.Tables("CancellaOpacheTrainate").Columns.Add("SommaCostoTot", GetType(String))
            array_data_source.Clear()
            element = New DictionaryEntry("CancellaOpacheTrainate", String.Empty)
            array_data_source.Add(element)
            doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)

        End If

        'Serramenti

        Dim listaSerramenti_TRAIANTE_PresenteInScenario As New List(Of Archivi.Certificazione.Sostituzione)

        ' Scenario-level shading and closure substitutions, keyed by window GUID. The shading
        ' passes also use an entry stored under the empty-string key for any window that has no
        ' entry of its own.
        Dim dicSchermature As Generic.Dictionary(Of String, Archivi.Certificazione.SostituzioneSchermatura) = pScenarioSelezionatoDallUtente.GetSchermature
        Dim dicChiusure As Generic.Dictionary(Of String, Archivi.Certificazione.SostituzioneChiusura) = pScenarioSelezionatoDallUtente.GetChiusure

        ' Filled by dammiScenari for each window substitution selected below.
        Dim listaSchermature_PresenteInScenario_maNoFinestre As New List(Of Archivi.Certificazione.Scenario)

        Dim supSerramentiTrainanti As Double = 0
        Dim schmchius As Boolean = False
        Dim costoSerramentiTrainanti As Double
        Dim costoSchermature As Double

        For Each sost As Archivi.Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni

            If sost.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.sostituzione Then
                ' A substitution joins the windows chapter when it is a sostituzione of a window
                ' present in the unit's dispersions. A zanzariera also joins when its IdPrima is
                ' among the unit's roof ids.
                If (sost.TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA AndAlso listaStruttureVetri.Contains(sost.IdPrima)) OrElse
                      (sost.TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.zanzariera AndAlso listaStruttureEdificio4.Contains(sost.IdPrima)) Then

                    listaSerramenti_TRAIANTE_PresenteInScenario.Add(sost)
                    ' costoSerramentiTrainanti accumulates the Area of each selected substitution.
                    costoSerramentiTrainanti += sost.Area
                    dammiScenari(pScenarioSelezionatoDallUtente, sost, listaSchermature_PresenteInScenario_maNoFinestre)

                    If sost.TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA Then
                        ' The surface that gates the chapter is measured as a window for windows
                        ' and as a wall for zanzariera substitutions.
                        supSerramentiTrainanti += dammiSuperficie(sost.IdPrima, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, zoneriscaldate, ui.GUID)
                    End If
                    If sost.TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.zanzariera Then
                        supSerramentiTrainanti += dammiSuperficie(sost.IdPrima, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PARETE, zoneriscaldate, ui.GUID)
                    End If

                End If
            End If

            ' Outside the window filter, the CostoOutput of each E_SCHERMATURE and E_STRUTTURA
            ' substitution is summed. This sum is subtracted from the windows total, unless the
            ' cap entry supplies its own shading cost.
            If sost.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE Then
                costoSchermature += sost.CostoOutput
            End If
            If sost.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA Then
                costoSchermature += sost.CostoOutput
            End If
        Next

        ' The windows chapter is printed only if at least one substitution was selected and the
        ' measured surface is positive. Otherwise its wrapper is merged empty and removed.
        If listaSerramenti_TRAIANTE_PresenteInScenario.Count > 0 AndAlso supSerramentiTrainanti > 0 Then

            ds = New DataSet()
            ds.Tables.Add("serramenti")
            ds.Tables("serramenti").Columns.Add("TelaioPrima", GetType(String))
            ds.Tables("serramenti").Columns.Add("VetroPrima", GetType(String))
            ds.Tables("serramenti").Columns.Add("UanteSerr", GetType(String))
            ds.Tables("serramenti").Columns.Add("Aw", GetType(String))
            ds.Tables("serramenti").Columns.Add("TelaioDopo", GetType(String))
            ds.Tables("serramenti").Columns.Add("VetroDopo", GetType(String))
            ds.Tables("serramenti").Columns.Add("TrasmStruttPost", GetType(String))
            ds.Tables("serramenti").Columns.Add("ChiusuraOscurante", GetType(String))
            ds.Tables("serramenti").Columns.Add("nomeStruttura", GetType(String))

            array_data_source.Clear()
            element = New DictionaryEntry("serramenti", String.Empty)
            array_data_source.Add(element)

            For Each sost As Archivi.Certificazione.Sostituzione In listaSerramenti_TRAIANTE_PresenteInScenario
                If sost.TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA Then

                    ' Both windows are looked up in listaSerramenti by id: the pre-works one by
                    ' IdPrima and the new one by IdDopo.
                    Dim serraLeftPrima As Archivi.Elementi.Finestra = listaSerramenti.Find(CInt(sost.IdPrima))
                    Dim serraLeftDopo As Archivi.Elementi.Finestra = listaSerramenti.Find(CInt(sost.IdDopo))

                    'per la chiusura oscurante o schermatura solare
                    If serraLeftDopo.boolNessunaSchermaturaMobile = False OrElse serraLeftDopo.SenzaTapparelle = False Then
                        schmchius = True
                    End If

                    Dim telaioprima As String = String.Empty
                    Dim telaiopost As String = String.Empty
                    Dim vetroprima As String = String.Empty
                    Dim vetropost As String = String.Empty

                    ' The new window's frame is labelled into telaioprima. Under UNI_10077,
                    ' wood-metal and wood both read Legno, and the altre material splits into
                    ' thermal-break or not by indexTipo 0 or 1. Otherwise wood-metal reads Legno
                    ' and legno splits by indexTipo. A material or indexTipo not listed leaves the
                    ' label empty.
                    If serraLeftDopo.primoTelaio.UNI_10077 Then

                        Select Case serraLeftDopo.primoTelaio.indexMateriale
                            Case Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.PVC_PROFILO_VUOTO
                                telaioprima = "PVC"
                            Case Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.pvc_rinf_acciaio
                                telaioprima = "PVC"
                            Case Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.METALLO_LEGNO, Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.legno
                                telaioprima = "Legno"
                            Case Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.altre
                                Select Case serraLeftDopo.primoTelaio.indexTipo
                                    Case 0
                                        telaioprima = "Metallo, taglio termico"
                                    Case 1
                                        telaioprima = "Metallo, no taglio termico"
                                End Select
                        End Select
                    Else
                        Select Case serraLeftDopo.primoTelaio.indexMateriale
                            Case Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.PVC_PROFILO_VUOTO
                                telaioprima = "PVC"
                            Case Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.pvc_rinf_acciaio
                                telaioprima = "PVC"
                            Case Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.METALLO_LEGNO
                                telaioprima = "Legno"
                            Case Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.legno
                                Select Case serraLeftDopo.primoTelaio.indexTipo
                                    Case 0
                                        telaioprima = "Metallo, taglio termico"
                                    Case 1
                                        telaioprima = "Metallo, no taglio termico"
                                End Select
                        End Select
                    End If

                    ' The pre-works window is labelled the same way into telaiopost. The
                    ' hollow-profile PVC case assigns nothing, so that label stays empty.
                    If serraLeftPrima.primoTelaio.UNI_10077 Then
                        Select Case serraLeftPrima.primoTelaio.indexMateriale
                            Case Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.PVC_PROFILO_VUOTO
                            Case Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.pvc_rinf_acciaio
                                telaiopost = "PVC"
                            Case Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.METALLO_LEGNO, Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.legno
                                telaiopost = "Legno"
                            Case Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.altre
                                Select Case serraLeftPrima.primoTelaio.indexTipo
                                    Case 0
                                        telaiopost = "Metallo, taglio termico"
                                    Case 1
                                        telaiopost = "Metallo, no taglio termico"
                                End Select
                        End Select
                    Else
                        Select Case serraLeftPrima.primoTelaio.indexMateriale
                            Case Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.PVC_PROFILO_VUOTO
                            Case Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.pvc_rinf_acciaio
                                telaiopost = "PVC"
                            Case Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.METALLO_LEGNO
                                telaiopost = "Legno"
                            Case Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.legno
                                Select Case serraLeftPrima.primoTelaio.indexTipo
                                    Case 0
                                        telaiopost = "Metallo, taglio termico"
                                    Case 1
                                        telaiopost = "Metallo, no taglio termico"
                                End Select
                        End Select
                    End If


                    ' Glazing of the new window goes into vetroprima and glazing of the pre-works
                    ' window into vetropost. Normal and vacuum double glazing both read Doppio,
                    ' and both low-emissivity kinds read A bassa emissione.
                    Select Case serraLeftDopo.primoCoeffTrasmSolare.indexTipoVetro
                        Case Archivi.Elementi.Finestra.E_TIPO_VETRO.VETRO_SINGOLO
                            vetroprima = "Singolo"
                        Case Archivi.Elementi.Finestra.E_TIPO_VETRO.DOPPIO_VETRO_NORMALE
                            vetroprima = "Doppio"
                        Case Archivi.Elementi.Finestra.E_TIPO_VETRO.DOPPIO_VETRO_CON_RIVESTIMENTO_BASSO_EMISSIVO
                            vetroprima = "A bassa emissione"
                        Case Archivi.Elementi.Finestra.E_TIPO_VETRO.TRIPLO_VETRO_NORMALE
                            vetroprima = "Triplo"
                        Case Archivi.Elementi.Finestra.E_TIPO_VETRO.vuoto_bassoemissivo
                            vetroprima = "A bassa emissione"
                        Case Archivi.Elementi.Finestra.E_TIPO_VETRO.vuoto_normale
                            vetroprima = "Doppio"
                    End Select

                    Select Case serraLeftPrima.primoCoeffTrasmSolare.indexTipoVetro
                        Case Archivi.Elementi.Finestra.E_TIPO_VETRO.VETRO_SINGOLO
                            vetropost = "Singolo"
                        Case Archivi.Elementi.Finestra.E_TIPO_VETRO.DOPPIO_VETRO_NORMALE
                            vetropost = "Doppio"
                        Case Archivi.Elementi.Finestra.E_TIPO_VETRO.DOPPIO_VETRO_CON_RIVESTIMENTO_BASSO_EMISSIVO
                            vetropost = "A bassa emissione"
                        Case Archivi.Elementi.Finestra.E_TIPO_VETRO.TRIPLO_VETRO_NORMALE
                            vetropost = "Triplo"
                        Case Archivi.Elementi.Finestra.E_TIPO_VETRO.vuoto_bassoemissivo
                            vetropost = "A bassa emissione"
                        Case Archivi.Elementi.Finestra.E_TIPO_VETRO.vuoto_normale
                            vetropost = "Doppio"
                    End Select


                    ' TelaioPrima and VetroPrima receive telaiopost and vetropost, computed from
                    ' the pre-works window. TelaioDopo and VetroDopo receive the new window's
                    ' labels. Uw prints with three decimals and the window surface with two.
                    ' ChiusuraOscurante reads SI when the new window has any shutter type other
                    ' than Nessuna.
                    ds.Tables("serramenti").Rows.Add({telaiopost, vetropost, serraLeftPrima.Uw.ToString("N3"), dammiSuperficie(sost.IdPrima, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, zoneriscaldate, ui.GUID).ToString("N2"),
                                                      telaioprima, vetroprima, serraLeftDopo.Uw.ToString("N3"), IIf(serraLeftDopo.TipoTapparella <> Archivi.Elementi.Finestra.E_TIPO_CHIUSURA.Nessuna, "SI", "NO"),
                                                      serraLeftDopo.Nome})
                ElseIf sost.TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.zanzariera Then

                    ' A zanzariera substitution has no window records. Its row uses fixed texts
                    ' for frame and glazing, the substitution's own U values, its post-works
                    ' description as the name, and a wall-measured surface.
                    ds.Tables("serramenti").Rows.Add({"Selezionare il tipo di telaio", "Nessuno", sost.Uprima.ToString("N3"), dammiSuperficie(sost.IdPrima, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PARETE, zoneriscaldate, ui.GUID).ToString("N2"),
                                                  "Selezionare il tipo di telaio", "Nessuno", sost.Udopo.ToString("N3"), "NO", sost.DescDopo})

                End If
            Next
            doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)

            'CHIAMO DA SOLO CON IL TOTALE
            ds = New DataSet()
            ds.Tables.Add("CancellaSerramenti")
            ds.Tables("CancellaSerramenti").Columns.Add("SommaCostoTotSerraUI", GetType(String))
            ds.Tables("CancellaSerramenti").Columns.Add("RisparmioSerraUI", GetType(String))
            array_data_source.Clear()

            element = New DictionaryEntry("CancellaSerramenti", String.Empty)
            array_data_source.Add(element)

            ' RisparmioSerraUI is element 1 of the unit's RisparmioSemplificato entry, or 0 when
            ' the unit has no entry.
            Dim cServetriTot As Double = 0
            Dim schermaturaparzTot As Single = 0

            If pScenarioSelezionatoDallUtente.RisparmioSemplificato.ContainsKey(ui.GUID) Then
                schermaturaparzTot = pScenarioSelezionatoDallUtente.RisparmioSemplificato(ui.GUID)(1)
            End If

            ' When the cap entry lists a shading intervention, its cost replaces the summed
            ' CostoOutput. For example, a windows cost of 20,000 and a shading cost of 3,000 print
            ' 17,000.00 as SommaCostoTotSerraUI.
            If valoredelMassimale.InterventoPresenteIgnoraCosto(Archivi.Certificazione.MassimaleIntervento.TipoInterventoMassimale.Schermature) Then
                costoSchermature = valoredelMassimale.Interventi(Archivi.Certificazione.MassimaleIntervento.TipoInterventoMassimale.Schermature).CostoComplessivo
            End If

            cServetriTot = valoredelMassimale.Interventi(Archivi.Certificazione.MassimaleIntervento.TipoInterventoMassimale.Serramenti).CostoComplessivo - costoSchermature

            ds.Tables("CancellaSerramenti").Rows.Add({cServetriTot.ToString("N2"),
                                                                  schermaturaparzTot.ToString("N2")})
            doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)
        Else
            ds = New DataSet()
            ds.Tables.Add("CancellaSerramenti")
            ds.Tables("CancellaSerramenti").Columns.Add("SommaCostoTotSerraUI", GetType(String))
            ds.Tables("CancellaSerramenti").Columns.Add("RisparmioSerraUI", GetType(String))
            array_data_source.Clear()
            element = New DictionaryEntry("CancellaSerramenti", String.Empty)
            array_data_source.Add(element)
            doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)
        End If


        ' The shading chapter is dropped only when there are no shading substitutions, no closure
        ' substitutions and no new window with shading or shutters. Any one of these makes it
        ' print.
        If (dicSchermature Is Nothing OrElse dicSchermature.Count <= 0) AndAlso
           (dicChiusure Is Nothing OrElse dicChiusure.Count <= 0) AndAlso
        schmchius = False Then

            ds = New DataSet()
            ds.Tables.Add("CancellaSchermature")
            ds.Tables("CancellaSchermature").Columns.Add("SpesatotSchermaUI", GetType(String))
            ds.Tables("CancellaSchermature").Columns.Add("RisparmioSchermaUI", GetType(String))
            array_data_source.Clear()
            element = New DictionaryEntry("CancellaSchermature", String.Empty)
            array_data_source.Add(element)
            doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)

        Else

            ' The schermature table gets one row per qualifying window check found below. If no
            ' check qualifies, the group stays empty and is removed, while the totals wrapper is
            ' still printed.
            ds = New DataSet()
            ds.Tables.Add("schermature")
            ds.Tables("schermature").Columns.Add("TipoSchermatura", GetType(String))
            ds.Tables("schermature").Columns.Add("InstallazioneSchermatura", GetType(String))
            ds.Tables("schermature").Columns.Add("Aw", GetType(String))
            ds.Tables("schermature").Columns.Add("DeltaR", GetType(String))
            ds.Tables("schermature").Columns.Add("Orientamento", GetType(String))
            ds.Tables("schermature").Columns.Add("TrasmStruttPost", GetType(String))
            ds.Tables("schermature").Columns.Add("nomeStruttura", GetType(String))
            array_data_source.Clear()
            element = New DictionaryEntry("schermature", String.Empty)
            array_data_source.Add(element)

            ' Rows depend on the class-level verifiche_STRUTTURE and its VerificaFinestre_ggl_sh
            ' list; if either is Nothing, no row is produced.
            If Not verifiche_STRUTTURE Is Nothing AndAlso verifiche_STRUTTURE.VerificaFinestre_ggl_sh IsNot Nothing Then
                Dim listaserrariMaSOSTszanza As New List(Of Archivi.Elementi.Finestra)
                Dim listaidDOPO As New List(Of Integer)

                ' First pass, run when a new window has shading or shutters. It covers windows
                ' replaced in the scenario and prints the new window's data.
                If schmchius = True Then
                    For i As Integer = 0 To listaSerramenti_TRAIANTE_PresenteInScenario.Count - 1
                        If listaSerramenti_TRAIANTE_PresenteInScenario(i).TipoStruttura <> Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA Then Continue For
                        ' Both the old and the new id of each replaced window are recorded, so the
                        ' second pass skips checks already handled here.
                        listaidDOPO.Add(listaSerramenti_TRAIANTE_PresenteInScenario(i).IdPrima)
                        listaidDOPO.Add(listaSerramenti_TRAIANTE_PresenteInScenario(i).IdDopo)

                        ' Only windows found in the unit's dispersions are considered. The new
                        ' window is fetched by IdDopo and matched to the checks by its Id.
                        If listaStruttureVetri.Contains(listaSerramenti_TRAIANTE_PresenteInScenario(i).IdPrima) Then

                            'cerco puntatore della finestra a cui la vetrata appartiene
                            Dim garageSerramento As Archivi.Elementi.Finestra = listaSerramenti.Find(CInt(listaSerramenti_TRAIANTE_PresenteInScenario(i).IdDopo))

                            For r As Integer = 0 To verifiche_STRUTTURE.VerificaFinestre_ggl_sh.Count - 1

                                ' Each check's Tag is split on the pipe character, and its field
                                ' at index 1 must equal the window id. One window can match
                                ' several checks and then produces one row for each.
                                If Val(verifiche_STRUTTURE.VerificaFinestre_ggl_sh(r).Tag.Split("|")(1)) = garageSerramento.Id Then

                                    ' The field at index 2 must be one of the unit's dispersion
                                    ' ids, which keeps out checks belonging to other units.
                                    If ventilazionemeccanicaa.Contains(CInt(Val(verifiche_STRUTTURE.VerificaFinestre_ggl_sh(r).Tag.Split("|")(2)))) = False Then Continue For

                                    ' A window-specific shading entry takes precedence over the
                                    ' empty-key entry. The chosen entry is applied to the window,
                                    ' and its PosizioneSchermatura is kept. Closures follow the
                                    ' same precedence. Applying both before the flags are read
                                    ' lets the checks below see the window as it is after the
                                    ' works.
                                    Dim schermi As Integer = -1
                                    If dicSchermature IsNot Nothing AndAlso dicSchermature.ContainsKey(garageSerramento.GUID) Then
                                        dicSchermature(garageSerramento.GUID).ApplicaSostituzione(garageSerramento)
                                        schermi = dicSchermature(garageSerramento.GUID).PosizioneSchermatura
                                    ElseIf dicSchermature IsNot Nothing AndAlso dicSchermature.ContainsKey("") Then
                                        dicSchermature("").ApplicaSostituzione(garageSerramento)
                                        schermi = dicSchermature("").PosizioneSchermatura
                                    End If

                                    If dicChiusure IsNot Nothing AndAlso dicChiusure.ContainsKey(garageSerramento.GUID) Then
                                        dicChiusure(garageSerramento.GUID).ApplicaSostituzione(garageSerramento)
                                    ElseIf dicChiusure IsNot Nothing AndAlso dicChiusure.ContainsKey("") Then
                                        dicChiusure("").ApplicaSostituzione(garageSerramento)
                                    End If

                                    ' A window with neither mobile shading nor shutters gives no
                                    ' row. A north-facing window without shutters gives no row
                                    ' either.
                                    If garageSerramento.boolNessunaSchermaturaMobile AndAlso garageSerramento.SenzaTapparelle Then Continue For

                                    If verifiche_STRUTTURE.VerificaFinestre_ggl_sh(r).Direzione_Nord AndAlso
            garageSerramento.SenzaTapparelle Then Continue For

                                    ' If no substitution set a position, the fourth
                                    ' semicolon-separated field of testoSchermatureMobili is used.
                                    ' A text whose fourth field is 1 gives schermi = 1.
                                    If schermi < 0 AndAlso garageSerramento.testoSchermatureMobili <> "" Then
                                        Dim arrayvalori() As String = Split(garageSerramento.testoSchermatureMobili, ";")
                                        schermi = CInt(arrayvalori(3))
                                    End If


                                    Dim schermaturafinale As String = ""
                                    Dim schermaturainstall As String = ""


                                    ' Mobile shading on a window that is not north-facing is
                                    ' labelled by cmbTipoSchermaturaSolare: 0 to 2 give TENDA, 3
                                    ' PERSIANA, 4 ALTRA SCHERMATURA MOBILE and 5 PERSIANA
                                    ' AVVOLGIBILE. Any other value leaves the label empty.
                                    If garageSerramento.boolNessunaSchermaturaMobile = False AndAlso
                           verifiche_STRUTTURE.VerificaFinestre_ggl_sh(r).Direzione_Nord = False Then

                                        Select Case garageSerramento.cmbTipoSchermaturaSolare

                                            Case 0, 1, 2
                                                schermaturafinale = "TENDA"

                                            Case 3
                                                schermaturafinale = "PERSIANA"

                                            Case 4
                                                schermaturafinale = "ALTRA SCHERMATURA MOBILE"

                                            Case 5
                                                schermaturafinale = "PERSIANA AVVOLGIBILE"

                                        End Select


                                        ' How schermi is read depends on the shading type. For
                                        ' type 0 the value 1 means external; for other types the
                                        ' value 0 does. Anything else prints as internal,
                                        ' including -1 when no position was found.
                                        If garageSerramento.cmbTipoSchermaturaSolare = 0 Then

                                            If schermi = 1 Then
                                                schermaturainstall = "Esterna"
                                            Else
                                                schermaturainstall = "Interna"
                                            End If
                                        Else
                                            If schermi = 0 Then
                                                schermaturainstall = "Esterna"
                                            Else
                                                schermaturainstall = "Interna"
                                            End If
                                        End If
                                    Else
                                        ' North-facing windows, and windows without mobile
                                        ' shading, are reported through their shutters as an
                                        ' external closure. Without shutters, both texts stay
                                        ' empty.
                                        If garageSerramento.SenzaTapparelle = False Then
                                            schermaturafinale = "ALTRA CHIUSURA OSCURANTE"
                                            schermaturainstall = "Esterna"
                                        End If
                                    End If

                                    ' The check's value prints with three decimals. For a
                                    ' north-facing window above 0.35 the text 0.35 is printed
                                    ' instead, so 0.412 on a north window shows 0.35.
                                    Dim nordfinale As String = verifiche_STRUTTURE.VerificaFinestre_ggl_sh(r).ggl_sh_dbl.ToString("N3")

                                    If verifiche_STRUTTURE.VerificaFinestre_ggl_sh(r).Direzione_Nord AndAlso verifiche_STRUTTURE.VerificaFinestre_ggl_sh(r).ggl_sh_dbl > 0.35 Then
                                        nordfinale = "0.35"
                                    End If

                                    ' DeltaR prints 0.08 for a window without shutters and the
                                    ' window's DR otherwise.
                                    ds.Tables("schermature").Rows.Add({schermaturafinale, schermaturainstall, garageSerramento.AW1.ToString("N2"), IIf(garageSerramento.SenzaTapparelle, "0.08", garageSerramento.DR.ToString("N2")), verifiche_STRUTTURE.VerificaFinestre_ggl_sh(r).esposizione,
                                                                   nordfinale, garageSerramento.Nome})
                                End If
                            Next
                        End If
                    Next
                End If
                ' Second pass, run when any shading or closure substitution exists. It walks every
                ' check and keeps those whose window belongs to the unit and was not handled in
                ' the first pass. The check's Tag field at index 2 must also match one of the
                ' unit's dispersions.
                If (Not dicSchermature Is Nothing AndAlso dicSchermature.Count > 0) OrElse
                   (Not dicChiusure Is Nothing AndAlso dicChiusure.Count > 0) Then
                    For r As Integer = 0 To verifiche_STRUTTURE.VerificaFinestre_ggl_sh.Count - 1

                        If listaStruttureVetri.Contains(CInt(Val(verifiche_STRUTTURE.VerificaFinestre_ggl_sh(r).Tag.Split("|")(1)))) = False OrElse
                            listaidDOPO.Contains(CInt(Val(verifiche_STRUTTURE.VerificaFinestre_ggl_sh(r).Tag.Split("|")(1)))) Then Continue For


                        If ventilazionemeccanicaa.Contains(CInt(Val(verifiche_STRUTTURE.VerificaFinestre_ggl_sh(r).Tag.Split("|")(2)))) = False Then Continue For

                        Dim schermi As Integer = -1
                        ' Here the window is found directly from the Tag id. The same substitution
                        ' precedence, skip rules and labels as in the first pass follow.
                        Dim garageSerramento As Archivi.Elementi.Finestra = listaSerramenti.Find(CInt(verifiche_STRUTTURE.VerificaFinestre_ggl_sh(r).Tag.Split("|")(1)))

                        If dicSchermature IsNot Nothing AndAlso dicSchermature.ContainsKey(garageSerramento.GUID) Then
                            dicSchermature(garageSerramento.GUID).ApplicaSostituzione(garageSerramento)
                            schermi = dicSchermature(garageSerramento.GUID).PosizioneSchermatura
                        ElseIf dicSchermature IsNot Nothing AndAlso dicSchermature.ContainsKey("") Then
                            dicSchermature("").ApplicaSostituzione(garageSerramento)
                            schermi = dicSchermature("").PosizioneSchermatura
                        End If

                        If dicChiusure IsNot Nothing AndAlso dicChiusure.ContainsKey(garageSerramento.GUID) Then
                            dicChiusure(garageSerramento.GUID).ApplicaSostituzione(garageSerramento)
                        ElseIf dicChiusure IsNot Nothing AndAlso dicChiusure.ContainsKey("") Then
                            dicChiusure("").ApplicaSostituzione(garageSerramento)
                        End If

                        If garageSerramento.boolNessunaSchermaturaMobile AndAlso garageSerramento.SenzaTapparelle Then Continue For

                        If verifiche_STRUTTURE.VerificaFinestre_ggl_sh(r).Direzione_Nord AndAlso
            garageSerramento.SenzaTapparelle Then Continue For

                        If schermi < 0 AndAlso garageSerramento.testoSchermatureMobili <> "" Then
                            Dim arrayvalori() As String = Split(garageSerramento.testoSchermatureMobili, ";")
                            schermi = CInt(arrayvalori(3))
                        End If


                        Dim schermaturafinale As String = ""
                        Dim schermaturainstall As String = ""


                        If garageSerramento.boolNessunaSchermaturaMobile = False AndAlso
                           verifiche_STRUTTURE.VerificaFinestre_ggl_sh(r).Direzione_Nord = False Then

                            Select Case garageSerramento.cmbTipoSchermaturaSolare

                                Case 0, 1, 2
                                    schermaturafinale = "TENDA"

                                Case 3
                                    schermaturafinale = "PERSIANA"

                                Case 4
                                    schermaturafinale = "ALTRA SCHERMATURA MOBILE"

                                Case 5
                                    schermaturafinale = "PERSIANA AVVOLGIBILE"

                            End Select


                            If garageSerramento.cmbTipoSchermaturaSolare = 0 Then

                                If schermi = 1 Then
                                    schermaturainstall = "Esterna"
                                Else
                                    schermaturainstall = "Interna"
                                End If
                            Else
                                If schermi = 0 Then
                                    schermaturainstall = "Esterna"
                                Else
                                    schermaturainstall = "Interna"
                                End If
                            End If
                        Else
                            If garageSerramento.SenzaTapparelle = False Then
                                schermaturafinale = "ALTRA CHIUSURA OSCURANTE"
                                schermaturainstall = "Esterna"
                            End If
                        End If

                        Dim nordfinale As String = verifiche_STRUTTURE.VerificaFinestre_ggl_sh(r).ggl_sh_dbl.ToString("N3")

                        If verifiche_STRUTTURE.VerificaFinestre_ggl_sh(r).Direzione_Nord AndAlso verifiche_STRUTTURE.VerificaFinestre_ggl_sh(r).ggl_sh_dbl > 0.35 Then
                            nordfinale = "0.35"
                        End If

                        ' This row passes six values for seven columns, so nomeStruttura gets no
                        ' value for windows handled in this pass.
                        ds.Tables("schermature").Rows.Add({schermaturafinale, schermaturainstall, garageSerramento.AW1.ToString("N2"), IIf(garageSerramento.SenzaTapparelle, "0.08", garageSerramento.DR.ToString("N2")), verifiche_STRUTTURE.VerificaFinestre_ggl_sh(r).esposizione,
                           nordfinale})
                    Next

                End If
            End If
            ' Merged once, after both passes, with whatever rows they produced.
            doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)

            'CHIAMO DA SOLO CON IL TOTALE
            ds = New DataSet()
            ds.Tables.Add("CancellaSchermature")
            ds.Tables("CancellaSchermature").Columns.Add("SpesatotSchermaUI", GetType(String))
            ds.Tables("CancellaSchermature").Columns.Add("RisparmioSchermaUI", GetType(String))
            array_data_source.Clear()
            element = New DictionaryEntry("CancellaSchermature", String.Empty)
            array_data_source.Add(element)

            ' The shading savings printed are the sum of elements 3 and 4 of the unit's
            ' RisparmioSemplificato entry, or 0 without an entry.
            Dim schermaturaTot As Single = 0

            If pScenarioSelezionatoDallUtente.RisparmioSemplificato.ContainsKey(ui.GUID) Then
                schermaturaTot = pScenarioSelezionatoDallUtente.RisparmioSemplificato(ui.GUID)(3) +
                              pScenarioSelezionatoDallUtente.RisparmioSemplificato(ui.GUID)(4)
            End If

            ' Here the cap's shading cost is used unconditionally, replacing the sum built during
            ' the substitution scan.
            costoSchermature = valoredelMassimale.Interventi(Archivi.Certificazione.MassimaleIntervento.TipoInterventoMassimale.Schermature).CostoComplessivo

            ds.Tables("CancellaSchermature").Rows.Add({costoSchermature.ToString("N2"),
                       schermaturaTot.ToString("N2")})
            doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)

        End If

        ' Collects the distinct installation GUIDs of the unit's H and W branches that are active
        ' in the 2013 model. Later loops use them to decide which old and new plants, generators
        ' and solar systems serve this unit.
        Dim listaGUIDRamificazione_H_2013 As New List(Of String)
        Dim listaGUIDRamificazione_W_2013 As New List(Of String)

        Dim listarami_H As New Archivi.cl_Collezione_Ramificazioni_H
        Dim listarami_W As New Archivi.cl_Collezione_Ramificazioni_W

        For Each zona As Archivi.Edificio.clZonaRiscaldata_11300 In zoneriscaldate
            If zona.GUID_UI = ui.GUID Then
                listarami_H.AddRange(zona.Ramificazioni_H)
                listarami_W.AddRange(zona.Ramificazioni_W)
            End If
        Next

        ' Duplicates are filtered, so a GUID shared by several zones is stored once.
        For i As Integer = 0 To listarami_H.Count - 1
            If listarami_H(i).boolAttiva_2013 Then
                If Not listaGUIDRamificazione_H_2013.Contains(listarami_H(i).GUID_SI) Then
                    listaGUIDRamificazione_H_2013.Add(listarami_H(i).GUID_SI)
                End If
            End If
        Next

        For i As Integer = 0 To listarami_W.Count - 1
            If listarami_W(i).boolAttiva_2013 Then
                If Not listaGUIDRamificazione_W_2013.Contains(listarami_W(i).GUID_SI) Then
                    listaGUIDRamificazione_W_2013.Add(listarami_W(i).GUID_SI)
                End If
            End If
        Next

        ' The branch collections are only needed to build the GUID lists and are emptied
        ' afterwards.
        listarami_H.Clear()
        listarami_W.Clear()

        Dim spesatotImpianto As Double = 0
        Dim spesatotfin_potmass_lin As Double = risultati_2013.SLordaDisperdente

        Dim spesatotUIImp As Double = ui.Superficie_2013

        ' aHcaldaiaestrano becomes the replaced-generator label printed in every generator row.
        ' sommatotPn becomes the summed nominal power of the replaced heating generators. The
        ' eight flags record which kinds of old generator were found.
        Dim aHcaldaiaestrano As String = String.Empty
        Dim sommatotPn As Double = 0

        Dim bool_cald_acs_alta As Boolean = False
        Dim bool_cald_acs_bassa As Boolean = False
        Dim bool_cond_ris_gas As Boolean = False
        Dim bool_cond_ris_gasolio As Boolean = False
        Dim bool_pdc_ris As Boolean = False
        Dim bool_caldariasotituito As Boolean = False
        Dim bool_tele As Boolean = False
        Dim bool_bio_ris As Boolean = False

        ' Scans the existing plants whose heating installation is among the unit's active H
        ' branches. Each of their generators that serves heating adds its Pn and may set one kind
        ' flag.
        For icen As Integer = 0 To lstCentrali.Count - 1
            If listaGUIDRamificazione_H_2013.Contains(lstCentrali.Item(icen).GUID_SI_H) Then
                For Each gen As Archivi.clGeneratoreBase_XML In lstCentrali.Item(icen).generatori_XML
                    If gen.Serve_H Then
                        'sommapn 

                        sommatotPn += gen.Pn(False, False)

                        Select Case gen.categoria
                            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE

                                Dim generatorecnd As Archivi.clGeneratore_Gas_CombustibileFossile = gen

                                Dim ggde As Boolean = True

                                ' The fuel is classified by substring on the upper-cased name, and
                                ' the first matching case wins. Methane, butane, LPG, propane and
                                ' ethane count as gas; gas oil and fuel oil do not. A name
                                ' matching nothing stays gas, since ggde starts True.
                                Select Case True

                                    Case gen.Combustibile.ToUpper.Contains("METANO")
                                        ggde = True
                                    Case gen.Combustibile.ToUpper.Contains("BUTANO")
                                        ggde = True
                                    Case gen.Combustibile.ToUpper.Contains("GPL")
                                        ggde = True
                                    Case gen.Combustibile.ToUpper.Contains("PROPANO")
                                        ggde = True
                                    Case gen.Combustibile.ToUpper.Contains("ETANO")
                                        ggde = True
                                    Case gen.Combustibile.ToUpper.Contains("GASOLIO")
                                        ggde = False
                                    Case gen.Combustibile.ToUpper.Contains("OLIO COMBUSTIBILE")
                                        ggde = False
                                End Select
                                ' Condensing boilers set the gas or gas-oil flag according to
                                ' fuel. Hot-air generators set their own flag. Remaining boilers
                                ' split on a design flow temperature above 50, so 70 sets the
                                ' standard-boiler flag and exactly 50 sets the low-temperature
                                ' one.
                                If generatorecnd.EunGeneratoreACondensazione Then
                                    If ggde = True Then
                                        bool_cond_ris_gas = True
                                    Else
                                        bool_cond_ris_gasolio = True
                                    End If

                                Else
                                    If generatorecnd.EunGeneratoreAdAriaCalda Then
                                        bool_caldariasotituito = True
                                    Else
                                        If generatorecnd.TemperaturaMandataProgetto > 50 Then
                                            bool_cald_acs_alta = True
                                        Else
                                            bool_cald_acs_bassa = True
                                        End If
                                    End If

                                End If


                            ' Both heat-pump kinds share one flag. Cogeneration, electric and
                            ' solar generators add their Pn above but set no flag.
                            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                                bool_pdc_ris = True
                            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO
                                bool_tele = True
                            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                                bool_bio_ris = True
                            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE

                            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA

                            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.SOLARE_TERMICO
                            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.SolareFV
                        End Select

                    End If
                Next
            End If

        Next

        ' Counts how many kinds were found; several generators of the same kind count once.
        Dim verificasempliceh As Integer = 0

        If bool_cald_acs_alta Then
            verificasempliceh += 1
        End If
        If bool_cald_acs_bassa Then
            verificasempliceh += 1
        End If
        If bool_cond_ris_gas Then
            verificasempliceh += 1
        End If
        If bool_cond_ris_gasolio Then
            verificasempliceh += 1
        End If
        If bool_pdc_ris Then
            verificasempliceh += 1
        End If
        If bool_caldariasotituito Then
            verificasempliceh += 1
        End If
        If bool_tele Then
            verificasempliceh += 1
        End If
        If bool_bio_ris Then
            verificasempliceh += 1
        End If

        ' A single kind yields its label. Zero kinds, or more than one, yield Altro, so a unit
        ' with no matching old plant is also labelled Altro.
        If verificasempliceh = 1 Then
            If bool_cald_acs_alta Then
                aHcaldaiaestrano = "Caldaia standard"

            ElseIf bool_cald_acs_bassa Then
                aHcaldaiaestrano = "Caldaia a bassa temperatura"
            ElseIf bool_cond_ris_gas Then
                aHcaldaiaestrano = "Caldaia a condensazione e gas"
            ElseIf bool_cond_ris_gasolio Then
                aHcaldaiaestrano = "Caldaia a condensazione e gasolio"
            ElseIf bool_pdc_ris Then
                aHcaldaiaestrano = "Pompa di calore"
            ElseIf bool_caldariasotituito Then
                aHcaldaiaestrano = "Generatori di aria calda"
            ElseIf bool_tele Then
                aHcaldaiaestrano = "Teleriscaldamento"
            ElseIf bool_bio_ris Then
                aHcaldaiaestrano = "Impianto a biomassa"
            End If
        Else
            aHcaldaiaestrano = "Altro"
        End If

        ' Post-works generators of the unit, sorted by kind: condensing boilers, hot-air gas
        ' units, vapour-compression and absorption heat pumps, and district heating. Biomass
        ' units, cogenerators, heat-pump water heaters (soluzPDCSA), hybrids, solar thermal and
        ' photovoltaic systems follow.
        Dim listasoluzioniCommC As New List(Of Archivi.clGeneratore_Gas_CombustibileFossile)
        Dim listasoluzioniCommPDC As New List(Of Archivi.clPompaDiCalore)

        Dim listasoluzioniCommPDCGAS As New List(Of Archivi.clPompaDiCalore)
        Dim listateleriscalditrainati As New List(Of Archivi.clTeleriscaldamento)
        Dim listabiomasstrainate As New List(Of Archivi.clGeneratore_Biomassa)
        Dim listacogeer As New List(Of Archivi.clCogeneratori)
        Dim soluzPDCSA As New List(Of structPDCSA)

        Dim soluzIbrido As New List(Of structIbrido)

        Dim listaSTtrainate As New List(Of Archivi.cl_SolareTermico)

        Dim listaGascom As New List(Of Archivi.clGeneratore_Gas_CombustibileFossile)
        Dim listacolonFV As New List(Of Archivi.cl_SolareFotovoltaico)
        Dim tempstructIbrido As New structIbrido
        ' Interventosk, costointervento and costobattetria are scratch values, set later in the
        ' hybrid and photovoltaic parts.
        Dim Interventosk As Boolean
        Dim costointervento As Single
        Dim costobattetria As Single

        For Each sostituzione As Archivi.Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni

            ' A bollitorepompa substitution produces a water-heater row only if the plant it
            ' replaces serves hot water only and holds a qualifying generator.
            If sostituzione.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.bollitorepompa Then
                Dim tempSTstruct As New structPDCSA
                Dim tecnologialtrocheboiler As Boolean = False

                For cent As Integer = 0 To lstCentrali.Count - 1
                    If lstCentrali(cent).GUID = sostituzione.GUIDCentraleDaSostuire Then
                        If lstCentrali(cent).Serve_SoloW Then
                            For Each gen In lstCentrali(cent).generatori_XML


                                Select Case gen.categoria

                                    Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                                        Dim boil As Archivi.clGeneratore_EnergiaElettrica = gen
                                        ' An electric generator qualifies when cmbTipoGeneratore
                                        ' is 1, and it is then described as an electric boiler.
                                        If boil.cmbTipoGeneratore = 1 Then

                                            tecnologialtrocheboiler = True
                                            tempSTstruct.tipoSost = "Boiler elettrico"
                                            tempSTstruct.pnSost = boil.Pn(False, False)
                                        End If

                                    Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                                        Dim boil As Archivi.clGeneratore_Gas_CombustibileFossile = gen

                                        ' A gas generator always fills in type and power, but it
                                        ' qualifies only if the plant's bool31 is set and its fuel
                                        ' reads exactly metano or gasolio, ignoring case.
                                        If lstCentrali(cent).bool31 Then
                                            If boil.Combustibile.ToLower = "metano" OrElse boil.Combustibile.ToLower = "gasolio" Then
                                                tecnologialtrocheboiler = True
                                            End If
                                        End If
                                        tempSTstruct.tipoSost = "Gas / gasolio"
                                        tempSTstruct.pnSost = boil.Pn(False, False)

                                End Select

                                ' The scan stops at the first qualifying generator, so the
                                ' recorded type and power come from that generator.
                                If tecnologialtrocheboiler Then Exit For
                            Next
                        End If
                    End If
                Next

                If tecnologialtrocheboiler Then
                    ' A new plant counts only if its hot-water installation is active in the unit
                    ' and its GUID is the substitution's new plant. Each heat pump in that plant
                    ' adds one row with its power, its nominal COP and the volume of its linked
                    ' storage.
                    For cent As Integer = 0 To lstCentraliNew.Count - 1

                        If Not listaGUIDRamificazione_W_2013.Contains(lstCentraliNew.Item(cent).GUID_SI_W) Then Continue For

                        If lstCentraliNew(cent).GUID = sostituzione.GUIDCentraleNuova Then
                            'CORRISPONDENZA CON LE NUOVE CENTRALI 
                            For Each gen In lstCentraliNew(cent).generatori_XML


                                Select Case gen.categoria

                                    Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                                        Dim genpdc As Archivi.clPompaDiCalore = gen
                                        Dim sssss As Single
                                        tempSTstruct.pnPDC = genpdc.Pn(False, False)
                                        ' Storage volume is added from each building tank whose
                                        ' GUID equals the pump's GUID_ACCUMULO_2013, and only when
                                        ' the pump declares a storage.
                                        If genpdc.boolHoAccumulo_2013 Then
                                            For acc As Integer = 0 To Archivi.ClGlobal.edificio.Accumuli.Count - 1
                                                If Archivi.ClGlobal.edificio.Accumuli(acc).GUID = genpdc.GUID_ACCUMULO_2013 Then
                                                    sssss += Archivi.ClGlobal.edificio.Accumuli(acc).VolumeAccumulo
                                                End If
                                            Next
                                        End If
                                        tempSTstruct.COP = genpdc.CopGueNominale
                                        tempSTstruct.CapacitàAcc = sssss
                                        soluzPDCSA.Add(tempSTstruct)


                                End Select

                            Next
                        End If
                    Next
                End If

            End If

        Next

        ' Classifies the generators of each new plant whose heating installation is active in the
        ' unit; plants outside the unit are ignored.
        For cent As Integer = 0 To lstCentraliNew.Count - 1

            Dim hascondensazione As Boolean = False
            Dim haheatpump As Boolean = False

            If Not listaGUIDRamificazione_H_2013.Contains(lstCentraliNew.Item(cent).GUID_SI_H) Then Continue For

            For Each gen In lstCentraliNew(cent).generatori_XML

                Select Case gen.categoria

                    Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                        Dim boil As Archivi.clGeneratore_Gas_CombustibileFossile = gen

                        ' Condensing boilers go to the boiler list and hot-air units to
                        ' listaGascom; a gas generator of neither kind is not listed.
                        If boil.EunGeneratoreACondensazione Then

                            listasoluzioniCommC.Add(boil)
                            hascondensazione = True
                            tempstructIbrido.genCOND = boil

                        ElseIf boil.EunGeneratoreAdAriaCalda Then

                            listaGascom.Add(boil)
                        End If

                    Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE

                        Dim geopdc As Archivi.clPompaDiCalore = gen

                        ' Heat pumps are listed only if they serve heating.
                        If geopdc.Serve_H Then
                            listasoluzioniCommPDC.Add(geopdc)
                            haheatpump = True
                            tempstructIbrido.genPDC = geopdc


                        End If

                    Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO

                        Dim geopdc As Archivi.clPompaDiCalore = gen

                        If geopdc.Serve_H Then
                            listasoluzioniCommPDCGAS.Add(geopdc)
                            haheatpump = True
                            tempstructIbrido.genPDC = geopdc

                        End If

                    Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO

                        Dim boil As Archivi.clTeleriscaldamento = gen

                        listateleriscalditrainati.Add(boil)

                    Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA

                        Dim boil As Archivi.clGeneratore_Biomassa = gen

                        listabiomasstrainate.Add(boil)

                    Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE

                        Dim boil As Archivi.clCogeneratori = gen

                        listacogeer.Add(boil)


                End Select

            Next

            ' A plant holding both a condensing boiler and a heat pump is reported as one hybrid.
            ' The last boiler and heat pump seen in that plant are stored in the hybrid record and
            ' removed from the plain lists, so they are not printed twice.
            If hascondensazione AndAlso haheatpump Then

                soluzIbrido.Add(tempstructIbrido)

                listasoluzioniCommC.Remove(tempstructIbrido.genCOND)
                listasoluzioniCommPDC.Remove(tempstructIbrido.genPDC)
            End If

        Next

        'solare 

        listaerrorinomi.Clear()

        Dim sommatotcol As Double

        ' Solar thermal and photovoltaic systems confirmed unchanged in the scenario are looked up
        ' in the building by GUID.
        For Each sostituzione As Archivi.Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni

            If sostituzione.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.confermainvariato _
                    AndAlso sostituzione.isSolareTermico Then

                If sostituzione.GUIDSolareTermico <> "" Then

                    For s As Integer = 0 To Archivi.ClGlobal.edificio.SolariTermici.Count - 1
                        If Archivi.ClGlobal.edificio.SolariTermici(s).GUID <> sostituzione.GUIDSolareTermico Then Continue For
                        If Archivi.ClGlobal.edificio.SolariTermici(s).GUID = sostituzione.GUIDSolareTermico Then

                            ' A solar thermal system is trained for this unit when it feeds one of
                            ' the unit's active H or W branches. Its savings are requested from
                            ' dammiRisparmio together with sommatotcol.
                            If listaGUIDRamificazione_H_2013.Contains(Archivi.ClGlobal.edificio.SolariTermici(s).GUID_SI_H) OrElse
                            listaGUIDRamificazione_W_2013.Contains(Archivi.ClGlobal.edificio.SolariTermici(s).GUID_SI_W) Then

                                listaSTtrainate.Add(Archivi.ClGlobal.edificio.SolariTermici(s))
                                dammiRisparmio(pScenarioSelezionatoDallUtente, ui, sostituzione, listaerrorinomi, sommatotcol)
                            End If

                        End If
                    Next
                End If
            End If

            If sostituzione.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.confermainvariato _
                    AndAlso sostituzione.isSolareFotovoltaico Then

                ' A photovoltaic substitution without a GUID is skipped.
                If sostituzione.GUIDSolareFoto = "" Then Continue For

                For s As Integer = 0 To Archivi.ClGlobal.edificio.SolariFotovoltaici.Count - 1
                    If Archivi.ClGlobal.edificio.SolariFotovoltaici(s).GUID <> sostituzione.GUIDSolareFoto Then Continue For

                    ' Only systems that serve this unit alone are listed.
                    If Archivi.ClGlobal.edificio.SolariFotovoltaici(s).ServeSoloUI(ui.GUID) Then

                        ' For example, CostoAggiuntivo 500, CostoUnitario 1,200 and Quantita 5
                        ' give 6,500, and CostoElemento 800 with 2 batteries gives 1,600. Both
                        ' values are replaced by the cap figures when the photovoltaic chapter is
                        ' printed.
                        costointervento = sostituzione.CostoIntervento.CostoAggiuntivo + sostituzione.CostoIntervento.CostoUnitario * sostituzione.CostoIntervento.Quantita
                        costobattetria = sostituzione.CostoIntervento.CostoElemento * sostituzione.NumeroBatterie


                        listacolonFV.Add(Archivi.ClGlobal.edificio.SolariFotovoltaici(s))

                    End If
                Next
            End If

        Next

        'caldaia Trainante 
        If (trainanteGeneratore = False) AndAlso ((listasoluzioniCommC.Count > 0 OrElse listaGascom.Count > 0 OrElse
                             listasoluzioniCommPDC.Count > 0 OrElse
                             listasoluzioniCommPDCGAS.Count > 0 OrElse soluzIbrido.Count > 0) OrElse soluzPDCSA.Count > 0) Then

            ' The generator chapter needs trainanteGeneratore False and at least one boiler,
            ' hot-air unit, heat pump, hybrid or water-heater entry. Inside it, each kind uses the
            ' same filled-or-removed wrapper pattern as the opaque chapter.
            If listasoluzioniCommC.Count > 0 Then

                ds = New DataSet()
                ds.Tables.Add("caldaiaTrainata")
                ds.Tables("caldaiaTrainata").Columns.Add("TipoSostituito", GetType(String))
                ds.Tables("caldaiaTrainata").Columns.Add("PNomSostituito", GetType(String))
                ds.Tables("caldaiaTrainata").Columns.Add("PnGen", GetType(String))
                ds.Tables("caldaiaTrainata").Columns.Add("Rend100", GetType(String))
                ds.Tables("caldaiaTrainata").Columns.Add("Destinata", GetType(String))
                ds.Tables("caldaiaTrainata").Columns.Add("EtaS", GetType(String))
                ds.Tables("caldaiaTrainata").Columns.Add("Etawh", GetType(String))
                ds.Tables("caldaiaTrainata").Columns.Add("TipoAlimentazione", GetType(String))
                array_data_source.Clear()
                element = New DictionaryEntry("caldaiaTrainata", String.Empty)
                array_data_source.Add(element)
                Dim stringadestinatadicaldaia As String
                Dim stringaalimentazione As String
                For i As Integer = 0 To listasoluzioniCommC.Count - 1
                    ' Destination reads Risc + ACS only for boilers serving both heating and hot
                    ' water.
                    If listasoluzioniCommC(i).Serve_H AndAlso listasoluzioniCommC(i).Serve_W Then
                        stringadestinatadicaldaia = "Risc + ACS"
                    Else
                        stringadestinatadicaldaia = "Riscaldamento"
                    End If

                    stringaalimentazione = listasoluzioniCommC(i).Combustibile

                    ' Only a fuel named exactly metano, ignoring case, is renamed Gas naturale;
                    ' other names print as stored.
                    If stringaalimentazione.ToLower = "metano" Then stringaalimentazione = "Gas naturale"

                    ' Each row repeats the replaced-generator label and the summed old power.
                    ' Etawh is etaS times 100 for boilers serving both services and empty
                    ' otherwise, so etaS 0.93 gives 93.00.
                    ds.Tables("caldaiaTrainata").Rows.Add({aHcaldaiaestrano, sommatotPn.ToString("N2"), listasoluzioniCommC(i).Pn(False, False), listasoluzioniCommC(i).Eta100().ToString("N2"), stringadestinatadicaldaia,
                                                           listasoluzioniCommC(i).etaS.ToString("N2"), IIf(listasoluzioniCommC(i).Serve_H AndAlso listasoluzioniCommC(i).Serve_W, (listasoluzioniCommC(i).etaS * 100).ToString("N2"), ""), stringaalimentazione})
                Next
                doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)

                'NON TRAINANTE
                ds = New DataSet()
                ds.Tables.Add("CancellaCaldaiaTrainata")
                ds.Tables("CancellaCaldaiaTrainata").Columns.Add("nullo", GetType(String))
                array_data_source.Clear()
                element = New DictionaryEntry("CancellaCaldaiaTrainata", String.Empty)
                array_data_source.Add(element)
                ds.Tables("CancellaCaldaiaTrainata").Rows.Add({""})
                doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)
            Else
                ds = New DataSet()
                ds.Tables.Add("CancellaCaldaiaTrainata")
                ds.Tables("CancellaCaldaiaTrainata").Columns.Add("nullo", GetType(String))
                array_data_source.Clear()
                element = New DictionaryEntry("CancellaCaldaiaTrainata", String.Empty)
                array_data_source.Add(element)
                doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)
            End If

            'ARIA

            If listaGascom.Count > 0 Then

                ds = New DataSet()
                ds.Tables.Add("CaldaiaAria")
                ds.Tables("CaldaiaAria").Columns.Add("TipoSostituito", GetType(String))
                ds.Tables("CaldaiaAria").Columns.Add("PNomSostituito", GetType(String))
                ds.Tables("CaldaiaAria").Columns.Add("PnGen", GetType(String))
                ds.Tables("CaldaiaAria").Columns.Add("Rend100", GetType(String))
                ds.Tables("CaldaiaAria").Columns.Add("TipoAlimentazione", GetType(String))
                array_data_source.Clear()
                element = New DictionaryEntry("CaldaiaAria", String.Empty)
                array_data_source.Add(element)
                Dim stringaalimentazione As String

                For i As Integer = 0 To listaGascom.Count - 1


                    stringaalimentazione = listaGascom(i).Combustibile

                    If stringaalimentazione.ToLower = "metano" Then stringaalimentazione = "Gas naturale"

                    ds.Tables("CaldaiaAria").Rows.Add({aHcaldaiaestrano, sommatotPn.ToString("N2"), listaGascom(i).Pn(False, False), listaGascom(i).Eta100().ToString("N2"), stringaalimentazione})
                Next
                doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)

                'NON TRAINANTE
                ds = New DataSet()
                ds.Tables.Add("CancellaCaldaiaAria")
                ds.Tables("CancellaCaldaiaAria").Columns.Add("nullo", GetType(String))
                array_data_source.Clear()
                element = New DictionaryEntry("CancellaCaldaiaAria", String.Empty)
                array_data_source.Add(element)
                ds.Tables("CancellaCaldaiaAria").Rows.Add({""})
                doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)
            Else
                ds = New DataSet()
                ds.Tables.Add("CancellaCaldaiaAria")
                ds.Tables("CancellaCaldaiaAria").Columns.Add("nullo", GetType(String))
                array_data_source.Clear()
                element = New DictionaryEntry("CancellaCaldaiaAria", String.Empty)
                array_data_source.Add(element)
                doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)
            End If

            'pdc
            If listasoluzioniCommPDC.Count > 0 Then


                Dim winfrabiles As String
                Dim cumiPdm As Double
                ds = New DataSet()
                ds.Tables.Add("PDCTrainata")
                ds.Tables("PDCTrainata").Columns.Add("TipoSostituito", GetType(String))
                ds.Tables("PDCTrainata").Columns.Add("PNomSostituito", GetType(String))
                ds.Tables("PDCTrainata").Columns.Add("TipoPDC", GetType(String))
                ds.Tables("PDCTrainata").Columns.Add("Roof", GetType(String))
                ds.Tables("PDCTrainata").Columns.Add("PnGen", GetType(String))
                ds.Tables("PDCTrainata").Columns.Add("Wassorbita", GetType(String))
                ds.Tables("PDCTrainata").Columns.Add("Inverter", GetType(String))
                ds.Tables("PDCTrainata").Columns.Add("COP", GetType(String))
                ds.Tables("PDCTrainata").Columns.Add("Sonde", GetType(String))
                ds.Tables("PDCTrainata").Columns.Add("SupPDC", GetType(String))
                array_data_source.Clear()
                element = New DictionaryEntry("PDCTrainata", String.Empty)
                array_data_source.Add(element)

                Dim COP As Double = Double.MinValue

                ' For each heat pump, cumiPdm sums the useful surface of the unit's zones served
                ' by the pump's own plant. The plant must reach the zone through a branch listed
                ' as active in STATODIFATTO and flagged active for 2013.
                For i As Integer = 0 To listasoluzioniCommPDC.Count - 1

                    cumiPdm = 0

                    ' Inverter reads SI when the pump's operating mode is anything other than
                    ' heating only.
                    If listasoluzioniCommPDC(i).TipoFunzionamento <> Archivi.clProprietaProgetto.E_TIPO_FUNZIONAMENTO.SOLO_RISCALDAMENTO Then
                        winfrabiles = "SI"
                    Else
                        winfrabiles = "NO"
                    End If
                    COP = listasoluzioniCommPDC(i).CopGueNominale

                    For Each zona As Archivi.Edificio.clZonaRiscaldata_11300 In zoneriscaldate.Get_Zone_DiUI(ui.GUID)

                        Dim trovaramificazione As New List(Of String)

                        For Each rameattiva As Archivi.cl_Ramificazione_H In zona.Get_Ramificazioni_H_Attive("STATODIFATTO")

                            If rameattiva.boolAttiva_2013 Then

                                For k As Integer = 0 To lstCentraliNew.Count - 1
                                    ' trovaramificazione is reset for each zone, and Exit For
                                    ' stops after the first match, so a zone adds its surface at
                                    ' most once. Zones of 50 and 70 m² that are both served give
                                    ' 120.00.
                                    If trovaramificazione.Contains(lstCentraliNew.Item(k).GUID) Then Continue For

                                    If lstCentraliNew.Item(k).GUID_SI_H = rameattiva.GUID_SI AndAlso
                                        listasoluzioniCommPDC(i).GUID_appartenenza = lstCentraliNew.Item(k).GUID Then
                                        cumiPdm += zona.SupUtile
                                        trovaramificazione.Add(lstCentraliNew.Item(k).GUID)
                                        Exit For

                                    End If
                                Next
                            End If
                        Next

                    Next

                    ' Roof and Wassorbita print empty, COP is the raw nominal value, and Sonde
                    ' reads SI for geothermal pumps.
                    ds.Tables("PDCTrainata").Rows.Add({aHcaldaiaestrano, sommatotPn.ToString("N2"), listasoluzioniCommPDC(i).stringaTipoGeneratore(), "", listasoluzioniCommPDC(i).Pn(False, False), "", winfrabiles,
                                                       COP, IIf(listasoluzioniCommPDC(i).PompaGeotermica, "SI", "NO"), cumiPdm.ToString("N2")})
                Next
                doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)

                'NON TRAINANTE
                ds = New DataSet()
                ds.Tables.Add("CancellaPDCTrainata")
                ds.Tables("CancellaPDCTrainata").Columns.Add("nullo", GetType(String))
                array_data_source.Clear()
                element = New DictionaryEntry("CancellaPDCTrainata", String.Empty)
                array_data_source.Add(element)
                ds.Tables("CancellaPDCTrainata").Rows.Add({""})
                doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)
            Else
                ds = New DataSet()
                ds.Tables.Add("CancellaPDCTrainata")
                ds.Tables("CancellaPDCTrainata").Columns.Add("nullo", GetType(String))
                array_data_source.Clear()
                element = New DictionaryEntry("CancellaPDCTrainata", String.Empty)
                array_data_source.Add(element)
                doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)
            End If

            'pdcgas
            If listasoluzioniCommPDCGAS.Count > 0 Then


                Dim winfrabiles As String
                Dim cumiPdm As Double

                ds = New DataSet()
                ds.Tables.Add("PDCGASTrainata")
                ds.Tables("PDCGASTrainata").Columns.Add("TipoSostituito", GetType(String))
                ds.Tables("PDCGASTrainata").Columns.Add("PNomSostituito", GetType(String))
                ds.Tables("PDCGASTrainata").Columns.Add("TipoPDC", GetType(String))
                ds.Tables("PDCGASTrainata").Columns.Add("Roof", GetType(String))
                ds.Tables("PDCGASTrainata").Columns.Add("PnGen", GetType(String))
                ds.Tables("PDCGASTrainata").Columns.Add("Inverter", GetType(String))
                ds.Tables("PDCGASTrainata").Columns.Add("GUE", GetType(String))
                ds.Tables("PDCGASTrainata").Columns.Add("SupPDC", GetType(String))
                array_data_source.Clear()
                element = New DictionaryEntry("PDCGASTrainata", String.Empty)
                array_data_source.Add(element)

                Dim COP As Double = Double.MinValue

                ' Absorption heat pumps follow the same surface and inverter rules in their own
                ' table, with the nominal GUE in place of COP.
                For i As Integer = 0 To listasoluzioniCommPDCGAS.Count - 1

                    cumiPdm = 0

                    If listasoluzioniCommPDCGAS(i).TipoFunzionamento <> Archivi.clProprietaProgetto.E_TIPO_FUNZIONAMENTO.SOLO_RISCALDAMENTO Then
                        winfrabiles = "SI"
                    Else
                        winfrabiles = "NO"
                    End If
                    COP = listasoluzioniCommPDCGAS(i).CopGueNominale

                    For Each zona As Archivi.Edificio.clZonaRiscaldata_11300 In zoneriscaldate.Get_Zone_DiUI(ui.GUID)

                        Dim trovaramificazione As New List(Of String)

                        For Each rameattiva As Archivi.cl_Ramificazione_H In zona.Get_Ramificazioni_H_Attive("STATODIFATTO")

                            If rameattiva.boolAttiva_2013 Then

                                For k As Integer = 0 To lstCentraliNew.Count - 1
                                    If trovaramificazione.Contains(lstCentraliNew.Item(k).GUID) Then Continue For

                                    If lstCentraliNew.Item(k).GUID_SI_H = rameattiva.GUID_SI AndAlso
                                        listasoluzioniCommPDCGAS(i).GUID_appartenenza = lstCentraliNew.Item(k).GUID Then
                                        cumiPdm += zona.SupUtile
                                        trovaramificazione.Add(lstCentraliNew.Item(k).GUID)
                                        Exit For

                                    End If
                                Next
                            End If
                        Next

                    Next

                    ds.Tables("PDCGASTrainata").Rows.Add({aHcaldaiaestrano, sommatotPn.ToString("N2"), listasoluzioniCommPDCGAS(i).stringaTipoGeneratore, "",
                                                       listasoluzioniCommPDCGAS(i).Pn(False, False), IIf(winfrabiles = "SI", "SI", "NO"),
                                                       COP, cumiPdm.ToString("N2")})
                Next
                doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)

                'NON TRAINANTE
                ds = New DataSet()
                ds.Tables.Add("CancellaPDCGASTrainata")
                ds.Tables("CancellaPDCGASTrainata").Columns.Add("nullo", GetType(String))
                array_data_source.Clear()
                element = New DictionaryEntry("CancellaPDCGASTrainata", String.Empty)
                array_data_source.Add(element)
                ds.Tables("CancellaPDCGASTrainata").Rows.Add({""})
                doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)
            Else
                ds = New DataSet()
                ds.Tables.Add("CancellaPDCGASTrainata")
                ds.Tables("CancellaPDCGASTrainata").Columns.Add("nullo", GetType(String))
                array_data_source.Clear()
                element = New DictionaryEntry("CancellaPDCGASTrainata", String.Empty)
                array_data_source.Add(element)
                doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)
            End If

            'inbrido
            If soluzIbrido.Count > 0 Then

                Dim alimentazioneibrido As String

                ds = New DataSet()
                ds.Tables.Add("IbridoTrainato")
                ds.Tables("IbridoTrainato").Columns.Add("TipoSostituito", GetType(String))
                ds.Tables("IbridoTrainato").Columns.Add("PNomSostituito", GetType(String))
                ds.Tables("IbridoTrainato").Columns.Add("PnGen", GetType(String))
                ds.Tables("IbridoTrainato").Columns.Add("Rend100", GetType(String))
                ds.Tables("IbridoTrainato").Columns.Add("EtaS", GetType(String))
                ds.Tables("IbridoTrainato").Columns.Add("TipoAlimentazione", GetType(String))
                ds.Tables("IbridoTrainato").Columns.Add("TipoPDC", GetType(String))
                ds.Tables("IbridoTrainato").Columns.Add("PnPDC", GetType(String))
                ds.Tables("IbridoTrainato").Columns.Add("COP", GetType(String))
                ds.Tables("IbridoTrainato").Columns.Add("Inverter", GetType(String))
                ds.Tables("IbridoTrainato").Columns.Add("Geotermico", GetType(String))
                array_data_source.Clear()
                element = New DictionaryEntry("IbridoTrainato", String.Empty)
                array_data_source.Add(element)

                Dim COP As Double = Double.MinValue

                For i As Integer = 0 To soluzIbrido.Count - 1

                    ' For a hybrid, the inverter flag comes from the heat pump's operating mode
                    ' and the boiler fields come from its condensing boiler.
                    If soluzIbrido(i).genPDC.TipoFunzionamento <> Archivi.clProprietaProgetto.E_TIPO_FUNZIONAMENTO.SOLO_RISCALDAMENTO Then
                        Interventosk = True
                    Else
                        Interventosk = False
                    End If

                    alimentazioneibrido = soluzIbrido(i).genCOND.Combustibile
                    If alimentazioneibrido.ToLower = "metano" Then alimentazioneibrido = "Gas naturale"

                    COP = soluzIbrido(i).genPDC.CopGueNominale

                    ds.Tables("IbridoTrainato").Rows.Add({aHcaldaiaestrano, sommatotPn.ToString("N2"), soluzIbrido(i).genCOND.Pn(False, False).ToString("N2"), soluzIbrido(i).genCOND.Eta100().ToString("N2"),
                                                       soluzIbrido(i).genCOND.etaS.ToString("N2"), alimentazioneibrido,
                                                       soluzIbrido(i).genPDC.stringaTipoGeneratore, soluzIbrido(i).genPDC.Pn(False, False).ToString("N2"), COP, IIf(Interventosk, "SI", "NO"),
                                                       IIf(soluzIbrido(i).genPDC.PompaGeotermica, "SI", "NO")})
                Next
                doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)

                'NON TRAINANTE
                ds = New DataSet()
                ds.Tables.Add("CancellaIbridoTrainato")
                ds.Tables("CancellaIbridoTrainato").Columns.Add("nullo", GetType(String))
                array_data_source.Clear()
                element = New DictionaryEntry("CancellaIbridoTrainato", String.Empty)
                array_data_source.Add(element)
                ds.Tables("CancellaIbridoTrainato").Rows.Add({""})
                doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)
            Else
                ds = New DataSet()
                ds.Tables.Add("CancellaIbridoTrainato")
                ds.Tables("CancellaIbridoTrainato").Columns.Add("nullo", GetType(String))
                array_data_source.Clear()
                element = New DictionaryEntry("CancellaIbridoTrainato", String.Empty)
                array_data_source.Add(element)
                doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)
            End If

            'pdc acs
            If soluzPDCSA.Count > 0 Then

                ds = New DataSet()
                ds.Tables.Add("PDCACSTrainato")
                ds.Tables("PDCACSTrainato").Columns.Add("TipoSostituito", GetType(String))
                ds.Tables("PDCACSTrainato").Columns.Add("PNomSostituito", GetType(String))
                ds.Tables("PDCACSTrainato").Columns.Add("PnGen", GetType(String))
                ds.Tables("PDCACSTrainato").Columns.Add("COP", GetType(String))
                ds.Tables("PDCACSTrainato").Columns.Add("capacita", GetType(String))
                array_data_source.Clear()
                element = New DictionaryEntry("PDCACSTrainato", String.Empty)
                array_data_source.Add(element)


                ' One row per qualifying water-heater substitution, carrying the replaced
                ' generator's type and power.
                For i As Integer = 0 To soluzPDCSA.Count - 1

                    ds.Tables("PDCACSTrainato").Rows.Add({soluzPDCSA.Item(i).tipoSost, soluzPDCSA.Item(i).pnSost.ToString("N2"), soluzPDCSA.Item(i).pnPDC.ToString("N2"), soluzPDCSA.Item(i).COP, soluzPDCSA.Item(i).CapacitàAcc.ToString("N2")})

                Next
                doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)

                'NON TRAINANTE
                ds = New DataSet()
                ds.Tables.Add("CancellaPDCACSTrainato")
                ds.Tables("CancellaPDCACSTrainato").Columns.Add("nullo", GetType(String))
                array_data_source.Clear()
                element = New DictionaryEntry("CancellaPDCACSTrainato", String.Empty)
                array_data_source.Add(element)
                ds.Tables("CancellaPDCACSTrainato").Rows.Add({""})
                doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)
            Else
                ds = New DataSet()
                ds.Tables.Add("CancellaPDCACSTrainato")
                ds.Tables("CancellaPDCACSTrainato").Columns.Add("nullo", GetType(String))
                array_data_source.Clear()
                element = New DictionaryEntry("CancellaPDCACSTrainato", String.Empty)
                array_data_source.Add(element)
                doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)
            End If


            ds = New DataSet()
            ds.Tables.Add("ImpiantiTrainati")
            ds.Tables("ImpiantiTrainati").Columns.Add("SpesatotImpiantoUI", GetType(String))
            ds.Tables("ImpiantiTrainati").Columns.Add("RisparmioImpiantoUI", GetType(String))
            array_data_source.Clear()

            element = New DictionaryEntry("ImpiantiTrainati", String.Empty)
            array_data_source.Add(element)


            ' The generator savings are element 2 of the unit's RisparmioSemplificato entry, and
            ' the cost is the cap's Generatore total.
            Dim schermaturaparzTot As Single = 0

            If pScenarioSelezionatoDallUtente.RisparmioSemplificato.ContainsKey(ui.GUID) Then
                schermaturaparzTot = pScenarioSelezionatoDallUtente.RisparmioSemplificato(ui.GUID)(2)
            End If


            spesatotImpianto = valoredelMassimale.Interventi(Archivi.Certificazione.MassimaleIntervento.TipoInterventoMassimale.Generatore).CostoComplessivo

            ds.Tables("ImpiantiTrainati").Rows.Add({spesatotImpianto.ToString("N2"),
                       schermaturaparzTot.ToString("N2")})
            doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)

        Else
            'NON TRAINANTE
            ds = New DataSet()
            ' Without the generator chapter, its totals wrapper is merged empty and removed.
            ds.Tables.Add("ImpiantiTrainati")
            ds.Tables("ImpiantiTrainati").Columns.Add("SpesatotImpiantoUI", GetType(String))
            ds.Tables("ImpiantiTrainati").Columns.Add("RisparmioImpiantoUI", GetType(String))
            array_data_source.Clear()
            element = New DictionaryEntry("ImpiantiTrainati", String.Empty)
            array_data_source.Add(element)
            doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)
        End If

        'cogen trainante
        If (trainanteGeneratore = False) AndAlso listacogeer.Count > 0 Then

            ' Each cogenerator prints one row with only the replaced label and the summed power;
            ' every other column carries a single space.
            ds = New DataSet()
            ds.Tables.Add("cogenTrainato")
            ds.Tables("cogenTrainato").Columns.Add("TipoSostituito", GetType(String))
            ds.Tables("cogenTrainato").Columns.Add("PNomSostituito", GetType(String))
            ds.Tables("cogenTrainato").Columns.Add("PElettrica", GetType(String))
            ds.Tables("cogenTrainato").Columns.Add("PImmessa", GetType(String))
            ds.Tables("cogenTrainato").Columns.Add("PRecuperata", GetType(String))
            ds.Tables("cogenTrainato").Columns.Add("PES", GetType(String))
            ds.Tables("cogenTrainato").Columns.Add("TipoAlimentazione", GetType(String))
            ds.Tables("cogenTrainato").Columns.Add("TipoIntervento", GetType(String))
            ds.Tables("cogenTrainato").Columns.Add("EtaS", GetType(String))
            array_data_source.Clear()
            element = New DictionaryEntry("cogenTrainato", String.Empty)
            array_data_source.Add(element)

            For i As Integer = 0 To listacogeer.Count - 1
                ' The row content does not depend on the cogenerator itself, so the row count is
                ' what varies.
                ds.Tables("cogenTrainato").Rows.Add({aHcaldaiaestrano, sommatotPn.ToString("N2"), " ", " ", " ", " ", " ", " ", " "})
            Next
            doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)

            'NON TRAINANTE
            ds = New DataSet()
            ' The wrapper gets one row of empty strings so that it stays in the document.
            ds.Tables.Add("CancellaCogenTrainato")
            ds.Tables("CancellaCogenTrainato").Columns.Add("SpesatotCogeUI", GetType(String))
            ds.Tables("CancellaCogenTrainato").Columns.Add("RisparmioImpiantoCogeUI", GetType(String))
            array_data_source.Clear()
            element = New DictionaryEntry("CancellaCogenTrainato", String.Empty)
            array_data_source.Add(element)
            ds.Tables("CancellaCogenTrainato").Rows.Add({"", ""})
            doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)

        Else
            'NON TRAINANTE
            ds = New DataSet()
            ds.Tables.Add("CancellaCogenTrainato")
            ds.Tables("CancellaCogenTrainato").Columns.Add("SpesatotCogeUI", GetType(String))
            ds.Tables("CancellaCogenTrainato").Columns.Add("RisparmioImpiantoCogeUI", GetType(String))
            array_data_source.Clear()
            element = New DictionaryEntry("CancellaCogenTrainato", String.Empty)
            array_data_source.Add(element)
            doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)

        End If

        'biomassa trainante
        If (trainanteGeneratore = False) AndAlso listabiomasstrainate.Count > 0 Then

            ' Biomass generators use the same served-surface sum as heat pumps for SupBio.
            ds = New DataSet()
            ds.Tables.Add("biomassa")
            ds.Tables("biomassa").Columns.Add("TipoSostituito", GetType(String))
            ds.Tables("biomassa").Columns.Add("PNomSostituito", GetType(String))
            ds.Tables("biomassa").Columns.Add("Tipogeneratore", GetType(String))
            ds.Tables("biomassa").Columns.Add("Destinata", GetType(String))
            ds.Tables("biomassa").Columns.Add("TipoAlimentazione", GetType(String))
            ds.Tables("biomassa").Columns.Add("PNom", GetType(String))
            ds.Tables("biomassa").Columns.Add("PFocolare", GetType(String))
            ds.Tables("biomassa").Columns.Add("Eta100", GetType(String))
            ds.Tables("biomassa").Columns.Add("SupBio", GetType(String))
            array_data_source.Clear()
            element = New DictionaryEntry("biomassa", String.Empty)
            array_data_source.Add(element)
            Dim stringadestinatadellacaldaia As String
            Dim stringaalimentazione As String
            For i As Integer = 0 To listabiomasstrainate.Count - 1

                Dim ziosam As Double = 0

                For Each zona As Archivi.Edificio.clZonaRiscaldata_11300 In zoneriscaldate.Get_Zone_DiUI(ui.GUID)

                    Dim trovaramificazione As New List(Of String)

                    For Each rameattiva As Archivi.cl_Ramificazione_H In zona.Get_Ramificazioni_H_Attive("STATODIFATTO")

                        If rameattiva.boolAttiva_2013 Then

                            For k As Integer = 0 To lstCentraliNew.Count - 1
                                If trovaramificazione.Contains(lstCentraliNew.Item(k).GUID) Then Continue For

                                If lstCentraliNew.Item(k).GUID_SI_H = rameattiva.GUID_SI AndAlso
                                    listabiomasstrainate(i).GUID_appartenenza = lstCentraliNew.Item(k).GUID Then
                                    ziosam += zona.SupUtile
                                    trovaramificazione.Add(lstCentraliNew.Item(k).GUID)
                                    Exit For

                                End If
                            Next
                        End If
                    Next

                Next
                stringaalimentazione = listabiomasstrainate(i).Combustibile
                If listabiomasstrainate(i).Serve_H AndAlso listabiomasstrainate(i).Serve_W Then
                    stringadestinatadellacaldaia = "Risc + ACS"
                Else
                    stringadestinatadellacaldaia = "Riscaldamento"
                End If


                ' PFocolare is fixed to a dash, and the destination follows the boiler rule.
                ds.Tables("biomassa").Rows.Add({aHcaldaiaestrano, sommatotPn.ToString("N2"), listabiomasstrainate(i).stringaTipoGeneratore, stringadestinatadellacaldaia,
                                                 stringaalimentazione, listabiomasstrainate(i).Pn(False, False), "-",
                                                 listabiomasstrainate(i).Eta100().ToString("N2"), ziosam.ToString("N2")})
            Next
            doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)

            'NON TRAINANTE
            ds = New DataSet()
            ds.Tables.Add("CancellaBio")
            ds.Tables("CancellaBio").Columns.Add("SpesatotBioUI", GetType(String))
            ds.Tables("CancellaBio").Columns.Add("RisparmioImpiantoBioUI", GetType(String))
            array_data_source.Clear()
            element = New DictionaryEntry("CancellaBio", String.Empty)
            array_data_source.Add(element)
            ds.Tables("CancellaBio").Rows.Add({"", ""})
            doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)
        Else
            ' Removed when trainanteGeneratore is True or when there is no biomass generator.
            ds = New DataSet()
            ds.Tables.Add("CancellaBio")
            ds.Tables("CancellaBio").Columns.Add("SpesatotImpiantoUI", GetType(String))
            ds.Tables("CancellaBio").Columns.Add("RisparmioImpiantoUI", GetType(String))
            array_data_source.Clear()
            element = New DictionaryEntry("CancellaBio", String.Empty)
            array_data_source.Add(element)
            doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)
        End If

        Dim bool_incremento As Boolean = False
        Dim costouibacs As Single = 0
        Dim bacsclass As String = String.Empty
        Dim risparmiobacs As Double
        listaerrorinomi.Clear()

        ' Only the first E_BACS substitution counts. Its heating class becomes the label, and
        ' dammiRisparmio fills risparmiobacs.
        For Each sostituzione As Archivi.Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni

            If sostituzione.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS Then

                bool_incremento = True
                bacsclass = Archivi.BACS.BACS.CLASSE_BACS_ToString(sostituzione.BACS.Output.ClasseH)

                dammiRisparmio(pScenarioSelezionatoDallUtente, ui, sostituzione, listaerrorinomi, risparmiobacs)
                Exit For

            End If
        Next

        If bool_incremento Then

            ds = New DataSet()
            ds.Tables.Add("bacs")
            ds.Tables("bacs").Columns.Add("ClasseBACS", GetType(String))
            ds.Tables("bacs").Columns.Add("SupUI", GetType(String))

            array_data_source.Clear()
            element = New DictionaryEntry("bacs", String.Empty)
            array_data_source.Add(element)


            ' SupUI prints the unit's summed zone surface computed earlier.
            ds.Tables("bacs").Rows.Add({bacsclass, detrazioneCasaFin2500.ToString("N2")})
            doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)

            ds = New DataSet()
            ds.Tables.Add("CancellaBACS")
            ds.Tables("CancellaBACS").Columns.Add("SpesatotBacs", GetType(String))
            ds.Tables("CancellaBACS").Columns.Add("RisparmioBacsUI", GetType(String))

            array_data_source.Clear()
            element = New DictionaryEntry("CancellaBACS", String.Empty)
            array_data_source.Add(element)


            ' The cost comes from the cap's bacs entry. Without a BACS substitution, the wrapper
            ' is merged empty instead.
            costouibacs = valoredelMassimale.Interventi(Archivi.Certificazione.MassimaleIntervento.TipoInterventoMassimale.bacs).CostoComplessivo

            ds.Tables("CancellaBACS").Rows.Add({costouibacs.ToString("N2"),
                                                risparmiobacs.ToString("N2")})
            doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)
        Else


            ds = New DataSet()
            ds.Tables.Add("CancellaBACS")
            ds.Tables("CancellaBACS").Columns.Add("SpesatotBacs", GetType(String))
            ds.Tables("CancellaBACS").Columns.Add("RisparmioBacsUI", GetType(String))
            array_data_source.Clear()

            element = New DictionaryEntry("CancellaBACS", String.Empty)
            array_data_source.Add(element)


            doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)

        End If


        ' Solar thermal is printed when at least one system was listed and either
        ' trainanteGeneratore is False or the scenario's SolareTermicoPerH input is False.
        If (trainanteGeneratore = False OrElse pScenarioSelezionatoDallUtente.ValutazioneDetrazioni.DatiInput.SolareTermicoPerH = False) AndAlso listaSTtrainate.Count > 0 Then

            ds = New DataSet()
            ds.Tables.Add("solaretrainato")
            ds.Tables("solaretrainato").Columns.Add("Ag", GetType(String))
            ds.Tables("solaretrainato").Columns.Add("Nmoduli", GetType(String))
            ds.Tables("solaretrainato").Columns.Add("Tipocollettori", GetType(String))
            ds.Tables("solaretrainato").Columns.Add("TipoInstallazione", GetType(String))
            ds.Tables("solaretrainato").Columns.Add("Inclinazione", GetType(String))
            ds.Tables("solaretrainato").Columns.Add("Orienta", GetType(String))
            ds.Tables("solaretrainato").Columns.Add("Qcol", GetType(String))
            ds.Tables("solaretrainato").Columns.Add("QL", GetType(String))
            ds.Tables("solaretrainato").Columns.Add("Accumulo", GetType(String))
            ds.Tables("solaretrainato").Columns.Add("Destinazione", GetType(String))
            ds.Tables("solaretrainato").Columns.Add("ImpiantoIntegrato", GetType(String))
            ds.Tables("solaretrainato").Columns.Add("Certificazione", GetType(String))
            array_data_source.Clear()
            element = New DictionaryEntry("solaretrainato", String.Empty)
            array_data_source.Add(element)

            Dim listauiinter As New List(Of String)


            For i As Integer = 0 To listaSTtrainate.Count - 1
                Dim volumeaccumuloST As Double = 0

                ' When several tanks match the GUID, the last one's volume is kept.
                If listaSTtrainate(i).boolHoAccumulo Then
                    For acc As Integer = 0 To Archivi.ClGlobal.edificio.Accumuli.Count - 1
                        If Archivi.ClGlobal.edificio.Accumuli(acc).GUID = listaSTtrainate(i).GUID_ACCUMULO Then
                            volumeaccumuloST = Archivi.ClGlobal.edificio.Accumuli(acc).VolumeAccumulo
                        End If
                    Next
                End If


                ' The system's solar project file is loaded from the temporary folder to read its
                ' panels, collector type, tilt and orientation.
                Dim R_solarist As New TERMOLOG.Archivi.Solare.clSolare(listaSTtrainate(i).nomeFileSlrX(foldertemp), "",
                                                                     foldertemp, False, False, False, True)
                R_solarist.Carica(True)

                Dim numpannst As Integer = 0
                Dim areamoduli As Double = 0

                ' Ag is the average panel area. Groups of 2 × 2.0 m² and 3 × 2.5 m² give 11.5 / 5
                ' = 2.30. With no panels, the division is 0 / 0 and prints the NaN symbol.
                For p As Integer = 0 To R_solarist.Pannelli.Count - 1
                    numpannst += R_solarist.Pannelli.Item(p).Numero
                    areamoduli += (R_solarist.Pannelli.Item(p).Area * R_solarist.Pannelli.Item(p).Numero)
                Next


                ' Several columns carry a single space, and ImpiantoIntegrato carries the
                ' replaced-generator label.
                ds.Tables("solaretrainato").Rows.Add({(areamoduli / numpannst).ToString("N2"),
                                                      numpannst, R_solarist.TipoCollettore_PerStampa, " ",
                                                      R_solarist.getInclinazionePerc.ToString("N2"),
                                                      R_solarist.getOrientamentoString, " ", " ",
                                                      volumeaccumuloST.ToString("N2"),
                                                      listaSTtrainate(i).ServizioStr, aHcaldaiaestrano, " "})


                'SONO STATI SOSTITUITI UI 
                For Each zonariscald As Archivi.Edificio.clZonaRiscaldata_11300 In zoneriscaldate.Get_Zone_DiUI(ui.GUID)
                    ' listauiinter gathers the units whose zones hold an active H branch of this
                    ' system.
                    For Each ramia As Archivi.cl_Ramificazione_H In zonariscald.Ramificazioni_H

                        If ramia.boolAttiva_2013 AndAlso ramia.GUID_SI = listaSTtrainate(i).GUID_SI_H Then
                            If Not listauiinter.Contains(zonariscald.GUID_UI) Then listauiinter.Add(zonariscald.GUID_UI)

                        End If
                    Next
                Next

            Next

            doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)

            ds = New DataSet()
            ds.Tables.Add("CancellaSolaretrainato")
            ds.Tables("CancellaSolaretrainato").Columns.Add("SpesatotSolaretrainatoUI", GetType(String))
            ds.Tables("CancellaSolaretrainato").Columns.Add("RisparmioSolaretrainatoUI", GetType(String))
            array_data_source.Clear()
            element = New DictionaryEntry("CancellaSolaretrainato", String.Empty)
            array_data_source.Add(element)

            Dim ridspesasoltrain As Single = 0

            If pScenarioSelezionatoDallUtente.RisparmioSemplificato.ContainsKey(ui.GUID) Then
                ' When the unit has a RisparmioSemplificato entry, element 5 replaces the savings
                ' summed through dammiRisparmio.
                sommatotcol = pScenarioSelezionatoDallUtente.RisparmioSemplificato(ui.GUID)(5)
            End If

            ridspesasoltrain = valoredelMassimale.Interventi(Archivi.Certificazione.MassimaleIntervento.TipoInterventoMassimale.SolareTermico).CostoComplessivo

            ds.Tables("CancellaSolaretrainato").Rows.Add({ridspesasoltrain.ToString("N2"),
                       sommatotcol.ToString("N2")})
            doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)

        Else
            ds = New DataSet()
            ds.Tables.Add("CancellaSolaretrainato")
            ds.Tables("CancellaSolaretrainato").Columns.Add("SpesatotSolaretrainatoUI", GetType(String))
            ds.Tables("CancellaSolaretrainato").Columns.Add("RisparmioSolaretrainatoUI", GetType(String))
            array_data_source.Clear()

            element = New DictionaryEntry("CancellaSolaretrainato", String.Empty)
            array_data_source.Add(element)
            doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)
        End If

        'fotovoltaico
        ds = New DataSet()
        ' The photovoltaic wrapper is merged in every case. It gets a row only when a system
        ' serving just this unit exists and the cap lists a photovoltaic intervention; otherwise
        ' it is removed.
        ds.Tables.Add("CancellaFotovoltaico")
        ds.Tables("CancellaFotovoltaico").Columns.Add("PotenzaPicco", GetType(String))
        ds.Tables("CancellaFotovoltaico").Columns.Add("Spesatotfotovoltaico", GetType(String))
        ds.Tables("CancellaFotovoltaico").Columns.Add("Capacita", GetType(String))
        ds.Tables("CancellaFotovoltaico").Columns.Add("SpesatotAccumulofotovoltaico", GetType(String))
        array_data_source.Clear()

        element = New DictionaryEntry("CancellaFotovoltaico", String.Empty)
        array_data_source.Add(element)
        If listacolonFV.Count > 0 AndAlso
            valoredelMassimale.InterventoPresenteIgnoraCosto(Archivi.Certificazione.MassimaleIntervento.TipoInterventoMassimale.Fotovoltaico) Then
            Dim potenzatutto As Double = 0
            Dim capacitatuttaccumulo As Double = 0

            For i As Integer = 0 To listacolonFV.Count - 1
                Dim fv As Archivi.cl_SolareFotovoltaico = listacolonFV(i)
                ' Each system's photovoltaic project file is loaded for its panel efficiency,
                ' captation area and storage.
                Dim slrpy As New Archivi.Solare.clSolarePhv(fv.nomeFileSlrY(foldertemp), "", foldertemp, False, True)
                slrpy.Carica()

                Dim ets As Single = slrpy.dblEffPannello

                Dim Som1 As Double = 0
                Dim Som2 As Double = 0

                ' Som1 is the 2013 surface of all units the system serves, and Som2 is that of
                ' this unit.
                For u As Integer = 0 To Archivi.ClGlobal.edificio.UnitàImmobiliari.Count - 1
                    If fv.ServeUI(Archivi.ClGlobal.edificio.UnitàImmobiliari(u).GUID) Then
                        Som1 += Archivi.ClGlobal.edificio.UnitàImmobiliari(u).Superficie_2013
                        If Archivi.ClGlobal.edificio.UnitàImmobiliari(u).GUID = ui.GUID Then
                            Som2 = Archivi.ClGlobal.edificio.UnitàImmobiliari(u).Superficie_2013
                        End If
                    End If
                Next

                ' Storage capacity is summed over the listed systems as Capacita times Numero.
                capacitatuttaccumulo += slrpy.Accumulo.Capacita * slrpy.Accumulo.Numero

                If Som1 > 0 Then
                    ' Peak power is shared by surface. An area of 30 m², efficiency 0.2, Som1 200
                    ' and Som2 50 give 30 × 0.2 × 50 / 200 = 1.50. A system serving no unit
                    ' surface adds nothing.
                    potenzatutto += ((slrpy.AreaTotaleCaptazione * ets * Som2) / Som1)
                End If

                fv = Nothing

            Next

            ' Costs come from the cap's photovoltaic and battery entries, replacing the values
            ' computed during the substitution scan.
            costointervento = valoredelMassimale.Interventi(Archivi.Certificazione.MassimaleIntervento.TipoInterventoMassimale.Fotovoltaico).CostoComplessivo
            costobattetria = valoredelMassimale.Interventi(Archivi.Certificazione.MassimaleIntervento.TipoInterventoMassimale.Batterie).CostoComplessivo

            ' The total capacity is divided by the number of units served by the first listed
            ' system, so 20 over 4 units gives 5.00. A zero count yields NaN or Infinity, which is
            ' reset to 0.
            Dim capacitamedia As Double = capacitatuttaccumulo /
                                   listacolonFV(0).UIServite(Archivi.ClGlobal.edificio.UnitàImmobiliari).Count

            If Double.IsNaN(capacitamedia) OrElse
                Double.IsInfinity(capacitamedia) Then capacitamedia = 0

            ds.Tables("CancellaFotovoltaico").Rows.Add({potenzatutto.ToString("N2"),
                costointervento.ToString("N2"),
                capacitamedia.ToString("N2"),
                costobattetria.ToString("N2")})

        End If
        doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)

        'colonnine
        ds = New DataSet()
        ' Charging points print one row with the cap's cost only if the cap lists them and the
        ' scenario has an E_COLONNINA substitution. The search stops at the first such
        ' substitution.
        ds.Tables.Add("CancellaColonnine")
        ds.Tables("CancellaColonnine").Columns.Add("Spesatotcolonnine", GetType(String))
        array_data_source.Clear()

        element = New DictionaryEntry("CancellaColonnine", String.Empty)
        array_data_source.Add(element)


        If valoredelMassimale.InterventoPresenteIgnoraCosto(Archivi.Certificazione.MassimaleIntervento.TipoInterventoMassimale.Colonnine) Then

            For Each sost As Archivi.Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If sost.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_COLONNINA Then
                    Dim cveicolare As Single = valoredelMassimale.Interventi(Archivi.Certificazione.MassimaleIntervento.TipoInterventoMassimale.Colonnine).CostoComplessivo
                    ds.Tables("CancellaColonnine").Rows.Add({cveicolare.ToString("N2")})
                    Exit For
                End If
            Next
        End If
        doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)

        'barriere
        ds = New DataSet()
        ' Barrier removal follows the same rule, keyed on E_ELIMINAZIONE_BARRIERE.
        ds.Tables.Add("CancellaBarriere")
        ds.Tables("CancellaBarriere").Columns.Add("SpesaBarriere", GetType(String))
        array_data_source.Clear()

        element = New DictionaryEntry("CancellaBarriere", String.Empty)
        array_data_source.Add(element)

        If valoredelMassimale.InterventoPresenteIgnoraCosto(Archivi.Certificazione.MassimaleIntervento.TipoInterventoMassimale.Barriere) Then

            For Each sost As Archivi.Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If sost.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_BARRIERE Then
                    Dim barriereinvis As Single = valoredelMassimale.Interventi(Archivi.Certificazione.MassimaleIntervento.TipoInterventoMassimale.Barriere).CostoComplessivo
                    ds.Tables("CancellaBarriere").Rows.Add({barriereinvis.ToString("N2")})
                    Exit For
                End If
            Next
        End If
        doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)


        ' The unit name is merged last, as a one-row group.
        ds = New DataSet()
        ds.Tables.Add("unitaImmobiliare")
        ds.Tables("unitaImmobiliare").Columns.Add("NomeUnitaImmobiliare", GetType(String))
        array_data_source.Clear()
        element = New DictionaryEntry("unitaImmobiliare", String.Empty)
        array_data_source.Add(element)
        ds.Tables("unitaImmobiliare").Rows.Add({ui.Nome})
        doc.MailMerge.ExecuteNestedGroup(ds, array_data_source)

        ' Saving overwrites the temporary copy, and closing releases the document before its path
        ' is returned.
        doc.Save(fileDestinazione)
        doc.Close()

        Return fileDestinazione
    End Function

End Class
