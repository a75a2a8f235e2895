' Fills the main calculation results section of the technical report. It picks a Word template for
' the project's decree, inserts it at the text control's current caret, then replaces each
' application field the template brought in. Values come from certification output loaded from XML
' in the temporary folder, from per-unit and centralised calculation results, and from the
' photovoltaic and project-text helpers. Simple fields get a formatted number, Si/No or a dash.
' Table fields find the template table that contains them, append rows to fit the data and write
' cells from row 3. All source data is gathered before the template is loaded, and the field loop
' only reads it.
Imports System.IO
Imports Termolog.Archivi
Imports TXTextControl
Imports WW.Cad.Base
Imports DevComponents.DotNetBar
Imports DevComponents.Editors
Imports TERMOLOG_WPF.Strumenti
Imports Syncfusion.Windows.Forms.Tools
Imports System.Data.SqlServerCe
Imports Termolog.Archivi.clDimensionamento_Pannelli_Radianti
Imports Termolog.Elementi
Imports devDept.Graphics
Imports Termolog.Strumenti.pathDirectory
Imports TERMOLOG_WPF.Archivi
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.DocIO
Imports Termolog.Archivi.ClGlobal
Imports Termolog.Archivi.clElementoEnergia
Imports Termolog.Strumenti

Namespace Elementi
Partial Public Class Relazione

    ''' <summary>
    ''' GUID_Certificazione selects the certification whose output XML, project texts and
    ''' photovoltaic figures are used. Comparing it with the building GUID tells the photovoltaic
    ''' helper whether the certification covers the whole building. The method writes straight into
    ''' txText at the current selection and returns nothing.
    ''' </summary>
    Private Sub SostituisciCampi_PrincipaliRisultatiCalcolo_2014_Legge90(GUID_Certificazione As String)
        ' Every runtime error below is swallowed: the failing statement is skipped and execution
        ' goes on with the next one. That is why most fields are first set to an empty string
        ' before their value is assigned. If the value cannot be computed, the field is left blank
        ' instead of keeping the template's placeholder text.
        On Error Resume Next
        Dim NomeModello As String = ""
        ' Only the Emilia-Romagna and Valle d'Aosta decrees have their own template files. The
        ' NAEVLARIX case and every other decree load the same default template from the templates
        ' folder.
        Select Case prog.Decreto
            Case clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA
                NomeModello = IO.Path.Combine(Strumenti.Programma.Folder_Templates, StampaGenerica.NomeDOC_RelazioneTecnica_90_ER_PrincipaliRisultatiCalcoli_INPUT)
            Case clProgetto.eDECRETO.legge90_VALLE_AOSTA
                NomeModello = IO.Path.Combine(Strumenti.Programma.Folder_Templates, StampaGenerica.NomeDOC_RelazioneTecnica_90_VA_PrincipaliRisultatiCalcoli_INPUT)
            Case clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                NomeModello = IO.Path.Combine(Strumenti.Programma.Folder_Templates, StampaGenerica.NomeDOC_RelazioneTecnica_90_PrincipaliRisultatiCalcoli_INPUT)
            Case Else
                NomeModello = IO.Path.Combine(Strumenti.Programma.Folder_Templates, StampaGenerica.NomeDOC_RelazioneTecnica_90_PrincipaliRisultatiCalcoli_INPUT)
        End Select

        ' Read once from prog and used by the EN_DEL_ONSITE, EN_DEL_NEARBY and EN_EXP fields. The
        ' other fields that branch on Lombardy read the flag from progettoCorrente.
        Dim IsLombardia As Boolean = prog.IsLombardia
        Dim TipoOutput_Impianto As ClGlobal.E_COSA_CALCOLO = Nothing
        ' OutputXML_IMPIANTO_ParametriDefault sets which calculation kind the plant output refers
        ' to. Cert_H is then built for this certification with that kind and folderTemp. Its
        ' values only become available after CaricaDaXML on the next line.
        OutputXML_IMPIANTO_ParametriDefault(TipoOutput_Impianto)
        Dim Cert_H As New Archivi.clCertificazione_OUTPUT("", folderTemp, GUID_Certificazione, False, False, False, False, "", TipoOutput_Impianto, False)

        Cert_H.CaricaDaXML()
        ' A second output object for the same certification is loaded as the existing-state
        ' calculation. In this method it is read only by the renewable-corrected limit in
        ' EpiLimDLgs28.
        Dim Cert_CENTRALIZZATA As New Archivi.clCertificazione_OUTPUT("", folderTemp, GUID_Certificazione, False, False, False, False, "", E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False)
        Cert_CENTRALIZZATA.CaricaDaXML()
        ' HaRiscaldamento becomes True only when a central plant, in the heating list or else in
        ' the hot-water list, has a generator in the district-heating category. It decides what
        ' the QRhwlim and EpiLimDLgs28 fields print.
        Dim HaRiscaldamento As Boolean = False
        For Each CT As cl_CentraleTermica In Cert_H.CentraliTermiche_H
            If CT.generatori_DB.UsoCategoria(clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO) Then
                HaRiscaldamento = True
            End If
        Next
        ' The hot-water plants are scanned only when no heating plant already set the flag,
        ' because one match is enough.
        If HaRiscaldamento = False Then
            For Each CT As cl_CentraleTermica In Cert_H.CentraliTermiche_W
                If CT.generatori_DB.UsoCategoria(clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO) Then
                    HaRiscaldamento = True
                End If
            Next

        End If

        ' TestiEd holds the project texts whose checkboxes feed the RequisitiMinimi fields. Pfoto
        ' and fabEpFotovoltaici get their values from the photovoltaic call below and are reused
        ' by several photovoltaic fields.
        Dim TestiEd As clTestiProgetto
        Dim Pfoto As Double, EnergiaImmessaRete_PannelliFotovoltaici As Double, fabEpFotovoltaici As Double

        ' With centralised heating the texts are looked up under the first real-estate unit, so
        ' UnitàImmobiliari must hold at least one unit. Otherwise they are looked up under this
        ' certification's GUID.
        If Edificio.CENTRALIZZATO_Riscaldamento Then
            TestiEd = progettoCorrente.IstanzaTestiLegge10(Edificio.UnitàImmobiliari(0).GUID)
        Else
            TestiEd = progettoCorrente.IstanzaTestiLegge10(GUID_Certificazione)
        End If


        ' When no text record exists, an empty instance takes its place so the RequisitiMinimi
        ' fields still resolve, printing the new object's default checkbox states.
        If TestiEd Is Nothing Then
            TestiEd = New clTestiProgetto
        End If
        ' Pfoto, fabEpFotovoltaici and EnergiaImmessaRete_PannelliFotovoltaici get their values
        ' only from this call. The comparison passed as the sixth argument says whether the
        ' certification is the whole building.
        Edificio.SolariFotovoltaici.PHVpotenzaEffettiva_PHVsLorda_PHVfabbisognoAnnuo(Pfoto, fabEpFotovoltaici, EnergiaImmessaRete_PannelliFotovoltaici, False, GUID_Certificazione, GUID_Certificazione = Edificio.GUID, folderTemp)
        Dim ListaStrutturePerVerifica As Archivi.ElencoStrutturePerVerifica = Nothing
        ' The structures for verification are prepared for this certification before any template
        ' content is loaded.
        PreparaStrutturePerVerifica(ListaStrutturePerVerifica, GUID_Certificazione)
        Dim dic_Verifiche_Interstiziale As Dictionary(Of String, clGriglia_Verifiche.E_RIGA_VERIFICA) = New Dictionary(Of String, clGriglia_Verifiche.E_RIGA_VERIFICA)()
        Dim dic_Verifiche_Superficiale As Dictionary(Of String, clGriglia_Verifiche.E_RIGA_VERIFICA) = New Dictionary(Of String, clGriglia_Verifiche.E_RIGA_VERIFICA)()
        ' The report database is opened only to read the interstitial and surface condensation
        ' tables and is closed straight after. No connection stays open during the long field
        ' loop.
        Dim cn As SqlCeConnection = Nothing
        Archivi.clHelperDBSqlCE.ApriConnessione(cn, Programma.Nome_dbRelazioneCorrente(folderTemp), False)
        dic_Verifiche_Interstiziale = Tabella_VERIFICA_CondensaInterstiziale(cn)
        dic_Verifiche_Superficiale = Tabella_VERIFICA_CondensaSuperficiale(cn)
        Archivi.clHelperDBSqlCE.ChiudiDB(cn)
        ' The caret offset taken before loading marks where the inserted template begins.
        ' Selection.Load inserts at the selection, so the template's fields start at or after this
        ' offset.
        Dim originalPosition As Integer = txText.Selection.Start
        ' AllContent makes the template's fields arrive as ApplicationFields, which the loop below
        ' enumerates. The stream type follows the extension, compared in lower case. Any file not
        ' ending in .docx is read as the control's internal Unicode format.
        Dim ls As New LoadSettings
        ls.ApplicationFieldFormat = ApplicationFieldFormat.AllContent
        If NomeModello.ToLower.EndsWith(".docx") Then
            txText.Selection.Load(NomeModello, StreamType.WordprocessingML, ls)
        Else
            txText.Selection.Load(NomeModello, StreamType.InternalUnicodeFormat, ls)
        End If
        ' Scratch array with one slot per service in the order H, W, C, L, V, T (indices 0 to 5),
        ' shared by all cases. Each case that sums into it clears it first; otherwise the +=
        ' accumulations would carry over from an earlier field.
        Dim Valori(5) As Double
        For Each item As ApplicationField In txText.ApplicationFields
            ' Fields starting before the recorded caret belong to earlier parts of the document
            ' and are skipped, so they are not rewritten.
            If item.Start < originalPosition Then Continue For

            ' The field's first parameter names the value. It is upper-cased and compared with
            ' upper-case labels, so the template may spell the name in any case. Labels written as
            ' "Name".ToUpper are evaluated at run time and compare the same way.
            Select Case item.Parameters(0).ToUpper
                Case "EdificioImpianto".ToUpper
                    ' Receives the heating-plant name that ClGlobal builds for this building and
                    ' certification.
                    Dim name As String = ClGlobal.nome_Impianto_RISCALDAMENTO_2013(Edificio, GUID_Certificazione)
                    item.Text = name
                ' The field sits in a template table that already has one data row at row 3. Rows
                ' are appended for the remaining units, plus an "Intero Edificio" row when heating
                ' is centralised. Example: 3 units with centralised heating give i = 2 + 1 = 3 new
                ' rows; the units fill rows 3 to 5 and the building row is row 6.
                Case "HPRIMOTTABELLA"
                    item.Text = ""
                    ' Moving the input position onto the field lets Tables.GetItem() with no
                    ' argument return the table that contains it. A field outside any table yields
                    ' no table, and the cell writes that follow fail silently under the error
                    ' handler.
                    txText.InputPosition = New InputPosition(item.Start)
                    Dim table As Table = txText.Tables.GetItem()
                    Dim i As Integer = ClGlobal.edificio.UnitàImmobiliari.Count - 1
                    If Edificio.CENTRALIZZATO_Riscaldamento Then
                        i = i + 1
                    End If
                    ' With a single unit and no centralised heating, i is 0 and the template's own
                    ' row is enough.
                    If i > 0 Then
                        table.Rows.Add(TableAddPosition.Bottom, i)
                    End If
                    ' Every unit row shows the same Cert_H figures; only the unit name in column 1
                    ' changes from row to row.
                    Dim r As Integer = 3
                    For p As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 1, ClGlobal.edificio.UnitàImmobiliari(p).Nome)
                        ' The alignment applies to the selection left by the preceding cell write,
                        ' so each alignment line has to stay directly after its write.
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                        ' The value is written with three decimals and grouping, and the limit in
                        ' column 3 with N2. Both use the current culture's separators.
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 2, Format(Cert_H.HprimoT_PRO, "#,##0.000"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 3, Cert_H.HprimoT_limite_PRO.ToString("N2"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        ' SI only when the value is strictly below the limit. A value equal to the
                        ' limit, for example 0.550 against 0.55, prints NO.
                        If Cert_H.HprimoT_PRO < Cert_H.HprimoT_limite_PRO Then
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 4, "SI")
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        Else
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 4, "NO")
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        End If
                        r += 1
                    Next
                    ' The extra row appended for centralised heating is filled here, at the row
                    ' index the unit loop left behind.
                    If Edificio.CENTRALIZZATO_Riscaldamento Then
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 1, "Intero Edificio ")
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 2, Format(Cert_H.HprimoT_PRO, "#,##0.000"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 3, Cert_H.HprimoT_limite_PRO.ToString("N2"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        If Cert_H.HprimoT_PRO < Cert_H.HprimoT_limite_PRO Then
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 4, "SI")
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        Else
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 4, "NO")
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        End If
                    End If
                Case "HPRIMOT"
                    ' Written with two decimals. Under extraordinary maintenance the dash is
                    ' assigned afterwards, so it replaces the number for that intervention type.
                    item.Text = ""
                    item.Text = Cert_H.HprimoT_PRO.ToString("N2")
                    If prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.ManutStraordinaria Then item.Text = "-"

                Case "HPRIMOT_LIM"
                    ' In Lombardy the limit is recomputed from the ratio of Superficie_2013 to
                    ' VolumeLordo_H_2013; for example 450 / 1000 gives H1 = 0.45. A zero volume
                    ' makes the Double ratio infinite or NaN rather than raising an error.
                    If progettoCorrente.IsLombardia Then
                        Dim H1 As Double = Edificio.Superficie_2013 / Edificio.VolumeLordo_H_2013
                        item.Text = clFunzioni_11300.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO_HprimoT_Limite(progettoCorrente, H1)
                    Else
                        item.Text = ""
                        item.Text = Cert_H.HprimoT_limite_PRO.ToString("N2")
                    End If

                    If prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.ManutStraordinaria Then item.Text = "-"
                Case "VERHPRIMOT"
                    item.Text = ""
                    ' Si only when HprimoT is strictly below the limit, so equal values print No.
                    ' The maintenance dash below overrides either answer.
                    item.Text = CStr(IIf(Cert_H.HprimoT_PRO < Cert_H.HprimoT_limite_PRO, "Si", "No"))
                    If prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.ManutStraordinaria Then item.Text = "-"
                Case "ASOLEST"
                    item.Text = ""
                    ' ASolEst_ASupUtile of the whole certification, printed with four decimals.
                    item.Text = Cert_H.ASolEst_ASupUtile.ToString("N4")
                ' Rows are sized as in HPRIMOTTABELLA, but each unit gets its own figures. A
                ' cl11300_2017 instance for the existing-state calculation supplies the per-unit
                ' value, and the limit depends on the unit's intended use.
                Case "ASOLESTTABELLA"
                    item.Text = ""
                    txText.InputPosition = New InputPosition(item.Start)

                    Dim table As Table = txText.Tables.GetItem()
                    Dim i As Integer = ClGlobal.edificio.UnitàImmobiliari.Count - 1

                    If Edificio.CENTRALIZZATO_Riscaldamento Then i = i + 1

                    If i > 0 Then
                        table.Rows.Add(TableAddPosition.Bottom, i)
                    End If

                    Dim r As Integer = 3
                    ' The calculator is built once, before the unit loop, and reused for every
                    ' unit. Nothing is passed as the second argument of each per-unit call.
                    Dim Cert2 As New cl11300_2017("", Edificio, progettoCorrente, folderTemp, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, "STATODIFATTO", "STATODIFATTO", True)
                    For p As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                        Dim value As Double = Cert2.Epix7_EDIFICIO_RIFERIMENTO_PROGETTO_ASolEst_ASupUtile(ClGlobal.edificio.UnitàImmobiliari(p).GUID, Nothing)
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 1, ClGlobal.edificio.UnitàImmobiliari(p).Nome)
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 2, Format(value, "#,##0.000"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        ' The limit goes to the cell writer as an unformatted Double, unlike the
                        ' value in column 2, which is formatted with three decimals.
                        Dim ASOLESTLIM As Double = clFunzioni_11300.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO_ASolEst_ASupUtile_Limite(ClGlobal.edificio.UnitàImmobiliari(p).function_DestinazioneUso(progettoCorrente))
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 3, ASOLESTLIM)
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        If value < ASOLESTLIM Then
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 4, "SI")
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        Else
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 4, "NO")
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        End If
                        r += 1
                    Next
                    If Edificio.CENTRALIZZATO_Riscaldamento Then
                        Dim value As Double
                        ' The building row takes Cert_H's ratio formatted to four decimals and
                        ' converted back to Double, so the check compares the rounded figure; for
                        ' example 0.123456 becomes 0.1235. Its limit comes from Cert_H, not from
                        ' the per-use function.
                        value = Cert_H.ASolEst_ASupUtile.ToString("N4")
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 1, "Intero Edificio ")
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 2, Format(value, "#,##0.000"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 3, Cert_H.ASolEst_ASupUtile_limite_PRO)
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        If value < Cert_H.ASolEst_ASupUtile_limite_PRO Then
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 4, "SI")
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        Else
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 4, "NO")
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        End If
                    End If
                Case "ASOLEST_LIM"
                    item.Text = ""
                    item.Text = Cert_H.ASolEst_ASupUtile_limite_PRO.ToString("N4")

                Case "VERASOLEST"
                    item.Text = ""
                    item.Text = CStr(IIf(Cert_H.ASolEst_ASupUtile < Cert_H.ASolEst_ASupUtile_limite_PRO, "Si", "No"))

                ' Each subject takes three rows, real building, reference building and check,
                ' across columns 3 to 8: Ep_invol_H, Ep_invol_C, Ep_gl_tot, Eta_g_H_tot,
                ' Eta_g_W_tot and Eta_g_C_tot. With centralised heating only the whole-building
                ' block is written, at rows 3 to 5, and no rows are appended. The template must
                ' therefore already contain those rows.
                Case "INDICITABELLA"
                    item.Text = ""
                    txText.InputPosition = New InputPosition(item.Start)
                    Dim table As Table = txText.Tables.GetItem()
                    Dim i As Integer = ClGlobal.edificio.UnitàImmobiliari.Count - 1
                    If Edificio.CENTRALIZZATO_Riscaldamento Then
                        Dim r As Integer = 3
                        ' Column 2 labels the three rows of the block; the values and their checks
                        ' follow column by column.
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 1, "Intero Edificio")
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 2, "ed. reale")
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r + 1, 2, "ed. riferimento")
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r + 2, 2, "Verifica")
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 3, Cert_H.Ep_invol_H.ToString("N2"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r + 1, 3, Cert_H.Ep_invol_H_limite_PRO.ToString("N2"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        ' The check cell says Si only when the real value is strictly below the
                        ' reference limit on the row above.
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r + 2, 3, IIf(Cert_H.Ep_invol_H < Cert_H.Ep_invol_H_limite_PRO, "Si", "No"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 4, Cert_H.Ep_invol_C.ToString("N2"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r + 1, 4, Cert_H.Ep_invol_C_limite_PRO.ToString("N2"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r + 2, 4, IIf(Cert_H.Ep_invol_C < Cert_H.Ep_invol_C_limite_PRO, "Si", "No"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 5, Cert_H.Ep_gl_tot.ToString("N2"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r + 1, 5, Cert_H.Ep_gl_Limite_tot_PRO.ToString("N2"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r + 2, 5, IIf(Cert_H.Ep_gl_tot < Cert_H.Ep_gl_Limite_tot_PRO, "Si", "No"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                        Dim lim As Double = ""

                        ' The heating-efficiency limit depends on two flags. When only
                        ' certification is requested, the _CER limit is used in every region.
                        ' Otherwise Lombardy uses Eta_g_H_limite_nren_PRO and other regions
                        ' Eta_g_H_limite_vRIF_tot_PRO. ETAH_LIM and VERETAH repeat the same
                        ' choice.
                        If progettoCorrente.IsLombardia Then
                            If progettoCorrente.SoloCERTIFICAZIONE Then
                                lim = Cert_H.Eta_g_H_limite_nren_CER
                            Else
                                lim = Cert_H.Eta_g_H_limite_nren_PRO
                            End If
                        Else
                            If progettoCorrente.SoloCERTIFICAZIONE Then
                                lim = Cert_H.Eta_g_H_limite_nren_CER
                            Else
                                lim = Cert_H.Eta_g_H_limite_vRIF_tot_PRO
                            End If
                        End If

                        ' Efficiencies are written with three decimals in this centralised block.
                        ' The check compares Eta_g_H_tot with the lim chosen above.
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 6, Cert_H.Eta_g_H_tot.ToString("N3"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r + 1, 6, lim.ToString("N3"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r + 2, 6, IIf(Cert_H.Eta_g_H_tot < lim, "Si", "No"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 7, Cert_H.Eta_g_W_tot.ToString("N3"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r + 1, 7, Cert_H.Eta_g_W_limite_nren_PRO.ToString("N3"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r + 2, 7, IIf(Cert_H.Eta_g_W_tot < Cert_H.Eta_g_W_limite_nren_PRO, "Si", "No"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                        ' The cooling limit follows the same two flags with the Eta_g_C_* fields.
                        ' lim is reused, so it has to be reassigned here before column 8 is
                        ' written.
                        If progettoCorrente.IsLombardia Then
                            If progettoCorrente.SoloCERTIFICAZIONE Then
                                lim = Cert_H.Eta_g_C_Limite_nren_CER
                            Else
                                lim = Cert_H.Eta_g_C_Limite_nren_PRO
                            End If
                        Else
                            If progettoCorrente.SoloCERTIFICAZIONE Then
                                lim = Cert_H.Eta_g_C_Limite_nren_CER
                            Else
                                lim = Cert_H.Eta_g_C_limite_vRIF_tot_PRO
                            End If
                        End If


                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 8, Cert_H.Eta_g_C_tot.ToString("N3"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r + 1, 8, lim.ToString("N3"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r + 2, 8, IIf(Cert_H.Eta_g_C_tot < lim, "Si", "No"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                    Else
                        ' Without centralised heating each unit takes a block of four rows: real,
                        ' reference, check and one row that stays unwritten before the next block.
                        ' i * 4 rows are appended. Example: 3 units give i = 2 and eight new rows,
                        ' and the blocks start at rows 3, 7 and 11.
                        If i > 0 Then
                            table.Rows.Add(TableAddPosition.Bottom, i * 4)
                        End If
                        Dim r As Integer = 3

                        For p As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                            ' Each unit's own output is loaded from its XML by the unit GUID, with
                            ' the same calculation kind as Cert_H, so these rows show per-unit
                            ' figures.
                            Dim c As New Archivi.clCertificazione_OUTPUT("", folderTemp, ClGlobal.edificio.UnitàImmobiliari(p).GUID, False, False, False, False, "", TipoOutput_Impianto, False)
                            c.CaricaDaXML()
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 1, ClGlobal.edificio.UnitàImmobiliari(p).Nome)
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 2, "ed. reale")
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r + 1, 2, "ed. riferimento")
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r + 2, 2, "Verifica")
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 3, c.Ep_invol_H.ToString("N2"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r + 1, 3, c.Ep_invol_H_limite_PRO.ToString("N2"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r + 2, 3, IIf(c.Ep_invol_H < c.Ep_invol_H_limite_PRO, "Si", "No"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 4, c.Ep_invol_C.ToString("N2"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r + 1, 4, c.Ep_invol_C_limite_PRO.ToString("N2"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r + 2, 4, IIf(c.Ep_invol_C < c.Ep_invol_C_limite_PRO, "Si", "No"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 5, c.Ep_gl_tot.ToString("N2"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r + 1, 5, c.Ep_gl_Limite_tot_PRO.ToString("N2"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r + 2, 5, IIf(c.Ep_gl_tot < c.Ep_gl_Limite_tot_PRO, "Si", "No"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                            ' Per-unit efficiencies use two decimals. They always take the
                            ' vRIF_tot_PRO heating and cooling limits and the nren_PRO hot-water
                            ' limit, without the region and certification-only branching of the
                            ' centralised block.
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 6, c.Eta_g_H_tot.ToString("N2"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r + 1, 6, c.Eta_g_H_limite_vRIF_tot_PRO.ToString("N2"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r + 2, 6, IIf(c.Eta_g_H_tot < c.Eta_g_H_limite_vRIF_tot_PRO, "Si", "No"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 7, c.Eta_g_W_tot.ToString("N2"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r + 1, 7, c.Eta_g_W_limite_nren_PRO.ToString("N2"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r + 2, 7, IIf(c.Eta_g_W_tot < c.Eta_g_W_limite_nren_PRO, "Si", "No"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 8, c.Eta_g_C_tot.ToString("N2"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r + 1, 8, c.Eta_g_C_limite_vRIF_tot_PRO.ToString("N2"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r + 2, 8, IIf(c.Eta_g_C_tot < c.Eta_g_C_limite_vRIF_tot_PRO, "Si", "No"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                            r += 4
                        Next
                    End If

                ' EPHND through VEREPGLTOT follow one pattern. The field is blanked, the
                ' two-decimal value, limit or check is written, and under extraordinary
                ' maintenance it is replaced by a dash. Checks say Si only when strictly below the
                ' limit.
                Case "EPHND"
                    item.Text = ""
                    item.Text = Cert_H.Ep_invol_H.ToString("N2")
                    If prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.ManutStraordinaria Then item.Text = "-"
                Case "EPHND_LIM"
                    item.Text = ""
                    item.Text = Cert_H.Ep_invol_H_limite_PRO.ToString("N2")
                    If prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.ManutStraordinaria Then item.Text = "-"
                Case "VEREPHND"
                    item.Text = ""
                    item.Text = CStr(IIf(Cert_H.Ep_invol_H < Cert_H.Ep_invol_H_limite_PRO, "Si", "No"))
                    If prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.ManutStraordinaria Then item.Text = "-"
                Case "EPCND"
                    item.Text = ""
                    item.Text = Cert_H.Ep_invol_C.ToString("N2")
                    If prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.ManutStraordinaria Then item.Text = "-"
                Case "EPCND_LIM"
                    item.Text = ""
                    item.Text = Cert_H.Ep_invol_C_limite_PRO.ToString("N2")
                    If prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.ManutStraordinaria Then item.Text = "-"

                Case "VEREPCND"
                    item.Text = ""
                    item.Text = CStr(IIf(Cert_H.Ep_invol_C < Cert_H.Ep_invol_C_limite_PRO, "Si", "No"))
                    If prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.ManutStraordinaria Then item.Text = "-"
                Case "EPGLTOT"
                    item.Text = ""
                    item.Text = Cert_H.Ep_gl_tot.ToString("N2")
                    If prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.ManutStraordinaria Then item.Text = "-"
                Case "EPGLTOT_LIM"
                    item.Text = ""
                    item.Text = Cert_H.Ep_gl_Limite_tot_PRO.ToString("N2")
                    If prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.ManutStraordinaria Then item.Text = "-"
                Case "VEREPGLTOT"
                    item.Text = ""
                    item.Text = CStr(IIf(Cert_H.Ep_gl_tot < Cert_H.Ep_gl_Limite_tot_PRO, "Si", "No"))
                    If prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.ManutStraordinaria Then item.Text = "-"
                ' The non-renewable global index, its limit and its check print even under
                ' extraordinary maintenance; no dash replacement is applied to them.
                Case "EPGLNR"
                    item.Text = ""
                    item.Text = Cert_H.Ep_gl_nren.ToString("N2")
                Case "EPGLNR_LIM"
                    item.Text = ""
                    item.Text = (Cert_H.Ep_gl_Limite_nren_PRO).ToString("N2")
                Case "VEREPGLNR"
                    item.Text = ""
                    item.Text = CStr(IIf(Cert_H.Ep_gl_nren < Cert_H.Ep_gl_Limite_nren_PRO, "Si", "No"))
                Case "ETAH"
                    item.Text = ""
                    ' Global heating efficiency with three decimals, dashed under extraordinary
                    ' maintenance.
                    item.Text = Cert_H.Eta_g_H_tot.ToString("N3")
                    If prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.ManutStraordinaria Then item.Text = "-"
                Case "ETAH_LIM"
                    item.Text = ""
                    ' The limit shown follows the same region and certification-only choice as the
                    ' centralised INDICITABELLA block.
                    If progettoCorrente.IsLombardia Then
                        If progettoCorrente.SoloCERTIFICAZIONE Then
                            item.Text = Cert_H.Eta_g_H_limite_nren_CER.ToString("N3")
                        Else
                            item.Text = Cert_H.Eta_g_H_limite_nren_PRO.ToString("N3")
                        End If
                    Else
                        If progettoCorrente.SoloCERTIFICAZIONE Then
                            item.Text = Cert_H.Eta_g_H_limite_nren_CER.ToString("N3")
                        Else
                            item.Text = Cert_H.Eta_g_H_limite_vRIF_tot_PRO.ToString("N3")
                        End If
                    End If

                    If prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.ManutStraordinaria Then item.Text = "-"
                Case "VERETAH"
                    item.Text = ""
                    Dim limite As Double
                    If progettoCorrente.IsLombardia Then
                        If progettoCorrente.SoloCERTIFICAZIONE Then
                            limite = Cert_H.Eta_g_H_limite_nren_CER
                        Else
                            limite = Cert_H.Eta_g_H_limite_nren_PRO
                        End If
                    Else
                        If progettoCorrente.SoloCERTIFICAZIONE Then
                            limite = Cert_H.Eta_g_H_limite_nren_CER
                        Else
                            limite = Cert_H.Eta_g_H_limite_vRIF_tot_PRO
                        End If
                    End If
                    ' Here Si requires the efficiency to be strictly greater than the chosen
                    ' limit. For example 0.812 against 0.800 prints Si, and 0.800 against 0.800
                    ' prints No.
                    item.Text = CStr(IIf(Cert_H.Eta_g_H_tot > limite, "Si", "No"))
                    If prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.ManutStraordinaria Then item.Text = "-"
                Case "ETAW"
                    item.Text = ""
                    item.Text = Cert_H.Eta_g_W_tot.ToString("N3")
                    If prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.ManutStraordinaria Then item.Text = "-"
                    ' A building flagged as having no hot-water system, or with Ep_invol_W equal
                    ' to zero, also shows a dash. As the last assignment, this replaces the number
                    ' in either case.
                    If progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 OrElse Cert_H.Ep_invol_W = 0 Then item.Text = "-"
                Case "ETAW_LIM"
                    item.Text = ""
                    item.Text = Cert_H.Eta_g_W_limite_nren_PRO.ToString("N3")
                    If prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.ManutStraordinaria Then item.Text = "-"
                    If progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 OrElse Cert_H.Ep_invol_W = 0 Then item.Text = "-"
                Case "VERETAW"
                    item.Text = ""
                    ' Si when the hot-water efficiency exceeds Eta_g_W_limite_nren_PRO, subject to
                    ' the same two dash rules.
                    item.Text = CStr(IIf(Cert_H.Eta_g_W_tot > Cert_H.Eta_g_W_limite_nren_PRO, "Si", "No"))
                    If prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.ManutStraordinaria Then item.Text = "-"
                    If progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 OrElse Cert_H.Ep_invol_W = 0 Then item.Text = "-"
                Case "ETAC"
                    item.Text = ""

                    item.Text = Cert_H.Eta_g_C_tot.ToString("N3")
                    If prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.ManutStraordinaria Then item.Text = "-"
                    ' The cooling fields are dashed when the building is flagged as having no
                    ' cooling system or Ep_invol_C is zero, as well as under extraordinary
                    ' maintenance.
                    If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 OrElse Cert_H.Ep_invol_C = 0 Then item.Text = "-"
                Case "ETAC_LIM"
                    item.Text = ""

                    If progettoCorrente.IsLombardia Then
                        If progettoCorrente.SoloCERTIFICAZIONE Then
                            item.Text = Cert_H.Eta_g_C_Limite_nren_CER.ToString("N3")
                        Else
                            item.Text = Cert_H.Eta_g_C_Limite_nren_PRO.ToString("N3")
                        End If
                    Else
                        If progettoCorrente.SoloCERTIFICAZIONE Then
                            item.Text = Cert_H.Eta_g_C_Limite_nren_CER.ToString("N3")
                        Else
                            item.Text = Cert_H.Eta_g_C_limite_vRIF_tot_PRO.ToString("N3")
                        End If
                    End If

                    If prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.ManutStraordinaria Then item.Text = "-"
                    If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 OrElse Cert_H.Ep_invol_C = 0 Then item.Text = "-"
                Case "VERETAC"
                    item.Text = ""
                    Dim LimiteEtaC As Double
                    If progettoCorrente.IsLombardia Then
                        If progettoCorrente.SoloCERTIFICAZIONE Then
                            LimiteEtaC = Cert_H.Eta_g_C_Limite_nren_CER
                        Else
                            LimiteEtaC = Cert_H.Eta_g_C_Limite_nren_PRO
                        End If
                    Else
                        If progettoCorrente.SoloCERTIFICAZIONE Then
                            LimiteEtaC = Cert_H.Eta_g_C_Limite_nren_CER
                        Else
                            LimiteEtaC = Cert_H.Eta_g_C_limite_vRIF_tot_PRO
                        End If
                    End If
                    ' As in VERETAH, Si needs the cooling efficiency to be strictly greater than
                    ' the limit chosen by the region and certification-only flags.
                    item.Text = CStr(IIf(Cert_H.Eta_g_C_tot > LimiteEtaC, "Si", "No"))
                    If prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.ManutStraordinaria Then item.Text = "-"
                    If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 OrElse Cert_H.Ep_invol_C = 0 Then item.Text = "-"
                Case "PERCFOTO"
                    item.Text = ""
                    ' Photovoltaic percentage from Cert_H with two decimals and grouping.
                    item.Text = Format(Cert_H.PercentualeFotovoltaico, "#,##0.00")
                Case "PFOTO"
                    item.Text = ""
                    ' Pfoto comes from the photovoltaic call made before the template was loaded.
                    item.Text = Format(Pfoto, "#,##0.00")

                Case "RequisitiMinimi_Tecnologici".ToUpper
                    item.Text = ""

                    ' The three minimum-requirement answers read checkboxes from TestiEd, which
                    ' the fallback above keeps from being Nothing.
                    item.Text = IIf(TestiEd.Legge90_chkImpiantiTecnologiciIdricoSanitari_RequisitiMinimi, "Si", "No")

                Case "RequisitiMinimi_Illuminazione".ToUpper
                    item.Text = ""
                    item.Text = IIf(TestiEd.Legge90_chkImpiantiIlluminazione_RequisitiMinimi, "Si", "No")
                Case "RequisitiMinimi_Ventilazione".ToUpper
                    item.Text = ""
                    item.Text = IIf(TestiEd.Legge90_chkImpiantiVentilazione_RequisitiMinimi, "Si", "No")

                Case "EN_DEL_ONSITE"
                    ' In Lombardy the table lists up to three on-site sources: solar thermal,
                    ' photovoltaic and heat-pump ambient energy. Each appears only when positive,
                    ' always in that order. Example: solar thermal 0, photovoltaic 1200 and heat
                    ' pump 800 give NumFonti = 2 and one appended row, with photovoltaic at row 3
                    ' and heat pump at row 4. With no source, row 3 is left as the template has
                    ' it.
                    If IsLombardia Then
                        Dim NumFonti As Integer = 0
                        If Cert_H.Qdel_i_SOL > 0 Then NumFonti = NumFonti + 1
                        If Cert_H.Qdel_i_PHV > 0 Then NumFonti = NumFonti + 1
                        If Cert_H.Qdel_i_POMPA_DI_CALORE > 0 Then NumFonti = NumFonti + 1
                        item.Text = ""
                        txText.InputPosition = New InputPosition(item.Start)
                        Dim table As Table = txText.Tables.GetItem()
                        Dim r As Integer = 3


                        If NumFonti > 1 Then
                            table.Rows.Add(TableAddPosition.Bottom, NumFonti - 1)
                        End If


                        If Cert_H.Qdel_i_SOL > 0 Then
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 1, "Energia termica da solare termico")
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 2, "kWh")
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 3, Cert_H.Qdel_i_SOL.ToString("N2"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                            r = r + 1
                        End If

                        If Cert_H.Qdel_i_PHV > 0 Then
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 1, "Energia elettrica da solare fotovoltaico")
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 2, "kWh")
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 3, Cert_H.Qdel_i_PHV.ToString("N2"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            r = r + 1
                        End If


                        If Cert_H.Qdel_i_POMPA_DI_CALORE > 0 Then
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 1, "Energia entalpica prelevata all'ambiente")
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 2, "kWh")
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 3, Cert_H.Qdel_i_POMPA_DI_CALORE.ToString("N2"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            r = r + 1
                        End If
                    Else

                        'Totale prodotto
                        Dim numerofonti As Integer = 4

                        ' numerofonti starts at 4 for the rows that are always printed: H and W
                        ' for photovoltaic, and H and W for solar thermal. Each pass adds one for
                        ' every non-zero C, L, V or T total.
                        Dim SoloChiHaProduzione As Integer = 1
                        Dim vettoreProdotto(10) As Double
                        ' The loop runs exactly twice. Pass 1 sums photovoltaic output per service
                        ' and pass 2 solar-thermal output. With centralised heating, pass 1 sums
                        ' over all units and pass 2 reads the centralised calculation units.
                        ' Otherwise both passes read the single unit found by the certification
                        ' GUID. Valori is cleared at the start of each pass.
                        Do
                            Array.Clear(Valori, 0, Valori.Length)
                            If Edificio.CENTRALIZZATO_Riscaldamento Then
                                If SoloChiHaProduzione = 1 Then
                                    For Each unita As Edificio.UnitàImmobiliare In Risultati_DettagliImpianto_2013.UnitàImmobiliari
                                        Valori(0) += unita.outPhv_H_2013.Qel_Phv_out_Stagionale
                                        Valori(1) += unita.outPhv_W_2013.Qel_Phv_out_Stagionale
                                        Valori(2) += unita.outPhv_C_2013.Qel_Phv_out_Stagionale
                                        Valori(3) += unita.outPhv_L_2013.Qel_Phv_out_Stagionale
                                        Valori(4) += unita.outPhv_V_2013.Qel_Phv_out_Stagionale
                                        Valori(5) += unita.outPhv_T_2013.Qel_Phv_out_Stagionale
                                    Next
                                Else
                                    Valori(0) += Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Q_sol_out_Stagionale
                                    Valori(1) += Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Q_sol_out_Stagionale
                                    Valori(2) += Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Q_sol_out_Stagionale
                                    Valori(3) += Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Q_sol_out_Stagionale
                                    Valori(4) += Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Q_sol_out_Stagionale
                                    Valori(5) += Risultati_DettagliImpianto_2013.UnitaCalcoloT_CENTRALIZZATA.Q_sol_out_Stagionale
                                End If
                            Else


                                ' If Find returns no unit, each sum below fails and is skipped by
                                ' the error handler, so Valori stays at the zeros set by
                                ' Array.Clear.
                                Dim unita As Edificio.UnitàImmobiliare = Risultati_DettagliImpianto_2013.UnitàImmobiliari.Find(GUID_Certificazione)
                                If SoloChiHaProduzione = 1 Then
                                    Valori(0) += unita.outPhv_H_2013.Qel_Phv_out_Stagionale
                                    Valori(1) += unita.outPhv_W_2013.Qel_Phv_out_Stagionale
                                    Valori(2) += unita.outPhv_C_2013.Qel_Phv_out_Stagionale
                                    Valori(3) += unita.outPhv_L_2013.Qel_Phv_out_Stagionale
                                    Valori(4) += unita.outPhv_V_2013.Qel_Phv_out_Stagionale
                                    Valori(5) += unita.outPhv_T_2013.Qel_Phv_out_Stagionale
                                Else
                                    Valori(0) += unita.out_UnitaCalcoloH_2013.Q_sol_out_Stagionale
                                    Valori(1) += unita.out_UnitaCalcoloW_2013.Q_sol_out_Stagionale
                                    Valori(2) += unita.out_UnitaCalcoloC_2013.Q_sol_out_Stagionale
                                    Valori(3) += unita.out_UnitaCalcoloL_2013.Q_sol_out_Stagionale
                                    Valori(4) += unita.out_UnitaCalcoloV_2013.Q_sol_out_Stagionale
                                    Valori(5) += unita.out_UnitaCalcoloT_2013.Q_sol_out_Stagionale
                                End If

                            End If
                            ' Pass 1 copies into slots 0 to 5 and pass 2 into slots 5 to 10. The
                            ' two print loops below read slots 0 to 5 and 5 to 10 respectively.
                            If SoloChiHaProduzione = 1 Then
                                vettoreProdotto(0) = Valori(0)
                                vettoreProdotto(1) = Valori(1)
                                vettoreProdotto(2) = Valori(2)
                                vettoreProdotto(3) = Valori(3)
                                vettoreProdotto(4) = Valori(4)
                                vettoreProdotto(5) = Valori(5)
                            Else
                                vettoreProdotto(5) = Valori(0)
                                vettoreProdotto(6) = Valori(1)
                                vettoreProdotto(7) = Valori(2)
                                vettoreProdotto(8) = Valori(3)
                                vettoreProdotto(9) = Valori(4)
                                vettoreProdotto(10) = Valori(5)
                            End If

                            ' Valori(2) = 0 = False parses as (Valori(2) = 0) = False, which is
                            ' true for any non-zero total, including a negative one.
                            If Valori(2) = 0 = False Then numerofonti += 1
                            If Valori(3) = 0 = False Then numerofonti += 1
                            If Valori(4) = 0 = False Then numerofonti += 1
                            If Valori(5) = 0 = False Then numerofonti += 1

                            SoloChiHaProduzione += 1
                        Loop While SoloChiHaProduzione <= 2
                        item.Text = ""
                        txText.InputPosition = New InputPosition(item.Start)

                        Dim table As Table = txText.Tables.GetItem()
                        Dim r As Integer = 3


                        ' Example: a photovoltaic cooling total and no other extra services give
                        ' numerofonti = 5, so four rows are appended to the template row. The rows
                        ' then hold photovoltaic H, W and C and solar-thermal H and W.
                        If numerofonti > 1 Then
                            table.Rows.Add(TableAddPosition.Bottom, numerofonti - 1)
                        End If

                        For iindici As Integer = 0 To 5

                            ' Indices 0 and 1 are written even when zero, and higher indices only
                            ' when non-zero, which matches how numerofonti was counted. The
                            ' service letter in column 2 comes from the nested IIf on the index.
                            If vettoreProdotto(iindici) = 0 And iindici <> 0 And iindici <> 1 Then Continue For
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 1, "Energia elettrica da solare fotovoltaico")
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 2, IIf(iindici = 0, "H", IIf(iindici = 1, "W", IIf(iindici = 2, "C", IIf(iindici = 3, "L", IIf(iindici = 4, "V", IIf(iindici = 5, "T", "-")))))))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 3, vettoreProdotto(iindici).ToString("N2"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            r = r + 1
                        Next
                        For iindici As Integer = 0 To 5
                            ' The solar-thermal rows follow the photovoltaic ones, reading the
                            ' upper half of vettoreProdotto with the same skip rule.
                            If vettoreProdotto(iindici + 5) = 0 And iindici <> 0 And iindici <> 1 Then Continue For
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 1, "Energia termica da solare termico")
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 2, IIf(iindici = 0, "H", IIf(iindici = 1, "W", IIf(iindici = 2, "C", IIf(iindici = 3, "L", IIf(iindici = 4, "V", IIf(iindici = 5, "T", "-")))))))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 3, vettoreProdotto(iindici + 5).ToString("N2"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            r = r + 1
                        Next

                    End If


                Case "EN_DEL_NEARBY"
                    ' There is one pass per fuel category, from natural gas (0) to district
                    ' heating (9). In Lombardy a category gives at most one row, with its
                    ' consumption unit and the CalcolaNearbyCened total from Cert_H. Elsewhere it
                    ' gives one row for each service H to T whose CalcolaNearby value is positive.
                    item.Text = ""
                    Dim numerofonti As Integer = 0
                    Dim stega As String = String.Empty
                    Dim listariga As New List(Of String)

                    For i001 As Integer = 0 To 9
                        Array.Clear(Valori, 0, Valori.Length)
                        Dim tabella_fonte As clGriglia_EnergiaPrimaria.E_TABELLA
                        Dim categoria As clCombustibile.E_CATEGORIA
                        Select Case i001
                            Case 0
                                tabella_fonte = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_GAS_NATURALE
                                categoria = clCombustibile.E_CATEGORIA.GAS_NATURALE
                            Case 1
                                tabella_fonte = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_GPL
                                categoria = clCombustibile.E_CATEGORIA.GPL
                            Case 2
                                tabella_fonte = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_GASOLIO
                                categoria = clCombustibile.E_CATEGORIA.GASOLIO
                            Case 3
                                tabella_fonte = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_OLIO_COMBUSTIBILE
                                categoria = clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE
                            Case 4
                                tabella_fonte = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_BIOMASSA_LIQUIDA_GASSOSA
                                categoria = clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                            Case 5
                                tabella_fonte = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_BIOMASSA_SOLIDA
                                categoria = clCombustibile.E_CATEGORIA.BIOMASSA_SOLIDA
                            Case 6
                                tabella_fonte = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_CARBONE
                                categoria = clCombustibile.E_CATEGORIA.CARBONE
                            Case 7
                                tabella_fonte = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_Energia_elettrica_rete
                                categoria = clCombustibile.E_CATEGORIA.Energia_elettrica
                            Case 8
                                tabella_fonte = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_RIFIUTI_SOLIDI_URBANI
                                categoria = clCombustibile.E_CATEGORIA.RIFIUTI_SOLIDI_URBANI
                            Case 9
                                tabella_fonte = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_TELERISCALDAMENTO
                                categoria = clCombustibile.E_CATEGORIA.TELERISCALDAMENTO
                        End Select
                        ' Rows are collected as name|second column|value strings and split on the
                        ' pipe when written, so the row count is known before the table is sized.
                        ' Example: gas for H and W plus grid electricity for H give three entries,
                        ' numerofonti = 3 and two appended rows.
                        Dim nomeCategoria As String = clCombustibile.NomeCategoria(categoria)
                        If IsLombardia Then
                            Dim um As String = clCombustibile.UM_Consumo_PerCategoria(categoria)
                            Valori(0) = CalcolaNearbyCened(Cert_H, tabella_fonte)
                            If Valori(0) > 0 Then
                                listariga.Add(nomeCategoria & "|" & um & "|" & Valori(0).ToString("N2"))
                                numerofonti += 1
                            End If
                        Else
                            For i002 As Integer = 0 To 5
                                Select Case i002
                                    Case 0
                                        stega = "H"
                                        Dim servizio As clDati.E_SINGOLO_SERVIZIO = clDati.E_SINGOLO_SERVIZIO.H
                                        Valori(0) = CalcolaNearby(servizio, tabella_fonte)
                                    Case 1
                                        stega = "W"
                                        Dim servizio As clDati.E_SINGOLO_SERVIZIO = clDati.E_SINGOLO_SERVIZIO.W
                                        Valori(1) = CalcolaNearby(servizio, tabella_fonte)
                                    Case 2
                                        stega = "C"
                                        Dim servizio As clDati.E_SINGOLO_SERVIZIO = clDati.E_SINGOLO_SERVIZIO.C
                                        Valori(2) = CalcolaNearby(servizio, tabella_fonte)
                                    Case 3
                                        stega = "L"
                                        Dim servizio As clDati.E_SINGOLO_SERVIZIO = clDati.E_SINGOLO_SERVIZIO.L
                                        Valori(3) = CalcolaNearby(servizio, tabella_fonte)
                                    Case 4
                                        stega = "V"
                                        Dim servizio As clDati.E_SINGOLO_SERVIZIO = clDati.E_SINGOLO_SERVIZIO.V
                                        Valori(4) = CalcolaNearby(servizio, tabella_fonte)
                                    Case 5
                                        stega = "T"
                                        Dim servizio As clDati.E_SINGOLO_SERVIZIO = clDati.E_SINGOLO_SERVIZIO.T
                                        Valori(5) = CalcolaNearby(servizio, tabella_fonte)
                                End Select
                                ' Each case stores its result in the slot matching its index, so
                                ' Valori(i002) is the value just computed; stega carries the
                                ' service letter into the row.
                                If Valori(i002) > 0 Then
                                    listariga.Add(nomeCategoria & "|" & stega & "|" & Valori(i002).ToString("N2"))
                                    numerofonti += 1
                                End If
                            Next

                        End If

                    Next
                    item.Text = ""
                    txText.InputPosition = New InputPosition(item.Start)
                    Dim table As Table = txText.Tables.GetItem()

                    ' With no positive source nothing is appended or written, and row 3 keeps its
                    ' template content.
                    If numerofonti > 1 Then
                        table.Rows.Add(TableAddPosition.Bottom, numerofonti - 1)
                    End If
                    Dim r As Integer = 3
                    For i As Integer = 0 To listariga.Count - 1
                        Dim w() As String = listariga(i).Split("|"c)
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 1, w(0))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 2, w(1))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 3, w(2))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                        r = r + 1

                    Next

                ' In Lombardy at most one row is written: Cert_H's exported electricity divided by
                ' 3.6, only when positive; for example 360 prints 100.00. Elsewhere the
                ' photovoltaic surplus per service is summed over all units with centralised
                ' heating, or taken from the certified unit otherwise.
                Case "EN_EXP"
                    item.Text = ""
                    txText.InputPosition = New InputPosition(item.Start)
                    Dim table As Table = txText.Tables.GetItem()
                    Dim r As Integer = 3

                    If IsLombardia Then
                        If Cert_H.Qdel_i_EXP_ENERGIA_ELETTRICA > 0 Then
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 1, "Energia elettrica esportata")
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 2, "kWh")
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 3, (Cert_H.Qdel_i_EXP_ENERGIA_ELETTRICA / 3.6).ToString("N2"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                        End If
                    Else
                        Array.Clear(Valori, 0, Valori.Length)
                        If Edificio.CENTRALIZZATO_Riscaldamento Then
                            For Each unita As Edificio.UnitàImmobiliare In Risultati_DettagliImpianto_2013.UnitàImmobiliari
                                Valori(0) += unita.outPhv_H_2013.Qel_EccedenzaDaPhv_Stagionale
                                Valori(1) += unita.outPhv_W_2013.Qel_EccedenzaDaPhv_Stagionale
                                Valori(2) += unita.outPhv_C_2013.Qel_EccedenzaDaPhv_Stagionale
                                Valori(3) += unita.outPhv_L_2013.Qel_EccedenzaDaPhv_Stagionale
                                Valori(4) += unita.outPhv_V_2013.Qel_EccedenzaDaPhv_Stagionale
                                Valori(5) += unita.outPhv_T_2013.Qel_EccedenzaDaPhv_Stagionale
                            Next
                        Else
                            Dim unita As Edificio.UnitàImmobiliare = Risultati_DettagliImpianto_2013.UnitàImmobiliari.Find(GUID_Certificazione)

                            Valori(0) += unita.outPhv_H_2013.Qel_EccedenzaDaPhv_Stagionale
                            Valori(1) += unita.outPhv_W_2013.Qel_EccedenzaDaPhv_Stagionale
                            Valori(2) += unita.outPhv_C_2013.Qel_EccedenzaDaPhv_Stagionale
                            Valori(3) += unita.outPhv_L_2013.Qel_EccedenzaDaPhv_Stagionale
                            Valori(4) += unita.outPhv_V_2013.Qel_EccedenzaDaPhv_Stagionale
                            Valori(5) += unita.outPhv_T_2013.Qel_EccedenzaDaPhv_Stagionale

                        End If

                        ' numerofonti starts at 2 for the H and W rows that are always printed.
                        ' For example, a non-zero L total gives three rows, two of them appended.
                        Dim numerofonti As Integer = 2
                        If Valori(2) = 0 = False Then numerofonti += 1
                        If Valori(3) = 0 = False Then numerofonti += 1
                        If Valori(4) = 0 = False Then numerofonti += 1
                        If Valori(5) = 0 = False Then numerofonti += 1


                        If numerofonti > 1 Then
                            table.Rows.Add(TableAddPosition.Bottom, numerofonti - 1)
                        End If


                        For i As Integer = 0 To 5
                            ' H and W are always written; C to T only when their surplus is
                            ' non-zero, which matches the count above.
                            If Valori(i) = 0 AndAlso i > 1 Then Continue For
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 1, "Energia elettrica esportata")
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 2, IIf(i = 0, "H", IIf(i = 1, "W", IIf(i = 2, "C", IIf(i = 3, "L", IIf(i = 4, "V", IIf(i = 5, "T", "-")))))))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 3, Valori(i).ToString("N2"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            r = r + 1
                        Next
                    End If
                ' Renewable primary energy per service comes from the centralised calculation
                ' units when heating is centralised, otherwise from the unit found by the
                ' certification GUID. Column 1 holds the service letter and column 2 the value.
                Case "EN_PRI_REN"
                    Array.Clear(Valori, 0, Valori.Length)
                    If Edificio.CENTRALIZZATO_Riscaldamento Then
                        Valori(0) += Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qp_ren_Stagionale
                        Valori(1) += Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qp_ren_Stagionale
                        Valori(2) += Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qp_ren_Stagionale
                        Valori(3) += Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qp_ren_Stagionale
                        Valori(4) += Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qp_ren_Stagionale
                        Valori(5) += Risultati_DettagliImpianto_2013.UnitaCalcoloT_CENTRALIZZATA.Qp_ren_Stagionale

                    Else
                        Dim unita As Edificio.UnitàImmobiliare = Risultati_DettagliImpianto_2013.UnitàImmobiliari.Find(GUID_Certificazione)
                        Valori(0) += unita.out_UnitaCalcoloH_2013.Qp_ren_Stagionale
                        Valori(1) += unita.out_UnitaCalcoloW_2013.Qp_ren_Stagionale
                        Valori(2) += unita.out_UnitaCalcoloC_2013.Qp_ren_Stagionale
                        Valori(3) += unita.out_UnitaCalcoloL_2013.Qp_ren_Stagionale
                        Valori(4) += unita.out_UnitaCalcoloV_2013.Qp_ren_Stagionale
                        Valori(5) += unita.out_UnitaCalcoloT_2013.Qp_ren_Stagionale

                    End If

                    item.Text = ""
                    txText.InputPosition = New InputPosition(item.Start)
                    Dim table As Table = txText.Tables.GetItem()

                    ' Rows are counted the same way as in the other service tables: two base rows
                    ' for H and W, plus one for each non-zero C, L, V or T.
                    Dim r As Integer = 3, numerofonti As Integer = 2
                    If Valori(2) = 0 = False Then numerofonti += 1
                    If Valori(3) = 0 = False Then numerofonti += 1
                    If Valori(4) = 0 = False Then numerofonti += 1
                    If Valori(5) = 0 = False Then numerofonti += 1

                    If numerofonti > 1 Then
                        table.Rows.Add(TableAddPosition.Bottom, numerofonti - 1)
                    End If

                    For i As Integer = 0 To 5
                        If Valori(i) = 0 AndAlso i > 1 Then Continue For
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 1, IIf(i = 0, "H", IIf(i = 1, "W", IIf(i = 2, "C", IIf(i = 3, "L", IIf(i = 4, "V", ""))))))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 2, Valori(i).ToString("N2"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                        r = r + 1
                    Next

                ' Same layout as EN_PRI_REN, filled with the Qp_nren_Stagionale values of the same
                ' calculation units.
                Case "EN_PRI_NREN"
                    Array.Clear(Valori, 0, Valori.Length)
                    If Edificio.CENTRALIZZATO_Riscaldamento Then
                        Valori(0) += Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qp_nren_Stagionale
                        Valori(1) += Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qp_nren_Stagionale
                        Valori(2) += Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qp_nren_Stagionale
                        Valori(3) += Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qp_nren_Stagionale
                        Valori(4) += Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qp_nren_Stagionale
                        Valori(5) += Risultati_DettagliImpianto_2013.UnitaCalcoloT_CENTRALIZZATA.Qp_nren_Stagionale
                    Else
                        Dim unita As Edificio.UnitàImmobiliare = Risultati_DettagliImpianto_2013.UnitàImmobiliari.Find(GUID_Certificazione)
                        Valori(0) += unita.out_UnitaCalcoloH_2013.Qp_nren_Stagionale
                        Valori(1) += unita.out_UnitaCalcoloW_2013.Qp_nren_Stagionale
                        Valori(2) += unita.out_UnitaCalcoloC_2013.Qp_nren_Stagionale
                        Valori(3) += unita.out_UnitaCalcoloL_2013.Qp_nren_Stagionale
                        Valori(4) += unita.out_UnitaCalcoloV_2013.Qp_nren_Stagionale
                        Valori(5) += unita.out_UnitaCalcoloT_2013.Qp_nren_Stagionale
                    End If
                    item.Text = ""
                    txText.InputPosition = New InputPosition(item.Start)
                    Dim table As Table = txText.Tables.GetItem()

                    Dim r As Integer = 3
                    Dim numerofonti As Integer = 2
                    If Valori(2) = 0 = False Then numerofonti += 1
                    If Valori(3) = 0 = False Then numerofonti += 1
                    If Valori(4) = 0 = False Then numerofonti += 1
                    If Valori(5) = 0 = False Then numerofonti += 1

                    If numerofonti > 1 Then
                        table.Rows.Add(TableAddPosition.Bottom, numerofonti - 1)
                    End If
                    ' The print loop runs over indices 0 to 4, writing H and W always and C, L and
                    ' V only when non-zero.
                    For i As Integer = 0 To 4
                        If Valori(i) = 0 AndAlso i > 1 Then Continue For
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 1, IIf(i = 0, "H", IIf(i = 1, "W", IIf(i = 2, "C", IIf(i = 3, "L", IIf(i = 4, "V", IIf(i = 5, "T", "-")))))))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 2, Valori(i).ToString("N2"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                        r = r + 1
                    Next

                ' Same layout again with QpTot_Stagionale, printed over all six services H to T.
                Case "EN_PRI_TOT"
                    Array.Clear(Valori, 0, Valori.Length)
                    If Edificio.CENTRALIZZATO_Riscaldamento Then
                        Valori(0) += Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.QpTot_Stagionale
                        Valori(1) += Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.QpTot_Stagionale
                        Valori(2) += Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.QpTot_Stagionale
                        Valori(3) += Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.QpTot_Stagionale
                        Valori(4) += Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.QpTot_Stagionale
                        Valori(5) += Risultati_DettagliImpianto_2013.UnitaCalcoloT_CENTRALIZZATA.QpTot_Stagionale
                    Else
                        Dim unita As Edificio.UnitàImmobiliare = Risultati_DettagliImpianto_2013.UnitàImmobiliari.Find(GUID_Certificazione)
                        Valori(0) += unita.out_UnitaCalcoloH_2013.QpTot_Stagionale
                        Valori(1) += unita.out_UnitaCalcoloW_2013.QpTot_Stagionale
                        Valori(2) += unita.out_UnitaCalcoloC_2013.QpTot_Stagionale
                        Valori(3) += unita.out_UnitaCalcoloL_2013.QpTot_Stagionale
                        Valori(4) += unita.out_UnitaCalcoloV_2013.QpTot_Stagionale
                        Valori(5) += unita.out_UnitaCalcoloT_2013.QpTot_Stagionale
                    End If

                    item.Text = ""
                    txText.InputPosition = New InputPosition(item.Start)
                    Dim table As Table = txText.Tables.GetItem()
                    Dim r As Integer = 3
                    Dim numerofonti As Integer = 2
                    If Valori(2) = 0 = False Then numerofonti += 1
                    If Valori(3) = 0 = False Then numerofonti += 1
                    If Valori(4) = 0 = False Then numerofonti += 1
                    If Valori(5) = 0 = False Then numerofonti += 1

                    If numerofonti > 1 Then
                        table.Rows.Add(TableAddPosition.Bottom, numerofonti - 1)
                    End If
                    For i As Integer = 0 To 5
                        If Valori(i) = 0 AndAlso i > 1 Then Continue For
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 1, IIf(i = 0, "H", IIf(i = 1, "W", IIf(i = 2, "C", IIf(i = 3, "L", IIf(i = 4, "V", IIf(i = 5, "T", "-")))))))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table, r, 2, Valori(i).ToString("N2"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                        r = r + 1
                    Next

                ' Etag_e, Etag_rg, Etag_d and Etag_s show a dash when Cert_H reports no heating
                ' system. Otherwise they show the efficiency as a percentage with one decimal; for
                ' example 0.923 gives 92.3.
                Case "Etag_e".ToUpper
                    If Cert_H.HoImpianto_H = False Then
                        item.Text = "-"
                    Else
                        item.Text = Format(Cert_H.Eta_tot_e * 100, "#,##0.0")
                    End If
                Case "Etag_rg".ToUpper
                    If Cert_H.HoImpianto_H = False Then
                        item.Text = "-"
                    Else
                        item.Text = Format(Cert_H.Eta_tot_rg * 100, "#,##0.0")
                    End If
                Case "Etag_d".ToUpper
                    If Cert_H.HoImpianto_H = False Then
                        item.Text = "-"
                    Else
                        item.Text = Format(Cert_H.Eta_g_d_H * 100, "#,##0.0")
                    End If
                Case "Etag_s".ToUpper
                    If Cert_H.HoImpianto_H = False Then
                        item.Text = "-"
                    Else
                        item.Text = Format(Cert_H.Eta_g_s_H * 100, "#,##0.0")
                    End If
                ' Etag_gn and Etag are printed as percentages without the heating-system check.
                Case "Etag_gn".ToUpper
                    item.Text = Format(Cert_H.Eta_g_gn_H * 100, "#,##0.0")
                Case "Etag".ToUpper
                    item.Text = Format(Cert_H.Eta_g_H_nren * 100, "#,##0.0")
                Case "EpiConUM".ToUpper
                    ' _UM_ is appended as a unit suffix after the two-decimal value; the limit
                    ' variant uses the _CER figure.
                    item.Text = Format(Cert_H.Ep_H_nren, "#,##0.00") & _UM_
                Case "EpiLimConUM".ToUpper
                    item.Text = Format(Cert_H.Ep_H_Limite_nren_CER, "#,##0.00") & _UM_

                Case "Fen".ToUpper
                    ' Fen takes the project as its argument and is printed with two decimals and
                    ' no grouping.
                    item.Text = Format(Cert_H.Fen(progettoCorrente), "##0.00")
                Case "QR_ACS".ToUpper
                    item.Text = Format(Cert_H.Percentuale_SolareTermico_W, "#,##0.0")
                ' The fuel-demand tables for H and W always append five rows before
                ' FabbCombTabella_2014 fills them, starting from index i = 4. The first value
                ' given to r is replaced by 5 before it is used.
                Case "FabbCombTabellaH".ToUpper
                    item.Text = ""
                    txText.InputPosition = New InputPosition(item.Start)
                    Dim table As Table = txText.Tables.GetItem()
                    Dim i As Integer = 4, r As Integer = 2
                    r = 5
                    If r > 0 Then
                        table.Rows.Add(TableAddPosition.Bottom, r)
                    End If
                    FabbCombTabella_2014(Cert_H, E_SERVIZIO.H, table, i)
                Case "FabbCombTabellaW".ToUpper
                    item.Text = ""
                    txText.InputPosition = New InputPosition(item.Start)
                    Dim table As Table = txText.Tables.GetItem()
                    Dim i As Integer = 4, r As Integer = 1
                    r = 5
                    If r > 0 Then
                        table.Rows.Add(TableAddPosition.Bottom, r)
                    End If
                    FabbCombTabella_2014(Cert_H, E_SERVIZIO.W, table, i)
                ' The electricity-demand tables append two rows and hand the table to
                ' FabbEnElTabella_2014 with the same start index 4.
                Case "FabbEnElTabellaH".ToUpper
                    item.Text = ""
                    txText.InputPosition = New InputPosition(item.Start)
                    Dim table As Table = txText.Tables.GetItem()
                    Dim i As Integer = 4, r As Integer = 2
                    If r > 0 Then
                        table.Rows.Add(TableAddPosition.Bottom, r)
                    End If
                    FabbEnElTabella_2014(Cert_H, E_SERVIZIO.H, table, i)
                Case "FabbEnElTabellaW".ToUpper
                    item.Text = ""
                    txText.InputPosition = New InputPosition(item.Start)
                    Dim table As Table = txText.Tables.GetItem()
                    Dim i As Integer = 4, r As Integer = 2

                    If r > 0 Then
                        table.Rows.Add(TableAddPosition.Bottom, r)
                    End If
                    FabbEnElTabella_2014(Cert_H, E_SERVIZIO.W, table, i)
                Case "FabbElettRete".ToUpper
                    ' Grid electricity demand for heating, printed as a whole number with
                    ' grouping.
                    item.Text = Format(Cert_H.FabbElettRete_H, "#,##0")

                Case "FabbElettReteW".ToUpper
                    ' A negative hot-water figure is shown as a dash instead of a number.
                    If Cert_H.FabbElettRete_W < 0 Then
                        item.Text = "-"
                    Else
                        item.Text = Format(Cert_H.FabbElettRete_W, "#,##0")
                    End If

                Case "PercACSSolar".ToUpper
                    ' The solar share of hot water is dashed when Cert_H reports no hot-water
                    ' system.
                    If Cert_H.HoImpianto_W = False Then
                        item.Text = "-"
                    Else
                        item.Text = Format(Cert_H.Percentuale_SolareTermico_W, "#,##0.0")
                    End If
                Case "PercACSMin".ToUpper
                    ' The minimum share from md_VerificheDiLegge is printed only when either
                    ' decree verification flag is set; otherwise a dash.
                    If RICHIEDE_VERIFICA_Legge90_DLgs28 OrElse RICHIEDE_VERIFICA_Legge90_DLgs199 Then
                        item.Text = Format(Archivi.md_VerificheDiLegge.LIMITE_QrW_Minima, "#,##0.0")
                    Else
                        item.Text = "-"
                    End If
                Case "EpiLimDLgs28".ToUpper
                    ' The limit starts from Ep_gl_Limite_nren_PRO. It is corrected by
                    ' LIMITE_Legge90_EpLimiteCorrettoFonteRinnovabile using Qrgl, Pfoto,
                    ' fabEpFotovoltaici and the existing-state output. The correction applies only
                    ' when the RICHIEDE_VERIFICA check, given HaRiscaldamento and the
                    ' certification, says so; otherwise a dash.
                    Dim EpiLimDLgs As Double
                    EpiLimDLgs = Cert_H.Ep_gl_Limite_nren_PRO
                    If RICHIEDE_VERIFICA_Legge90_EpiLimiteCorrettoFonteRinnovabile(HaRiscaldamento, Cert_H.Qrgl, Pfoto, fabEpFotovoltaici, Cert_H.GUID_Certificazione) Then
                        item.Text = Format(LIMITE_Legge90_EpLimiteCorrettoFonteRinnovabile(Cert_H.Qrgl, Pfoto, fabEpFotovoltaici, EpiLimDLgs, Cert_CENTRALIZZATA), "#,##0.00")
                    Else
                        item.Text = "-"
                    End If
                Case "PFoto".ToUpper
                    item.Text = Format(Pfoto, "#,##0.00")

                Case "PFotomin".ToUpper
                    ' The minimum photovoltaic power needs both a decree verification flag and
                    ' photovoltaic use in Cert_H; failing either gives a dash.
                    If RICHIEDE_VERIFICA_Legge90_DLgs28 OrElse RICHIEDE_VERIFICA_Legge90_DLgs199 Then
                        If Cert_H.boolUsoSolareFotovoltaico Then
                            item.Text = Format(LIMITE_Legge90_PotenzaMinima_PHV(fabEpFotovoltaici, GUID_Certificazione), "#,##0.00")
                        Else
                            item.Text = "-"
                        End If
                    Else
                        item.Text = "-"
                    End If


                Case "QRhw".ToUpper
                    item.Text = Format(Cert_H.Qrgl, "#,##0.00")
                Case "QRhwlim".ToUpper
                    ' The minimum renewable share is printed only when a decree verification
                    ' applies and HaRiscaldamento is False, i.e. no district-heating generator was
                    ' found. It uses the default Double text, not a format pattern.
                    If RICHIEDE_VERIFICA_Legge90_DLgs28 OrElse RICHIEDE_VERIFICA_Legge90_DLgs199 Then
                        If HaRiscaldamento = False Then
                            item.Text = LIMITE_QrGL_Minima.ToString()
                        Else
                            item.Text = "-"
                        End If

                    Else
                        item.Text = "-"
                    End If
                Case "EpeConUm".ToUpper
                    item.Text = Format(Cert_H.Ep_invol_C, "#,##0.00") & _UM_
                Case "EpeLimConUM".ToUpper
                    item.Text = Format(Cert_H.Ep_invol_C_limite_PRO, "#,##0.00") & _UM_
                Case "Etag_Limite".ToUpper
                    ' The reference heating efficiency is printed as a percentage only when the
                    ' efficiency verification flag is set.
                    If RICHIEDE_VERIFICA_Legge90_EtagH_EtagW_EtagC Then
                        item.Text = Format(Cert_H.Eta_g_H_limite_vRIF_tot_PRO * 100, "#,##0.0")
                    Else
                        item.Text = "-"
                    End If
                Case "EpwNettoSolareConUM".ToUpper
                    item.Text = Format(Cert_H.Ep_W_nren, "#,##0.00") & _UM_
                Case "EpwLimConUM".ToUpper
                    item.Text = Format(Cert_H.Ep_W_Limite_nren_CER, "#,##0.00") & _UM_

                Case "QWsolare".ToUpper
                    ' QWsolare always prints 0.
                    item.Text = Format(0, "#,##0")
                Case "QW".ToUpper
                    ' Qp_W_nren is divided by 3.6 and printed without decimals; for example 3600
                    ' gives 1000 with the culture's grouping.
                    item.Text = Format(Cert_H.Qp_W_nren / 3.6, "#,##0")
                Case "EnElFoto".ToUpper
                    ' Continue For leaves these two fields with their template text.
                    Continue For
                Case "EnElRichiesta".ToUpper
                    Continue For
                Case "PercFoto".ToUpper
                    item.Text = Format(Cert_H.PercentualeFotovoltaico, "#,##0.00")

                Case "DESCSCHERMISERR"

                    item.Text = ""


                Case "FATTOREGVETRO"
                    ' The loop walks project structures from index 1 to gb_numStrutture and keeps
                    ' windows with boolNessunaSchermaturaMobile set. Each kept window gives its
                    ' name, "Verticale", its ggl, the limit and SI when ggl is at or below
                    ' LIMITE_Legge90_Finestre_ggl_sh. Unlike the strictly-below checks elsewhere,
                    ' a ggl equal to the limit prints SI.
                    Dim EtaStr As New List(Of String)
                    Dim NumFinestre As Integer
                    Dim pluriStrutture = progettoCorrente.IstanzaProprieta.gb_numStrutture
                    item.Text = ""
                    For citrato As Integer = 1 To pluriStrutture
                        Dim ListaStruts As clProprietaProgetto.STRUTTURA_STRUTTURE = progettoCorrente.IstanzaProprieta.gb_Strutture(citrato)
                        If ListaStruts.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                            If ListaStruts.boolNessunaSchermaturaMobile = True Then
                                NumFinestre += 1
                                Dim verificaggl As String = IIf(ListaStruts.ggl <= LIMITE_Legge90_Finestre_ggl_sh, "SI", "NO")
                                EtaStr.Add(String.Format("{0}|{1}|{2}|{3}|{4}", ListaStruts.Nome, "Verticale", ListaStruts.ggl, LIMITE_Legge90_Finestre_ggl_sh, verificaggl))
                            End If
                        End If
                        ListaStruts = Nothing
                    Next
                    txText.InputPosition = New InputPosition(item.Start)
                    Dim table2 As Table = txText.Tables.GetItem()
                    ' The template row covers the first window; for example, three windows append
                    ' two rows and fill rows 3 to 5. With no window nothing is written.
                    If NumFinestre > 1 Then
                        table2.Rows.Add(TableAddPosition.Bottom, NumFinestre - 1)
                    End If
                    Dim currenra As Integer = 3
                    For jj As Integer = 0 To EtaStr.Count - 1
                        Dim w() As String = EtaStr.Item(jj).Split("|"c)
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table2, currenra, 1, w(0))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table2, currenra, 2, w(1))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table2, currenra, 3, w(2))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table2, currenra, 4, w(3))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, table2, currenra, 5, w(4))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        currenra += 1
                    Next

                ' The field is blanked and the selection collapsed to its start, leaving the caret
                ' at that field's position once the loop ends.
                Case "fine".ToUpper
                    item.Text = ""
                    txText.Selection.Start = item.Start
                    txText.Selection.Length = 0
            End Select
        Next
        ' Drops this method's reference to the loaded plant output.
        Cert_H = Nothing
    End Sub


End Class
End Namespace
