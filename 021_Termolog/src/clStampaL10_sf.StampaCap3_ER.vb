' Fills the chapter 3 Word template with climate data, heated and cooled volumes, zone temperature
' and humidity set-points and per-unit metering labels, then writes the result to the caller's
' working path. stampaCap3_ER copies the template over TemplateLavoro, opens the copy with
' Syncfusion DocIO, and runs seven mail-merge passes. Each pass builds a fresh one-table DataSet
' and names that table as the group region to fill. Most passes read from the class's p_prog and
' p_ed members and branch on whether heating is centralised. The document is saved back to the
' same path only after the last pass.
Imports LoGicAL_Validazione
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS
Imports TERMOLOG.Archivi

Partial Public Class clStampaL10_sf

    ''' <summary>
    ''' TemplateLavoro is the destination path. It is overwritten by the copy and then by the final
    ''' save, and it is never reassigned here. dizionario supplies the text fields of the first
    ''' pass, and UI is the unit used whenever heating is not centralised.
    ''' </summary>
    Public Sub stampaCap3_ER(ByRef TemplateLavoro As String, dizionario As Dictionary(Of String, String), UI As Edificio.UnitàImmobiliare)
        ' On Error Resume Next

        Dim fNameTemplate As String
        fNameTemplate = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "L10_Schema12_Cap_03_ER_sf.doc")
        ' The third argument True lets an existing file at TemplateLavoro be replaced, so repeated
        ' prints to the same path do not throw.
        IO.File.Copy(fNameTemplate, TemplateLavoro, True)

        Dim wordDoc As New WordDocument()
        wordDoc.Open(TemplateLavoro, FormatType.Doc)
        ' These options apply to every later ExecuteNestedGroup call, so template content left
        ' without data is removed or cleared rather than printed as raw merge fields.
        wordDoc.MailMerge.RemoveEmptyGroup = True
        wordDoc.MailMerge.RemoveEmptyParagraphs = True
        wordDoc.MailMerge.ClearFields = True
        wordDoc.MailMerge.MappedFields.Clear()

        ' mergeTableNames is reused by every pass. It is cleared before each new entry so only the
        ' current table's group is merged.
        Dim mergeTableNames As New ArrayList
        Dim Metatable As DictionaryEntry
        Dim ds As DataSet


        ds = New DataSet
        ds.Tables.Add("Schema12_ER")
        ds.Tables("Schema12_ER").Columns.Add("GradiGiorno", GetType(String))
        ds.Tables("Schema12_ER").Columns.Add("TMinProgetto_K", GetType(String))
        ds.Tables("Schema12_ER").Columns.Add("Tmaxestiva_K", GetType(String))
        ds.Tables("Schema12_ER").Columns.Add("CriterioVolumi", GetType(String))
        ds.Tables("Schema12_ER").Columns.Add("RetiTELER", GetType(String))
        ds.Tables("Schema12_ER").Columns.Add("BACS", GetType(String))
        ds.Tables("Schema12_ER").Columns.Add("MatRiflCOP", GetType(String))
        ds.Tables("Schema12_ER").Columns.Add("TecnPASS", GetType(String))
        ds.Tables("Schema12_ER").Columns.Add("MisENER", GetType(String))
        ds.Tables("Schema12_ER").Columns.Add("DescMisENER", GetType(String))
        ds.Tables("Schema12_ER").Columns.Add("Cont", GetType(String))
        ds.Tables("Schema12_ER").Columns.Add("ContFreddo", GetType(String))
        ds.Tables("Schema12_ER").Columns.Add("ContACS", GetType(String))
        ds.Tables("Schema12_ER").Columns.Add("DescCONT", GetType(String))
        ds.Tables("Schema12_ER").Columns.Add("SistCOMP", GetType(String))
        ds.Tables("Schema12_ER").Columns.Add("DescSistCOMP", GetType(String))

        mergeTableNames.Clear()
        ' The entry's key must equal both the DataTable name and the group region name in the
        ' template, or the pass fills nothing.
        Metatable = New DictionaryEntry("Schema12_ER", String.Empty)
        mergeTableNames.Add(Metatable)


        ' Each text field comes from dizionario through GetField with an empty string as the third
        ' argument. The key names match the column names added above.
        Dim CriterioVolumi As String = GetField("CriterioVolumi", dizionario, "")
        Dim RetiTELER As String = GetField("RetiTELER", dizionario, "")
        Dim BACS As String = GetField("BACS", dizionario, "")
        Dim MatRiflCOP As String = GetField("MatRiflCOP", dizionario, "")
        Dim TecnPASS As String = GetField("TecnPASS", dizionario, "")
        Dim MisENER As String = GetField("MisENER", dizionario, "")
        Dim DescMisENER As String = GetField("DescMisENER", dizionario, "")
        Dim Cont As String = GetField("Cont", dizionario, "")
        Dim ContFreddo As String = GetField("ContFreddo", dizionario, "")
        Dim ContACS As String = GetField("ContACS", dizionario, "")
        Dim DescCONT As String = GetField("DescCONT", dizionario, "")
        Dim SistCOMP As String = GetField("SistCOMP", dizionario, "")
        Dim DescSistCOMP As String = GetField("DescSistCOMP", dizionario, "")

        ' Rows.Add with an object array is positional, so the order must match the column order
        ' above. Temperatures are shifted from degrees Celsius to kelvin and shown with one
        ' decimal. For example, TRif = -5.27 gives 267.88, printed as "267.9" (or "267,9" under a
        ' comma-decimal culture).
        ds.Tables("Schema12_ER").Rows.Add({p_prog.istanzaComune.GradiGiorno.ToString, (p_prog.istanzaComune.TRif + 273.15).ToString("N1"), (p_prog.istanzaComune.TMax_Estiva_1994 + 273.15).ToString("N1"), CriterioVolumi, RetiTELER, BACS, MatRiflCOP, TecnPASS, MisENER, DescMisENER, Cont, ContFreddo, ContACS, DescCONT, SistCOMP, DescSistCOMP})
        wordDoc.MailMerge.ExecuteNestedGroup(ds, mergeTableNames)


        'Tabella Vetri/Serre
        ds = New DataSet
        ds.Tables.Add("EdificiSeV")
        ds.Tables("EdificiSeV").Columns.Add("EdificiSeV", GetType(String))
        ds.Tables("EdificiSeV").Columns.Add("Sdisp", GetType(String))
        ds.Tables("EdificiSeV").Columns.Add("Vlordo", GetType(String))
        ds.Tables("EdificiSeV").Columns.Add("SsuV", GetType(String))
        ds.Tables("EdificiSeV").Columns.Add("Sutile", GetType(String))

        mergeTableNames.Clear()
        Metatable = New DictionaryEntry("EdificiSeV", String.Empty)
        mergeTableNames.Add(Metatable)

        Dim nome_imp As String

        ' With centralised heating the row describes the whole building. It uses p_ed totals and
        ' E_COSA_S_V.TUTTO with an empty GUID. Otherwise it uses the single unit UI and its GUID.
        If (p_ed.CENTRALIZZATO_Riscaldamento = True) Then
            nome_imp = ClGlobal.nome_Impianto_RISCALDAMENTO_2013(p_ed, "")
            ' The "#,##0.00" format groups thousands and keeps two decimals. For example, 1234.5
            ' prints as "1,234.50" under an invariant-style culture.
            ds.Tables("EdificiSeV").Rows.Add({nome_imp, Format(p_ed.Superficie_2013, "#,##0.00"), Format(p_ed.VolumeLordo_H_2013, "#,##0.00"), Format(p_ed.SsuV_2013, "#,##0.00"), Format(p_prog.IstanzaProprieta.Calcola_SuperficieNetta_H(clProprietaProgetto.E_COSA_S_V.TUTTO, "", p_ed), "#,##0.00")})
        Else
            nome_imp = ClGlobal.nome_Impianto_RISCALDAMENTO_2013(p_ed, UI.GUID)
            ds.Tables("EdificiSeV").Rows.Add({nome_imp, Format(UI.Superficie_2013, "#,##0.00"), Format(UI.VolumeLordo_H_2013, "#,##0.00"), Format(UI.SsuV_2013, "#,##0.00"), Format(p_prog.IstanzaProprieta.Calcola_SuperficieNetta_H(clProprietaProgetto.E_COSA_S_V.UI, UI.GUID, p_ed), "#,##0.00")})
        End If




        wordDoc.MailMerge.ExecuteNestedGroup(ds, mergeTableNames)


        ds = New DataSet
        ds.Tables.Add("EdificiTempUmidita")
        ds.Tables("EdificiTempUmidita").Columns.Add("EdificiTempUmidita", GetType(String))
        ds.Tables("EdificiTempUmidita").Columns.Add("NomeZona", GetType(String))
        ds.Tables("EdificiTempUmidita").Columns.Add("Tinv", GetType(String))
        ds.Tables("EdificiTempUmidita").Columns.Add("Fiinv", GetType(String))

        mergeTableNames.Clear()
        Metatable = New DictionaryEntry("EdificiTempUmidita", String.Empty)
        mergeTableNames.Add(Metatable)

        If (p_ed.CENTRALIZZATO_Riscaldamento = True) Then

            ' Zones are read from index 1 up to gb_numZone inclusive, so gb_Zone is treated as
            ' 1-based. A count of zero adds no rows, and RemoveEmptyGroup then drops the group.
            For iZ As Integer = 1 To p_prog.IstanzaProprieta.gb_numZone
                ' In the centralised case, zones are filtered by the class's default indexed
                ' property, keyed by the zone's owning unit GUID. Each selected zone adds one row.
                If Me(p_prog.IstanzaProprieta.gb_Zone(iZ).GUIDUI_ZR) Then
                    ' The row looks up the unit name through p_ed.UnitàImmobiliari.Find, so the
                    ' zone's GUIDUI_ZR is expected to be present in that collection. Temperature
                    ' keeps one decimal and humidity none. For example, 20.04 becomes "20.0" and
                    ' 50.6 becomes "51".
                    ds.Tables("EdificiTempUmidita").Rows.Add({p_ed.UnitàImmobiliari.Find(p_prog.IstanzaProprieta.gb_Zone(iZ).GUIDUI_ZR).Nome, p_prog.IstanzaProprieta.gb_Zone(iZ).Nome, Format(p_prog.IstanzaProprieta.gb_Zone(iZ).Til, "0.0"), Format(p_prog.IstanzaProprieta.gb_Zone(iZ).FIil, "0")})
                End If
            Next
        Else
            For iZ As Integer = 1 To p_prog.IstanzaProprieta.gb_numZone
                ' In the per-unit case, only zones whose owning GUID equals UI.GUID are listed.
                If (p_prog.IstanzaProprieta.gb_Zone(iZ).GUIDUI_ZR = UI.GUID) Then
                    ds.Tables("EdificiTempUmidita").Rows.Add({p_ed.UnitàImmobiliari.Find(p_prog.IstanzaProprieta.gb_Zone(iZ).GUIDUI_ZR).Nome, p_prog.IstanzaProprieta.gb_Zone(iZ).Nome, Format(p_prog.IstanzaProprieta.gb_Zone(iZ).Til, "0.0"), Format(p_prog.IstanzaProprieta.gb_Zone(iZ).FIil, "0")})
                End If
            Next
        End If


        wordDoc.MailMerge.ExecuteNestedGroup(ds, mergeTableNames)


        ds = New DataSet
        ds.Tables.Add("UnitaContabilizzata")
        ds.Tables("UnitaContabilizzata").Columns.Add("unita_imm_contab", GetType(String))
        ds.Tables("UnitaContabilizzata").Columns.Add("unita_imm_contab_dir", GetType(String))


        mergeTableNames.Clear()
        Metatable = New DictionaryEntry("UnitaContabilizzata", String.Empty)
        mergeTableNames.Add(Metatable)


        ' The label is declared once, outside the loop. The Select has no Case Else, so a unit
        ' whose type matches none of the three cases inherits the previous unit's label, or "Non
        ' contabilizzato" if it is the first.
        Dim sTipoContabilizzazioneH As String = "Non contabilizzato"
        If (p_ed.CENTRALIZZATO_Riscaldamento = True) Then
            ' This loops over the class's own UnitàImmobiliari collection, not
            ' p_ed.UnitàImmobiliari. An empty collection adds no rows.
            If (UnitàImmobiliari.Count > 0) Then
                For Each unita As Edificio.UnitàImmobiliare In UnitàImmobiliari
                    Select Case unita.TipoContabilizzazioneH
                        Case Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_H.NESSUNO
                            sTipoContabilizzazioneH = "Non contabilizzato"
                        Case Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_H.CONTATORE_CALORE
                            ' A heat meter maps to "Diretto" (direct) and distributors map to
                            ' "Indiretto" (indirect). The per-unit branch below uses the same
                            ' mapping.
                            sTipoContabilizzazioneH = "Diretto"
                        Case Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_H.RIPARTITORI
                            sTipoContabilizzazioneH = "Indiretto"
                    End Select

                    ds.Tables("UnitaContabilizzata").Rows.Add({unita.Nome, sTipoContabilizzazioneH})
                Next

            End If
        Else

            Select Case UI.TipoContabilizzazioneH
                Case Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_H.NESSUNO
                    sTipoContabilizzazioneH = "Non contabilizzato"
                Case Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_H.CONTATORE_CALORE
                    sTipoContabilizzazioneH = "Diretto"
                Case Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_H.RIPARTITORI
                    sTipoContabilizzazioneH = "Indiretto"
            End Select

            ' With independent heating, only the unit being printed gets a row.
            ds.Tables("UnitaContabilizzata").Rows.Add({UI.Nome, sTipoContabilizzazioneH})
        End If


        wordDoc.MailMerge.ExecuteNestedGroup(ds, mergeTableNames)

        'Tabella Vetri/Serre C
        ds = New DataSet
        ds.Tables.Add("EdificiSeVC")
        ds.Tables("EdificiSeVC").Columns.Add("EdificiSeVC", GetType(String))
        ds.Tables("EdificiSeVC").Columns.Add("SlordaC", GetType(String))
        ds.Tables("EdificiSeVC").Columns.Add("VlordoC", GetType(String))
        ds.Tables("EdificiSeVC").Columns.Add("SutileC", GetType(String))


        mergeTableNames.Clear()
        Metatable = New DictionaryEntry("EdificiSeVC", String.Empty)
        mergeTableNames.Add(Metatable)

        ' If the building has no cooling system, a single row of dashes is added so the cooling
        ' table still appears with placeholders. The branch on heating centralisation below is
        ' skipped.
        If (p_prog.EdificioNonDotatoDiImpianto_RAFF_2013) Then
            ds.Tables("EdificiSeVC").Rows.Add({"-", "-", "-", "-"})
        Else

            ' The cooling table still branches on the heating flag and uses the heating system's
            ' name. It swaps in the _C volume and Calcola_SuperficieNetta_C, and it has no S/V
            ' column.
            If (p_ed.CENTRALIZZATO_Riscaldamento = True) Then
                nome_imp = ClGlobal.nome_Impianto_RISCALDAMENTO_2013(p_ed, "")
                ds.Tables("EdificiSeVC").Rows.Add({nome_imp, Format(p_ed.Superficie_2013, "#,##0.00"), Format(p_ed.VolumeLordo_C_2013, "#,##0.00"), Format(p_prog.IstanzaProprieta.Calcola_SuperficieNetta_C(clProprietaProgetto.E_COSA_S_V.TUTTO, "", p_ed), "#,##0.00")})
            Else
                nome_imp = ClGlobal.nome_Impianto_RISCALDAMENTO_2013(p_ed, UI.GUID)
                ds.Tables("EdificiSeVC").Rows.Add({nome_imp, Format(UI.Superficie_2013, "#,##0.00"), Format(UI.VolumeLordo_C_2013, "#,##0.00"), Format(p_prog.IstanzaProprieta.Calcola_SuperficieNetta_C(clProprietaProgetto.E_COSA_S_V.UI, UI.GUID, p_ed), "#,##0.00")})

            End If


        End If

        wordDoc.MailMerge.ExecuteNestedGroup(ds, mergeTableNames)


        ds = New DataSet
        ds.Tables.Add("EdificiTempUmidita2")
        ds.Tables("EdificiTempUmidita2").Columns.Add("EdificiTempUmidita2", GetType(String))
        ds.Tables("EdificiTempUmidita2").Columns.Add("NomeZona", GetType(String))
        ds.Tables("EdificiTempUmidita2").Columns.Add("Test", GetType(String))
        ds.Tables("EdificiTempUmidita2").Columns.Add("Fiest", GetType(String))


        mergeTableNames.Clear()
        Metatable = New DictionaryEntry("EdificiTempUmidita2", String.Empty)
        mergeTableNames.Add(Metatable)

        ' The cooling set-point table follows the same no-cooling placeholder rule as the cooling
        ' volume table above.
        If (p_prog.EdificioNonDotatoDiImpianto_RAFF_2013) Then
            ds.Tables("EdificiTempUmidita2").Rows.Add({"-", "-", "-", "-"})
        Else

            If (p_ed.CENTRALIZZATO_Riscaldamento = True) Then

                For iZ As Integer = 1 To p_prog.IstanzaProprieta.gb_numZone
                    If Me(p_prog.IstanzaProprieta.gb_Zone(iZ).GUIDUI_ZR) Then
                        ' This row matches the heating zone row, but reads the summer values Tie
                        ' and FIie in place of Til and FIil.
                        ds.Tables("EdificiTempUmidita2").Rows.Add({p_ed.UnitàImmobiliari.Find(p_prog.IstanzaProprieta.gb_Zone(iZ).GUIDUI_ZR).Nome, p_prog.IstanzaProprieta.gb_Zone(iZ).Nome, Format(p_prog.IstanzaProprieta.gb_Zone(iZ).Tie, "0.0"), Format(p_prog.IstanzaProprieta.gb_Zone(iZ).FIie, "0")})
                    End If
                Next
            Else
                For iZ As Integer = 1 To p_prog.IstanzaProprieta.gb_numZone
                    If (p_prog.IstanzaProprieta.gb_Zone(iZ).GUIDUI_ZR = UI.GUID) Then
                        ds.Tables("EdificiTempUmidita2").Rows.Add({p_ed.UnitàImmobiliari.Find(p_prog.IstanzaProprieta.gb_Zone(iZ).GUIDUI_ZR).Nome, p_prog.IstanzaProprieta.gb_Zone(iZ).Nome, Format(p_prog.IstanzaProprieta.gb_Zone(iZ).Tie, "0.0"), Format(p_prog.IstanzaProprieta.gb_Zone(iZ).FIie, "0")})
                    End If
                Next
            End If
        End If

        wordDoc.MailMerge.ExecuteNestedGroup(ds, mergeTableNames)


        ds = New DataSet
        ds.Tables.Add("UnitaContabilizzataC")
        ds.Tables("UnitaContabilizzataC").Columns.Add("unita_imm_contab_C", GetType(String))
        ds.Tables("UnitaContabilizzataC").Columns.Add("unita_imm_contab_C_dir", GetType(String))

        mergeTableNames.Clear()
        Metatable = New DictionaryEntry("UnitaContabilizzataC", String.Empty)
        mergeTableNames.Add(Metatable)

        If (p_prog.EdificioNonDotatoDiImpianto_RAFF_2013) Then
            ds.Tables("UnitaContabilizzataC").Rows.Add({"-", "-"})
        Else

            ' The initial value is the column name itself. If the Select below matches no case,
            ' that literal text is what gets printed. As in the heating table, a label carries
            ' over between units in the loop.
            Dim sTipoContabilizzazioneC As String = "unita_imm_contab_C"
            If (p_ed.CENTRALIZZATO_Riscaldamento = True) Then

                If (UnitàImmobiliari.Count > 0) Then
                    For Each unita As Edificio.UnitàImmobiliare In UnitàImmobiliari
                        Select Case unita.TipoContabilizzazioneC
                            Case Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_C.NESSUNO
                                sTipoContabilizzazioneC = "Non contabilizzato"
                            Case Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_C.CONTATORE_CALORE
                                sTipoContabilizzazioneC = "Diretto"
                            ' The Contabile member maps to "Indiretto" here, where the heating
                            ' table uses RIPARTITORI.
                            Case Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_C.Contabile
                                sTipoContabilizzazioneC = "Indiretto"
                        End Select

                        ds.Tables("UnitaContabilizzataC").Rows.Add({unita.Nome, sTipoContabilizzazioneC})
                    Next

                End If
            Else

                Select Case UI.TipoContabilizzazioneC
                    Case Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_C.NESSUNO
                        sTipoContabilizzazioneC = "Non contabilizzato"
                    Case Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_C.CONTATORE_CALORE
                        sTipoContabilizzazioneC = "Diretto"
                    Case Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_C.Contabile
                        sTipoContabilizzazioneC = "Indiretto"
                End Select

                ds.Tables("UnitaContabilizzataC").Rows.Add({UI.Nome, sTipoContabilizzazioneC})
            End If

        End If

        ' This is the last merge pass. The document is written only after it, so an exception in
        ' any earlier pass leaves TemplateLavoro as the unmodified template copy.
        wordDoc.MailMerge.ExecuteNestedGroup(ds, mergeTableNames)

        ' Save writes back to the same path that was opened, replacing the copied template with
        ' the merged document, and Close then releases the document.
        wordDoc.Save(TemplateLavoro)
        wordDoc.Close()

    End Sub

End Class
