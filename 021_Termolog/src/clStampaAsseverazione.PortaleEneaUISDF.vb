' Builds the Word asseveration document for one building unit by copying a .docx template into the
' temp folder and filling it with a series of Syncfusion DocIO nested-group mail merges. The
' function first gathers this unit's data: its zones and dispersions, its structures filtered by
' surface, its active heating and hot water systems, and its SuperBonus cost ceilings from the
' selected scenario. It then merges one template region after another in a fixed order: cadastral
' data, beneficiaries, opaque envelope, windows and doors, solar shading, heat generators,
' cogeneration, biomass, BACS, solar thermal, photovoltaics, charging points, barriers and the
' unit name. Each optional section has a "Cancella" wrapper region. Merging that wrapper with one
' row keeps it, and merging it with no rows lets RemoveEmptyGroup delete it. The document is saved
' over the working copy and its path is returned.
Imports System.IO
Imports Syncfusion.DocIO.DLS
Imports TERMOLOG.Archivi

Partial Public Class clStampaAsseverazione
    ''' <summary>
    ''' Returns the path of the filled document, whose name carries ui.GUID. The element lists hold
    ''' structures of the whole project, and each is narrowed to this unit in one of two ways.
    ''' Walls, roofs and floors are filtered by dammiSuperficie, which is called with zoneriscaldate
    ''' and ui.GUID. Windows and doors are filtered by the ID sets gathered from the unit's
    ''' dispersions. lstCentraliNew supplies the plants whose generators are classified, and
    ''' listaTerreno the floors against ground. The function also reads global project state from
    ''' Archivi.ClGlobal and the class members foldertemp and verifiche_STRUTTURE.
    ''' </summary>
    Private Function StampaPortaleEneaUISDF(
        ByVal pScenarioSelezionatoDallUtente As Archivi.Certificazione.Scenario _
        , ui As Archivi.Edificio.UnitàImmobiliare _
        , zoneriscaldate As Archivi.Edificio.clCollezione_ZoneRiscaldate _
        , listaPareti As Archivi.Elementi.clCollezioneOpache _
        , listaCopertureSoffitti As Archivi.Elementi.clCollezioneOpache _
        , listaPavimenti As Archivi.Elementi.clCollezioneOpache _
        , listaPorte As Archivi.Elementi.clCollezioneOpache _
        , listaSerramenti As Archivi.Elementi.clCollezioneFinestre _
        , lstCentraliNew As List(Of Archivi.cl_CentraleTermica) _
        , listaTerreno As List(Of Archivi.Elementi.Pavimento)) As String
        ' With On Error Resume Next, any exception abandons the statement that raised it and
        ' execution continues with the next statement. The function therefore keeps going towards
        ' Save and Return after a failed step. For example, when no cost ceiling exists for this
        ' unit, massimale stays Nothing and each read of massimale.Interventi fails. The cost
        ' variable then keeps its initial 0, which prints as 0.00.
        On Error Resume Next
        ' Each unit gets its own output file because the name carries ui.GUID. Printing the same
        ' unit again targets the same path, and File.Copy with overwrite True replaces the earlier
        ' file before it is reopened and filled.
        Dim newfilename = Path.Combine(foldertemp, "Stampa_asseverazione_ENEA_" & ui.GUID & ".docx")
        ' The template is resolved from the program's templates folder. Its merge regions must
        ' carry the table names used below, because DocIO matches each DataTable to the template
        ' group of the same name.
        Dim filetemplate As String = Path.Combine(Strumenti.Programma.Folder_Templates(), "Stampa_asseverazione_ENEA_UI.docx")

        ' Every merge works on a fresh copy, and the template itself is only read. doc.Open below
        ' reads this copy, and doc.Save writes back to the same path.
        File.Copy(filetemplate, newfilename, True)

        ' These accumulators are filled before any merge. superficieClimatOggettoInt, the summed
        ' SupUtile of the zones that belong to this unit, is later printed as the SupUI value of
        ' the BACS block.
        Dim numeroUiOggettoInt As Integer = 0
        Dim superficieClimatOggettoInt As Double = 0
        Dim superficieClimatTotale As Double = 0


        ' Counts, across the whole building rather than this unit, the units flagged for the
        ' SuperBonus intervention. For example, two flagged units out of five give 2.
        For Each item As Archivi.Edificio.UnitàImmobiliare In Archivi.ClGlobal.edificio.UnitàImmobiliari
            If item.Dati_Aggiuntivi.InterventoSuperBonus Then
                numeroUiOggettoInt += 1
            End If
        Next

        ' One pass over all heated zones builds both the building total and this unit's share,
        ' which comes from the zones whose GUID_UI matches the unit. Example: zones of 60 and 40
        ' m², where only the first belongs to the unit, give a total of 100 and a unit share of
        ' 60.
        For iz As Integer = 0 To zoneriscaldate.Count - 1
            superficieClimatTotale += zoneriscaldate(iz).SupUtile
            If zoneriscaldate(iz).GUID_UI = ui.GUID Then
                superficieClimatOggettoInt += zoneriscaldate(iz).SupUtile
            End If
        Next




        ' In a VB Dim with several names and As New, each name gets its own new list.
        ' ListStruttureTrasparenti collects window IDs and ListStruttureOpache collects door IDs
        ' from the unit's dispersions. ListLocaliDispersione collects every dispersion ID of the
        ' unit and is matched later against the third field of the shading verification tags.
        Dim ListStruttureTrasparenti, ListStruttureOpache, ListLocaliDispersione As New List(Of Integer)

        ' Only zones of this unit are walked, down through their rooms and each room's
        ' dispersions. The Contains checks record each ID once, so a window reached from several
        ' rooms appears once.
        For Each item As Archivi.Edificio.clZonaRiscaldata_11300 In zoneriscaldate
            If item.GUID_UI <> ui.GUID Then Continue For
            For Each item2 As Archivi.Edificio.clLocale_11300 In item.collLocali
                For Each item3 As Archivi.Edificio.clDispersione_11300 In item2.collDispersioni
                    ' Only FINESTRA and PORTA dispersions feed the structure ID lists. Walls,
                    ' roofs and floors are not filtered here; they are screened later by their
                    ' surface through dammiSuperficie.
                    Select Case item3.tipoStrutt
                        Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                            If Not ListStruttureTrasparenti.Contains(item3.IDStruttura) Then
                                ListStruttureTrasparenti.Add(item3.IDStruttura)
                            End If


                        Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PORTA
                            If Not ListStruttureOpache.Contains(item3.IDStruttura) Then
                                ListStruttureOpache.Add(item3.IDStruttura)
                            End If

                    End Select


                    ' Every dispersion is recorded, whatever its structure type. The shading
                    ' section later uses this list to accept only verifications tied to a
                    ' dispersion of this unit.
                    If Not ListLocaliDispersione.Contains(item3.IDDispersione) Then
                        ListLocaliDispersione.Add(item3.IDDispersione)
                    End If
                Next
            Next
        Next


        ' Cost ceilings come from the user's selected scenario for the SuperBonus type. They are
        ' keyed by unit GUID, with one MassimaleUI per unit.
        Dim dict = pScenarioSelezionatoDallUtente.ValutazioneMassimaliSpesa(Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SuperBonus).MassimaliUI
        ' massimale stays Nothing when the dictionary has no entry for this unit. The cost lookups
        ' further down then fail and, under On Error Resume Next, leave their cost values at 0.
        Dim massimale As Archivi.Certificazione.MassimaleUI = Nothing
        If dict.ContainsKey(ui.GUID) Then
            massimale = dict(ui.GUID)
        End If

        ' The document is opened from the copy just made. All merges below edit it in memory until
        ' Save.
        Dim doc As New Syncfusion.DocIO.DLS.WordDocument

        doc.Open(newfilename, Syncfusion.DocIO.FormatType.Docx)
        ' RemoveEmptyGroup drives the Cancella pattern. A group merged with a table that has no
        ' rows is removed from the document together with its content, while a table with one row
        ' keeps it.
        doc.MailMerge.RemoveEmptyGroup = True 'deve rimanere così
        ' Paragraphs left empty after merging are dropped, so removed groups and blank fields
        ' leave no blank lines behind.
        doc.MailMerge.RemoveEmptyParagraphs = True 'deve rimanere così
        ' With ClearFields False, merge fields that receive no data stay in the document instead
        ' of being blanked. Any region never reached by a merge still shows its field codes.
        doc.MailMerge.ClearFields = False
        ' Clearing MappedFields means each DataTable column matches a template field only by its
        ' exact name. Renaming a column here therefore stops the matching field from being filled.
        doc.MailMerge.MappedFields.Clear()

        ' nestedGroup1 is reused for every merge. Before each merge it is cleared and given a
        ' single DictionaryEntry: the key is the name of both the DataTable and the template
        ' group, and the value is the relation expression. That value is empty here, so no
        ' parent-child filtering is applied.
        Dim nestedGroup1 = New ArrayList()
        Dim ds As DataSet
        Dim entry As DictionaryEntry

        'caso 1 tabella semplice
        ds = New DataSet
        ' Single-row table for the cadastral block. All columns are strings, so numbers are
        ' formatted here. Rows.Add with a String array fills the columns by position, in the order
        ' they were added.
        ds.Tables.Add("catasto")
        ds.Tables("catasto").Columns.Add("Foglio", GetType(System.String))
        ds.Tables("catasto").Columns.Add("Particella", GetType(System.String))
        ds.Tables("catasto").Columns.Add("Subalterno", GetType(System.String))
        ds.Tables("catasto").Columns.Add("Categoria", GetType(System.String))
        ds.Tables("catasto").Columns.Add("MillInv", GetType(System.String))
        ds.Tables("catasto").Columns.Add("MillIMP", GetType(System.String))

        nestedGroup1.Clear()
        entry = New DictionaryEntry("catasto", String.Empty)
        nestedGroup1.Add(entry)

        ' Thousandths are formatted with N2 in the current culture, so 125.5 becomes 125.50 with
        ' the local separators. The category index is turned into its printable code by
        ' CategoriaCatastale_DaIndexAStringa.
        ds.Tables("catasto").Rows.Add(New String() {ui.Dati_Aggiuntivi.Foglio,
                                                    ui.Dati_Aggiuntivi.Particella,
                                                    ui.Dati_Aggiuntivi.Subalterno,
                                                    Archivi.cl_Dati_Aggiuntivi.CategoriaCatastale_DaIndexAStringa(ui.Dati_Aggiuntivi.CategoriaCatastale),
                                                    ui.Dati_Aggiuntivi.MillesimiInvolucro.ToString("N2"),
                                                    ui.Dati_Aggiuntivi.MillesimiImpianti.ToString("N2")})
        ' First merge into the document; the catasto region receives exactly one row.
        doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)

        'caso 1 tabella semplice
        ds = New DataSet
        ' Beneficiaries table with one row per entry of ui.BeneficiariBonus. The Beneficiario
        ' region is repeated once per beneficiary, and it is removed entirely when the unit has
        ' none, because RemoveEmptyGroup is on.
        ds.Tables.Add("Beneficiario")
        ds.Tables("Beneficiario").Columns.Add("TipoBeneficiario", GetType(System.String))
        ds.Tables("Beneficiario").Columns.Add("TitoloPossesso", GetType(System.String))
        ds.Tables("Beneficiario").Columns.Add("NomeBeneficiario", GetType(System.String))
        ds.Tables("Beneficiario").Columns.Add("CognomeBeneficiario", GetType(System.String))
        ds.Tables("Beneficiario").Columns.Add("CFBeneficiario", GetType(System.String))
        ds.Tables("Beneficiario").Columns.Add("DataBeneficiario", GetType(System.String))
        ds.Tables("Beneficiario").Columns.Add("NazioneNascitaBeneficiario", GetType(System.String))
        ds.Tables("Beneficiario").Columns.Add("ComuneNascitaBeneficiario", GetType(System.String))
        ds.Tables("Beneficiario").Columns.Add("NazioneResidenzaBeneficiario", GetType(System.String))
        ds.Tables("Beneficiario").Columns.Add("ComuneResidenzaBeneficiario", GetType(System.String))
        ds.Tables("Beneficiario").Columns.Add("IndirizzoResidenzaBeneficiario", GetType(System.String))
        ds.Tables("Beneficiario").Columns.Add("CAPResidenzaBeneficiario", GetType(System.String))
        ds.Tables("Beneficiario").Columns.Add("TelBeneficiario", GetType(System.String))

        nestedGroup1.Clear()
        entry = New DictionaryEntry("Beneficiario", String.Empty)
        nestedGroup1.Add(entry)

        Dim anagrafica As Archivi.Elementi.clAnagrafica
        ' An index loop over ui.BeneficiariBonus keeps the printed rows in the same order as the
        ' list.
        For i As Integer = 0 To ui.BeneficiariBonus.Count - 1
            ' A fresh clAnagrafica is created per beneficiary so that no field carries over from
            ' the previous person. RetrieveFromDbSqlce loads it by idAnagrafica. If that call
            ' raises, the row is still added with whatever the object holds.
            anagrafica = New Archivi.Elementi.clAnagrafica
            anagrafica.RetrieveFromDbSqlce(ui.BeneficiariBonus(i).idAnagrafica, False)

            ' The value order must match the Columns.Add order above. The birth date uses
            ' ToShortDateString, which follows the current culture, and street and house number
            ' are joined with a single space.
            ds.Tables("Beneficiario").Rows.Add(New String() {
                                               ui.BeneficiariBonus(i).GetTipo(),
                                               ui.BeneficiariBonus(i).GetTitoloPossesso(),
                                               anagrafica.Nome,
                                               anagrafica.Cognome,
                                               anagrafica.cf,
                                               anagrafica.data_nascita.ToShortDateString(),
                                               anagrafica.Comune_Nascita.Nazione,
                                               anagrafica.Comune_Nascita.Nome,
                                               anagrafica.Comune_Abitazione.Nazione,
                                               anagrafica.Comune_Abitazione.Nome,
                                               anagrafica.indirizzo_abitazione & " " & anagrafica.CivicoAbitazione,
                                               anagrafica.cap_abitazione,
                                               anagrafica.tel_abitazione})
        Next

        ' Merges the beneficiary rows; with zero beneficiaries the region disappears.
        doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)

        'CI

        Dim pareteTrainata As Boolean = Archivi.ClGlobal.prog.InterventiProgetto.IsolamentoOpacheMeno25
        ' pareteTrainata, taken from the project's IsolamentoOpacheMeno25 flag, gates the whole
        ' opaque-envelope block. Four structSostituzione lists are built: walls, roofs and
        ' ceilings, floors over unheated spaces, and floors against ground. The last two end up in
        ' the same pavimentiTrainati table.
        Dim parentListStruttureOpache As New List(Of structSostituzione)
        Dim parentListCopertureTrainate As New List(Of structSostituzione)
        Dim parentListPavimentiTrainate As New List(Of structSostituzione)
        Dim parentListTerrenoTrainate As New List(Of structSostituzione)

        For Each item As Archivi.Elementi.Opaca In listaPareti
            ' dammiSuperficie is given the structure ID, its type, the zones and the unit GUID. A
            ' result of zero or less means the wall has no surface for this unit, so the wall is
            ' skipped; this is the only per-unit filter applied to walls.
            Dim superf = dammiSuperficie(item.Id, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, zoneriscaldate, ui.GUID)
            If superf <= 0 Then Continue For

            ' Each candidate records the before and after transmittance (UPrima and U), the
            ' surface for this unit, and the print strings for phase shift, heat-loss direction
            ' and insulation position.
            Dim parentListCandidateStructure = New structSostituzione
            parentListCandidateStructure.sost = New Archivi.Certificazione.Sostituzione
            parentListCandidateStructure.sost.IdDopo = item.Id
            parentListCandidateStructure.sost.Uprima = item.UPrima
            parentListCandidateStructure.sost.Udopo = item.U
            parentListCandidateStructure.superficie = superf

            ' Phase shift text follows three rules. Zero leaves the field unassigned. Any nonzero
            ' value below 0.01, negatives included, prints the fixed text 0,01. Any other value is
            ' formatted with #,##0.000 in the current culture, so 0.1234 prints 0.123 with the
            ' local decimal separator.
            If item.Sfasamento_Y12_Modulo <> 0 Then
                If item.Sfasamento_Y12_Modulo < 0.01 Then
                    parentListCandidateStructure.Sfasamento_Y12_Modulo = "0,01"
                Else
                    parentListCandidateStructure.Sfasamento_Y12_Modulo = IIf(item.Sfasamento_Y12_Modulo <> 0, Format(item.Sfasamento_Y12_Modulo, "#,##0.000"), "-")
                End If
            End If

            parentListCandidateStructure.DisperdeVerso = item.DisperdeVerso

            ' InsufflaggioToString(True) supplies the printed insulation position that fills the
            ' Coibentazione column.
            parentListCandidateStructure.posizioneIsolante = item.InsufflaggioToString(True)

            parentListStruttureOpache.Add(parentListCandidateStructure)



        Next

        'caso copreture
        For Each item As Archivi.Elementi.Opaca In listaCopertureSoffitti
            ' Roofs and ceilings go through the same surface filter and field mapping as walls.
            ' They are collected in parentListCopertureTrainate for the copertureTrainate table.
            Dim superf = dammiSuperficie(item.Id, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, zoneriscaldate, ui.GUID)
            If superf <= 0 Then Continue For

            Dim parentListCandidateStructure = New structSostituzione
            parentListCandidateStructure.sost = New Archivi.Certificazione.Sostituzione
            parentListCandidateStructure.sost.IdDopo = item.Id
            parentListCandidateStructure.sost.Uprima = item.UPrima
            parentListCandidateStructure.sost.Udopo = item.U
            parentListCandidateStructure.superficie = superf

            If item.Sfasamento_Y12_Modulo <> 0 Then
                If item.Sfasamento_Y12_Modulo < 0.01 Then
                    parentListCandidateStructure.Sfasamento_Y12_Modulo = "0,01"
                Else
                    parentListCandidateStructure.Sfasamento_Y12_Modulo = IIf(item.Sfasamento_Y12_Modulo <> 0, Format(item.Sfasamento_Y12_Modulo, "#,##0.000"), "-")
                End If
            End If

            parentListCandidateStructure.DisperdeVerso = item.DisperdeVerso
            parentListCandidateStructure.posizioneIsolante = item.InsufflaggioToString(True)

            parentListCopertureTrainate.Add(parentListCandidateStructure)
        Next


        'caso pavimenti
        For Each item As Archivi.Elementi.Opaca In listaPavimenti
            ' Floors over unheated spaces use the same mapping as walls and are collected for the
            ' pavimentiTrainati table.
            Dim superf = dammiSuperficie(item.Id, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, zoneriscaldate, ui.GUID)
            If superf <= 0 Then Continue For

            Dim parentListCandidateStructure = New structSostituzione
            parentListCandidateStructure.sost = New Archivi.Certificazione.Sostituzione
            parentListCandidateStructure.sost.IdDopo = item.Id
            parentListCandidateStructure.sost.Uprima = item.UPrima
            parentListCandidateStructure.sost.Udopo = item.U
            parentListCandidateStructure.superficie = superf

            If item.Sfasamento_Y12_Modulo <> 0 Then
                If item.Sfasamento_Y12_Modulo < 0.01 Then
                    parentListCandidateStructure.Sfasamento_Y12_Modulo = "0,01"
                Else
                    parentListCandidateStructure.Sfasamento_Y12_Modulo = IIf(item.Sfasamento_Y12_Modulo <> 0, Format(item.Sfasamento_Y12_Modulo, "#,##0.000"), "-")
                End If
            End If

            parentListCandidateStructure.DisperdeVerso = item.DisperdeVerso
            parentListCandidateStructure.posizioneIsolante = item.InsufflaggioToString(True)

            parentListPavimentiTrainate.Add(parentListCandidateStructure)
        Next

        'caso terreno
        For Each item As Archivi.Elementi.Pavimento In listaTerreno
            ' Ground floors differ from the other opaque structures in three ways. They pass
            ' STRU_VS_TERRENO to the surface lookup, they take the after value from Ub rather than
            ' U, and they always print '-' as phase shift.
            Dim superf = dammiSuperficie(item.Id, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO, zoneriscaldate, ui.GUID)
            If superf <= 0 Then Continue For

            Dim parentListCandidateStructure = New structSostituzione
            parentListCandidateStructure.sost = New Archivi.Certificazione.Sostituzione
            parentListCandidateStructure.sost.IdDopo = item.Id
            parentListCandidateStructure.sost.Uprima = item.Uprima
            parentListCandidateStructure.sost.Udopo = item.Ub
            parentListCandidateStructure.superficie = superf
            parentListCandidateStructure.Sfasamento_Y12_Modulo = "-"

            ' The insulation position comes from a separate Opaca loaded by description from the
            ' current report database. Floors over a ventilated crawl space or over a heated
            ' basement use the SolettaSospesa description. Every other floor type uses
            ' PavimentoControterra.
            Dim chiusura As New Archivi.Elementi.Opaca
            If item.Tipo = Archivi.Elementi.Pavimento.E_TIPO_PAVI.PAVIMENTO_SU_SPAZIO_AREATO_INTERCAPEDINE OrElse
               item.Tipo = Archivi.Elementi.Pavimento.E_TIPO_PAVI.PIANO_INTERRATO_RISCALDATO Then
                chiusura.RetrieveFromDescrizione(Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), item.SolettaSospesa, False, Nothing)
            Else
                chiusura.RetrieveFromDescrizione(Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), item.PavimentoControterra, False, Nothing)
            End If

            parentListCandidateStructure.DisperdeVerso = item.DisperdeVerso
            parentListCandidateStructure.posizioneIsolante = chiusura.InsufflaggioToString(True)

            parentListTerrenoTrainate.Add(parentListCandidateStructure)
        Next


        ' The opaque section is printed only when the flag is on and at least one of the four
        ' lists has an entry. Otherwise only the outer CancellaOpacheTrainate group is merged with
        ' no rows, which removes it.
        If pareteTrainata AndAlso (parentListStruttureOpache.Count > 0 OrElse parentListCopertureTrainate.Count > 0 OrElse parentListPavimentiTrainate.Count > 0 OrElse parentListTerrenoTrainate.Count > 0) Then

            'caso parete
            If parentListStruttureOpache.Count > 0 Then
                ' Wall rows format the surface and both U values with N2. Phase shift, direction
                ' and insulation are already strings.
                ds = New DataSet
                ds.Tables.Add("opacheTrainate")
                ds.Tables("opacheTrainate").Columns.Add("SupInt", GetType(System.String))
                ds.Tables("opacheTrainate").Columns.Add("TrasmStruttAnte", GetType(System.String))
                ds.Tables("opacheTrainate").Columns.Add("TrasmStruttPost", GetType(System.String))
                ds.Tables("opacheTrainate").Columns.Add("YIE", GetType(System.String))
                ds.Tables("opacheTrainate").Columns.Add("Verso", GetType(System.String))
                ds.Tables("opacheTrainate").Columns.Add("Coibentazione", GetType(System.String))

                nestedGroup1.Clear()
                entry = New DictionaryEntry("opacheTrainate", String.Empty)
                nestedGroup1.Add(entry)

                For Each itemStr In parentListStruttureOpache

                    ds.Tables("opacheTrainate").Rows.Add(New String() {itemStr.superficie.ToString("N2"),
                                                                       itemStr.sost.Uprima.ToString("N2"),
                                                                       itemStr.sost.Udopo.ToString("N2"),
                                                                       itemStr.Sfasamento_Y12_Modulo,
                                                                       itemStr.DisperdeVerso,
                                                                       itemStr.posizioneIsolante})
                Next

                ' The wall rows are merged before the wrapper is handled, so the data is already
                ' in place whether the wrapper is kept or removed.
                doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)

                'cancello braccio dx se non trainato
                ds = New DataSet
                ' CancellaParetiTrainate is kept by merging one row with an empty nullo field. In
                ' the Else branch the same table is merged with no rows, so RemoveEmptyGroup
                ' deletes that region.
                ds.Tables.Add("CancellaParetiTrainate")
                ds.Tables("CancellaParetiTrainate").Columns.Add("nullo", GetType(System.String))
                nestedGroup1.Clear()
                entry = New DictionaryEntry("CancellaParetiTrainate", String.Empty)
                nestedGroup1.Add(entry)
                ds.Tables("CancellaParetiTrainate").Rows.Add("")
                doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)
            Else
                ' No walls for this unit: the empty table removes the CancellaParetiTrainate
                ' region. The opacheTrainate group itself is not merged in this branch.
                ds = New DataSet
                ds.Tables.Add("CancellaParetiTrainate")
                ds.Tables("CancellaParetiTrainate").Columns.Add("nullo", GetType(System.String))
                nestedGroup1.Clear()
                entry = New DictionaryEntry("CancellaParetiTrainate", String.Empty)
                nestedGroup1.Add(entry)
                doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)
            End If

            'caso copertura
            If parentListCopertureTrainate.Count > 0 Then
                ' Roof rows mirror the wall table and follow the same keep-or-remove pattern,
                ' using CancellaCopertureTrainate.
                ds = New DataSet
                ds.Tables.Add("copertureTrainate")
                ds.Tables("copertureTrainate").Columns.Add("SupInt", GetType(System.String))
                ds.Tables("copertureTrainate").Columns.Add("TrasmStruttAnte", GetType(System.String))
                ds.Tables("copertureTrainate").Columns.Add("TrasmStruttPost", GetType(System.String))
                ds.Tables("copertureTrainate").Columns.Add("YIE", GetType(System.String))
                ds.Tables("copertureTrainate").Columns.Add("Verso", GetType(System.String))
                ds.Tables("copertureTrainate").Columns.Add("Coibentazione", GetType(System.String))

                nestedGroup1.Clear()
                entry = New DictionaryEntry("copertureTrainate", String.Empty)
                nestedGroup1.Add(entry)

                For Each itemStr In parentListCopertureTrainate

                    ds.Tables("copertureTrainate").Rows.Add(New String() {itemStr.superficie.ToString("N2"),
                                                                       itemStr.sost.Uprima.ToString("N2"),
                                                                       itemStr.sost.Udopo.ToString("N2"),
                                                                       itemStr.Sfasamento_Y12_Modulo,
                                                                       itemStr.DisperdeVerso,
                                                                       itemStr.posizioneIsolante})
                Next

                doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)

                'cancello braccio dx se non trainato
                ds = New DataSet
                ds.Tables.Add("CancellaCopertureTrainate")
                ds.Tables("CancellaCopertureTrainate").Columns.Add("nullo", GetType(System.String))
                nestedGroup1.Clear()
                entry = New DictionaryEntry("CancellaCopertureTrainate", String.Empty)
                nestedGroup1.Add(entry)
                ds.Tables("CancellaCopertureTrainate").Rows.Add("")
                doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)
            Else
                ds = New DataSet
                ds.Tables.Add("CancellaCopertureTrainate")
                ds.Tables("CancellaCopertureTrainate").Columns.Add("nullo", GetType(System.String))
                nestedGroup1.Clear()
                entry = New DictionaryEntry("CancellaCopertureTrainate", String.Empty)
                nestedGroup1.Add(entry)
                doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)
            End If

            'caso pavimenti su terreno e su ambienti non risc
            If parentListPavimentiTrainate.Count > 0 OrElse parentListTerrenoTrainate.Count > 0 Then
                ' Floors over unheated spaces and floors against ground share the
                ' pavimentiTrainati table. The block is kept when either list has entries.
                ds = New DataSet
                ds.Tables.Add("pavimentiTrainati")
                ds.Tables("pavimentiTrainati").Columns.Add("SupInt", GetType(System.String))
                ds.Tables("pavimentiTrainati").Columns.Add("TrasmStruttAnte", GetType(System.String))
                ds.Tables("pavimentiTrainati").Columns.Add("TrasmStruttPost", GetType(System.String))
                ds.Tables("pavimentiTrainati").Columns.Add("YIE", GetType(System.String))
                ds.Tables("pavimentiTrainati").Columns.Add("Verso", GetType(System.String))
                ds.Tables("pavimentiTrainati").Columns.Add("Coibentazione", GetType(System.String))

                nestedGroup1.Clear()
                entry = New DictionaryEntry("pavimentiTrainati", String.Empty)
                nestedGroup1.Add(entry)

                For Each itemStr In parentListPavimentiTrainate

                    ds.Tables("pavimentiTrainati").Rows.Add(New String() {itemStr.superficie.ToString("N2"),
                                                                       itemStr.sost.Uprima.ToString("N2"),
                                                                       itemStr.sost.Udopo.ToString("N2"),
                                                                       itemStr.Sfasamento_Y12_Modulo,
                                                                       itemStr.DisperdeVerso,
                                                                       itemStr.posizioneIsolante})
                Next
                ' Ground floors are appended after the floors over unheated spaces, so these two
                ' loops fix the printed order.
                For Each itemStr In parentListTerrenoTrainate

                    ds.Tables("pavimentiTrainati").Rows.Add(New String() {itemStr.superficie.ToString("N2"),
                                                                       itemStr.sost.Uprima.ToString("N2"),
                                                                       itemStr.sost.Udopo.ToString("N2"),
                                                                       itemStr.Sfasamento_Y12_Modulo,
                                                                       itemStr.DisperdeVerso,
                                                                       itemStr.posizioneIsolante})
                Next
                doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)

                'cancello braccio dx se non trainato
                ds = New DataSet
                ds.Tables.Add("CancellaPavimentiTrainati")
                ds.Tables("CancellaPavimentiTrainati").Columns.Add("nullo", GetType(System.String))
                nestedGroup1.Clear()
                entry = New DictionaryEntry("CancellaPavimentiTrainati", String.Empty)
                nestedGroup1.Add(entry)
                ds.Tables("CancellaPavimentiTrainati").Rows.Add("")
                doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)
            Else
                ds = New DataSet
                ds.Tables.Add("CancellaPavimentiTrainati")
                ds.Tables("CancellaPavimentiTrainati").Columns.Add("nullo", GetType(System.String))
                nestedGroup1.Clear()
                entry = New DictionaryEntry("CancellaPavimentiTrainati", String.Empty)
                nestedGroup1.Add(entry)
                doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)
            End If

            'cancellazioni trainati
            ds = New DataSet
            ' The outer CancellaOpacheTrainate group is kept with one row carrying the total cost
            ' of the Strutture ceiling for this unit. The value is formatted with N2, so 12345.6
            ' prints 12,345.60 with the current culture's separators.
            ds.Tables.Add("CancellaOpacheTrainate")
            ds.Tables("CancellaOpacheTrainate").Columns.Add("SommaCostoTot", GetType(System.String))
            nestedGroup1.Clear()
            entry = New DictionaryEntry("CancellaOpacheTrainate", String.Empty)
            nestedGroup1.Add(entry)
            Dim CostoComplessivoCI As Single = 0

            ' If massimale is Nothing, this statement fails and is skipped. CostoComplessivoCI
            ' then stays 0 and 0.00 is printed.
            CostoComplessivoCI = massimale.Interventi(Archivi.Certificazione.MassimaleIntervento.TipoInterventoMassimale.Strutture).CostoComplessivo
            ds.Tables("CancellaOpacheTrainate").Rows.Add(CostoComplessivoCI.ToString("N2"))

            doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)

        Else


            'caso parete
            ds = New DataSet
            ' Used when the project lacks the opaque insulation flag or the unit has no qualifying
            ' opaque structure. The empty table removes the CancellaOpacheTrainate region.
            ds.Tables.Add("CancellaOpacheTrainate")
            ds.Tables("CancellaOpacheTrainate").Columns.Add("SommaCostoTot", GetType(System.String))
            nestedGroup1.Clear()
            entry = New DictionaryEntry("CancellaOpacheTrainate", String.Empty)
            nestedGroup1.Add(entry)
            doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)
        End If

        ' parentListFinTrainate feeds the serramenti table and holds both windows and doors.
        ' parentListDoorTrainate feeds the shading table and only ever receives windows.
        Dim parentListFinTrainate As New List(Of structSostituzione)
        Dim parentListDoorTrainate As New List(Of structSostituzione)

        For Each item As Archivi.Elementi.Finestra In listaSerramenti

            ' A window is considered only if one of this unit's dispersions points at it and its
            ' surface for this unit is positive.
            If Not ListStruttureTrasparenti.Contains(item.Id) Then Continue For
            Dim superfFinestra = dammiSuperficie(item.Id, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, zoneriscaldate, ui.GUID)
            If superfFinestra <= 0 Then Continue For

            Dim parentStr = New structSostituzione
            ' tipo FINESTRA tells the serramenti loop to look the window up again in
            ' listaSerramenti, where it reads the frame, glass and Uw.
            parentStr.tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
            parentStr.sost = New Archivi.Certificazione.Sostituzione
            parentStr.sost.IdDopo = item.Id
            parentStr.sost.Uprima = item.UPrima
            parentStr.sost.Udopo = item.U
            parentStr.superficie = superfFinestra

            parentStr.Sfasamento_Y12_Modulo = "-"

            parentStr.DisperdeVerso = item.DisperdeVerso
            parentStr.posizioneIsolante = "-"

            ' A window enters the replacement table when it is marked as the object of the
            ' intervention or when siTrasm is set.
            If item.StrutturaOggettoIntervento OrElse item.siTrasm Then
                parentListFinTrainate.Add(parentStr)
            End If
            ' A window enters the shading list when siTrasmVetro or siTrasm is set, unless it has
            ' both no movable shading and no shutters (the empty Then branch). A window can
            ' therefore be in both lists, in one of them, or in neither.
            If item.siTrasmVetro OrElse item.siTrasm Then
                If item.boolNessunaSchermaturaMobile = True AndAlso item.SenzaTapparelle = True Then
                Else
                    parentListDoorTrainate.Add(parentStr)
                End If
            End If
        Next

        For Each item As Archivi.Elementi.Opaca In listaPorte
            ' Doors are matched against the door ID set from the unit's dispersions and use PORTA
            ' for the surface lookup.
            If Not ListStruttureOpache.Contains(item.Id) Then Continue For
            Dim superfPorta = dammiSuperficie(item.Id, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PORTA, zoneriscaldate, ui.GUID)
            If superfPorta <= 0 Then Continue For

            Dim parentStr = New structSostituzione
            ' tipo STRUTTURA_OPACA is the marker that makes the serramenti loop print a door row
            ' from listaPorte instead of a window row.
            parentStr.tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
            parentStr.sost = New Archivi.Certificazione.Sostituzione
            parentStr.sost.IdDopo = item.Id
            parentStr.sost.Uprima = item.UPrima
            parentStr.sost.Udopo = item.U
            parentStr.superficie = superfPorta
            parentStr.Sfasamento_Y12_Modulo = "-"

            parentStr.DisperdeVerso = item.DisperdeVerso

            parentStr.posizioneIsolante = "-"

            ' Doors go only to the replacement table, never to the shading list.
            If item.StrutturaOggettoIntervento OrElse item.siTrasm Then

                parentListFinTrainate.Add(parentStr)

            End If
        Next


        'FINESTRE su portaleEnea -------------
        If Archivi.ClGlobal.prog.InterventiProgetto.Serramenti AndAlso parentListFinTrainate.Count > 0 Then
            ' The windows table is printed only when the project includes window replacement and
            ' at least one window or door qualified. Otherwise CancellaSerramenti is merged with
            ' no rows and removed.
            ds = New DataSet
            ds.Tables.Add("serramenti")
            ds.Tables("serramenti").Columns.Add("TelaioPrima", GetType(System.String))
            ds.Tables("serramenti").Columns.Add("VetroPrima", GetType(System.String))
            ds.Tables("serramenti").Columns.Add("UanteSerr", GetType(System.String))
            ds.Tables("serramenti").Columns.Add("Aw", GetType(System.String))
            ds.Tables("serramenti").Columns.Add("TelaioDopo", GetType(System.String))
            ds.Tables("serramenti").Columns.Add("VetroDopo", GetType(System.String))
            ds.Tables("serramenti").Columns.Add("TrasmStruttPost", GetType(System.String))
            ds.Tables("serramenti").Columns.Add("ChiusuraOscurante", GetType(System.String))
            ds.Tables("serramenti").Columns.Add("nomeStruttura", GetType(System.String))

            nestedGroup1.Clear()
            entry = New DictionaryEntry("serramenti", String.Empty)
            nestedGroup1.Add(entry)

            ' The before-intervention frame and glass are not computed here. Every row prints
            ' these instruction texts in those columns for the user to replace.
            Dim altertudinetelaio = "Indicare la tipologia di telaio prima dell'intervento"
            Dim altertudinevetro = "Indicare la tipologia di vetro prima dell'intervento"

            ' Rows follow the order of parentListFinTrainate: windows in listaSerramenti order,
            ' followed by doors.
            For Each itemStr In parentListFinTrainate
                If itemStr.tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                    Dim itemfin As Archivi.Elementi.Finestra = listaSerramenti.Find(CInt(itemStr.sost.IdDopo))
                    Dim tipoTelaio As String = String.Empty
                    Dim tipoVetro As String = String.Empty

                    ' Frame mapping when primoTelaio.UNI_10077 is set. PVC hollow profile and
                    ' polyurethane print PVC, and wood and metal-wood print Legno. Thermal-break
                    ' metal is split by indexTipo: 0 prints the label with thermal break and 1 the
                    ' label without. Any other material or indexTipo leaves tipoTelaio empty.
                    If itemfin.primoTelaio.UNI_10077 Then
                        Select Case itemfin.primoTelaio.indexMateriale
                            Case Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.PVC_PROFILO_VUOTO
                                tipoTelaio = "PVC"
                            Case Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.POLIURETANO
                                tipoTelaio = "PVC"
                            Case Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.LEGNO,
                                 Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.METALLO_LEGNO
                                tipoTelaio = "Legno"
                            Case Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.METALLO_TAGLIO_TERMICO
                                Select Case itemfin.primoTelaio.indexTipo
                                    Case 0
                                        tipoTelaio = "Metallo, taglio termico"
                                    Case 1
                                        tipoTelaio = "Metallo, no taglio termico"

                                End Select
                        End Select
                    Else
                        ' Without UNI_10077 the mapping shifts. Wood alone prints Legno, and the
                        ' metal-wood material is the one split by indexTipo into the two metal
                        ' labels. METALLO_TAGLIO_TERMICO has no case here, so it prints empty.
                        Select Case itemfin.primoTelaio.indexMateriale
                            Case Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.PVC_PROFILO_VUOTO
                                tipoTelaio = "PVC"
                            Case Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.POLIURETANO
                                tipoTelaio = "PVC"
                            Case Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.LEGNO
                                tipoTelaio = "Legno"
                            Case Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.METALLO_LEGNO
                                Select Case itemfin.primoTelaio.indexTipo
                                    Case 0
                                        tipoTelaio = "Metallo, taglio termico"
                                    Case 1
                                        tipoTelaio = "Metallo, no taglio termico"
                                End Select

                        End Select
                    End If

                    ' Glass mapping from primoCoeffTrasmSolare.indexTipoVetro. Single prints
                    ' Singolo, double and double window print Doppio, and triple prints Triplo.
                    ' Both low-emissivity types print the same 'A bassa emissione'. Unlisted types
                    ' print empty.
                    Select Case itemfin.primoCoeffTrasmSolare.indexTipoVetro
                        Case Archivi.Elementi.Finestra.E_TIPO_VETRO.VETRO_SINGOLO
                            tipoVetro = "Singolo"
                        Case Archivi.Elementi.Finestra.E_TIPO_VETRO.DOPPIO_VETRO_NORMALE
                            tipoVetro = "Doppio"
                        Case Archivi.Elementi.Finestra.E_TIPO_VETRO.DOPPIO_VETRO_CON_RIVESTIMENTO_BASSO_EMISSIVO
                            tipoVetro = "A bassa emissione"
                        Case Archivi.Elementi.Finestra.E_TIPO_VETRO.TRIPLO_VETRO_NORMALE
                            tipoVetro = "Triplo"
                        Case Archivi.Elementi.Finestra.E_TIPO_VETRO.TRIPLO_VETRO_CON_DOPPIO_RIVESTIMENTO_BASSO_EMISSIVO
                            tipoVetro = "A bassa emissione"

                        Case Archivi.Elementi.Finestra.E_TIPO_VETRO.DOPPIA_FINESTRA
                            tipoVetro = "Doppio"

                    End Select


                    ' Window row: UanteSerr is the before U with three decimals, and Aw is the
                    ' unit-specific surface with N2. TrasmStruttPost comes from itemfin.Uw with
                    ' N3. ChiusuraOscurante is SI whenever TipoTapparella is anything other than
                    ' Nessuna.
                    ds.Tables("serramenti").Rows.Add(New String() {altertudinetelaio,
                                                               altertudinevetro,
                                                               itemStr.sost.Uprima.ToString("N3"),
                                                               itemStr.superficie.ToString("N2"),
                                                               tipoTelaio,
                                                               tipoVetro,
                                                               itemfin.Uw.ToString("N3"),
                                                               IIf(itemfin.TipoTapparella <> Archivi.Elementi.Finestra.E_TIPO_CHIUSURA.Nessuna, "SI", "NO"),
                                                               itemfin.Nome})
                End If

                If itemStr.tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA Then
                    ' Door row: the door is found in listaPorte by its ID, and both glass columns
                    ' print Nessuno. The after frame is left as an instruction text, and the after
                    ' U comes from the door's U with N3.
                    Dim itemport As Archivi.Elementi.Opaca = listaPorte.Find(itemStr.sost.IdDopo)

                    ds.Tables("serramenti").Rows.Add(New String() {altertudinetelaio,
                                                               "Nessuno",
                                                               itemStr.sost.Uprima.ToString("N3"),
                                                               itemStr.superficie.ToString("N2"),
                                                               "Selezionare il tipo di telaio",
                                                               "Nessuno",
                                                               itemport.U.ToString("N3"),
                                                               "NO",
                                                               itemport.Nome})
                End If
            Next
            ' The replacement rows are merged first. CancellaSerramenti is then kept with the
            ' Serramenti ceiling cost and an empty savings field.
            doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)

            'cancellazioni serr
            ds = New DataSet
            ds.Tables.Add("CancellaSerramenti")
            ds.Tables("CancellaSerramenti").Columns.Add("SommaCostoTotSerraUI", GetType(System.String))
            ds.Tables("CancellaSerramenti").Columns.Add("RisparmioSerraUI", GetType(System.String))
            nestedGroup1.Clear()
            entry = New DictionaryEntry("CancellaSerramenti", String.Empty)
            nestedGroup1.Add(entry)
            Dim CostoComplessivoSERR As Single = 0

            ' Same lookup pattern as the other costs: a missing massimale leaves the cost at 0.
            CostoComplessivoSERR = massimale.Interventi(Archivi.Certificazione.MassimaleIntervento.TipoInterventoMassimale.Serramenti).CostoComplessivo
            ds.Tables("CancellaSerramenti").Rows.Add(New String() {CostoComplessivoSERR.ToString("N2"), ""})


            doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)
        Else
            ' No window replacement for this unit: the empty table removes the windows block.
            ds = New DataSet
            ds.Tables.Add("CancellaSerramenti")
            ds.Tables("CancellaSerramenti").Columns.Add("SommaCostoTotSerraUI", GetType(System.String))
            ds.Tables("CancellaSerramenti").Columns.Add("RisparmioSerraUI", GetType(System.String))
            nestedGroup1.Clear()
            entry = New DictionaryEntry("CancellaSerramenti", String.Empty)
            nestedGroup1.Add(entry)
            doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)
        End If

        ' The shading table needs the SchermatureMobili intervention flag and at least one window
        ' in parentListDoorTrainate.
        If Archivi.ClGlobal.prog.InterventiProgetto.SchermatureMobili AndAlso parentListDoorTrainate.Count > 0 Then
            ds = New DataSet
            ds.Tables.Add("schermature")
            ds.Tables("schermature").Columns.Add("TipoSchermatura", GetType(System.String))
            ds.Tables("schermature").Columns.Add("InstallazioneSchermatura", GetType(System.String))
            ds.Tables("schermature").Columns.Add("Aw", GetType(System.String))
            ds.Tables("schermature").Columns.Add("DeltaR", GetType(System.String))
            ds.Tables("schermature").Columns.Add("Orientamento", GetType(System.String))
            ds.Tables("schermature").Columns.Add("TrasmStruttPost", GetType(System.String))
            ds.Tables("schermature").Columns.Add("nomeStruttura", GetType(System.String))
            nestedGroup1.Clear()
            entry = New DictionaryEntry("schermature", String.Empty)
            nestedGroup1.Add(entry)

            ' These print variables live outside the loops, so each row takes whatever they last
            ' held unless the code below assigns them.
            Dim tipoSchermatura As String = String.Empty
            Dim SchermaturaEsterna_Interna As String = String.Empty
            Dim trsmstrutt As String = String.Empty
            Dim intese As Integer

            ' For every shading candidate, all entries of
            ' verifiche_STRUTTURE.VerificaFinestre_ggl_sh are scanned. Each Tag is split on '|':
            ' field 1 must equal the window ID and field 2 must be one of this unit's dispersion
            ' IDs. A window with two matching dispersions in the unit therefore yields two rows.
            For Each itemStr In parentListDoorTrainate

                For Each itemverifica In verifiche_STRUTTURE.VerificaFinestre_ggl_sh
                    ' Val reads the leading number of field 1, and the comparison with IdDopo is
                    ' numeric.
                    If Val(itemverifica.Tag.Split("|"c)(1)) = itemStr.sost.IdDopo Then
                        If ListLocaliDispersione.Contains(CInt(itemverifica.Tag.Split("|"c)(2))) Then

                            Dim finestraTearparellata As Archivi.Elementi.Finestra = listaSerramenti.Find(CInt(itemStr.sost.IdDopo))
                            Dim tipoSombreggiamento() As String

                            ' intese comes from the fourth ';'-separated field of
                            ' testoSchermatureMobili. When the text is empty, intese keeps the
                            ' value it held for the previous matching row, or 0 for the first one.
                            If finestraTearparellata.testoSchermatureMobili <> "" Then
                                tipoSombreggiamento = Split(finestraTearparellata.testoSchermatureMobili, ";")
                                intese = tipoSombreggiamento(3)
                            End If
                            ' North-facing verifications of windows without shutters are skipped
                            ' entirely; Continue For moves on to the next verification.
                            If itemverifica.Direzione_Nord Then
                                If finestraTearparellata.SenzaTapparelle Then Continue For
                            End If

                            ' Movable shading type for non-north windows: combo index 0 to 2
                            ' prints TENDA, 3 prints PERSIANA, 4 prints ALTRA SCHERMATURA MOBILE
                            ' and 5 prints PERSIANA AVVOLGIBILE.
                            If Not finestraTearparellata.boolNessunaSchermaturaMobile AndAlso Not itemverifica.Direzione_Nord Then
                                Select Case finestraTearparellata.cmbTipoSchermaturaSolare
                                    Case 0, 1, 2
                                        tipoSchermatura = "TENDA"
                                    Case 3 'persiana
                                        tipoSchermatura = "PERSIANA"
                                    Case 4 'altro
                                        tipoSchermatura = "ALTRA SCHERMATURA MOBILE"
                                    Case 5 'avvolgibile
                                        tipoSchermatura = "PERSIANA AVVOLGIBILE"
                                End Select

                                ' intese is read with opposite meanings depending on the combo
                                ' index. For index 0 a value of 1 means external; for every other
                                ' index a value of 0 means external. For example, index 3 with
                                ' intese 0 prints Esterna, while index 0 with intese 0 prints
                                ' Interna.
                                If finestraTearparellata.cmbTipoSchermaturaSolare = 0 Then
                                    'tende
                                    If intese = 1 Then
                                        SchermaturaEsterna_Interna = "Esterna"
                                    Else
                                        SchermaturaEsterna_Interna = "Interna"
                                    End If
                                Else
                                    If intese = 0 Then
                                        SchermaturaEsterna_Interna = "Esterna"
                                    Else
                                        SchermaturaEsterna_Interna = "Interna"
                                    End If
                                End If
                            Else
                                'altro oscurante
                                If Not finestraTearparellata.SenzaTapparelle Then
                                    ' This branch is reached for north-facing windows or for
                                    ' windows without movable shading. In both cases the window
                                    ' has shutters: the north case without shutters was skipped
                                    ' above, and windows lacking both never entered the list. So
                                    ' these two values are set on this path.
                                    tipoSchermatura = "ALTRA CHIUSURA OSCURANTE"
                                    SchermaturaEsterna_Interna = "Esterna"
                                End If
                            End If


                            ' The transmittance column prints ggl_sh_dbl with three decimals,
                            ' capped for north-facing verifications. For example, 0.42 on a north
                            ' window prints the fixed text 0.35, while 0.30 prints 0.300.
                            trsmstrutt = itemverifica.ggl_sh_dbl.ToString("N3")
                            If itemverifica.Direzione_Nord AndAlso itemverifica.ggl_sh_dbl > 0.35 Then
                                trsmstrutt = "0.35"
                            End If
                            ' DeltaR prints 0.08 for windows without shutters and DR with N2
                            ' otherwise. Aw comes from AW1 with N2, and the orientation column
                            ' takes the verification's esposizione text.
                            ds.Tables("schermature").Rows.Add(New String() {tipoSchermatura,
                                                                            SchermaturaEsterna_Interna,
                                                                            finestraTearparellata.AW1.ToString("N2"),
                                                                            IIf(finestraTearparellata.SenzaTapparelle = True, "0.08", finestraTearparellata.DR.ToString("N2")),
                                                                            itemverifica.esposizione,
                                                                            trsmstrutt,
                                                                            finestraTearparellata.Nome})
                        End If
                    Else
                        ' A verification that belongs to another window is skipped.
                        Continue For
                    End If
                Next
            Next
            ' The shading region is repeated once per matching verification row.
            doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)

            'cancellazioni schermature
            ds = New DataSet
            ds.Tables.Add("CancellaSchermature")
            ds.Tables("CancellaSchermature").Columns.Add("SpesatotSchermaUI", GetType(System.String))
            ds.Tables("CancellaSchermature").Columns.Add("RisparmioSchermaUI", GetType(System.String))
            nestedGroup1.Clear()
            entry = New DictionaryEntry("CancellaSchermature", String.Empty)
            nestedGroup1.Add(entry)
            Dim CostoComplessivoSCHE As Single = 0

            ' The CancellaSchermature wrapper carries the Schermature ceiling cost; the savings
            ' field stays empty.
            CostoComplessivoSCHE = massimale.Interventi(Archivi.Certificazione.MassimaleIntervento.TipoInterventoMassimale.Schermature).CostoComplessivo
            ds.Tables("CancellaSchermature").Rows.Add(New String() {CostoComplessivoSCHE.ToString("N2"), ""})
            doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)
        Else
            ' No shading intervention or no candidate window: the shading block is removed.
            ds = New DataSet
            ds.Tables.Add("CancellaSchermature")
            ds.Tables("CancellaSchermature").Columns.Add("SpesatotSchermaUI", GetType(System.String))
            ds.Tables("CancellaSchermature").Columns.Add("RisparmioSchermaUI", GetType(System.String))
            nestedGroup1.Clear()
            entry = New DictionaryEntry("CancellaSchermature", String.Empty)
            nestedGroup1.Add(entry)
            doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)
        End If

        'IMPIANTO RISCALDAMENTO ATTIVO 

        Dim listaAttivependentGUIDh As New List(Of String)
        ' Collects the active heating (H) and hot water (W) system GUIDs of this unit. Branches of
        ' the unit's zones are pooled, and the GUID_SI of each active branch is stored once.
        ' Plants and solar thermal systems are later tied to the unit through these lists.
        Dim listaAttivependentGUIDw As New List(Of String)

        Dim canalizzazioneHAttiva As New cl_Collezione_Ramificazioni_H
        Dim canalizzazioneWAttiva As New cl_Collezione_Ramificazioni_W
        'recuper canalizzazione attiva
        For Each zona As Archivi.Edificio.clZonaRiscaldata_11300 In zoneriscaldate.Get_Zone_DiUI(ui.GUID)
            canalizzazioneHAttiva.AddRange(zona.Ramificazioni_H)
            canalizzazioneWAttiva.AddRange(zona.Ramificazioni_W)
        Next
        For i As Integer = 0 To canalizzazioneHAttiva.Count - 1
            If canalizzazioneHAttiva(i).boolAttiva_2013 Then
                If Not listaAttivependentGUIDh.Contains(canalizzazioneHAttiva(i).GUID_SI) Then
                    listaAttivependentGUIDh.Add(canalizzazioneHAttiva(i).GUID_SI)
                End If
            End If
        Next
        For i As Integer = 0 To canalizzazioneWAttiva.Count - 1
            If canalizzazioneWAttiva(i).boolAttiva_2013 Then
                If Not listaAttivependentGUIDw.Contains(canalizzazioneWAttiva(i).GUID_SI) Then
                    listaAttivependentGUIDw.Add(canalizzazioneWAttiva(i).GUID_SI)
                End If
            End If
        Next

        ' caldaiaTrainata is True only when the project includes plant replacement and
        ' trainanteGeneratorePrg returns False for this scenario, unit and zones. The generator,
        ' cogeneration and biomass sections depend on it, and so does part of the solar thermal
        ' condition.
        Dim caldaiaTrainata As Boolean = False
        If Archivi.ClGlobal.prog.InterventiProgetto.SostituzioneImpianto Then
            Dim condominioAutonomo As Boolean = pScenarioSelezionatoDallUtente.ValutazioneDetrazioni.DatiInput.Condominio _
                    AndAlso pScenarioSelezionatoDallUtente.ValutazioneDetrazioni.DatiInput.Autonomo

            caldaiaTrainata = Not trainanteGeneratorePrg(pScenarioSelezionatoDallUtente, ui.GUID, zoneriscaldate)
        End If


        ' One list per template table. A condensing boiler and a heat pump found in the same plant
        ' are recorded together as a structIbrido in listaGENERATOREibridiTrainate.
        Dim listaGENERATOREcondTrainate As New List(Of Archivi.clGeneratore_Gas_CombustibileFossile)
        Dim listaGENERATOREpdcTrainateCOMPRESSIONE As New List(Of Archivi.clPompaDiCalore)
        Dim listaGENERATOREpdcTrainateGAS As New List(Of Archivi.clPompaDiCalore)
        Dim listaGENERATOREtelerisc As New List(Of Archivi.clTeleriscaldamento)
        Dim listaGENERATOREbio As New List(Of Archivi.clGeneratore_Biomassa)
        Dim listaGENERATOREcogen As New List(Of Archivi.clCogeneratori)
        Dim listaGENERATOREibridiTrainate As New List(Of structIbrido)
        Dim listaSolareTerm As New List(Of Archivi.cl_SolareTermico)
        Dim caldaiaAriaTrainate As New List(Of Archivi.clGeneratore_Gas_CombustibileFossile)

        Dim caldaiaTrainataCondensazione, genPdcTrainatohybrida As Boolean

        Dim ibrido As New structIbrido

        ' The two flags are reset for each plant, so a hybrid is recognised only when both
        ' generators belong to the same plant.
        For icentr As Integer = 0 To lstCentraliNew.Count - 1

            caldaiaTrainataCondensazione = False
            genPdcTrainatohybrida = False

            ' Plants whose heating system GUID is not active in this unit's zones are ignored.
            If Not listaAttivependentGUIDh.Contains(lstCentraliNew(icentr).GUID_SI_H) Then Continue For

            For igen As Integer = 0 To lstCentraliNew(icentr).generatori_XML.Count - 1
                ' Unless the project type is AltriInterventi, only generators marked as object of
                ' the intervention are considered.
                If Archivi.ClGlobal.prog.TipoIntervento_Legge90 <> Archivi.clProgetto.E_INTERVENTI_LEGGE90.AltriInterventi AndAlso
                        Not lstCentraliNew(icentr).generatori_XML.Item(igen).OggettoIntervento Then Continue For
                ' Each listed category is cast to its concrete generator class with DirectCast.
                ' Categories not listed in this Select are ignored.
                Select Case lstCentraliNew(icentr).generatori_XML.Item(igen).categoria
                    Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.CALDAIA_TRADIEVLARIX
                        Dim generatore = DirectCast(lstCentraliNew(icentr).generatori_XML.Item(igen), Archivi.clGeneratore_Gas_CombustibileFossile)
                        ' Condensing boilers are listed and also remembered in ibrido.genCOND.
                        ' Non-condensing boilers are kept only when they are hot-air generators;
                        ' any other boiler is dropped.
                        If generatore.EunGeneratoreACondensazione Then
                            listaGENERATOREcondTrainate.Add(generatore)
                            caldaiaTrainataCondensazione = True
                            ibrido.genCOND = generatore

                        Else
                            If generatore.EunGeneratoreAdAriaCalda Then
                                caldaiaAriaTrainate.Add(generatore)
                            End If
                        End If
                    Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                        Dim generatore = DirectCast(lstCentraliNew(icentr).generatori_XML.Item(igen), Archivi.clPompaDiCalore)
                        ' A heat pump counts only if it serves heating. Both compression and gas
                        ' absorption types set genPdcTrainatohybrida and overwrite ibrido.genPDC.
                        If generatore.Serve_H Then
                            listaGENERATOREpdcTrainateCOMPRESSIONE.Add(generatore)
                            genPdcTrainatohybrida = True
                            ibrido.genPDC = generatore
                        End If
                    Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                        Dim generatore = DirectCast(lstCentraliNew(icentr).generatori_XML.Item(igen), Archivi.clPompaDiCalore)
                        If generatore.Serve_H Then
                            listaGENERATOREpdcTrainateGAS.Add(generatore)
                            genPdcTrainatohybrida = True
                            ibrido.genPDC = generatore
                        End If
                    Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO
                        Dim generatore = DirectCast(lstCentraliNew(icentr).generatori_XML.Item(igen), Archivi.clTeleriscaldamento)
                        listaGENERATOREtelerisc.Add(generatore)

                    Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                        Dim generatore = DirectCast(lstCentraliNew(icentr).generatori_XML.Item(igen), Archivi.clGeneratore_Biomassa)
                        listaGENERATOREbio.Add(generatore)
                    Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
                        Dim generatore = DirectCast(lstCentraliNew(icentr).generatori_XML.Item(igen), Archivi.clCogeneratori)
                        listaGENERATOREcogen.Add(generatore)
                End Select
            Next

            ' Hybrid pairing uses the last condensing boiler and the last heat pump seen in this
            ' plant. The pair is added, then removed from the single lists. List.Remove returns
            ' False and changes nothing when the item is absent. A gas absorption heat pump paired
            ' here therefore stays in listaGENERATOREpdcTrainateGAS, and earlier condensing
            ' boilers of the same plant stay in the condensing list.
            If caldaiaTrainataCondensazione AndAlso genPdcTrainatohybrida Then
                listaGENERATOREibridiTrainate.Add(ibrido)
                listaGENERATOREcondTrainate.Remove(ibrido.genCOND)
                listaGENERATOREpdcTrainateCOMPRESSIONE.Remove(ibrido.genPDC)
            End If

        Next

        ' Solar thermal systems active in the current state are kept when their heating or hot
        ' water system GUID is active in this unit.
        Dim listaSolareT = Archivi.ClGlobal.edificio.Get_SolariTermici_Attivi("STATODIFATTO").ToList


        For Each solarein In listaSolareT

            If listaAttivependentGUIDh.Contains(solarein.GUID_SI_H) OrElse listaAttivependentGUIDw.Contains(solarein.GUID_SI_W) Then
                listaSolareTerm.Add(solarein)
            End If

        Next


        ' The generator block is printed only if caldaiaTrainata holds and at least one condensing
        ' boiler, hot-air boiler, heat pump or hybrid was collected. District heating generators
        ' are collected but take no part in this test.
        If caldaiaTrainata AndAlso (listaGENERATOREcondTrainate.Count > 0 OrElse caldaiaAriaTrainate.Count > 0 OrElse listaGENERATOREpdcTrainateCOMPRESSIONE.Count > 0 OrElse listaGENERATOREpdcTrainateGAS.Count > 0 OrElse listaGENERATOREibridiTrainate.Count > 0) Then

            If listaGENERATOREcondTrainate.Count > 0 Then
                ds = New DataSet
                ds.Tables.Add("caldaiaTrainata")
                ds.Tables("caldaiaTrainata").Columns.Add("TipoSostituito", GetType(System.String))
                ds.Tables("caldaiaTrainata").Columns.Add("PNomSostituito", GetType(System.String))
                ds.Tables("caldaiaTrainata").Columns.Add("PnGen", GetType(System.String))
                ds.Tables("caldaiaTrainata").Columns.Add("Rend100", GetType(System.String))
                ds.Tables("caldaiaTrainata").Columns.Add("Destinata", GetType(System.String))
                ds.Tables("caldaiaTrainata").Columns.Add("EtaS", GetType(System.String))
                ds.Tables("caldaiaTrainata").Columns.Add("Etawh", GetType(System.String))
                ds.Tables("caldaiaTrainata").Columns.Add("TipoAlimentazione", GetType(System.String))
                nestedGroup1.Clear()
                entry = New DictionaryEntry("caldaiaTrainata", String.Empty)
                nestedGroup1.Add(entry)

                ' Destinata is 'Risc + ACS' when the boiler serves both heating and hot water, and
                ' 'Riscaldamento' otherwise. The fuel name 'metano', in any letter case, prints as
                ' 'Gas naturale'.
                Dim destinata As String
                Dim comb As String
                For i As Integer = 0 To listaGENERATOREcondTrainate.Count - 1
                    If listaGENERATOREcondTrainate(i).Serve_H AndAlso listaGENERATOREcondTrainate(i).Serve_W Then
                        destinata = "Risc + ACS"
                    Else
                        destinata = "Riscaldamento"
                    End If

                    comb = listaGENERATOREcondTrainate(i).Combustibile

                    If comb.ToLower = "metano" Then
                        comb = "Gas naturale"
                    End If
                    ' These rows use Object arrays, so values not formatted here, such as Pn, are
                    ' converted to text by the string column. Etawh repeats etaS as a percentage
                    ' only for boilers serving both services. For example, etaS 0.93 gives EtaS
                    ' 0.93 and Etawh 93.00; heating-only boilers print Etawh empty.
                    ds.Tables("caldaiaTrainata").Rows.Add(New Object() {listaGENERATOREcondTrainate(i).CategoriaSostituito,
                                                                        listaGENERATOREcondTrainate(i).PnSostituito.ToString("N2"),
                                                                        listaGENERATOREcondTrainate(i).Pn(False, False),
                                                                        listaGENERATOREcondTrainate(i).Eta100().ToString("N2"),
                                                                        destinata,
                                                                        listaGENERATOREcondTrainate(i).etaS.ToString("N2"),
                                                                        IIf(listaGENERATOREcondTrainate(i).Serve_H AndAlso listaGENERATOREcondTrainate(i).Serve_W, (listaGENERATOREcondTrainate(i).etaS * 100.0).ToString("N2"), ""),
                                                                        comb})
                Next
                doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)

                'cancello braccio dx se non trainato
                ds = New DataSet
                ' Standard keep wrapper for the condensing boiler table; the Else branch removes
                ' it with an empty table.
                ds.Tables.Add("CancellaCaldaiaTrainata")
                ds.Tables("CancellaCaldaiaTrainata").Columns.Add("nullo", GetType(System.String))
                nestedGroup1.Clear()
                entry = New DictionaryEntry("CancellaCaldaiaTrainata", String.Empty)
                nestedGroup1.Add(entry)
                ds.Tables("CancellaCaldaiaTrainata").Rows.Add("")
                doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)
            Else

                ds = New DataSet
                ds.Tables.Add("CancellaCaldaiaTrainata")
                ds.Tables("CancellaCaldaiaTrainata").Columns.Add("nullo", GetType(System.String))
                nestedGroup1.Clear()
                entry = New DictionaryEntry("CancellaCaldaiaTrainata", String.Empty)
                nestedGroup1.Add(entry)
                doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)

            End If


            ' Hot-air boilers get a shorter table: replaced generator, powers, Eta100 and fuel,
            ' with the same metano mapping.
            If caldaiaAriaTrainate.Count > 0 Then
                ds = New DataSet
                ds.Tables.Add("CaldaiaAria")
                ds.Tables("CaldaiaAria").Columns.Add("TipoSostituito", GetType(System.String))
                ds.Tables("CaldaiaAria").Columns.Add("PNomSostituito", GetType(System.String))
                ds.Tables("CaldaiaAria").Columns.Add("PnGen", GetType(System.String))
                ds.Tables("CaldaiaAria").Columns.Add("Rend100", GetType(System.String))
                ds.Tables("CaldaiaAria").Columns.Add("TipoAlimentazione", GetType(System.String))
                nestedGroup1.Clear()
                entry = New DictionaryEntry("CaldaiaAria", String.Empty)
                nestedGroup1.Add(entry)

                Dim comb As String
                For i As Integer = 0 To caldaiaAriaTrainate.Count - 1

                    comb = caldaiaAriaTrainate(i).Combustibile

                    If comb.ToLower = "metano" Then
                        comb = "Gas naturale"
                    End If
                    ds.Tables("CaldaiaAria").Rows.Add(New Object() {caldaiaAriaTrainate(i).CategoriaSostituito,
                                                                        caldaiaAriaTrainate(i).PnSostituito.ToString("N2"),
                                                                        caldaiaAriaTrainate(i).Pn(False, False),
                                                                        caldaiaAriaTrainate(i).Eta100().ToString("N2"),
                                                                        comb})
                Next
                doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)

                'cancello braccio dx se non trainato
                ds = New DataSet
                ds.Tables.Add("CancellaCaldaiaAria")
                ds.Tables("CancellaCaldaiaAria").Columns.Add("nullo", GetType(System.String))
                nestedGroup1.Clear()
                entry = New DictionaryEntry("CancellaCaldaiaAria", String.Empty)
                nestedGroup1.Add(entry)
                ds.Tables("CancellaCaldaiaAria").Rows.Add("")
                doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)
            Else
                ds = New DataSet
                ds.Tables.Add("CancellaCaldaiaAria")
                ds.Tables("CancellaCaldaiaAria").Columns.Add("nullo", GetType(System.String))
                nestedGroup1.Clear()
                entry = New DictionaryEntry("CancellaCaldaiaAria", String.Empty)
                nestedGroup1.Add(entry)
                doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)
            End If

            ' Compression heat pump table. Roof and Wassorbita print empty, and Inverter is SI
            ' when TipoFunzionamento is set.
            If listaGENERATOREpdcTrainateCOMPRESSIONE.Count > 0 Then
                ds = New DataSet
                ds.Tables.Add("PDCTrainata")
                ds.Tables("PDCTrainata").Columns.Add("TipoSostituito", GetType(System.String))
                ds.Tables("PDCTrainata").Columns.Add("PNomSostituito", GetType(System.String))
                ds.Tables("PDCTrainata").Columns.Add("TipoPDC", GetType(System.String))
                ds.Tables("PDCTrainata").Columns.Add("Roof", GetType(System.String))
                ds.Tables("PDCTrainata").Columns.Add("PnGen", GetType(System.String))
                ds.Tables("PDCTrainata").Columns.Add("Wassorbita", GetType(System.String))
                ds.Tables("PDCTrainata").Columns.Add("Inverter", GetType(System.String))
                ds.Tables("PDCTrainata").Columns.Add("COP", GetType(System.String))
                ds.Tables("PDCTrainata").Columns.Add("Sonde", GetType(System.String))
                ds.Tables("PDCTrainata").Columns.Add("SupPDC", GetType(System.String))
                nestedGroup1.Clear()
                entry = New DictionaryEntry("PDCTrainata", String.Empty)
                nestedGroup1.Add(entry)

                Dim inveterTrainata As Boolean
                ' copspoStringa stays a Double, so the COP column receives the raw nominal value
                ' and the DataTable converts it to text.
                Dim copspoStringa As Double = Double.MinValue
                Dim superfUIsdf As Double
                Dim centraliconsiderate As List(Of String)

                For i As Integer = 0 To listaGENERATOREpdcTrainateCOMPRESSIONE.Count - 1

                    superfUIsdf = 0

                    If listaGENERATOREpdcTrainateCOMPRESSIONE(i).TipoFunzionamento Then
                        inveterTrainata = True
                    Else
                        inveterTrainata = False
                    End If

                    copspoStringa = listaGENERATOREpdcTrainateCOMPRESSIONE(i).CopGueNominale

                    ' SupPDC is the floor area this heat pump serves in this unit. For each unit
                    ' zone, each active heating branch is matched to a plant whose GUID_SI_H
                    ' equals the branch system and which owns the generator (GUID_appartenenza).
                    ' centraliconsiderate is reset per zone, so a zone adds its SupUtile once even
                    ' if several branches reach the same plant. Example: zones of 80 and 40 m²,
                    ' both served, give 120.00; a second branch in the 80 m² zone adds nothing.
                    For Each zonae In zoneriscaldate.Get_Zone_DiUI(ui.GUID)
                        centraliconsiderate = New List(Of String)
                        For Each ramH In zonae.Get_Ramificazioni_H_Attive("STATODIFATTO")
                            If ramH.boolAttiva_2013 Then
                                For ik As Integer = 0 To lstCentraliNew.Count - 1
                                    If Not centraliconsiderate.Contains(lstCentraliNew(ik).GUID) Then
                                        If lstCentraliNew(ik).GUID_SI_H = ramH.GUID_SI Then
                                            If listaGENERATOREpdcTrainateCOMPRESSIONE(i).GUID_appartenenza = lstCentraliNew(ik).GUID Then
                                                superfUIsdf += zonae.SupUtile
                                                centraliconsiderate.Add(lstCentraliNew(ik).GUID)
                                                Exit For
                                            End If
                                        End If
                                    End If
                                Next
                            End If

                        Next
                    Next

                    ds.Tables("PDCTrainata").Rows.Add(New Object() {listaGENERATOREpdcTrainateCOMPRESSIONE(i).CategoriaSostituito,
                                                                        listaGENERATOREpdcTrainateCOMPRESSIONE(i).PnSostituito.ToString("N2"),
                                                                        listaGENERATOREpdcTrainateCOMPRESSIONE(i).stringaTipoGeneratore(),
                                                                        "",
                                                                        listaGENERATOREpdcTrainateCOMPRESSIONE(i).Pn(False, False),
                                                                        "",
                                                                        IIf(inveterTrainata, "SI", "NO"),
                                                                        copspoStringa,
                                                                        IIf(listaGENERATOREpdcTrainateCOMPRESSIONE(i).PompaGeotermica, "SI", "NO"),
                                                                        superfUIsdf.ToString("N2")})
                Next
                doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)

                'cancello braccio dx se non trainato
                ds = New DataSet

                ds.Tables.Add("CancellaPDCTrainata")
                ds.Tables("CancellaPDCTrainata").Columns.Add("nullo", GetType(System.String))
                nestedGroup1.Clear()
                entry = New DictionaryEntry("CancellaPDCTrainata", String.Empty)
                nestedGroup1.Add(entry)
                ds.Tables("CancellaPDCTrainata").Rows.Add("")
                doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)
            Else
                ds = New DataSet

                ds.Tables.Add("CancellaPDCTrainata")
                ds.Tables("CancellaPDCTrainata").Columns.Add("nullo", GetType(System.String))
                nestedGroup1.Clear()
                entry = New DictionaryEntry("CancellaPDCTrainata", String.Empty)
                nestedGroup1.Add(entry)
                doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)

            End If

            ' Gas absorption heat pump table. GUE comes from CopGueNominale, and the served area
            ' is computed as in the compression table.
            If listaGENERATOREpdcTrainateGAS.Count > 0 Then
                ds = New DataSet
                ds.Tables.Add("PDCGASTrainata")
                ds.Tables("PDCGASTrainata").Columns.Add("TipoSostituito", GetType(System.String))
                ds.Tables("PDCGASTrainata").Columns.Add("PNomSostituito", GetType(System.String))
                ds.Tables("PDCGASTrainata").Columns.Add("TipoPDC", GetType(System.String))
                ds.Tables("PDCGASTrainata").Columns.Add("Roof", GetType(System.String))
                ds.Tables("PDCGASTrainata").Columns.Add("PnGen", GetType(System.String))
                ds.Tables("PDCGASTrainata").Columns.Add("Inverter", GetType(System.String))
                ds.Tables("PDCGASTrainata").Columns.Add("GUE", GetType(System.String))
                ds.Tables("PDCGASTrainata").Columns.Add("SupPDC", GetType(System.String))
                nestedGroup1.Clear()
                entry = New DictionaryEntry("PDCGASTrainata", String.Empty)
                nestedGroup1.Add(entry)

                Dim inveterTrainata As Boolean
                Dim gueStringa As Double = Double.MinValue
                Dim superfUIsdf As Double
                Dim centraliconsiderate As List(Of String)

                For i As Integer = 0 To listaGENERATOREpdcTrainateGAS.Count - 1


                    superfUIsdf = 0

                    If listaGENERATOREpdcTrainateGAS(i).TipoFunzionamento Then
                        inveterTrainata = True
                    Else
                        inveterTrainata = False
                    End If

                    gueStringa = listaGENERATOREpdcTrainateGAS(i).CopGueNominale

                    ' Same served-area walk as for the compression heat pumps, computed separately
                    ' for each gas heat pump.
                    For Each zonae In zoneriscaldate.Get_Zone_DiUI(ui.GUID)
                        centraliconsiderate = New List(Of String)
                        For Each ramH In zonae.Get_Ramificazioni_H_Attive("STATODIFATTO")
                            If ramH.boolAttiva_2013 Then
                                For ik As Integer = 0 To lstCentraliNew.Count - 1
                                    If Not centraliconsiderate.Contains(lstCentraliNew(ik).GUID) Then
                                        If lstCentraliNew(ik).GUID_SI_H = ramH.GUID_SI Then
                                            If listaGENERATOREpdcTrainateGAS(i).GUID_appartenenza = lstCentraliNew(ik).GUID Then
                                                superfUIsdf += zonae.SupUtile
                                                centraliconsiderate.Add(lstCentraliNew(ik).GUID)
                                                Exit For
                                            End If
                                        End If
                                    End If
                                Next
                            End If

                        Next
                    Next


                    ds.Tables("PDCGASTrainata").Rows.Add(New Object() {listaGENERATOREpdcTrainateGAS(i).CategoriaSostituito,
                                                                        listaGENERATOREpdcTrainateGAS(i).PnSostituito.ToString("N2"),
                                                                        listaGENERATOREpdcTrainateGAS(i).stringaTipoGeneratore(),
                                                                        listaGENERATOREpdcTrainateGAS(i).Pn(False, False),
                                                                        IIf(inveterTrainata, "SI", "NO"),
                                                                        gueStringa,
                                                                        superfUIsdf.ToString("N2")})
                Next
                doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)

                'cancello braccio dx se non trainato
                ds = New DataSet

                ds.Tables.Add("CancellaPDCGASTrainata")
                ds.Tables("CancellaPDCGASTrainata").Columns.Add("nullo", GetType(System.String))
                nestedGroup1.Clear()
                entry = New DictionaryEntry("CancellaPDCGASTrainata", String.Empty)
                nestedGroup1.Add(entry)
                ds.Tables("CancellaPDCGASTrainata").Rows.Add("")
                doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)
            Else
                ds = New DataSet

                ds.Tables.Add("CancellaPDCGASTrainata")
                ds.Tables("CancellaPDCGASTrainata").Columns.Add("nullo", GetType(System.String))
                nestedGroup1.Clear()
                entry = New DictionaryEntry("CancellaPDCGASTrainata", String.Empty)
                nestedGroup1.Add(entry)
                doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)

            End If

            ' Hybrid table, combining boiler data from genCOND and heat pump data from genPDC. The
            ' boiler provides category, powers, Eta100, etaS and fuel, with the metano mapping.
            ' The heat pump provides type, power, COP, inverter and geothermal flag. Both
            ' generator powers are formatted with N2.
            If listaGENERATOREibridiTrainate.Count > 0 Then
                ds = New DataSet
                ds.Tables.Add("IbridoTrainato")
                ds.Tables("IbridoTrainato").Columns.Add("TipoSostituito", GetType(System.String))
                ds.Tables("IbridoTrainato").Columns.Add("PNomSostituito", GetType(System.String))
                ds.Tables("IbridoTrainato").Columns.Add("PnGen", GetType(System.String))
                ds.Tables("IbridoTrainato").Columns.Add("Rend100", GetType(System.String))
                ds.Tables("IbridoTrainato").Columns.Add("EtaS", GetType(System.String))
                ds.Tables("IbridoTrainato").Columns.Add("TipoAlimentazione", GetType(System.String))
                ds.Tables("IbridoTrainato").Columns.Add("TipoPDC", GetType(System.String))
                ds.Tables("IbridoTrainato").Columns.Add("PnPDC", GetType(System.String))
                ds.Tables("IbridoTrainato").Columns.Add("COP", GetType(System.String))
                ds.Tables("IbridoTrainato").Columns.Add("Inverter", GetType(System.String))
                ds.Tables("IbridoTrainato").Columns.Add("Geotermico", GetType(System.String))
                nestedGroup1.Clear()
                entry = New DictionaryEntry("IbridoTrainato", String.Empty)
                nestedGroup1.Add(entry)

                Dim comb As String
                Dim copspoStringa As Double = Double.MinValue
                Dim inveterTrainata As Boolean

                ' For each hybrid, Inverter reflects genPDC.TipoFunzionamento and COP comes from
                ' genPDC.CopGueNominale.
                For i As Integer = 0 To listaGENERATOREibridiTrainate.Count - 1

                    If listaGENERATOREibridiTrainate(i).genPDC.TipoFunzionamento Then
                        inveterTrainata = True
                    Else
                        inveterTrainata = False
                    End If

                    comb = listaGENERATOREibridiTrainate(i).genCOND.Combustibile

                    If comb.ToLower = "metano" Then
                        comb = "Gas naturale"
                    End If

                    copspoStringa = listaGENERATOREibridiTrainate(i).genPDC.CopGueNominale

                    ds.Tables("IbridoTrainato").Rows.Add(New Object() {listaGENERATOREibridiTrainate(i).genCOND.CategoriaSostituito,
                                                                        listaGENERATOREibridiTrainate(i).genCOND.PnSostituito.ToString("N2"),
                                                                        listaGENERATOREibridiTrainate(i).genCOND.Pn(False, False).ToString("N2"),
                                                                        listaGENERATOREibridiTrainate(i).genCOND.Eta100().ToString("N2"),
                                                                        listaGENERATOREibridiTrainate(i).genCOND.etaS.ToString("N2"),
                                                                        comb,
                                                                        listaGENERATOREibridiTrainate(i).genPDC.stringaTipoGeneratore(),
                                                                        listaGENERATOREibridiTrainate(i).genPDC.Pn(False, False).ToString("N2"),
                                                                        copspoStringa,
                                                                        IIf(inveterTrainata, "SI", "NO"),
                                                                        IIf(listaGENERATOREibridiTrainate(i).genPDC.PompaGeotermica, "SI", "NO")})
                Next
                doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)

                'cancello braccio dx se non trainato
                ds = New DataSet
                ds.Tables.Add("CancellaIbridoTrainato")
                ds.Tables("CancellaIbridoTrainato").Columns.Add("nullo", GetType(System.String))
                nestedGroup1.Clear()
                entry = New DictionaryEntry("CancellaIbridoTrainato", String.Empty)
                nestedGroup1.Add(entry)
                ds.Tables("CancellaIbridoTrainato").Rows.Add("")
                doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)
            Else
                ds = New DataSet
                ds.Tables.Add("CancellaIbridoTrainato")
                ds.Tables("CancellaIbridoTrainato").Columns.Add("nullo", GetType(System.String))
                nestedGroup1.Clear()
                entry = New DictionaryEntry("CancellaIbridoTrainato", String.Empty)
                nestedGroup1.Add(entry)
                doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)
            End If

            ds = New DataSet
            ' ImpiantiTrainati wraps the whole generator block and carries the Generatore ceiling
            ' cost. When the block is not printed, it is merged with no rows and removed.
            ds.Tables.Add("ImpiantiTrainati")
            ds.Tables("ImpiantiTrainati").Columns.Add("SpesatotImpiantoUI", GetType(System.String))
            ds.Tables("ImpiantiTrainati").Columns.Add("RisparmioImpiantoUI", GetType(System.String))
            nestedGroup1.Clear()
            entry = New DictionaryEntry("ImpiantiTrainati", String.Empty)
            nestedGroup1.Add(entry)
            Dim CostoComplessivoIMPI As Single = 0

            CostoComplessivoIMPI = massimale.Interventi(Archivi.Certificazione.MassimaleIntervento.TipoInterventoMassimale.Generatore).CostoComplessivo
            ds.Tables("ImpiantiTrainati").Rows.Add(New String() {CostoComplessivoIMPI.ToString("N2"), ""})

            doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)
        Else
            ds = New DataSet
            ds.Tables.Add("ImpiantiTrainati")
            ds.Tables("ImpiantiTrainati").Columns.Add("SpesatotImpiantoUI", GetType(System.String))
            ds.Tables("ImpiantiTrainati").Columns.Add("RisparmioImpiantoUI", GetType(System.String))
            nestedGroup1.Clear()
            entry = New DictionaryEntry("ImpiantiTrainati", String.Empty)
            nestedGroup1.Add(entry)
            doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)
        End If


        ' Cogeneration is printed only when caldaiaTrainata holds and at least one cogenerator was
        ' found in the active plants.
        If caldaiaTrainata AndAlso listaGENERATOREcogen.Count > 0 Then

            ds = New DataSet
            ds.Tables.Add("cogenTrainato")
            ds.Tables("cogenTrainato").Columns.Add("TipoSostituito", GetType(System.String))
            ds.Tables("cogenTrainato").Columns.Add("PNomSostituito", GetType(System.String))
            ds.Tables("cogenTrainato").Columns.Add("PElettrica", GetType(System.String))
            ds.Tables("cogenTrainato").Columns.Add("PImmessa", GetType(System.String))
            ds.Tables("cogenTrainato").Columns.Add("PRecuperata", GetType(System.String))
            ds.Tables("cogenTrainato").Columns.Add("PES", GetType(System.String))
            ds.Tables("cogenTrainato").Columns.Add("TipoAlimentazione", GetType(System.String))
            ds.Tables("cogenTrainato").Columns.Add("TipoIntervento", GetType(System.String))
            ds.Tables("cogenTrainato").Columns.Add("EtaS", GetType(System.String))

            nestedGroup1.Clear()
            entry = New DictionaryEntry("cogenTrainato", String.Empty)
            nestedGroup1.Add(entry)

            ' One row per cogenerator, starting with the replaced generator's category and its
            ' nominal power with N2.
            For i As Integer = 0 To listaGENERATOREcogen.Count - 1
                ds.Tables("cogenTrainato").Rows.Add(New String() {listaGENERATOREcogen(i).CategoriaSostituito,
                                                                        listaGENERATOREcogen(i).PnSostituito.ToString("N2"),
                                                                        "C",
                                                                        "D",
                                                                        "E",
                                                                        "F",
                                                                        "G",
                                                                        "H",
                                                                        "I"})
            Next
            doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)

            'cancello braccio dx se non trainato
            ds = New DataSet
            ' The kept CancellaCogenTrainato wrapper gets one row with two empty cost fields.
            ds.Tables.Add("CancellaCogenTrainato")
            ds.Tables("CancellaCogenTrainato").Columns.Add("SpesatotCogeUI", GetType(System.String))
            ds.Tables("CancellaCogenTrainato").Columns.Add("RisparmioImpiantoCogeUI", GetType(System.String))
            nestedGroup1.Clear()
            entry = New DictionaryEntry("CancellaCogenTrainato", String.Empty)
            nestedGroup1.Add(entry)
            ds.Tables("CancellaCogenTrainato").Rows.Add("", "")
            doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)
        Else
            ds = New DataSet
            ds.Tables.Add("CancellaCogenTrainato")
            ds.Tables("CancellaCogenTrainato").Columns.Add("SpesatotCogeUI", GetType(System.String))
            ds.Tables("CancellaCogenTrainato").Columns.Add("RisparmioImpiantoCogeUI", GetType(System.String))
            nestedGroup1.Clear()
            entry = New DictionaryEntry("CancellaCogenTrainato", String.Empty)
            nestedGroup1.Add(entry)
            doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)
        End If

        ' Biomass table, printed only when caldaiaTrainata holds and at least one biomass
        ' generator was collected.
        If caldaiaTrainata AndAlso listaGENERATOREbio.Count > 0 Then
            ds = New DataSet
            ds.Tables.Add("biomassa")
            ds.Tables("biomassa").Columns.Add("TipoSostituito", GetType(System.String))
            ds.Tables("biomassa").Columns.Add("PNomSostituito", GetType(System.String))
            ds.Tables("biomassa").Columns.Add("Tipogeneratore", GetType(System.String))
            ds.Tables("biomassa").Columns.Add("Destinata", GetType(System.String))
            ds.Tables("biomassa").Columns.Add("TipoAlimentazione", GetType(System.String))
            ds.Tables("biomassa").Columns.Add("PNom", GetType(System.String))
            ds.Tables("biomassa").Columns.Add("PFocolare", GetType(System.String))
            ds.Tables("biomassa").Columns.Add("Eta100", GetType(System.String))
            ds.Tables("biomassa").Columns.Add("SupBio", GetType(System.String))

            nestedGroup1.Clear()
            entry = New DictionaryEntry("biomassa", String.Empty)
            nestedGroup1.Add(entry)
            Dim comb As String
            Dim destinata As String
            Dim superfUIsdf As Double
            Dim centraliconsiderate As List(Of String)


            ' The served area is computed per biomass generator with the same zone, branch and
            ' plant match used for the heat pumps. Destinata follows the same heating and hot
            ' water rule as the boilers, and the fuel prints unchanged.
            For i As Integer = 0 To listaGENERATOREbio.Count - 1

                superfUIsdf = 0

                For Each zonae In zoneriscaldate.Get_Zone_DiUI(ui.GUID)
                    centraliconsiderate = New List(Of String)
                    For Each ramH In zonae.Get_Ramificazioni_H_Attive("STATODIFATTO")
                        If ramH.boolAttiva_2013 Then
                            For ik As Integer = 0 To lstCentraliNew.Count - 1
                                If Not centraliconsiderate.Contains(lstCentraliNew(ik).GUID) Then
                                    If lstCentraliNew(ik).GUID_SI_H = ramH.GUID_SI Then
                                        If listaGENERATOREbio(i).GUID_appartenenza = lstCentraliNew(ik).GUID Then
                                            superfUIsdf += zonae.SupUtile
                                            centraliconsiderate.Add(lstCentraliNew(ik).GUID)
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next
                        End If

                    Next
                Next


                comb = listaGENERATOREbio(i).Combustibile

                If listaGENERATOREbio(i).Serve_H AndAlso listaGENERATOREbio(i).Serve_W Then
                    destinata = "Risc + ACS"
                Else
                    destinata = "Riscaldamento"
                End If

                ' PFocolare prints '-', and Pn is passed unformatted.
                ds.Tables("biomassa").Rows.Add(New Object() {listaGENERATOREbio(i).CategoriaSostituito,
                                                                        listaGENERATOREbio(i).PnSostituito.ToString("N2"),
                                                                        listaGENERATOREbio(i).stringaTipoGeneratore(),
                                                                        destinata,
                                                                        comb,
                                                                        listaGENERATOREbio(i).Pn(False, False),
                                                                        "-",
                                                                        listaGENERATOREbio(i).Eta100().ToString("N2"),
                                                                        superfUIsdf.ToString("N2")})
            Next
            doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)

            ' The kept wrapper gets empty spending and savings fields.
            ds = New DataSet
            ds.Tables.Add("CancellaBio")
            ds.Tables("CancellaBio").Columns.Add("SpesatotBioUI", GetType(System.String))
            ds.Tables("CancellaBio").Columns.Add("RisparmioImpiantoBioUI", GetType(System.String))
            nestedGroup1.Clear()
            entry = New DictionaryEntry("CancellaBio", String.Empty)
            nestedGroup1.Add(entry)
            ds.Tables("CancellaBio").Rows.Add("", "")
            doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)
        Else
            ' No biomass generator or no driven plant: CancellaBio is merged with no rows and
            ' removed.
            ds = New DataSet
            ds.Tables.Add("CancellaBio")
            ds.Tables("CancellaBio").Columns.Add("SpesatotImpiantoUI", GetType(System.String))
            ds.Tables("CancellaBio").Columns.Add("RisparmioImpiantoUI", GetType(System.String))
            nestedGroup1.Clear()
            entry = New DictionaryEntry("CancellaBio", String.Empty)
            nestedGroup1.Add(entry)
            doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)
        End If

        ' The BACS block depends only on project flags. The BACS intervention must be selected and
        ' the building must not be marked as lacking BACS systems.
        Dim caldaiaAutonomo As Boolean = Archivi.ClGlobal.prog.InterventiProgetto.BACS AndAlso Not Archivi.ClGlobal.prog.EdificioNonDotatoDiSistemi_BACS

        If caldaiaAutonomo Then
            ds = New DataSet
            ds.Tables.Add("bacs")
            ds.Tables("bacs").Columns.Add("ClasseBACS", GetType(System.String))
            ds.Tables("bacs").Columns.Add("SupUI", GetType(System.String))
            nestedGroup1.Clear()
            entry = New DictionaryEntry("bacs", String.Empty)
            nestedGroup1.Add(entry)

            ' The printed class is the heating class (ClasseH) from the project's BACS output.
            Dim ClsseBacsMIgliore As String = Archivi.BACS.BACS.CLASSE_BACS_ToString(Archivi.ClGlobal.prog.BACS.Output.ClasseH)

            ' Single row pairing that class with this unit's summed zone area from the start, e.g.
            ' 100.00.
            ds.Tables("bacs").Rows.Add(New String() {ClsseBacsMIgliore, superficieClimatOggettoInt.ToString("N2")})


            doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)

            'cancellazioni BACS
            ds = New DataSet
            ds.Tables.Add("CancellaBACS")
            ds.Tables("CancellaBACS").Columns.Add("SpesatotBacs", GetType(System.String))
            ds.Tables("CancellaBACS").Columns.Add("RisparmioBacsUI", GetType(System.String))
            nestedGroup1.Clear()
            entry = New DictionaryEntry("CancellaBACS", String.Empty)
            nestedGroup1.Add(entry)
            Dim CostoComplessivoBCAS As Single = 0
            ' The BACS cost comes from the Bacs ceiling, and the savings field prints '-'.
            CostoComplessivoBCAS = massimale.Interventi(Archivi.Certificazione.MassimaleIntervento.TipoInterventoMassimale.Bacs).CostoComplessivo

            ds.Tables("CancellaBACS").Rows.Add(New String() {CostoComplessivoBCAS.ToString("N2"), "-"})


            doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)
        Else
            'cancellazioni BACS
            ds = New DataSet
            ds.Tables.Add("CancellaBACS")
            ds.Tables("CancellaBACS").Columns.Add("SpesatotBacs", GetType(System.String))
            ds.Tables("CancellaBACS").Columns.Add("RisparmioBacsUI", GetType(System.String))
            nestedGroup1.Clear()
            entry = New DictionaryEntry("CancellaBACS", String.Empty)
            nestedGroup1.Add(entry)

            doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)
        End If

        ' Solar thermal is printed under three conditions. The intervention must be selected, at
        ' least one active solar system must serve the unit, and either caldaiaTrainata holds or
        ' the scenario input does not use solar thermal for heating.
        If Archivi.ClGlobal.prog.InterventiProgetto.InstallazioneSolareTermico AndAlso
          (caldaiaTrainata OrElse Not pScenarioSelezionatoDallUtente.ValutazioneDetrazioni.DatiInput.SolareTermicoPerH) AndAlso listaSolareTerm.Count > 0 Then
            ds = New DataSet
            ds.Tables.Add("solaretrainato")
            ds.Tables("solaretrainato").Columns.Add("Ag", GetType(System.String))
            ds.Tables("solaretrainato").Columns.Add("Nmoduli", GetType(System.String))
            ds.Tables("solaretrainato").Columns.Add("Tipocollettori", GetType(System.String))
            ds.Tables("solaretrainato").Columns.Add("TipoInstallazione", GetType(System.String))
            ds.Tables("solaretrainato").Columns.Add("Inclinazione", GetType(System.String))
            ds.Tables("solaretrainato").Columns.Add("Orienta", GetType(System.String))
            ds.Tables("solaretrainato").Columns.Add("Qcol", GetType(System.String))
            ds.Tables("solaretrainato").Columns.Add("QL", GetType(System.String))
            ds.Tables("solaretrainato").Columns.Add("Accumulo", GetType(System.String))
            ds.Tables("solaretrainato").Columns.Add("Destinazione", GetType(System.String))
            ds.Tables("solaretrainato").Columns.Add("ImpiantoIntegrato", GetType(System.String))
            ds.Tables("solaretrainato").Columns.Add("Certificazione", GetType(System.String))

            nestedGroup1.Clear()
            entry = New DictionaryEntry("solaretrainato", String.Empty)
            nestedGroup1.Add(entry)

            Dim listahsolare As New List(Of String)
            Dim vol As Double
            ' Each solar system yields one row. vol is reset first, so a system without storage
            ' never shows the previous system's volume.
            For i As Integer = 0 To listaSolareTerm.Count - 1
                ' Storage volume: all building storages are scanned, and the one matching
                ' GUID_ACCUMULO sets vol, with the last match winning. Systems without storage
                ' print 0.00.
                vol = 0
                If listaSolareTerm(i).boolHoAccumulo Then
                    For a As Integer = 0 To ClGlobal.edificio.Accumuli.Count - 1
                        If ClGlobal.edificio.Accumuli(a).GUID = listaSolareTerm(i).GUID_ACCUMULO Then
                            vol = ClGlobal.edificio.Accumuli(a).VolumeAccumulo
                        End If
                    Next

                End If

                Dim solareT As Archivi.Solare.clSolare
                ' clSolare is built from the solar project file in the temp folder, and
                ' Carica(True) loads it before its panels are read.
                solareT = New Archivi.Solare.clSolare(listaSolareTerm(i).nomeFileSlrX(foldertemp), "", foldertemp, False, False, False, True)

                solareT.Carica(True)
                Dim nPannelli As Integer = 0
                Dim AreaTot As Double = 0
                ' Ag is the count-weighted mean panel area. For example, two panels of 2.0 m² and
                ' one of 2.5 m² give 6.5 / 3 = 2.17, with Nmoduli 3.
                For pannelli As Integer = 0 To solareT.Pannelli.Count - 1
                    nPannelli += solareT.Pannelli(pannelli).Numero
                    AreaTot += solareT.Pannelli(pannelli).Area * solareT.Pannelli(pannelli).Numero
                Next
                ' Columns filled with a single space or an instruction text are left for the user.
                ' Inclination and orientation come from the loaded solar project, and Destinazione
                ' comes from ServizioStr.
                ds.Tables("solaretrainato").Rows.Add(New Object() {(AreaTot / nPannelli).ToString("N2"),
                                                                nPannelli,
                                                                solareT.TipoCollettore_PerStampa,
                                                                " ",
                                                                solareT.getInclinazionePerc().ToString("N2"),
                                                                solareT.getOrientamentoString(),
                                                                " ",
                                                                " ",
                                                                vol.ToString("N2"),
                                                                listaSolareTerm(i).ServizioStr,
                                                                "Indicare la tipologia di generatore sostituito",
                                                                " "})


                ' Records, without duplicates, the unit GUIDs of zones that have an active heating
                ' branch on this solar system's heating GUID.
                For Each zonae In zoneriscaldate.Get_Zone_DiUI(ui.GUID)
                    For Each rham As Archivi.cl_Ramificazione_H In zonae.Ramificazioni_H
                        If rham.boolAttiva_2013 Then
                            If rham.GUID_SI = listaSolareTerm(i).GUID_SI_H Then
                                If Not listahsolare.Contains(zonae.GUID_UI) Then
                                    listahsolare.Add(zonae.GUID_UI)
                                End If
                            End If
                        End If
                    Next
                Next
            Next

            doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)
            'cancellazioni srH nuovo massimale
            ds = New DataSet
            ds.Tables.Add("CancellaSolaretrainato")
            ds.Tables("CancellaSolaretrainato").Columns.Add("SpesatotSolaretrainatoUI", GetType(System.String))
            ds.Tables("CancellaSolaretrainato").Columns.Add("RisparmioSolaretrainatoUI", GetType(System.String))
            nestedGroup1.Clear()
            entry = New DictionaryEntry("CancellaSolaretrainato", String.Empty)
            nestedGroup1.Add(entry)
            Dim CostoComplessivoSOLARE As Single = 0

            ' The solar thermal cost comes from the SolareTermico ceiling.
            CostoComplessivoSOLARE = massimale.Interventi(Archivi.Certificazione.MassimaleIntervento.TipoInterventoMassimale.SolareTermico).CostoComplessivo
            ds.Tables("CancellaSolaretrainato").Rows.Add(New String() {CostoComplessivoSOLARE.ToString("N2"), ""})
            doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)
        Else
            ds = New DataSet
            ds.Tables.Add("CancellaSolaretrainato")
            ds.Tables("CancellaSolaretrainato").Columns.Add("SpesatotSolaretrainatoUI", GetType(System.String))
            ds.Tables("CancellaSolaretrainato").Columns.Add("RisparmioSolaretrainatoUI", GetType(System.String))
            nestedGroup1.Clear()
            entry = New DictionaryEntry("CancellaSolaretrainato", String.Empty)
            nestedGroup1.Add(entry)
            doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)
        End If

        ds = New DataSet
        ' The photovoltaic block is a single Cancella table, merged below whether or not a row was
        ' added. It therefore stays in the document only when the row is written.
        ds.Tables.Add("CancellaFotovoltaico")
        ds.Tables("CancellaFotovoltaico").Columns.Add("PotenzaPicco", GetType(System.String))
        ds.Tables("CancellaFotovoltaico").Columns.Add("Spesatotfotovoltaico", GetType(System.String))
        ds.Tables("CancellaFotovoltaico").Columns.Add("Capacita", GetType(System.String))
        ds.Tables("CancellaFotovoltaico").Columns.Add("SpesatotAccumulofotovoltaico", GetType(System.String))
        nestedGroup1.Clear()
        entry = New DictionaryEntry("CancellaFotovoltaico", String.Empty)
        nestedGroup1.Add(entry)

        ' ServeSoloUIUi becomes True as soon as any active photovoltaic system serves this unit
        ' (ServeUI). col is read in the loop below only after this check has found it to be not
        ' Nothing.
        Dim col = Archivi.ClGlobal.edificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False)
        Dim ServeSoloUIUi As Boolean = False
        If Not IsNothing(col) Then
            For ig As Integer = 0 To col.Count - 1
                If col(ig).ServeUI(ui.GUID) Then
                    ServeSoloUIUi = True
                    Exit For
                End If
            Next
        End If

        If Archivi.ClGlobal.prog.InterventiProgetto.InstallazioneFotovoltaico Then

            ' A row is written only when the photovoltaic intervention is selected, a system
            ' serves the unit, and the ceiling lists the Fotovoltaico intervention regardless of
            ' its cost.
            If ServeSoloUIUi AndAlso massimale.InterventoPresenteIgnoraCosto(Archivi.Certificazione.MassimaleIntervento.TipoInterventoMassimale.Fotovoltaico) Then
                Dim listaId As New List(Of String)
                Dim PotenzaPicco As Double = 0
                Dim CapacitaTOT As Double = 0


                For i As Integer = 0 To col.Count - 1
                    Dim itemSolare = col(i)
                    ' Only systems that serve this unit alone (ServeSoloUI) contribute to power
                    ' and capacity.
                    If itemSolare.ServeSoloUI(ui.GUID) Then
                        ' clSolarePhv opens the system's photovoltaic file from the temp folder,
                        ' and Carica loads it before dblEffPannello, AreaTotaleCaptazione and
                        ' Accumulo are read.
                        Dim siig = New Archivi.Solare.clSolarePhv(itemSolare.nomeFileSlrY(foldertemp), "", foldertemp, False, True)

                        siig.Carica()

                        Dim ipannelloSolare As Single = siig.dblEffPannello

                        Dim superficieEdificio As Double = 0
                        Dim superfUIsdf As Double = 0


                        ' Every unit the system serves adds its Superficie_2013 to the served
                        ' total and its GUID once to listaId. The current unit's own area is kept
                        ' separately for its share.
                        For Each itemUI As Archivi.Edificio.UnitàImmobiliare In Archivi.ClGlobal.edificio.UnitàImmobiliari
                            If itemSolare.ServeUI(itemUI.GUID) Then
                                superficieEdificio += itemUI.Superficie_2013
                                If itemUI.GUID = ui.GUID Then
                                    superfUIsdf = itemUI.Superficie_2013
                                End If
                                If Not listaId.Contains(itemUI.GUID) Then
                                    listaId.Add(itemUI.GUID)
                                End If
                            End If
                        Next
                        ' Battery capacity sums Capacita times Numero over the contributing
                        ' systems.
                        CapacitaTOT += siig.Accumulo.Capacita * siig.Accumulo.Numero
                        If superficieEdificio > 0 Then
                            ' The unit's peak power share is collector area × panel efficiency ×
                            ' unit area / served area. For example, 20 m² at efficiency 0.2, with
                            ' the unit covering all 100 m² served, gives 4.00. A served area of
                            ' zero adds nothing.
                            PotenzaPicco += siig.AreaTotaleCaptazione * ipannelloSolare * superfUIsdf / superficieEdificio
                        End If

                    End If
                    itemSolare = Nothing
                Next
                Dim CostoComplessivoFOTOVOLTA As Single = 0
                Dim CostoComplessivoFOTOVOLTAAccumulo As Single = 0

                CostoComplessivoFOTOVOLTA = massimale.Interventi(Archivi.Certificazione.MassimaleIntervento.TipoInterventoMassimale.Fotovoltaico).CostoComplessivo
                CostoComplessivoFOTOVOLTAAccumulo = massimale.Interventi(Archivi.Certificazione.MassimaleIntervento.TipoInterventoMassimale.Batterie).CostoComplessivo

                ' Capacity per served unit is the total capacity divided by the number of distinct
                ' units, so 10 shared by 2 units gives 5.00. With no units, 0/0 gives NaN, which
                ' the next line turns into 0.
                Dim CapacitaINeff As Double = CapacitaTOT / listaId.Count

                If Double.IsNaN(CapacitaINeff) OrElse Double.IsInfinity(CapacitaINeff) Then CapacitaINeff = 0

                ds.Tables("CancellaFotovoltaico").Rows.Add(New String() {PotenzaPicco.ToString("N2"),
                                                                         CostoComplessivoFOTOVOLTA.ToString("N2"),
                                                                         CapacitaINeff.ToString("N2"),
                                                                         CostoComplessivoFOTOVOLTAAccumulo.ToString("N2")})
            End If
        End If

        ' With no row added, the table is empty and the photovoltaic region is removed.
        doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)

        ds = New DataSet
        ' Charging points follow the same scheme as photovoltaics. The table gets one row with the
        ' Colonnine ceiling cost when the intervention flag is set and the ceiling lists that
        ' intervention; otherwise it stays empty and the region is removed.
        ds.Tables.Add("CancellaColonnine")
        ds.Tables("CancellaColonnine").Columns.Add("Spesatotcolonnine", GetType(System.String))
        nestedGroup1.Clear()
        entry = New DictionaryEntry("CancellaColonnine", String.Empty)
        nestedGroup1.Add(entry)
        ' The cost is read only when both conditions hold; otherwise the table keeps no rows.
        If Archivi.ClGlobal.prog.InterventiProgetto.Colonnine AndAlso massimale.InterventoPresenteIgnoraCosto(Archivi.Certificazione.MassimaleIntervento.TipoInterventoMassimale.Colonnine) Then

            Dim CostoComplessivoCOLONNINE As Single = 0

            CostoComplessivoCOLONNINE = massimale.Interventi(Archivi.Certificazione.MassimaleIntervento.TipoInterventoMassimale.Colonnine).CostoComplessivo
            ds.Tables("CancellaColonnine").Rows.Add(New String() {CostoComplessivoCOLONNINE.ToString("N2")})
        End If

        doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)

        ds = New DataSet
        ' Architectural barriers use the same one-row-or-remove scheme, with the Barriere ceiling
        ' cost.
        ds.Tables.Add("CancellaBarriere")
        ds.Tables("CancellaBarriere").Columns.Add("SpesaBarriere", GetType(System.String))
        nestedGroup1.Clear()
        entry = New DictionaryEntry("CancellaBarriere", String.Empty)
        nestedGroup1.Add(entry)
        If Archivi.ClGlobal.prog.InterventiProgetto.BarriereArchitettoniche AndAlso massimale.InterventoPresenteIgnoraCosto(Archivi.Certificazione.MassimaleIntervento.TipoInterventoMassimale.Barriere) Then

            Dim CostoComplessivobarriera As Single = 0

            CostoComplessivobarriera = massimale.Interventi(Archivi.Certificazione.MassimaleIntervento.TipoInterventoMassimale.Barriere).CostoComplessivo
            ds.Tables("CancellaBarriere").Rows.Add(New String() {CostoComplessivobarriera.ToString("N2")})
        End If

        doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)

        ds = New DataSet
        ' The unit name group is merged last, as a single row holding ui.Nome.
        ds.Tables.Add("unitaImmobiliare")
        ds.Tables("unitaImmobiliare").Columns.Add("NomeUnitaImmobiliare", GetType(System.String))
        nestedGroup1.Clear()
        entry = New DictionaryEntry("unitaImmobiliare", String.Empty)
        nestedGroup1.Add(entry)
        ds.Tables("unitaImmobiliare").Rows.Add(New String() {ui.Nome})
        doc.MailMerge.ExecuteNestedGroup(ds, nestedGroup1)

        ' Save overwrites the working copy, and Close releases the document. The path returned is
        ' that same file.
        doc.Save(newfilename)
        doc.Close()

        Return newfilename


    End Function

End Class
