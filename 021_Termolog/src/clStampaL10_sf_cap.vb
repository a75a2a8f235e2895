' Fills chapter 4 of a Word report from a template by mail merge with Syncfusion DocIO. It copies
' the template to the working path and opens it. Each block then builds a fresh single-table
' DataSet, names that table in the shared details list, adds rows and runs ExecuteNestedGroup. The
' document is saved and closed at the end. Rows come from the unit, the building (p_ed), the
' project (p_prog), the calculation results and dizionario. The solar block adds keys to
' dizionario before the schema 1 fields are read. The schema argument decides which merge regions
' receive rows, and regions left with no rows are removed.
Partial Public Class clStampaL10_sf

    ''' <summary>
    ''' TemplateLavoro is the destination path, and the merged document ends up there. dizionario
    ''' supplies text values and also receives the solar keys written below. UI is the unit shown
    ''' when heating is not centralized. risultati_2013 supplies the totals and the certification
    ''' GUID. The schema value 1, 2 or 3 picks which regions are filled.
    ''' </summary>
    Public Sub stampaCap4(ByRef TemplateLavoro As String,
                          ByVal dizionario As Dictionary(Of String, String),
                          ByVal UI As TERMOLOG.Archivi.Edificio.UnitàImmobiliare,
                          ByVal risultati_2013 As TERMOLOG.Archivi.clCertificazione_OUTPUT,
                          ByVal schema As Byte)

        ' With On Error Resume Next, a statement that raises is skipped and execution goes on at
        ' the next one, so the method never throws. The document is still saved with whatever
        ' regions were merged before and after the failing step.
        On Error Resume Next

        ' The same template file serves every schema, because schema-specific regions are emptied
        ' rather than taken from separate templates.
        Dim SourceTemplateFileName As String = System.IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "L10_Schema123_CAP_04_sf.doc")
        ' Overwrite is True, so an existing file at TemplateLavoro is replaced by a fresh copy of
        ' the template before merging.
        System.IO.File.Copy(SourceTemplateFileName, TemplateLavoro, True)

        ' The working copy is opened in the binary Word 97-2003 format to match the .doc template.
        ' It is then saved back to the same path at the end of the method.
        Dim document As Syncfusion.DocIO.DLS.WordDocument = New Syncfusion.DocIO.DLS.WordDocument()
        document.Open(TemplateLavoro, Syncfusion.DocIO.FormatType.Doc)

        ' With RemoveEmptyGroup set, any group whose table gets no rows is deleted from the
        ' document. This is how schema-specific regions vanish, for example Schema2_CAP04 when
        ' schema is 1.
        document.MailMerge.RemoveEmptyGroup = True
        ' Paragraphs that are left blank after their fields are merged are removed, so dropped
        ' regions do not leave empty lines.
        document.MailMerge.RemoveEmptyParagraphs = True
        ' Merge fields with no matching column are cleared instead of staying visible in the
        ' output.
        document.MailMerge.ClearFields = True

        ' With no field-to-column mappings, each merge field must carry exactly the name of a
        ' DataTable column added below.
        document.MailMerge.MappedFields.Clear()
        ' One details list is reused by every block and cleared before each block names its table.
        ' Otherwise ExecuteNestedGroup would also look for groups of earlier, already merged
        ' tables.
        Dim details As ArrayList = New ArrayList()
        Dim de As DictionaryEntry
        Dim dataSet As DataSet


        '---------------------------------------------------------
        'SCHEMA 2 E 3
        '---------------------------------------------------------
        dataSet = New DataSet
        dataSet.Tables.Add("Schema2_CAP04")
        dataSet.Tables("Schema2_CAP04").Columns.Add("RiflCOP", GetType(String))
        dataSet.Tables("Schema2_CAP04").Columns.Add("DescRIFL", GetType(String))
        dataSet.Tables("Schema2_CAP04").Columns.Add("RiflCOP_piane", GetType(String))
        dataSet.Tables("Schema2_CAP04").Columns.Add("RiflCOP_falda", GetType(String))
        dataSet.Tables("Schema2_CAP04").Columns.Add("DescNoRIFL", GetType(String))
        dataSet.Tables("Schema2_CAP04").Columns.Add("TecnPASS", GetType(String))
        dataSet.Tables("Schema2_CAP04").Columns.Add("DescTecnPASS", GetType(String)) '4.10.1
        dataSet.Tables("Schema2_CAP04").Columns.Add("ValvTerm", GetType(String))
        dataSet.Tables("Schema2_CAP04").Columns.Add("DescValvTerm", GetType(String)) '4.10.1
        dataSet.Tables("Schema2_CAP04").Columns.Add("SistTermreg", GetType(String))
        dataSet.Tables("Schema2_CAP04").Columns.Add("DescSistTermreg", GetType(String))

        details.Clear()
        ' The key is the group and table name. The empty value means the group has no relation
        ' expression to a parent group, so every row of the table is merged.
        de = New DictionaryEntry("Schema2_CAP04", String.Empty)
        details.Add(de)

        Dim RiflCOP As String = GetField("RiflCOP", dizionario, "")
        Dim DescRIFL As String = GetField("DescRIFL", dizionario, "")
        Dim RiflCOP_piane As String = GetField("RiflCOP_piane", dizionario, "")
        Dim RiflCOP_falda As String = GetField("RiflCOP_falda", dizionario, "")
        Dim DescNoRIFL As String = GetField("DescNoRIFL", dizionario, "")
        Dim TecnPASS As String = GetField("TecnPASS", dizionario, "")
        Dim DescTecnPASS As String = GetField("DescTecnPASS", dizionario, "")
        Dim ValvTerm As String = GetField("ValvTerm", dizionario, "")
        Dim DescValvTerm As String = GetField("DescValvTerm", dizionario, "")
        Dim SistTermreg As String = GetField("SistTermreg", dizionario, "")
        Dim DescSistTermreg As String = GetField("DescSistTermreg", dizionario, "")

        ' Only schemas 2 and 3 get a row. For schema 1 the table stays empty and the whole
        ' Schema2_CAP04 region is removed by RemoveEmptyGroup.
        If schema = 2 OrElse schema = 3 Then
            dataSet.Tables("Schema2_CAP04").Rows.Add(RiflCOP, DescRIFL, RiflCOP_piane, RiflCOP_falda, DescNoRIFL, TecnPASS, DescTecnPASS, ValvTerm, DescValvTerm, SistTermreg, DescSistTermreg)    '4.10.1
        End If

        ' Every ExecuteNestedGroup call fills only the group named in details from the dataSet
        ' built just above. That is why each block replaces dataSet and details first.
        document.MailMerge.ExecuteNestedGroup(dataSet, details)
        '---------------------------------------------------------
        '---------------------------------------------------------


        'Table 4
        '---------------------------------------------------------
        dataSet = New DataSet
        ' Table 4 lists the heating surface, gross volume, S/V ratio and useful floor area. Each
        ' numeric column uses "#,##0.00" with the current culture's separators, so 1234.5 shows as
        ' "1,234.50" under an English culture.
        dataSet.Tables.Add("EdificiSeV")
        dataSet.Tables("EdificiSeV").Columns.Add("EdificiSeV", GetType(String))
        dataSet.Tables("EdificiSeV").Columns.Add("Sdisp", GetType(String))
        dataSet.Tables("EdificiSeV").Columns.Add("Vlordo", GetType(String))
        dataSet.Tables("EdificiSeV").Columns.Add("SsuV", GetType(String))
        dataSet.Tables("EdificiSeV").Columns.Add("Sutile", GetType(String))

        details.Clear()

        de = New DictionaryEntry("EdificiSeV", String.Empty)
        details.Add(de)

        Dim RC As String
        ' SuperBonus with centralized heating gives one row per unit plus an optional total.
        ' SuperBonus on a single unit gives one row from the results. Outside SuperBonus there is
        ' one row for either the whole building or the given unit.
        If (p_prog.SuperBonus) Then
            If (p_ed.CENTRALIZZATO_Riscaldamento) Then
                Dim vv As Integer = 0
                ' For every unit, the area, volume and S/V come from the unit's own properties.
                ' The net area is computed by the project for that unit's GUID.
                For Each UItemp As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In UnitàImmobiliari
                    RC = UItemp.Nome
                    dataSet.Tables("EdificiSeV").Rows.Add(RC,
                                                          Format(UItemp.Superficie_2013, "#,##0.00"), Format(UItemp.VolumeLordo_H_2013, "#,##0.00"), Format(UItemp.SsuV_2013, "#,##0.00"), Format(p_prog.IstanzaProprieta.Calcola_SuperficieNetta_H(TERMOLOG.Archivi.clProprietaProgetto.E_COSA_S_V.UI, UItemp.GUID, p_ed), "#,##0.00"))
                    vv += 1
                Next

                ' The building total row is added only when more than one unit was listed. With 3
                ' units the table has 4 rows, and with 1 unit it has just that unit's row.
                If (vv > 1) Then
                    RC = TERMOLOG.Archivi.ClGlobal.nome_Impianto_RISCALDAMENTO_2013(p_ed, "")

                    'Superbonus
                    'si riferice alla superficie della parte di edificio in analisi
                    Dim SlordaDispEdificioInAnalisi As Double = risultati_2013.SLordaDisperdente
                    dataSet.Tables("EdificiSeV").Rows.Add(RC,
                                                          Format(SlordaDispEdificioInAnalisi, "#,##0.00"), Format(risultati_2013.VLordo_H, "#,##0.00"), Format(risultati_2013.SsuV, "#,##0.00"), Format(risultati_2013.SNetta_H, "#,##0.00"))
                End If
            Else
                ' In the non-centralized SuperBonus case the row is labelled with the unit name,
                ' but all its values come from risultati_2013.
                RC = UI.Nome
                'Superbonus
                'si riferice alla superficie della parte di edificio in analisi
                Dim SlordaDispEdificioInAnalisi As Double = risultati_2013.SLordaDisperdente
                dataSet.Tables("EdificiSeV").Rows.Add(RC,
                                                      Format(SlordaDispEdificioInAnalisi, "#,##0.00"), Format(risultati_2013.VLordo_H, "#,##0.00"), Format(risultati_2013.SsuV, "#,##0.00"), Format(risultati_2013.SNetta_H, "#,##0.00"))
            End If

        Else
            ' Outside SuperBonus, centralized heating yields one building row. The net area is
            ' computed with E_COSA_S_V.TUTTO and no unit GUID.
            If (p_ed.CENTRALIZZATO_Riscaldamento) Then
                RC = TERMOLOG.Archivi.ClGlobal.nome_Impianto_RISCALDAMENTO_2013(p_ed, "")
                dataSet.Tables("EdificiSeV").Rows.Add(RC,
                                                      Format(p_ed.Superficie_2013, "#,##0.00"), Format(p_ed.VolumeLordo_H_2013, "#,##0.00"), Format(p_ed.SsuV_2013, "#,##0.00"), Format(p_prog.IstanzaProprieta.Calcola_SuperficieNetta_H(TERMOLOG.Archivi.clProprietaProgetto.E_COSA_S_V.TUTTO, "", p_ed), "#,##0.00"))
            Else
                ' For independent heating, the row describes only the given unit. The net area is
                ' computed with E_COSA_S_V.UI for its GUID.
                RC = TERMOLOG.Archivi.ClGlobal.nome_Impianto_RISCALDAMENTO_2013(p_ed, UI.GUID)
                dataSet.Tables("EdificiSeV").Rows.Add(RC,
                                                      Format(UI.Superficie_2013, "#,##0.00"), Format(UI.VolumeLordo_H_2013, "#,##0.00"), Format(UI.SsuV_2013, "#,##0.00"), Format(p_prog.IstanzaProprieta.Calcola_SuperficieNetta_H(TERMOLOG.Archivi.clProprietaProgetto.E_COSA_S_V.UI, UI.GUID, p_ed), "#,##0.00"))
            End If

        End If

        ' Merges the EdificiSeV group with the rows chosen above.
        document.MailMerge.ExecuteNestedGroup(dataSet, details)
        '------------------------------------------------------------------
        'table 5
        '------------------------------------------------------------------
        dataSet = New DataSet
        ' Table 5 lists the winter set-point temperature and humidity per zone. Til is formatted
        ' with one decimal (20 shows as "20.0") and FIil as an integer (65.4 shows as "65").
        dataSet.Tables.Add("EdificiTempUmidita")
        dataSet.Tables("EdificiTempUmidita").Columns.Add("EdificiTempUmidita", GetType(String))
        dataSet.Tables("EdificiTempUmidita").Columns.Add("NomeZona", GetType(String))
        dataSet.Tables("EdificiTempUmidita").Columns.Add("Tinv", GetType(String))
        dataSet.Tables("EdificiTempUmidita").Columns.Add("Fiinv", GetType(String))

        details.Clear()

        de = New DictionaryEntry("EdificiTempUmidita", String.Empty)
        details.Add(de)

        ' Centralized heating lists zones from every unit for which the class's default member
        ' returns True. Otherwise only zones owned by the given unit are listed.
        If (p_ed.CENTRALIZZATO_Riscaldamento) Then

            ' The zone array is indexed from 1 to gb_numZone inclusive. When gb_numZone is 0 the
            ' loop does not run and the empty group is removed.
            For Z As Integer = 1 To p_prog.IstanzaProprieta.gb_numZone
                ' The unit name in the first column is looked up in p_ed by the zone's owning unit
                ' GUID, not taken from the loop.
                If Me(p_prog.IstanzaProprieta.gb_Zone(Z).GUIDUI_ZR) Then
                    dataSet.Tables("EdificiTempUmidita").Rows.Add(
                                              p_ed.UnitàImmobiliari.Find(p_prog.IstanzaProprieta.gb_Zone(Z).GUIDUI_ZR).Nome,
                                              p_prog.IstanzaProprieta.gb_Zone(Z).Nome,
                                              Format(p_prog.IstanzaProprieta.gb_Zone(Z).Til, "0.0"),
                                              Format(p_prog.IstanzaProprieta.gb_Zone(Z).FIil, "0"))
                End If
            Next
        Else

            For Z As Integer = 1 To p_prog.IstanzaProprieta.gb_numZone
                ' Only zones whose owner GUID equals the unit's GUID are listed for independent
                ' heating.
                If (p_prog.IstanzaProprieta.gb_Zone(Z).GUIDUI_ZR = UI.GUID) Then
                    dataSet.Tables("EdificiTempUmidita").Rows.Add(
                                              p_ed.UnitàImmobiliari.Find(p_prog.IstanzaProprieta.gb_Zone(Z).GUIDUI_ZR).Nome,
                                              p_prog.IstanzaProprieta.gb_Zone(Z).Nome,
                                              Format(p_prog.IstanzaProprieta.gb_Zone(Z).Til, "0.0"),
                                              Format(p_prog.IstanzaProprieta.gb_Zone(Z).FIil, "0"))
                End If
            Next

        End If

        ' Merges the winter temperature and humidity group.
        document.MailMerge.ExecuteNestedGroup(dataSet, details)

        '------------------------------------------------------------------
        'table 4.7.2-------------------------------------------------------------
        dataSet = New DataSet
        ' Table 4.7.2 gives each unit's heating metering type as text.
        dataSet.Tables.Add("UnitaContabilizzata")
        dataSet.Tables("UnitaContabilizzata").Columns.Add("unita_imm_contab", GetType(String))
        dataSet.Tables("UnitaContabilizzata").Columns.Add("unita_imm_contab_dir", GetType(String))
        details.Clear()
        de = New DictionaryEntry("UnitaContabilizzata", String.Empty)
        details.Add(de)

        ' The value carries over between loop iterations. If TipoContabilizzazioneH has a value
        ' outside the three cases below, the unit gets the previous unit's text, or "Non
        ' contabilizzato" for the first unit.
        Dim str9 As String = "Non contabilizzato"


        ' Centralized heating lists every unit of the class's unit collection. Independent heating
        ' lists only the given unit.
        If (p_ed.CENTRALIZZATO_Riscaldamento) Then

            If (UnitàImmobiliari.Count > 0) Then
                For Each UI_tmp As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In UnitàImmobiliari
                    ' NESSUNO maps to "Non contabilizzato", CONTATORE_CALORE to "Diretto" (heat
                    ' meter) and RIPARTITORI to "Indiretto" (cost allocators).
                    Select Case UI_tmp.TipoContabilizzazioneH
                        Case TERMOLOG.Archivi.Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_H.NESSUNO
                            str9 = "Non contabilizzato"
                        Case TERMOLOG.Archivi.Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_H.CONTATORE_CALORE
                            str9 = "Diretto"
                        Case TERMOLOG.Archivi.Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_H.RIPARTITORI
                            str9 = "Indiretto"
                    End Select
                    dataSet.Tables("UnitaContabilizzata").Rows.Add(UI_tmp.Nome, str9)
                Next
            End If
        Else
            ' This uses the same mapping as the centralized loop, applied to the single unit
            ' passed in.
            Select Case UI.TipoContabilizzazioneH
                Case TERMOLOG.Archivi.Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_H.NESSUNO
                    str9 = "Non contabilizzato"
                Case TERMOLOG.Archivi.Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_H.CONTATORE_CALORE
                    str9 = "Diretto"
                Case TERMOLOG.Archivi.Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_H.RIPARTITORI
                    str9 = "Indiretto"
            End Select
            dataSet.Tables("UnitaContabilizzata").Rows.Add(UI.Nome, str9)
        End If

        ' Merges the heating-metering group.
        document.MailMerge.ExecuteNestedGroup(dataSet, details)
        '----------------------------------------------------------------

        'table 4.8
        dataSet = New DataSet
        ' Table 4.8 repeats the surface and volume data for cooling. The gross surface is summed
        ' per zone from the dispersion calculation instead of being read from a stored property.
        dataSet.Tables.Add("EdificiSeVC")
        dataSet.Tables("EdificiSeVC").Columns.Add("EdificiSeVC", GetType(String))
        dataSet.Tables("EdificiSeVC").Columns.Add("SlordaC", GetType(String))
        dataSet.Tables("EdificiSeVC").Columns.Add("VlordoC", GetType(String))
        dataSet.Tables("EdificiSeVC").Columns.Add("SutileC", GetType(String))

        details.Clear()
        de = New DictionaryEntry("EdificiSeVC", String.Empty)
        details.Add(de)
        ' With no cooling plant in the building, a single row of dashes is shown and no database
        ' connection is opened.
        If (p_prog.EdificioNonDotatoDiImpianto_RAFF_2013) Then

            ' This gives four dashes, one for each column of EdificiSeVC.
            dataSet.Tables("EdificiSeVC").Rows.Add("-", "-", "-", "-")

        Else

            ' SLORDAC accumulates the gross dispersing surface of the cooled zones currently being
            ' summed.
            Dim SLORDAC As Double = 0
            Dim Conn As System.Data.SqlServerCe.SqlCeConnection = Nothing
            TERMOLOG.Archivi.clHelperDBSqlCE.ApriConnessione(Conn, TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(P_foldertemp), False)

            ' This follows the same branching as table 4. SuperBonus with centralized heating
            ' gives per-unit rows plus a total when there is more than one unit. Otherwise one row
            ' covers the unit or the building.
            If (p_prog.SuperBonus) Then
                If (p_ed.CENTRALIZZATO_Riscaldamento) Then
                    Dim v1 As Integer = 0
                    Dim SlordaC_TOT As Double = 0
                    For Each UItemp As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In UnitàImmobiliari
                        ' Reset for each unit so every row holds only that unit's cooled surface,
                        ' while SlordaC_TOT keeps the running sum.
                        SLORDAC = 0
                        ' Only the zones belonging to this unit's GUID are summed.
                        For Each Z As TERMOLOG.Archivi.clProprietaProgetto.TIPO_ZONE In p_prog.IstanzaProprieta.gb_Zone_UI(UItemp.GUID)
                            ' Zones flagged RAFFassente (no cooling) add nothing. A unit with a
                            ' cooled zone of 40 and an uncooled zone therefore shows 40.00.
                            If Z.RAFFassente Then Continue For
                            Dim S As TERMOLOG.Archivi.Edificio.clSuperficie
                            ' The surface is computed for the single zone whose id is passed as
                            ' text. Its SuperficieTotale is the amount added to the sum.
                            S = TERMOLOG.Archivi.Edificio.clCollezioneDispersioni_11300.CalcolaSuperficieLordaDisperdente(TERMOLOG.Archivi.clDati.E_CalcolaSLordaDisperdente.SingolaZR, CStr(Z.id), P_foldertemp, p_prog, Conn)
                            SLORDAC += S.SuperficieTotale
                        Next
                        ' The total row uses the sum of the unit rows. Its volume and net area,
                        ' however, come from risultati_2013.
                        SlordaC_TOT += SLORDAC
                        RC = UItemp.Nome
                        dataSet.Tables("EdificiSeVC").Rows.Add(RC,
                                                                Format(SLORDAC, "#,##0.00"), Format(UItemp.VolumeLordo_C_2013, "#,##0.00"), Format(p_prog.IstanzaProprieta.Calcola_SuperficieNetta_C(TERMOLOG.Archivi.clProprietaProgetto.E_COSA_S_V.UI, UItemp.GUID, p_ed), "#,##0.00"))
                        v1 += 1
                    Next

                    ' As in table 4, the total row appears only when at least two unit rows were
                    ' added.
                    If (v1 > 1) Then
                        RC = TERMOLOG.Archivi.ClGlobal.nome_Impianto_RISCALDAMENTO_2013(p_ed, "")

                        'Superbonus
                        'si riferice alla superficie della parte di edificio in analisi
                        Dim SlordaDispEdificioInAnalisi As Double = SlordaC_TOT
                        ' The totals row uses SlordaC_TOT as surface and the cooling volume and
                        ' net area from risultati_2013.
                        dataSet.Tables("EdificiSeVC").Rows.Add(RC,
                                                               Format(SlordaDispEdificioInAnalisi, "#,##0.00"), Format(risultati_2013.VLordo_C, "#,##0.00"), Format(risultati_2013.SNetta_C, "#,##0.00"))
                    End If
                Else
                    ' The single-unit SuperBonus row sums only the cooled zones of the given unit,
                    ' starting from the initial zero of SLORDAC.
                    RC = UI.Nome
                    For Each Z As TERMOLOG.Archivi.clProprietaProgetto.TIPO_ZONE In p_prog.IstanzaProprieta.gb_Zone_UI(UI.GUID)
                        If Z.RAFFassente Then Continue For
                        Dim S As TERMOLOG.Archivi.Edificio.clSuperficie
                        S = TERMOLOG.Archivi.Edificio.clCollezioneDispersioni_11300.CalcolaSuperficieLordaDisperdente(TERMOLOG.Archivi.clDati.E_CalcolaSLordaDisperdente.SingolaZR, CStr(Z.id), P_foldertemp, p_prog, Conn)
                        SLORDAC += S.SuperficieTotale
                    Next
                    dataSet.Tables("EdificiSeVC").Rows.Add(RC, Format(SLORDAC, "#,##0.00"), Format(UI.VolumeLordo_C_2013, "#,##0.00"), Format(p_prog.IstanzaProprieta.Calcola_SuperficieNetta_C(TERMOLOG.Archivi.clProprietaProgetto.E_COSA_S_V.UI, UI.GUID, p_ed), "#,##0.00"))
                End If

            Else
                ' Outside SuperBonus every zone is visited once, and the two filters below decide
                ' which ones add to SLORDAC.
                For Z As Integer = 1 To p_prog.IstanzaProprieta.gb_numZone
                    ' Under independent heating, zones of other units are skipped. Under
                    ' centralized heating, every zone of the project counts.
                    If Not p_ed.CENTRALIZZATO_Riscaldamento AndAlso (p_prog.IstanzaProprieta.gb_Zone(Z).GUIDUI_ZR <> UI.GUID) Then Continue For
                    ' Uncooled zones are skipped in both cases.
                    If p_prog.IstanzaProprieta.gb_Zone(Z).RAFFassente Then Continue For
                    Dim S As TERMOLOG.Archivi.Edificio.clSuperficie
                    S = TERMOLOG.Archivi.Edificio.clCollezioneDispersioni_11300.CalcolaSuperficieLordaDisperdente(TERMOLOG.Archivi.clDati.E_CalcolaSLordaDisperdente.SingolaZR, CStr(p_prog.IstanzaProprieta.gb_Zone(Z).id), P_foldertemp, p_prog, Conn)
                    SLORDAC += S.SuperficieTotale
                Next
                ' The summed surface is reported against building-wide volume and net area (TUTTO)
                ' when heating is centralized, or against the unit's values otherwise.
                If (p_ed.CENTRALIZZATO_Riscaldamento) Then
                    RC = TERMOLOG.Archivi.ClGlobal.nome_Impianto_RISCALDAMENTO_2013(p_ed, "")
                    dataSet.Tables("EdificiSeVC").Rows.Add(RC, Format(SLORDAC, "#,##0.00"), Format(p_ed.VolumeLordo_C_2013, "#,##0.00"), Format(p_prog.IstanzaProprieta.Calcola_SuperficieNetta_C(TERMOLOG.Archivi.clProprietaProgetto.E_COSA_S_V.TUTTO, "", p_ed), "#,##0.00"))
                Else
                    RC = TERMOLOG.Archivi.ClGlobal.nome_Impianto_RISCALDAMENTO_2013(p_ed, UI.GUID)
                    dataSet.Tables("EdificiSeVC").Rows.Add(RC, Format(SLORDAC, "#,##0.00"), Format(UI.VolumeLordo_C_2013, "#,##0.00"), Format(p_prog.IstanzaProprieta.Calcola_SuperficieNetta_C(TERMOLOG.Archivi.clProprietaProgetto.E_COSA_S_V.UI, UI.GUID, p_ed), "#,##0.00"))
                End If

            End If
            ' The connection is closed only on the cooling branch where it was opened.
            TERMOLOG.Archivi.clHelperDBSqlCE.ChiudiDB(Conn)
        End If
        ' Merges EdificiSeVC, which holds either the dash row or the computed rows.
        document.MailMerge.ExecuteNestedGroup(dataSet, details)
        '-----------------------------------------------------------------------------------


        'table 5.2
        '------------------------------------------------------------------
        dataSet = New DataSet
        ' Table 5.2 is the summer counterpart of table 5. It uses Tie and FIie with the same zone
        ' selection and the same "0.0" and "0" formats.
        dataSet.Tables.Add("EdificiTempUmidita2")
        dataSet.Tables("EdificiTempUmidita2").Columns.Add("EdificiTempUmidita2", GetType(String))
        dataSet.Tables("EdificiTempUmidita2").Columns.Add("NomeZona", GetType(String))
        dataSet.Tables("EdificiTempUmidita2").Columns.Add("Test", GetType(String))
        dataSet.Tables("EdificiTempUmidita2").Columns.Add("Fiest", GetType(String))

        details.Clear()

        de = New DictionaryEntry("EdificiTempUmidita2", String.Empty)
        details.Add(de)

        If (p_ed.CENTRALIZZATO_Riscaldamento) Then

            For Z As Integer = 1 To p_prog.IstanzaProprieta.gb_numZone
                If Me(p_prog.IstanzaProprieta.gb_Zone(Z).GUIDUI_ZR) Then
                    dataSet.Tables("EdificiTempUmidita2").Rows.Add(
                                              p_ed.UnitàImmobiliari.Find(p_prog.IstanzaProprieta.gb_Zone(Z).GUIDUI_ZR).Nome,
                                              p_prog.IstanzaProprieta.gb_Zone(Z).Nome,
                                              Format(p_prog.IstanzaProprieta.gb_Zone(Z).Tie, "0.0"),
                                              Format(p_prog.IstanzaProprieta.gb_Zone(Z).FIie, "0"))
                End If
            Next

        Else

            For Z As Integer = 1 To p_prog.IstanzaProprieta.gb_numZone
                If (p_prog.IstanzaProprieta.gb_Zone(Z).GUIDUI_ZR = UI.GUID) Then
                    dataSet.Tables("EdificiTempUmidita2").Rows.Add(
                                              p_ed.UnitàImmobiliari.Find(p_prog.IstanzaProprieta.gb_Zone(Z).GUIDUI_ZR).Nome,
                                              p_prog.IstanzaProprieta.gb_Zone(Z).Nome,
                                              Format(p_prog.IstanzaProprieta.gb_Zone(Z).Tie, "0.0"),
                                              Format(p_prog.IstanzaProprieta.gb_Zone(Z).FIie, "0"))
                End If
            Next

        End If

        ' Merges the summer temperature and humidity group.
        document.MailMerge.ExecuteNestedGroup(dataSet, details)
        '--------------------------------------------------------------------------

        '------------------------------------------------------------------
        'table 4.7.4/4.8.2
        '------------------------------------------------------------------
        dataSet = New DataSet
        ' Table 4.7.4/4.8.2 gives each unit's cooling metering type as text.
        dataSet.Tables.Add("UnitaContabilizzataC")
        dataSet.Tables("UnitaContabilizzataC").Columns.Add("unita_imm_contab_C", GetType(String))
        dataSet.Tables("UnitaContabilizzataC").Columns.Add("unita_imm_contab_C_dir", GetType(String))
        details.Clear()
        de = New DictionaryEntry("UnitaContabilizzataC", String.Empty)
        details.Add(de)

        ' str10 is used in the same way as str9, but for the cooling metering enum.
        Dim str10 As String
        ' This holds the column name until a case below replaces it. For the first unit, a
        ' TipoContabilizzazioneC outside the three listed values leaves this text in the cell.
        str10 = "unita_imm_contab_C"

        If (p_ed.CENTRALIZZATO_Riscaldamento) Then

            If (UnitàImmobiliari.Count > 0) Then
                For Each UI_tmp As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In UnitàImmobiliari
                    ' NESSUNO maps to "Non contabilizzato", CONTATORE_CALORE to "Diretto" and
                    ' Contabile to "Indiretto".
                    Select Case UI_tmp.TipoContabilizzazioneC
                        Case TERMOLOG.Archivi.Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_C.NESSUNO

                            str10 = "Non contabilizzato"
                        Case TERMOLOG.Archivi.Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_C.CONTATORE_CALORE
                            str10 = "Diretto"
                        Case TERMOLOG.Archivi.Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_C.Contabile
                            str10 = "Indiretto"
                    End Select
                    dataSet.Tables("UnitaContabilizzataC").Rows.Add(UI_tmp.Nome, str10)
                Next
            End If
        Else
            Select Case UI.TipoContabilizzazioneC
                Case TERMOLOG.Archivi.Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_C.NESSUNO

                    str10 = "Non contabilizzato"
                Case TERMOLOG.Archivi.Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_C.CONTATORE_CALORE
                    str10 = "Diretto"
                Case TERMOLOG.Archivi.Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_C.Contabile
                    str10 = "Indiretto"
            End Select
            dataSet.Tables("UnitaContabilizzataC").Rows.Add(UI.Nome, str10)
        End If

        ' Merges the cooling-metering group.
        document.MailMerge.ExecuteNestedGroup(dataSet, details)
        '----------------------------------------------------------------


        Dim VERIFICHE_LEGGE As Termolog.VerificheDiLegge.clVerificheLegge = VerificheLegge(risultati_2013.GUID_Certificazione)

        ' Only schema 1 fills the thermal inertia tables Ms and Yie. Their values come from the
        ' legal checks looked up by the certification GUID just above.
        If (schema = 1) Then

            'SCHEZA 1
            '------------------------------------------------------------------
            dataSet.Tables.Add("Ms")
            ' These columns hold the element name, the value, the limit and the pass or fail text.
            dataSet.Tables("Ms").Columns.Add("Elemento_Ms", GetType(String))
            dataSet.Tables("Ms").Columns.Add("Ms", GetType(String))
            dataSet.Tables("Ms").Columns.Add("LimiteMs", GetType(String))
            dataSet.Tables("Ms").Columns.Add("VerificaMs", GetType(String))

            details.Clear()
            de = New DictionaryEntry("Ms", String.Empty)
            details.Add(de)

            ' Rows are produced only when the checks exist, inertia verification is required and
            ' at least one element was verified. In every other case a single dash row is shown.
            If (VERIFICHE_LEGGE IsNot Nothing AndAlso VERIFICHE_LEGGE.InerziaTermica.VerificaRichiesta AndAlso VERIFICHE_LEGGE.InerziaTermica.ElementiVerificati.Count > 0) Then
                For Each el As Termolog.VerificheDiLegge.clElementoVerificatoDoppio In VERIFICHE_LEGGE.InerziaTermica.ElementiVerificati
                    ' Elements without a second description are left out of the Ms table. If none
                    ' has one, the table stays empty and the Ms region is removed.
                    If (Not String.IsNullOrEmpty(el.Descrizione2)) Then
                        ' The second value, limit and verdict of each double-checked element are
                        ' used. "N3" gives three decimals, so 0.12345 shows as "0.123".
                        dataSet.Tables("Ms").Rows.Add(el.Nome, el.Valore2.ToString("N3"), el.Limite2.ToString("N3"), el.Verificato2_ToString)
                    End If
                Next
            Else
                ' The dash row keeps the Ms table visible with placeholder content.
                dataSet.Tables("Ms").Rows.Add("-", "-", "-", "-")
            End If
            ' Merges the Ms group.
            document.MailMerge.ExecuteNestedGroup(dataSet, details)
            '-----------------------------------------------------------------------------------

            '4.10.5___________________________________________________________________________
            dataSet.Tables.Add("Yie")
            ' The Yie table uses the first value, limit and verdict of the same elements, without
            ' the description filter used for Ms.
            dataSet.Tables("Yie").Columns.Add("Elemento_Yie_opache_vert", GetType(String))
            dataSet.Tables("Yie").Columns.Add("Yie", GetType(String))
            dataSet.Tables("Yie").Columns.Add("LimiteYie", GetType(String))
            dataSet.Tables("Yie").Columns.Add("VerificaYie", GetType(String))

            details.Clear()
            de = New DictionaryEntry("Yie", String.Empty)
            details.Add(de)

            If (VERIFICHE_LEGGE IsNot Nothing AndAlso VERIFICHE_LEGGE.InerziaTermica.VerificaRichiesta AndAlso VERIFICHE_LEGGE.InerziaTermica.ElementiVerificati.Count > 0) Then
                For Each el As Termolog.VerificheDiLegge.clElementoVerificatoDoppio In VERIFICHE_LEGGE.InerziaTermica.ElementiVerificati
                    ' Every verified element gets a row here, with "N3" formatting.
                    dataSet.Tables("Yie").Rows.Add(el.Nome, el.Valore.ToString("N3"), el.Limite.ToString("N3"), el.Verificato_ToString)
                Next
            Else
                dataSet.Tables("Yie").Rows.Add("-", "-", "-", "-")
            End If

            ' Merges the Yie group.
            document.MailMerge.ExecuteNestedGroup(dataSet, details)
        End If

        '-----------------------------------------------------------------------------------

        'Campi schema 1
        '---------------------------------------------------------
        dataSet = New DataSet
        dataSet.Tables.Add("Canc_Schema1_CAP04")
        dataSet.Tables("Canc_Schema1_CAP04").Columns.Add("RetiTELER", GetType(String))
        dataSet.Tables("Canc_Schema1_CAP04").Columns.Add("DescRetiTELER", GetType(String))
        dataSet.Tables("Canc_Schema1_CAP04").Columns.Add("DescBACS", GetType(String))
        dataSet.Tables("Canc_Schema1_CAP04").Columns.Add("RiflCOP", GetType(String))
        dataSet.Tables("Canc_Schema1_CAP04").Columns.Add("DescRIFL", GetType(String))
        dataSet.Tables("Canc_Schema1_CAP04").Columns.Add("RiflCOP_piane", GetType(String))
        dataSet.Tables("Canc_Schema1_CAP04").Columns.Add("RiflCOP_falda", GetType(String))
        dataSet.Tables("Canc_Schema1_CAP04").Columns.Add("DescNoRIFL", GetType(String))
        dataSet.Tables("Canc_Schema1_CAP04").Columns.Add("TecnPASS", GetType(String))
        dataSet.Tables("Canc_Schema1_CAP04").Columns.Add("DescTecnPASS", GetType(String)) '4.10.1
        dataSet.Tables("Canc_Schema1_CAP04").Columns.Add("MisENER", GetType(String))
        dataSet.Tables("Canc_Schema1_CAP04").Columns.Add("DescMisENER", GetType(String))
        dataSet.Tables("Canc_Schema1_CAP04").Columns.Add("ContCal", GetType(String))
        dataSet.Tables("Canc_Schema1_CAP04").Columns.Add("ContFreddo", GetType(String))
        dataSet.Tables("Canc_Schema1_CAP04").Columns.Add("ContAcs", GetType(String))
        dataSet.Tables("Canc_Schema1_CAP04").Columns.Add("DescCONT", GetType(String))
        dataSet.Tables("Canc_Schema1_CAP04").Columns.Add("Schema1Cap4_2", GetType(String))
        dataSet.Tables("Canc_Schema1_CAP04").Columns.Add("QRw", GetType(String))
        dataSet.Tables("Canc_Schema1_CAP04").Columns.Add("QRw_h_c", GetType(String))
        dataSet.Tables("Canc_Schema1_CAP04").Columns.Add("Sfotovolt", GetType(String))
        dataSet.Tables("Canc_Schema1_CAP04").Columns.Add("Pfotovolt", GetType(String))
        dataSet.Tables("Canc_Schema1_CAP04").Columns.Add("DescImpRen", GetType(String))
        dataSet.Tables("Canc_Schema1_CAP04").Columns.Add("SistREG", GetType(String))
        dataSet.Tables("Canc_Schema1_CAP04").Columns.Add("SistCOMP", GetType(String))
        dataSet.Tables("Canc_Schema1_CAP04").Columns.Add("DescSistCOMP", GetType(String))
        dataSet.Tables("Canc_Schema1_CAP04").Columns.Add("Schema1Cap4_3", GetType(String))
        dataSet.Tables("Canc_Schema1_CAP04").Columns.Add("Schema1Cap4", GetType(String))
        dataSet.Tables("Canc_Schema1_CAP04").Columns.Add("Desc3.3.4_lettc", GetType(String))
        dataSet.Tables("Canc_Schema1_CAP04").Columns.Add("Desc_potenza_rinn", GetType(String))

        details.Clear()
        de = New DictionaryEntry("Canc_Schema1_CAP04", String.Empty)
        details.Add(de)

        ' The GUIDs of solar thermal and photovoltaic systems introduced by the SuperBonus
        ' scenario are collected here. In SuperBonusCertificatore mode, only these systems are
        ' reported below.
        Dim GUIDSolariAggiunti As New List(Of String)
        ' Outside SuperBonusCertificatore mode the list stays empty and is not consulted.
        If (p_prog.SuperBonusCertificatore) Then
            ' Each substitution of type E_SOLARETERMICO_FOTOVOLTAICO may contribute a thermal
            ' GUID, a PV GUID or both, and empty GUIDs are ignored.
            For i As Integer = 0 To ScenarioSuperBonus.Sostituzioni.Count - 1
                With ScenarioSuperBonus.Sostituzioni(i)
                    ' Other substitution types are ignored.
                    If (.Tipo = TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO) Then
                        If (Not String.IsNullOrEmpty(.GUIDSolareTermico)) Then
                            GUIDSolariAggiunti.Add(.GUIDSolareTermico)
                        End If
                        If (Not String.IsNullOrEmpty(.GUIDSolareFoto)) Then
                            GUIDSolariAggiunti.Add(.GUIDSolareFoto)
                        End If
                    End If
                End With
            Next
        End If
        ' The active PV systems of the existing state are listed. With none, every PV key is set
        ' to "-" in the Else branch.
        If (p_ed.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False).Count > 0) Then
            For Each SolFot As TERMOLOG.Archivi.cl_SolareFotovoltaico In p_ed.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False)
                With SolFot
                    ' Each system's own Stato must still equal STATODIFATTO to be reported.
                    If (.Stato <> "STATODIFATTO") Then Continue For
                    ' In SuperBonusCertificatore mode, systems not added by the scenario are
                    ' skipped.
                    If (p_prog.SuperBonusCertificatore) Then
                        If (Not GUIDSolariAggiunti.Contains(SolFot.GUID)) Then
                            Continue For
                        End If
                    End If
                    ' For a certification of a single unit, whose GUID differs from the
                    ' building's, a PV system that does not serve that unit is skipped. A
                    ' building-level certification reports every PV system.
                    If (risultati_2013 IsNot Nothing AndAlso p_ed.GUID <> risultati_2013.GUID_Certificazione AndAlso (Not .ServeUI(risultati_2013.GUID_Certificazione))) Then
                        'non lo faccio
                    Else
                        ' The PV project file is found through the system's file name in
                        ' P_foldertemp and loaded before its collector name, tilt, azimuth and
                        ' gross area are read.
                        Dim SlrPhv As New TERMOLOG.Archivi.Solare.clSolarePhv(.nomeFileSlrY(P_foldertemp), "", P_foldertemp, False, True)
                        SlrPhv.Carica()
                        ' Keys are stored in upper case, such as "SFOTOVOLT". Dictionary.Add
                        ' raises on a key already present, and On Error Resume Next skips that
                        ' call, so with several systems the first one's values stay.
                        dizionario.Add("tipocolfot".ToUpper, SlrPhv.NomeCollettore)
                        dizionario.Add("InclColFot".ToUpper, SlrPhv.intInclinazione.ToString)
                        dizionario.Add("OrientColFot".ToUpper, SlrPhv.intAzimut.ToString)
                        dizionario.Add("Sfotovolt".ToUpper, Format(SlrPhv.Slorda, "#,##0.00"))
                        ' The minimum required PV power is derived from the gross area and the
                        ' certification GUID, then formatted with two decimals.
                        dizionario.Add("Pfotovolt".ToUpper, Format(TERMOLOG.Archivi.md_VerificheDiLegge.LIMITE_Legge90_PotenzaMinima_PHV(SlrPhv.Slorda, risultati_2013.GUID_Certificazione), "#,##0.00"))
                    End If
                End With
            Next
        Else

            ' Unlike the thermal branch, these dash values are added without checking for existing
            ' keys. A key already present is kept through the skipped Add.
            dizionario.Add("tipocolfot".ToUpper, "-")
            dizionario.Add("InclColFot".ToUpper, "-")
            dizionario.Add("OrientColFot".ToUpper, "-")
            dizionario.Add("Sfotovolt".ToUpper, "-")
            dizionario.Add("Pfotovolt".ToUpper, "-")

        End If

        ' Solar thermal follows the same pattern as PV. Each key is added only if absent, so
        ' values supplied by the caller or by an earlier collector take precedence.
        If (p_ed.Get_SolariTermici_Attivi("STATODIFATTO").Count > 0) Then
            For Each Z As TERMOLOG.Archivi.cl_SolareTermico In p_ed.Get_SolariTermici_Attivi("STATODIFATTO")
                With Z
                    If (.Stato <> "STATODIFATTO") Then Continue For
                    If (p_prog.SuperBonusCertificatore) Then
                        If (Not GUIDSolariAggiunti.Contains(Z.GUID)) Then
                            Continue For
                        End If
                    End If
                    If (.Nome = "Solare termico scenario" AndAlso (Not p_prog.SuperBonusCertificatore OrElse (p_prog.SuperBonusCertificatore AndAlso (Not GUIDSolariAggiunti.Contains(Z.GUID))))) Then
                        'non faccio nulla
                    Else
                        ' The thermal project file is loaded from P_foldertemp to read the
                        ' collector name, tilt, azimuth and total collecting area.
                        Dim solare As New TERMOLOG.Archivi.Solare.clSolare(.nomeFileSlrX(P_foldertemp), "", P_foldertemp, False, False, False, True)
                        solare.Carica(True)
                        ' The ContainsKey checks use the upper-case spelling of each key, so they
                        ' match the keys added next.
                        If (Not dizionario.ContainsKey("TIPOCOL")) Then
                            dizionario.Add("tipocol".ToUpper, solare.NomeCollettore)
                        End If
                        If (Not dizionario.ContainsKey("INCLCOL")) Then
                            dizionario.Add("InclCol".ToUpper, solare.Inclinazione.ToString)
                        End If
                        If (Not dizionario.ContainsKey("ORIENTCOL")) Then
                            dizionario.Add("OrientCol".ToUpper, solare.Azimut.ToString)
                        End If
                        If (Not dizionario.ContainsKey("POTSOL")) Then
                            dizionario.Add("PotSol".ToUpper, CStr(solare.AreaTotaleCaptazione))
                        End If

                        ' With a storage tank, the building's tanks are searched for the matching
                        ' GUID and its volume is written with two decimals. If no tank matches,
                        ' CAPACCCOL is not set here.
                        If (.boolHoAccumulo) Then
                            ' The search runs through every tank, and only the first match can set
                            ' the key because later Adds are guarded.
                            For s As Integer = 0 To p_ed.Accumuli.Count - 1
                                If (p_ed.Accumuli(s).GUID = .GUID_ACCUMULO) Then
                                    If (Not dizionario.ContainsKey("CAPACCCOL")) Then
                                        dizionario.Add("CapAccCol".ToUpper, p_ed.Accumuli(s).VolumeAccumulo.ToString("N2"))
                                    End If
                                End If
                            Next
                        Else
                            ' Without a storage tank, the capacity shows "-" unless a value is
                            ' already present.
                            If (Not dizionario.ContainsKey("CAPACCCOL")) Then
                                dizionario.Add("CapAccCol".ToUpper, "-")
                            End If
                        End If
                    End If
                End With
            Next
        Else
            ' With no active solar thermal system, each thermal key defaults to "-" only when
            ' absent.
            If (Not dizionario.ContainsKey("tipocol".ToUpper)) Then
                dizionario.Add("tipocol".ToUpper, "-")
            End If
            If (Not dizionario.ContainsKey("InclCol".ToUpper)) Then
                dizionario.Add("InclCol".ToUpper, "-")

            End If
            If (Not dizionario.ContainsKey("OrientCol".ToUpper)) Then
                dizionario.Add("OrientCol".ToUpper, "-")
            End If
            If (Not dizionario.ContainsKey("PotSol".ToUpper)) Then
                dizionario.Add("PotSol".ToUpper, "-")
            End If
            If (Not dizionario.ContainsKey("CAPACCCOL")) Then
                dizionario.Add("CapAccCol".ToUpper, "-")
            End If
        End If

        ' The schema 1 row collects the project-wide texts from dizionario, the renewable energy
        ' quantities from the results and the regulatory text chosen by decree.
        If (schema = 1) Then

            Dim RetiTELER As String = GetField("RetiTELER", dizionario, "")
            Dim DescRetiTELER As String = GetField("DescRetiTELER", dizionario, "")
            Dim DescBACS As String = GetField("DescBACS", dizionario, "")
            Dim MisENER As String = GetField("MisENER", dizionario, "")
            Dim DescMisENER As String = GetField("DescMisENER", dizionario, "")
            Dim ContCal As String = GetField("ContCal", dizionario, "")
            Dim ContFreddo As String = GetField("ContFreddo", dizionario, "")
            Dim ContAcs As String = GetField("ContAcs", dizionario, "")
            Dim DescCONT As String = GetField("DescCONT", dizionario, "")
            Dim Schema1Cap4_2 As String = String.Empty
            ' IIf evaluates both arguments. It picks the CENED2 figure when the project was
            ' calculated with that engine, formatted with one decimal, so 1234.56 shows as
            ' "1,234.6".
            Dim QRw As String = Format(IIf(p_prog.IsCalcolatoMotoreCENED2, risultati_2013.QrW_CENED2, risultati_2013.QrW), "#,##0.0")
            Dim QRw_h_c As String = Format(IIf(p_prog.IsCalcolatoMotoreCENED2, risultati_2013.Qrgl_CENED2, risultati_2013.Qrgl), "#,##0.0")
            Dim Sfotovolt As String = GetField("Sfotovolt", dizionario, "")
            Dim Pfotovolt As String = GetField("Pfotovolt", dizionario, "")
            Dim DescImpRen As String = GetField("DescImpRen", dizionario, "")

            ' With the CENED2 engine, each renewable plant of the project adds its own description
            ' line, built from the municipality and province, to DescImpRen.
            If (p_prog.IsCalcolatoMotoreCENED2) Then
                ' A missing or empty plant list leaves DescImpRen as read from dizionario.
                If (p_prog.ImpiantiFER IsNot Nothing AndAlso p_prog.ImpiantiFER.Count > 0) Then
                    Dim lstStr As New List(Of String)
                    For Each imp As TERMOLOG.Archivi.Progetto.clImpiantoFER In p_prog.ImpiantiFER
                        lstStr.Add(imp.ToString((p_prog.Comune), p_prog.istanzaComune.Provincia))
                    Next
                    ' A separating newline is added only when text already exists. Existing "A"
                    ' with plants P1 and P2 becomes "A", "P1" and "P2" on three lines.
                    If (Not String.IsNullOrEmpty(DescImpRen)) Then DescImpRen &= ControlChars.NewLine
                    DescImpRen &= String.Join(ControlChars.NewLine, lstStr)
                End If
            End If

            Dim SistREG As String = GetField("SistREG", dizionario, "")
            Dim SistCOMP As String = GetField("SistCOMP", dizionario, "")
            Dim DescSistCOMP As String = GetField("DescSistCOMP", dizionario, "")
            Dim Schema1Cap4_3 As String = String.Empty   '4.10.4
            Dim Schema1Cap4 As String = String.Empty   '4.10.5
            Dim Desc3_3_4_lettc As String = GetField("Desc3.3.4_lettc", dizionario, "")
            Dim DescPotenzaRinn As String = ""

            ' The decree picks the regulatory sentences shown in the row. LOMBARDIA sets all four
            ' texts, while VALLE_AOSTA leaves Schema1Cap4 empty. PROVINCIA_TRENTO and any other
            ' decree leave all four empty.
            Select Case DecretoTemplate
                Case TERMOLOG.Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX, TERMOLOG.Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX, TERMOLOG.Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                    Schema1Cap4_2 = "Utilizzazione di fonti di energia rinnovabili per la copertura dei consumi di calore, di elettricità e per il raffrescamento secondo i principi minimi di integrazione, le modalità e le decorrenze di cui all'allegato 3, del decreto legislativo 3 marzo 2011, n.28 e s.m.i."
                    Schema1Cap4_3 = "Verifiche di cui alla lettera b) del punto 3.3.4 del decreto di cui all’articolo 4, comma 1 del decreto legislativo 192/2005"
                    DescPotenzaRinn = "Descrizione e potenza degli impianti alimentati da fonti rinnovabili:" '4.10.4

                    Schema1Cap4 = "Verifiche di cui alla lettera c) del punto 3.3.4 del decreto di cui all’articolo 4, comma 1 del decreto legislativo 192/2005" '4.10.5

                Case TERMOLOG.Archivi.clProgetto.eDECRETO.legge90_VALLE_AOSTA
                    Schema1Cap4_2 = "Utilizzazione di fonti di energia rinnovabili per la copertura dei consumi di calore, di elettricità e per il raffrescamento secondo i principi minimi di integrazione, le modalità e le decorrenze di cui al punto 9.4 dell’allegato alla d.G.r. 272/2016"
                    Schema1Cap4_3 = "Verifiche di cui al punto 9.3, lettera D. - b) dell’allegato alla d.G.r. 272/2016"

                    DescPotenzaRinn = "Descrizione e potenza degli impianti alimentati da fonti rinnovabili:" '4.10.4

                Case TERMOLOG.Archivi.clProgetto.eDECRETO.Legge90_LOMBARDIA
                    Schema1Cap4_2 = "Utilizzazione di fonti di energia rinnovabili per la copertura dei consumi di calore, di elettricità e per il raffrescamento  di cui ai punti 6.13 e 6.15 dell’Allegato del decreto attuativo della DGR 3868 del 17.7.2015."

                    DescPotenzaRinn = "Descrizione e potenza degli impianti alimentati da fonti rinnovabili (specificare anche le caratteristiche e l’ubicazione  (comune, indirizzo, foglio e particella catastale) di eventuali impianti per cui ci si avvale della possibilità prevista al  punto 2 della DGR 2480 del 18.11.2019), allegando l’atto di assenso del legittimo proprietario o dell’avente titolo"

                    Schema1Cap4_3 = "Verifiche di cui al punto 6.16 lettera b) dell’Allegato 1 decreto attuativo della DGR 3868 del 17.7.2015."
                    Schema1Cap4 = "Verifiche di di cui al punto 6.16 lettera c) dell’Allegato 1 del decreto attuativo della DGR 3868 del 17.7.2015." '4.10.5
                ' For this decree and any value not listed, the four texts keep their empty
                ' initial values.
                Case TERMOLOG.Archivi.clProgetto.eDECRETO.legge90_PROVINCIA_TRENTO
                    'non faccio nulla
            End Select

            dataSet.Tables("Canc_Schema1_CAP04").Rows.Add(
                RetiTELER, DescRetiTELER, DescBACS, RiflCOP, DescRIFL, RiflCOP_piane, RiflCOP_falda, DescNoRIFL, TecnPASS, DescTecnPASS, MisENER, DescMisENER, ContCal, ContFreddo, ContAcs, DescCONT, Schema1Cap4_2, QRw, QRw_h_c, Sfotovolt, Pfotovolt, DescImpRen, SistREG, SistCOMP, DescSistCOMP, Schema1Cap4_3, Schema1Cap4, Desc3_3_4_lettc, DescPotenzaRinn)    '4.10.5
        End If

        ' Merges the schema 1 group, which is removed when schema is not 1 because the table then
        ' has no rows.
        document.MailMerge.ExecuteNestedGroup(dataSet, details)

        ' The merged document is saved over the working copy made at the start, so the caller
        ' finds the result at TemplateLavoro.
        document.Save(TemplateLavoro)
        ' Close releases the document after saving.
        document.Close()

    End Sub
End Class
