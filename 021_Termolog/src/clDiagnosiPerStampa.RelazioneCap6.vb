' Fills a Word report template by mail merge and splices chart images into it, then appends one
' filled section per zone. The climate and plant-time tables are merged into Template first, and
' the file is saved. TX Text Control then reloads it and replaces placeholder fields with a chart
' image. Each zone follows the same order: a fresh copy of Diagnosi_Zona.doc gets zone data and
' hourly temperature profiles merged in and is saved. Its heating chart, and its cooling chart
' when a cooling plant exists, are then inserted. Finally the main document and all zone documents
' are concatenated back into Template, and the zone working copies are handed to pulisciTemp.
Imports System.IO
Imports System.Drawing
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.Strumenti

Partial Public Class clDiagnosiPerStampa
    ''' <summary>
    ''' Template is both input and output. DocIO merges it in place, TX Text Control rewrites it
    ''' with the chart, and at the end it is replaced by the concatenation of itself and every zone
    ''' document.
    ''' </summary>
    Private Sub stampaCap6Relazione(ByVal Template As String)
        'stampa cap.6 Relazione
        On Error Resume Next
        ' This control is used only at the very end to receive the concatenated result.
        ' CreateControl creates its handle so it can work without being placed on a form.
        Dim TextControl1 As New TXTextControl.TextControl
        TextControl1.CreateControl()
        ' This flag tells the final loop to load the first existing file and to append every later
        ' one.
        Dim Primofile As Boolean = True
        ' The list holds file paths in report order: Template is added first and the zone copies
        ' follow. The cleanup at the end relies on Template being at index 0.
        Dim listTemplates As New List(Of String)

        Dim wd As New Syncfusion.DocIO.DLS.WordDocument()
        ' The template is opened in the binary .doc format, and it is saved back to the same path
        ' after merging.
        wd.Open(Template, Syncfusion.DocIO.FormatType.Doc)
        ' RemoveEmptyGroup drops a group whose table has no rows. The Cancellatempi and cancZona
        ' merges below depend on this to delete sections of the template.
        wd.MailMerge.RemoveEmptyGroup = True
        wd.MailMerge.RemoveEmptyParagraphs = True
        ' ClearFields removes merge fields that get no value, so any field not matched by a column
        ' disappears instead of printing its name.
        wd.MailMerge.ClearFields = True
        ' With no mapped fields, a column feeds a merge field only when its name equals the field
        ' name in the template.
        wd.MailMerge.MappedFields.Clear()

        ' Each DictionaryEntry key names the table, and the template group of the same name, to
        ' merge; the value is left empty. The list is cleared and refilled before every
        ' ExecuteNestedGroup call, so exactly one group is merged per call.
        Dim groups As ArrayList = New ArrayList()
        Dim grp As DictionaryEntry
        ' carico i dataset e associo per ogni tabella un Filds 

        Dim dsClimaMensile As New DataSet
        ' This is a one-row table with 24 string columns. The first twelve (_Std) hold the
        ' standard monthly means and the last twelve (_Calc) hold the calculation-basis means,
        ' January to December. Strings are used because every value is pre-formatted before it is
        ' added.
        dsClimaMensile.Tables.Add("clima_mensile")
        dsClimaMensile.Tables("clima_mensile").Columns.Add("Gen_Std", GetType(String))
        dsClimaMensile.Tables("clima_mensile").Columns.Add("Feb_Std", GetType(String))
        dsClimaMensile.Tables("clima_mensile").Columns.Add("Mar_Std", GetType(String))
        dsClimaMensile.Tables("clima_mensile").Columns.Add("Apr_Std", GetType(String))
        dsClimaMensile.Tables("clima_mensile").Columns.Add("Mag_Std", GetType(String))
        dsClimaMensile.Tables("clima_mensile").Columns.Add("Giu_Std", GetType(String))
        dsClimaMensile.Tables("clima_mensile").Columns.Add("Lug_Std", GetType(String))
        dsClimaMensile.Tables("clima_mensile").Columns.Add("Ago_Std", GetType(String))
        dsClimaMensile.Tables("clima_mensile").Columns.Add("Sett_Std", GetType(String))
        dsClimaMensile.Tables("clima_mensile").Columns.Add("Ott_Std", GetType(String))
        dsClimaMensile.Tables("clima_mensile").Columns.Add("Nov_Std", GetType(String))
        dsClimaMensile.Tables("clima_mensile").Columns.Add("Dic_Std", GetType(String))

        dsClimaMensile.Tables("clima_mensile").Columns.Add("Gen_Calc", GetType(String))
        dsClimaMensile.Tables("clima_mensile").Columns.Add("Feb_Calc", GetType(String))
        dsClimaMensile.Tables("clima_mensile").Columns.Add("Mar_Calc", GetType(String))
        dsClimaMensile.Tables("clima_mensile").Columns.Add("Apr_Calc", GetType(String))
        dsClimaMensile.Tables("clima_mensile").Columns.Add("Mag_Calc", GetType(String))
        dsClimaMensile.Tables("clima_mensile").Columns.Add("Giu_Calc", GetType(String))
        dsClimaMensile.Tables("clima_mensile").Columns.Add("Lug_Calc", GetType(String))
        dsClimaMensile.Tables("clima_mensile").Columns.Add("Ago_Calc", GetType(String))
        dsClimaMensile.Tables("clima_mensile").Columns.Add("Sett_Calc", GetType(String))
        dsClimaMensile.Tables("clima_mensile").Columns.Add("Ott_Calc", GetType(String))
        dsClimaMensile.Tables("clima_mensile").Columns.Add("Nov_Calc", GetType(String))
        dsClimaMensile.Tables("clima_mensile").Columns.Add("Dic_Calc", GetType(String))


        ' Clearing first keeps the list to a single entry for this merge.
        groups.Clear()
        grp = New DictionaryEntry("clima_mensile", String.Empty)
        groups.Add(grp)
        ' When the climate data were modified, the _Calc cells carry pDiagnosi.TMediaCalcolo;
        ' otherwise they get "-". N2 rounds to two decimals with the current culture's separators,
        ' e.g. 5.456 becomes "5.46" in an English culture.
        If pDiagnosi.ModificaDatiClimatici = True Then
            dsClimaMensile.Tables("clima_mensile").Rows.Add(pProgettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(0).ToString("N2"),
                                                            pProgettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(1).ToString("N2"),
                                                            pProgettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(2).ToString("N2"),
                                                            pProgettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(3).ToString("N2"),
                                                            pProgettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(4).ToString("N2"),
                                                            pProgettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(5).ToString("N2"),
                                                            pProgettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(6).ToString("N2"),
                                                            pProgettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(7).ToString("N2"),
                                                            pProgettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(8).ToString("N2"),
                                                            pProgettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(9).ToString("N2"),
                                                            pProgettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(10).ToString("N2"),
                                                            pProgettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(11).ToString("N2"),
                                                            pDiagnosi.TMediaCalcolo(0).ToString("N2"),
                                                            pDiagnosi.TMediaCalcolo(1).ToString("N2"),
                                                            pDiagnosi.TMediaCalcolo(2).ToString("N2"),
                                                            pDiagnosi.TMediaCalcolo(3).ToString("N2"),
                                                            pDiagnosi.TMediaCalcolo(4).ToString("N2"),
                                                            pDiagnosi.TMediaCalcolo(5).ToString("N2"),
                                                            pDiagnosi.TMediaCalcolo(6).ToString("N2"),
                                                            pDiagnosi.TMediaCalcolo(7).ToString("N2"),
                                                            pDiagnosi.TMediaCalcolo(8).ToString("N2"),
                                                            pDiagnosi.TMediaCalcolo(9).ToString("N2"),
                                                            pDiagnosi.TMediaCalcolo(10).ToString("N2"),
                                                            pDiagnosi.TMediaCalcolo(11).ToString("N2"))
        Else
            ' Only the twelve _Std cells carry values here, so the report shows a dash in every
            ' calculation-basis month.
            dsClimaMensile.Tables("clima_mensile").Rows.Add(pProgettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(0).ToString("N2"),
                                                            pProgettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(1).ToString("N2"),
                                                            pProgettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(2).ToString("N2"),
                                                            pProgettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(3).ToString("N2"),
                                                            pProgettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(4).ToString("N2"),
                                                            pProgettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(5).ToString("N2"),
                                                            pProgettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(6).ToString("N2"),
                                                            pProgettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(7).ToString("N2"),
                                                            pProgettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(8).ToString("N2"),
                                                            pProgettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(9).ToString("N2"),
                                                            pProgettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(10).ToString("N2"),
                                                            pProgettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(11).ToString("N2"), "-", "-", "-", "-", "-", "-", "-", "-", "-", "-", "-", "-")
        End If

        ' This fills the template's clima_mensile group from the single row just added.
        wd.MailMerge.ExecuteNestedGroup(dsClimaMensile, groups)

        ' When plant operation times were modified, a "tempi" table is merged: twelve G_ cells
        ' from GiorniCentrale and twelve O_ cells from TempiCentrale, January to December.
        ' Otherwise the empty Cancellatempi table is merged so that group is removed.
        If pDiagnosi.ModificaTempiCentrale = True Then
            ' The same variable is reused for each dataset; every merge gets a new DataSet, so no
            ' earlier table is merged twice.
            dsClimaMensile = New DataSet
            dsClimaMensile.Tables.Add("tempi")
            dsClimaMensile.Tables("tempi").Columns.Add("G_gen", GetType(String))
            dsClimaMensile.Tables("tempi").Columns.Add("G_feb", GetType(String))
            dsClimaMensile.Tables("tempi").Columns.Add("G_mar", GetType(String))
            dsClimaMensile.Tables("tempi").Columns.Add("G_apr", GetType(String))
            dsClimaMensile.Tables("tempi").Columns.Add("G_mag", GetType(String))
            dsClimaMensile.Tables("tempi").Columns.Add("G_giu", GetType(String))
            dsClimaMensile.Tables("tempi").Columns.Add("G_lug", GetType(String))
            dsClimaMensile.Tables("tempi").Columns.Add("G_ago", GetType(String))
            dsClimaMensile.Tables("tempi").Columns.Add("G_sett", GetType(String))
            dsClimaMensile.Tables("tempi").Columns.Add("G_ott", GetType(String))
            dsClimaMensile.Tables("tempi").Columns.Add("G_nov", GetType(String))
            dsClimaMensile.Tables("tempi").Columns.Add("G_dic", GetType(String))
            dsClimaMensile.Tables("tempi").Columns.Add("O_gen", GetType(String))
            dsClimaMensile.Tables("tempi").Columns.Add("O_feb", GetType(String))
            dsClimaMensile.Tables("tempi").Columns.Add("O_mar", GetType(String))
            dsClimaMensile.Tables("tempi").Columns.Add("O_apr", GetType(String))
            dsClimaMensile.Tables("tempi").Columns.Add("O_mag", GetType(String))
            dsClimaMensile.Tables("tempi").Columns.Add("O_giu", GetType(String))
            dsClimaMensile.Tables("tempi").Columns.Add("O_lug", GetType(String))
            dsClimaMensile.Tables("tempi").Columns.Add("O_ago", GetType(String))
            dsClimaMensile.Tables("tempi").Columns.Add("O_sett", GetType(String))
            dsClimaMensile.Tables("tempi").Columns.Add("O_ott", GetType(String))
            dsClimaMensile.Tables("tempi").Columns.Add("O_nov", GetType(String))
            dsClimaMensile.Tables("tempi").Columns.Add("O_dic", GetType(String))
            groups.Clear()
            grp = New DictionaryEntry("tempi", String.Empty)
            groups.Add(grp)
            ' The #,##0 format rounds to a whole number and adds group separators, e.g. 1234.6
            ' becomes "1,235" in an English culture.
            dsClimaMensile.Tables("tempi").Rows.Add(pDiagnosi.GiorniCentrale(0).ToString("#,##0"),
                                                    pDiagnosi.GiorniCentrale(1).ToString("#,##0"),
                                                    pDiagnosi.GiorniCentrale(2).ToString("#,##0"),
                                                    pDiagnosi.GiorniCentrale(3).ToString("#,##0"),
                                                    pDiagnosi.GiorniCentrale(4).ToString("#,##0"),
                                                    pDiagnosi.GiorniCentrale(5).ToString("#,##0"),
                                                    pDiagnosi.GiorniCentrale(6).ToString("#,##0"),
                                                    pDiagnosi.GiorniCentrale(7).ToString("#,##0"),
                                                    pDiagnosi.GiorniCentrale(8).ToString("#,##0"),
                                                    pDiagnosi.GiorniCentrale(9).ToString("#,##0"),
                                                    pDiagnosi.GiorniCentrale(10).ToString("#,##0"),
                                                    pDiagnosi.GiorniCentrale(11).ToString("#,##0"),
                                                    pDiagnosi.TempiCentrale(0).ToString("#,##0"),
                                                    pDiagnosi.TempiCentrale(1).ToString("#,##0"),
                                                    pDiagnosi.TempiCentrale(2).ToString("#,##0"),
                                                    pDiagnosi.TempiCentrale(3).ToString("#,##0"),
                                                    pDiagnosi.TempiCentrale(4).ToString("#,##0"),
                                                    pDiagnosi.TempiCentrale(5).ToString("#,##0"),
                                                    pDiagnosi.TempiCentrale(6).ToString("#,##0"),
                                                    pDiagnosi.TempiCentrale(7).ToString("#,##0"),
                                                    pDiagnosi.TempiCentrale(8).ToString("#,##0"),
                                                    pDiagnosi.TempiCentrale(9).ToString("#,##0"),
                                                    pDiagnosi.TempiCentrale(10).ToString("#,##0"),
                                                    pDiagnosi.TempiCentrale(11).ToString("#,##0"))
            wd.MailMerge.ExecuteNestedGroup(dsClimaMensile, groups)
        Else
            ' This table has one column and no rows. Only its emptiness matters: with
            ' RemoveEmptyGroup set, merging it removes the Cancellatempi section from the
            ' document.
            dsClimaMensile = New DataSet
            dsClimaMensile.Tables.Add("Cancellatempi")
            dsClimaMensile.Tables("Cancellatempi").Columns.Add("nullo", GetType(String))
            groups.Clear()

            grp = New DictionaryEntry("Cancellatempi", String.Empty)

            groups.Add(grp)
            wd.MailMerge.ExecuteNestedGroup(dsClimaMensile, groups)
        End If

        ' The save must come before the TX Text Control pass below, because that pass reloads
        ' Template from disk to place the chart.
        wd.Save(Template)
        wd.Close()


        ' This chart plots the twelve standard monthly means against the twelve calculation-basis
        ' means. NomeFile is an .html name in pFoldertemp, and the image step below looks for a
        ' .png with the same base name in the same folder.
        Dim ctrChartJS_MediaCalcolo As New TERMOLOG.Strumenti.Chart.ctrChartJS
        ctrChartJS_MediaCalcolo.NomeFile = Path.Combine(pFoldertemp, "GraficoHomeDiagnosi.html")
        ctrChartJS_MediaCalcolo.SvuotaGrafico()
        Dim Mese_temp As New List(Of Double)
        Dim Mese_tempCalcolo As New List(Of Double)
        ' Unlike the merged table, the chart always receives TMediaCalcolo, even when
        ' ModificaDatiClimatici is False.
        For i As Integer = 0 To 11
            Mese_temp.Add(pProgettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(i))
            Mese_tempCalcolo.Add(pDiagnosi.TMediaCalcolo(i))
        Next
        ctrChartJS_MediaCalcolo.SetGrafico_Letture(Mese_temp, Mese_tempCalcolo)
        ctrChartJS_MediaCalcolo.CaricaGrafico(False, "", 0.0F)
        ' The export runs before the field scan, which inserts a chart only if its PNG is present
        ' by then.
        ctrChartJS_MediaCalcolo.EsportaPhantom(1600, 0, 0.0F, 0, "", False, False)
        ctrChartJS_MediaCalcolo.Dispose()
        Mese_temp.Clear()
        Mese_temp = Nothing
        Mese_tempCalcolo.Clear()
        Mese_tempCalcolo = Nothing


        Dim grafico As String

        ' This must match the chart's NomeFile apart from the extension, or the placeholder will
        ' just be blanked.
        grafico = Path.Combine(pFoldertemp, "GraficoHomeDiagnosi.png")
        Dim TextControl As New TXTextControl.TextControl
        TextControl.CreateControl()
        ' The merged Template is reloaded so its remaining application fields can be scanned one
        ' by one.
        TERMOLOG.Strumenti.GestoreTxtControl.CaricaFile(TextControl, Template, False)

        ' Every application field is visited. Its first parameter and each case label are both
        ' upper-cased, so matching ignores case, and fields not listed below are left untouched.
        With TextControl.ApplicationFields.GetEnumerator
            Dim objField As TXTextControl.ApplicationField
            While .MoveNext = True
                objField = .Current

                Select Case objField.Parameters(0).ToUpper
                    ' This is the placeholder for the monthly chart. The image goes at the field's
                    ' start position, and the field text is blanked whether or not an image was
                    ' found.
                    Case "graficotmedie".ToUpper
                        Dim imm As Image

                        If IO.File.Exists(grafico) Then
                            ' inserisce immagine
                            TextControl.Selection.Start = objField.Start
                            imm = Strumenti.Immagini.CaricaImmagine(grafico)

                            ' The inserted size is a percentage: 0.6 × (page width × 0.0254),
                            ' divided by the image width in cm (pixels × 0.026458, i.e. 2.54/96),
                            ' times 100 and then times MaggiorazioneCaratteri. Example: a 1,000 px
                            ' image is 26.46 cm; with a scaled page width of 21, the result is 100
                            ' × 12.6 / 26.46 ≈ 47.6 before the factor.
                            Dim SectionPageWidth = TextControl.Sections.GetItem.Format.PageSize.Width
                            Dim Widthtxt = imm.Width * 0.026458
                            Dim dim_1 As Object = 100 * ((0.6 * (SectionPageWidth * 0.0254)) / Widthtxt) * Strumenti.GestoreTxtControl.MaggiorazioneCaratteri

                            ' The Image object is needed only for its pixel width. It is disposed
                            ' before insertion, which receives the file by path.
                            imm.Dispose()
                            TERMOLOG.Strumenti.GestoreTxtControl.InserisciImmagine(TextControl, grafico, True, dim_1, dim_1)
                            ' With the PNG removed after use, a later pass only finds a chart at
                            ' this path if one has been exported again.
                            eliminaFile(grafico)
                        End If
                        objField.Text = ""

                    ' Any Cancellatempi group markers still present as fields are blanked so that
                    ' no marker text reaches the printed report.
                    Case "BeginGroup:Cancellatempi".ToUpper
                        objField.Text = ""
                    Case "EndGroup:Cancellatempi".ToUpper
                        objField.Text = ""


                End Select

            End While
        End With
        ' The chart-bearing document is written back over Template, which becomes the first part
        ' of the final concatenation.
        Strumenti.GestoreTxtControl.SalvaFile(TextControl, Template)
        TextControl.Dispose()


        ' Adding Template first makes it index 0, which the RemoveAt(0) at the end relies on.
        listTemplates.Add(Template)

        '-----------------------------------
        Dim strZona As String
        strZona = ""
        ' Zones in gb_Zone are addressed from 1 to gb_numZone. With zero zones the loop is skipped
        ' and the result is the main document alone.
        Dim nZone As Integer = pProgettoCorrente.IstanzaProprieta.gb_numZone

        For NumZona As Integer = 1 To nZone
            ' Each zone gets its own working copy in the temp folder, named by its 1-based number,
            ' e.g. zone 2 becomes Diagnosi_Zona_2.doc.
            Dim Template_Zona As String = Path.Combine(Archivi.ClGlobal.folderTemp, "Diagnosi_Zona_" & NumZona & ".doc")
            ' Any leftover copy from an earlier run is removed. The copy below also overwrites, so
            ' every zone starts from the unmodified Diagnosi_Zona.doc.
            If File.Exists(Template_Zona) Then
                File.Delete(Template_Zona)
            End If


            File.Copy(Path.Combine(Termolog.Strumenti.Programma.Folder_Templates, "Diagnosi_Zona.doc"), Template_Zona, True)
            ' A new DocIO document is created for each zone, with the same merge settings as the
            ' main template, so the zone groups are merged independently of the main ones.
            wd = New Syncfusion.DocIO.DLS.WordDocument()

            wd.Open(Template_Zona, Syncfusion.DocIO.FormatType.Doc)
            wd.MailMerge.RemoveEmptyGroup = True
            wd.MailMerge.RemoveEmptyParagraphs = True
            wd.MailMerge.ClearFields = True
            wd.MailMerge.MappedFields.Clear()

            ' The zone's GUIDZona is the key into pDiagnosi.Zone, which holds the diagnosis values
            ' for that zone.
            strZona = pProgettoCorrente.IstanzaProprieta.gb_Zone(NumZona).GUIDZona


            Dim Zona As Archivi.DIAGNOSI.clZona = pDiagnosi.Zone.Item(strZona)

            dsClimaMensile = New DataSet
            ' The gZona table holds one row of zone data. Ricambi2, Qint2 and Qhw2 always receive
            ' empty strings.
            dsClimaMensile.Tables.Add("gZona")
            dsClimaMensile.Tables("gZona").Columns.Add("nomezona", GetType(String))
            dsClimaMensile.Tables("gZona").Columns.Add("Tmediapesata", GetType(String))
            dsClimaMensile.Tables("gZona").Columns.Add("Ricambi1", GetType(String))
            dsClimaMensile.Tables("gZona").Columns.Add("Ricambi2", GetType(String))
            dsClimaMensile.Tables("gZona").Columns.Add("Qint1", GetType(String))
            dsClimaMensile.Tables("gZona").Columns.Add("Qint2", GetType(String))
            dsClimaMensile.Tables("gZona").Columns.Add("Qhw1", GetType(String))
            dsClimaMensile.Tables("gZona").Columns.Add("Qhw2", GetType(String))
            dsClimaMensile.Tables("gZona").Columns.Add("calcTemp", GetType(String))
            dsClimaMensile.Tables("gZona").Columns.Add("oraAtt1", GetType(String))
            dsClimaMensile.Tables("gZona").Columns.Add("oraAtt2", GetType(String))

            groups.Clear()
            grp = New DictionaryEntry("gZona", String.Empty)
            groups.Add(grp)
            ' modT takes one of three texts: "Temperatura standard" when ModificaTemp is False;
            ' otherwise CalcoloT52016_H chooses between the attenuation-regime text and the
            ' daily-profile text.
            Dim modT As String
            modT = String.Empty
            If Zona.ModificaTemp = False Then
                modT = "Temperatura standard"
            End If
            If Zona.ModificaTemp = True Then
                modT = IIf(Zona.CalcoloT52016_H = True, "Temperatura calcolata in regime di attenuazione (UNI 52016)", "Temperatura calcolata da profilo di temperature giornaliero")
            End If
            ' The envelope zone is found by Zona.Id in ZoneRiscaldate_INV. That field is filled
            ' from ctrZone.getInvolucro only while it is Nothing, then reused for every later zone
            ' and for later calls.
            Dim InvolucroZona As Archivi.Edificio.clZonaRiscaldata_11300 = Nothing
            If ZoneRiscaldate_INV Is Nothing Then
                Dim oINV As clSalvataggio_Involucro_2013 = ctrZone.getInvolucro
                ZoneRiscaldate_INV = oINV.outINV_ZoneRiscaldate
            End If
            If ZoneRiscaldate_INV IsNot Nothing Then
                InvolucroZona = ZoneRiscaldate_INV.Find(Zona.Id)
            End If

            ' These texts default to "-" and are overwritten from the envelope data below.
            Dim Aca As String = "-"
            Dim Qint As String = "-"
            Dim Qhw As String = "-"
            ' Aca is read from the first local only for residential projects with at least one
            ' local; in every other case it stays "-".
            If pProgettoCorrente.E_Residenziale = True Then
                If InvolucroZona.collLocali.Count > 0 Then
                    Aca = InvolucroZona.collLocali.Item(0).outINV_VENT_2013.nBase
                End If
            End If
            ' QInt_2013 is shown with two decimals and the unit " W".
            Qint = InvolucroZona.outINV.QInt_2013.ToString("N2") & " W"
            ' Qhw_2013 is divided by 3.6 and labelled kWh, e.g. 36 becomes "10.00 kWh".
            Qhw = (InvolucroZona.outINV.Qhw_2013 / 3.6).ToString("N2") & " kWh"


            ' Ricambi1, Qint1 and Qhw1 each show the zone's own value when its Modifica flag is
            ' True, and otherwise the envelope-derived text above. IIf evaluates both arguments,
            ' so the zone values are formatted even when they are not chosen. dayStart and dayEnd
            ' use the default ToString.
            dsClimaMensile.Tables("gZona").Rows.Add(pProgettoCorrente.IstanzaProprieta.gb_Zone(NumZona).Nome,
                                                    Zona.TMediaPesata.ToString("N1"),
                                                    IIf(Zona.ModificaRicambi = True, Zona.Ricambion.ToString("N2"), Aca),
                                                    "",
                                                    IIf(Zona.ModificaQint = True, Zona.QInterno.ToString("N2"), Qint),
                                                    "",
                                                    IIf(Zona.ModificaACS = True, Zona.QHW.ToString("N2"), Qhw),
                                                    "",
                                                    modT,
                                                    Zona.dayStart.ToString,
                                                    Zona.dayEnd.ToString)

            ' This fills the gZona group of the zone copy from the single row.
            wd.MailMerge.ExecuteNestedGroup(dsClimaMensile, groups)


            ' The cancZona section is removed by merging it with no rows, unless both
            ' CalcoloT52016_H and ModificaTemp are True. In that case the section stays and only
            ' its markers are blanked in the field scan below.
            If (Zona.CalcoloT52016_H And Zona.ModificaTemp) = False Then
                dsClimaMensile = New DataSet
                dsClimaMensile.Tables.Add("cancZona")
                dsClimaMensile.Tables("cancZona").Columns.Add("nullo", GetType(String))
                groups.Clear()
                grp = New DictionaryEntry("cancZona", String.Empty)
                groups.Add(grp)
                wd.MailMerge.ExecuteNestedGroup(dsClimaMensile, groups)
            End If
            '-------------------------------
            dsClimaMensile = New DataSet
            ' The temp_int table has titolo, giorniweek and then T0 to T23, one cell per hour of
            ' the day. Up to four rows are added: the main heating profile, an optional second
            ' weekly heating profile, and, when a cooling plant exists, the main cooling profile
            ' with its optional second profile.
            dsClimaMensile.Tables.Add("temp_int")

            dsClimaMensile.Tables("temp_int").Columns.Add("titolo", GetType(String))
            dsClimaMensile.Tables("temp_int").Columns.Add("giorniweek", GetType(String))
            dsClimaMensile.Tables("temp_int").Columns.Add("T0", GetType(String))
            dsClimaMensile.Tables("temp_int").Columns.Add("T1", GetType(String))
            dsClimaMensile.Tables("temp_int").Columns.Add("T2", GetType(String))
            dsClimaMensile.Tables("temp_int").Columns.Add("T3", GetType(String))
            dsClimaMensile.Tables("temp_int").Columns.Add("T4", GetType(String))
            dsClimaMensile.Tables("temp_int").Columns.Add("T5", GetType(String))
            dsClimaMensile.Tables("temp_int").Columns.Add("T6", GetType(String))
            dsClimaMensile.Tables("temp_int").Columns.Add("T7", GetType(String))
            dsClimaMensile.Tables("temp_int").Columns.Add("T8", GetType(String))
            dsClimaMensile.Tables("temp_int").Columns.Add("T9", GetType(String))
            dsClimaMensile.Tables("temp_int").Columns.Add("T10", GetType(String))
            dsClimaMensile.Tables("temp_int").Columns.Add("T11", GetType(String))
            dsClimaMensile.Tables("temp_int").Columns.Add("T12", GetType(String))
            dsClimaMensile.Tables("temp_int").Columns.Add("T13", GetType(String))
            dsClimaMensile.Tables("temp_int").Columns.Add("T14", GetType(String))
            dsClimaMensile.Tables("temp_int").Columns.Add("T15", GetType(String))
            dsClimaMensile.Tables("temp_int").Columns.Add("T16", GetType(String))
            dsClimaMensile.Tables("temp_int").Columns.Add("T17", GetType(String))
            dsClimaMensile.Tables("temp_int").Columns.Add("T18", GetType(String))
            dsClimaMensile.Tables("temp_int").Columns.Add("T19", GetType(String))
            dsClimaMensile.Tables("temp_int").Columns.Add("T20", GetType(String))
            dsClimaMensile.Tables("temp_int").Columns.Add("T21", GetType(String))
            dsClimaMensile.Tables("temp_int").Columns.Add("T22", GetType(String))
            dsClimaMensile.Tables("temp_int").Columns.Add("T23", GetType(String))

            groups.Clear()
            grp = New DictionaryEntry("temp_int", String.Empty)
            groups.Add(grp)

            ' A value of -999 marks an hour printed as "OFF"; any other value is shown with one
            ' decimal, e.g. 20 becomes "20.0". The main heating row is always added, with an empty
            ' giorniweek.
            dsClimaMensile.Tables("temp_int").Rows.Add("Profilo principale",
                                                       "",
                                                       IIf(Zona.TempInt(0) = -999, "OFF", Zona.TempInt(0).ToString("N1")),
                                                       IIf(Zona.TempInt(1) = -999, "OFF", Zona.TempInt(1).ToString("N1")),
                                                       IIf(Zona.TempInt(2) = -999, "OFF", Zona.TempInt(2).ToString("N1")),
                                                       IIf(Zona.TempInt(3) = -999, "OFF", Zona.TempInt(3).ToString("N1")),
                                                       IIf(Zona.TempInt(4) = -999, "OFF", Zona.TempInt(4).ToString("N1")),
                                                       IIf(Zona.TempInt(5) = -999, "OFF", Zona.TempInt(5).ToString("N1")),
                                                       IIf(Zona.TempInt(6) = -999, "OFF", Zona.TempInt(6).ToString("N1")),
                                                       IIf(Zona.TempInt(7) = -999, "OFF", Zona.TempInt(7).ToString("N1")),
                                                       IIf(Zona.TempInt(8) = -999, "OFF", Zona.TempInt(8).ToString("N1")),
                                                       IIf(Zona.TempInt(9) = -999, "OFF", Zona.TempInt(9).ToString("N1")),
                                                       IIf(Zona.TempInt(10) = -999, "OFF", Zona.TempInt(10).ToString("N1")),
                                                       IIf(Zona.TempInt(11) = -999, "OFF", Zona.TempInt(11).ToString("N1")),
                                                       IIf(Zona.TempInt(12) = -999, "OFF", Zona.TempInt(12).ToString("N1")),
                                                       IIf(Zona.TempInt(13) = -999, "OFF", Zona.TempInt(13).ToString("N1")),
                                                       IIf(Zona.TempInt(14) = -999, "OFF", Zona.TempInt(14).ToString("N1")),
                                                       IIf(Zona.TempInt(15) = -999, "OFF", Zona.TempInt(15).ToString("N1")),
                                                       IIf(Zona.TempInt(16) = -999, "OFF", Zona.TempInt(16).ToString("N1")),
                                                       IIf(Zona.TempInt(17) = -999, "OFF", Zona.TempInt(17).ToString("N1")),
                                                       IIf(Zona.TempInt(18) = -999, "OFF", Zona.TempInt(18).ToString("N1")),
                                                       IIf(Zona.TempInt(19) = -999, "OFF", Zona.TempInt(19).ToString("N1")),
                                                       IIf(Zona.TempInt(20) = -999, "OFF", Zona.TempInt(20).ToString("N1")),
                                                       IIf(Zona.TempInt(21) = -999, "OFF", Zona.TempInt(21).ToString("N1")),
                                                       IIf(Zona.TempInt(22) = -999, "OFF", Zona.TempInt(22).ToString("N1")),
                                                       IIf(Zona.TempInt(23) = -999, "OFF", Zona.TempInt(23).ToString("N1")))

            ' The second heating row is added only when ModificaTemp2 is True. Its giorniweek cell
            ' joins NumGG with " Giorni weekend", e.g. 2 gives "2 Giorni weekend".
            If Zona.ModificaTemp2 = True Then
                dsClimaMensile.Tables("temp_int").Rows.Add("Doppio profilo settimanale",
                                                           Zona.NumGG & " Giorni weekend",
                                                           IIf(Zona.TempInt2(0) = -999, "OFF", Zona.TempInt2(0).ToString("N1")),
                                                           IIf(Zona.TempInt2(1) = -999, "OFF", Zona.TempInt2(1).ToString("N1")),
                                                           IIf(Zona.TempInt2(2) = -999, "OFF", Zona.TempInt2(2).ToString("N1")),
                                                           IIf(Zona.TempInt2(3) = -999, "OFF", Zona.TempInt2(3).ToString("N1")),
                                                           IIf(Zona.TempInt2(4) = -999, "OFF", Zona.TempInt2(4).ToString("N1")),
                                                           IIf(Zona.TempInt2(5) = -999, "OFF", Zona.TempInt2(5).ToString("N1")),
                                                           IIf(Zona.TempInt2(6) = -999, "OFF", Zona.TempInt2(6).ToString("N1")),
                                                           IIf(Zona.TempInt2(7) = -999, "OFF", Zona.TempInt2(7).ToString("N1")),
                                                           IIf(Zona.TempInt2(8) = -999, "OFF", Zona.TempInt2(8).ToString("N1")),
                                                           IIf(Zona.TempInt2(9) = -999, "OFF", Zona.TempInt2(9).ToString("N1")),
                                                           IIf(Zona.TempInt2(10) = -999, "OFF", Zona.TempInt2(10).ToString("N1")),
                                                           IIf(Zona.TempInt2(11) = -999, "OFF", Zona.TempInt2(11).ToString("N1")),
                                                           IIf(Zona.TempInt2(12) = -999, "OFF", Zona.TempInt2(12).ToString("N1")),
                                                           IIf(Zona.TempInt2(13) = -999, "OFF", Zona.TempInt2(13).ToString("N1")),
                                                           IIf(Zona.TempInt2(14) = -999, "OFF", Zona.TempInt2(14).ToString("N1")),
                                                           IIf(Zona.TempInt2(15) = -999, "OFF", Zona.TempInt2(15).ToString("N1")),
                                                           IIf(Zona.TempInt2(16) = -999, "OFF", Zona.TempInt2(16).ToString("N1")),
                                                           IIf(Zona.TempInt2(17) = -999, "OFF", Zona.TempInt2(17).ToString("N1")),
                                                           IIf(Zona.TempInt2(18) = -999, "OFF", Zona.TempInt2(18).ToString("N1")),
                                                           IIf(Zona.TempInt2(19) = -999, "OFF", Zona.TempInt2(19).ToString("N1")),
                                                           IIf(Zona.TempInt2(20) = -999, "OFF", Zona.TempInt2(20).ToString("N1")),
                                                           IIf(Zona.TempInt2(21) = -999, "OFF", Zona.TempInt2(21).ToString("N1")),
                                                           IIf(Zona.TempInt2(22) = -999, "OFF", Zona.TempInt2(22).ToString("N1")),
                                                           IIf(Zona.TempInt2(23) = -999, "OFF", Zona.TempInt2(23).ToString("N1")))
            End If

            ' Cooling rows are added only when EdificioNonDotatoDiImpianto_RAFF_2013 is False.
            ' They use the _Est arrays with the same -999 to "OFF" rule.
            If pDiagnosi.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then
                dsClimaMensile.Tables("temp_int").Rows.Add("Profilo principale raff",
                                                       "",
                                                       IIf(Zona.TempInt_Est(0) = -999, "OFF", Zona.TempInt_Est(0).ToString("N1")),
                                                       IIf(Zona.TempInt_Est(1) = -999, "OFF", Zona.TempInt_Est(1).ToString("N1")),
                                                       IIf(Zona.TempInt_Est(2) = -999, "OFF", Zona.TempInt_Est(2).ToString("N1")),
                                                       IIf(Zona.TempInt_Est(3) = -999, "OFF", Zona.TempInt_Est(3).ToString("N1")),
                                                       IIf(Zona.TempInt_Est(4) = -999, "OFF", Zona.TempInt_Est(4).ToString("N1")),
                                                       IIf(Zona.TempInt_Est(5) = -999, "OFF", Zona.TempInt_Est(5).ToString("N1")),
                                                       IIf(Zona.TempInt_Est(6) = -999, "OFF", Zona.TempInt_Est(6).ToString("N1")),
                                                       IIf(Zona.TempInt_Est(7) = -999, "OFF", Zona.TempInt_Est(7).ToString("N1")),
                                                       IIf(Zona.TempInt_Est(8) = -999, "OFF", Zona.TempInt_Est(8).ToString("N1")),
                                                       IIf(Zona.TempInt_Est(9) = -999, "OFF", Zona.TempInt_Est(9).ToString("N1")),
                                                       IIf(Zona.TempInt_Est(10) = -999, "OFF", Zona.TempInt_Est(10).ToString("N1")),
                                                       IIf(Zona.TempInt_Est(11) = -999, "OFF", Zona.TempInt_Est(11).ToString("N1")),
                                                       IIf(Zona.TempInt_Est(12) = -999, "OFF", Zona.TempInt_Est(12).ToString("N1")),
                                                       IIf(Zona.TempInt_Est(13) = -999, "OFF", Zona.TempInt_Est(13).ToString("N1")),
                                                       IIf(Zona.TempInt_Est(14) = -999, "OFF", Zona.TempInt_Est(14).ToString("N1")),
                                                       IIf(Zona.TempInt_Est(15) = -999, "OFF", Zona.TempInt_Est(15).ToString("N1")),
                                                       IIf(Zona.TempInt_Est(16) = -999, "OFF", Zona.TempInt_Est(16).ToString("N1")),
                                                       IIf(Zona.TempInt_Est(17) = -999, "OFF", Zona.TempInt_Est(17).ToString("N1")),
                                                       IIf(Zona.TempInt_Est(18) = -999, "OFF", Zona.TempInt_Est(18).ToString("N1")),
                                                       IIf(Zona.TempInt_Est(19) = -999, "OFF", Zona.TempInt_Est(19).ToString("N1")),
                                                       IIf(Zona.TempInt_Est(20) = -999, "OFF", Zona.TempInt_Est(20).ToString("N1")),
                                                       IIf(Zona.TempInt_Est(21) = -999, "OFF", Zona.TempInt_Est(21).ToString("N1")),
                                                       IIf(Zona.TempInt_Est(22) = -999, "OFF", Zona.TempInt_Est(22).ToString("N1")),
                                                       IIf(Zona.TempInt_Est(23) = -999, "OFF", Zona.TempInt_Est(23).ToString("N1")))

                ' The second cooling row additionally requires ModificaTemp2_Est and reuses the
                ' same NumGG text as the heating row.
                If Zona.ModificaTemp2_Est = True Then
                dsClimaMensile.Tables("temp_int").Rows.Add("Doppio profilo settimanale raff",
                                                           Zona.NumGG & " Giorni weekend",
                                                           IIf(Zona.TempInt2_Est(0) = -999, "OFF", Zona.TempInt2_Est(0).ToString("N1")),
                                                           IIf(Zona.TempInt2_Est(1) = -999, "OFF", Zona.TempInt2_Est(1).ToString("N1")),
                                                           IIf(Zona.TempInt2_Est(2) = -999, "OFF", Zona.TempInt2_Est(2).ToString("N1")),
                                                           IIf(Zona.TempInt2_Est(3) = -999, "OFF", Zona.TempInt2_Est(3).ToString("N1")),
                                                           IIf(Zona.TempInt2_Est(4) = -999, "OFF", Zona.TempInt2_Est(4).ToString("N1")),
                                                           IIf(Zona.TempInt2_Est(5) = -999, "OFF", Zona.TempInt2_Est(5).ToString("N1")),
                                                           IIf(Zona.TempInt2_Est(6) = -999, "OFF", Zona.TempInt2_Est(6).ToString("N1")),
                                                           IIf(Zona.TempInt2_Est(7) = -999, "OFF", Zona.TempInt2_Est(7).ToString("N1")),
                                                           IIf(Zona.TempInt2_Est(8) = -999, "OFF", Zona.TempInt2_Est(8).ToString("N1")),
                                                           IIf(Zona.TempInt2_Est(9) = -999, "OFF", Zona.TempInt2_Est(9).ToString("N1")),
                                                           IIf(Zona.TempInt2_Est(10) = -999, "OFF", Zona.TempInt2_Est(10).ToString("N1")),
                                                           IIf(Zona.TempInt2_Est(11) = -999, "OFF", Zona.TempInt2_Est(11).ToString("N1")),
                                                           IIf(Zona.TempInt2_Est(12) = -999, "OFF", Zona.TempInt2_Est(12).ToString("N1")),
                                                           IIf(Zona.TempInt2_Est(13) = -999, "OFF", Zona.TempInt2_Est(13).ToString("N1")),
                                                           IIf(Zona.TempInt2_Est(14) = -999, "OFF", Zona.TempInt2_Est(14).ToString("N1")),
                                                           IIf(Zona.TempInt2_Est(15) = -999, "OFF", Zona.TempInt2_Est(15).ToString("N1")),
                                                           IIf(Zona.TempInt2_Est(16) = -999, "OFF", Zona.TempInt2_Est(16).ToString("N1")),
                                                           IIf(Zona.TempInt2_Est(17) = -999, "OFF", Zona.TempInt2_Est(17).ToString("N1")),
                                                           IIf(Zona.TempInt2_Est(18) = -999, "OFF", Zona.TempInt2_Est(18).ToString("N1")),
                                                           IIf(Zona.TempInt2_Est(19) = -999, "OFF", Zona.TempInt2_Est(19).ToString("N1")),
                                                           IIf(Zona.TempInt2_Est(20) = -999, "OFF", Zona.TempInt2_Est(20).ToString("N1")),
                                                           IIf(Zona.TempInt2_Est(21) = -999, "OFF", Zona.TempInt2_Est(21).ToString("N1")),
                                                           IIf(Zona.TempInt2_Est(22) = -999, "OFF", Zona.TempInt2_Est(22).ToString("N1")),
                                                           IIf(Zona.TempInt2_Est(23) = -999, "OFF", Zona.TempInt2_Est(23).ToString("N1")))
                End If
            End If


            ' All rows of temp_int are merged in one call, so the template's temp_int group
            ' repeats once for each row added above, in that order.
            wd.MailMerge.ExecuteNestedGroup(dsClimaMensile, groups)

            ' The zone copy must be saved before the field scan below reloads it from disk.
            wd.Save(Template_Zona)
            wd.Close()

            Dim ctrChartJS_GraficoTIntCalcolo As New TERMOLOG.Strumenti.Chart.ctrChartJS
            ' Zona.GUID is part of the name, so each zone's chart files are kept apart. The
            ' matching .png is looked up later under graficoT_Int.
            ctrChartJS_GraficoTIntCalcolo.NomeFile = Path.Combine(pFoldertemp, "TIntZonaRisc_" & Zona.GUID & ".html")

            Dim Ora_temp As New List(Of Double)
            Dim Mese_tempPrecedente As New List(Of Double)
            Dim Mese_coloreLibera As New List(Of String)
            Dim Mese_coloreLiberaPrecedente As New List(Of String)
            ' TempSet is plotted as a flat line for every hour whose series is not user-modified.
            Dim TempSet As Double = GetTZona(False, Zona.GUID)

            ' This loop builds 24 hourly points per series. With ModificaTemp, the main series is
            ' TempInt, with non-numeric entries as 0, and one colour per hour is collected;
            ' without it, every hour is TempSet and no colours are collected. The second series is
            ' TempInt2 only when both ModificaTemp and ModificaTemp2 are True, otherwise TempSet.
            For j As Short = 0 To 23
                If Zona.ModificaTemp = True Then
                    If IsNumeric(Zona.TempInt(j)) = True Then
                        Ora_temp.Add(Zona.TempInt(j))
                    Else
                        Ora_temp.Add(0)
                    End If
                    If Zona.CalcoloT52016_H = True Then
                        ' For whole-number hours the two cases are complementary, so each hour
                        ' gets exactly one colour. Hours outside dayStart..dayEnd get the first
                        ' colour and hours inside it, dayEnd included, get the second. Example:
                        ' dayStart 8 and dayEnd 18 give hours 0–7 and 19–23 the first colour and
                        ' hours 8–18 the second.
                        Select Case True
                            Case ((j < Zona.dayStart) Or (j > Zona.dayEnd))
                                Mese_coloreLibera.Add("0164A8")
                            Case (j >= Zona.dayStart And j < (Zona.dayEnd + 1))
                                Mese_coloreLibera.Add("61AA12")
                        End Select
                    Else
                        ' Without the attenuation calculation, every hour gets the same single
                        ' colour string.
                        Mese_coloreLibera.Add("CCCCCC")
                    End If
                Else
                    Ora_temp.Add(TempSet)
                End If
                If (Zona.ModificaTemp = True And Zona.ModificaTemp2 = True) Then
                    If IsNumeric(Zona.TempInt2(j)) = True Then
                        Mese_tempPrecedente.Add(Zona.TempInt2(j))
                    Else
                        Mese_tempPrecedente.Add(0)
                    End If
                    ' The second series always gets the same single colour per hour when it comes
                    ' from TempInt2.
                    Mese_coloreLiberaPrecedente.Add("CCCCCC")
                Else
                    Mese_tempPrecedente.Add(TempSet)
                End If
            Next
            ' This finds the maximum, over the selected months, of both the
            ' Temperatura_MediaMensile_1994 values and TMediaCalcolo. Month i counts when i ≤
            ' DataFine.Month or i ≥ DataInizio.Month, which covers a period across the year end: a
            ' start in October and an end in April selects months 1–4 and 10–12.
            Dim TMEDIAESTERNACalcolo As Double = Double.MinValue
            For i As Integer = 1 To 12
                If ((i <= pProgettoCorrente.istanzaComune.DataFine.Month) Or (i >= pProgettoCorrente.istanzaComune.DataInizio.Month)) Then
                    TMEDIAESTERNACalcolo = Math.Max(pProgettoCorrente.istanzaComune.Temperatura_MediaMensile_1994(i - 1), TMEDIAESTERNACalcolo)
                    TMEDIAESTERNACalcolo = Math.Max(pDiagnosi.TMediaCalcolo(i - 1), TMEDIAESTERNACalcolo)
                End If
            Next
            ' Double.MinValue means no month qualified; it is replaced by 0 so the chart never
            ' receives that sentinel.
            If TMEDIAESTERNACalcolo = Double.MinValue Then
                TMEDIAESTERNACalcolo = 0
            End If
            ' The attenuation case draws both hourly series with their per-hour colours. Otherwise
            ' the zone chart receives the main series, the second series only if ModificaTemp2 is
            ' True (else Nothing), the weighted mean TMediaPesata and the maximum just computed.
            If Zona.CalcoloT52016_H = True Then
                ctrChartJS_GraficoTIntCalcolo.SetGrafico_TTermostato(Ora_temp, Mese_tempPrecedente, Mese_coloreLibera, Mese_coloreLiberaPrecedente)
            Else
                ctrChartJS_GraficoTIntCalcolo.SetGrafico_TZona(Ora_temp, IIf(Zona.ModificaTemp2 = True, Mese_tempPrecedente, Nothing), Zona.TMediaPesata, TMEDIAESTERNACalcolo, False)
            End If

            ctrChartJS_GraficoTIntCalcolo.CaricaGrafico(False, "", 0.0F)
            ctrChartJS_GraficoTIntCalcolo.EsportaPhantom(1600, 0, 0.0F, 0, "", False, False)
            ctrChartJS_GraficoTIntCalcolo.Dispose()
            ctrChartJS_GraficoTIntCalcolo = Nothing
            ' The cooling chart is built only when a cooling plant exists. TempInt_Est and
            ' TempInt2_Est are plotted as stored, and the maximum is recomputed with the same
            ' month rule from the same arrays, so it equals the heating value.
            If pDiagnosi.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then
                Dim ctrChartJS_GraficoTIntCalcoloRAFF As New TERMOLOG.Strumenti.Chart.ctrChartJS
                ctrChartJS_GraficoTIntCalcoloRAFF.NomeFile = Path.Combine(pFoldertemp, "TIntZonaRaff_" & Zona.GUID & ".html")
                ' New lists replace the heating ones, so the cooling chart never mixes in heating
                ' points.
                Ora_temp = New List(Of Double)
                Mese_tempPrecedente = New List(Of Double)

                For j As Short = 0 To 23

                    Ora_temp.Add(Zona.TempInt_Est(j))
                    Mese_tempPrecedente.Add(Zona.TempInt2_Est(j))

                Next
                TMEDIAESTERNACalcolo = Double.MinValue
                For i As Integer = 1 To 12
                    If ((i <= pProgettoCorrente.istanzaComune.DataFine.Month) Or (i >= pProgettoCorrente.istanzaComune.DataInizio.Month)) Then
                        TMEDIAESTERNACalcolo = Math.Max(pProgettoCorrente.istanzaComune.Temperatura_MediaMensile_1994(i - 1), TMEDIAESTERNACalcolo)
                        TMEDIAESTERNACalcolo = Math.Max(pDiagnosi.TMediaCalcolo(i - 1), TMEDIAESTERNACalcolo)
                    End If
                Next
                If TMEDIAESTERNACalcolo = Double.MinValue Then
                    TMEDIAESTERNACalcolo = 0
                End If
                ctrChartJS_GraficoTIntCalcoloRAFF.SetGrafico_TZona(Ora_temp, IIf(Zona.ModificaTemp2_Est = True, Mese_tempPrecedente, Nothing), Zona.TMediaPesata, TMEDIAESTERNACalcolo, False)
                ctrChartJS_GraficoTIntCalcoloRAFF.CaricaGrafico(False, "", 0.0F)
                ctrChartJS_GraficoTIntCalcoloRAFF.EsportaPhantom(1600, 0, 0.0F, 0, "", False, False)
                ctrChartJS_GraficoTIntCalcoloRAFF.Dispose()
                ctrChartJS_GraficoTIntCalcoloRAFF = Nothing
            End If

            Dim graficoT_Int As String
            Dim graficoT_intRAFF As String
            ' These paths must match the two charts' NomeFile values apart from the extension.
            graficoT_Int = Path.Combine(pFoldertemp, "TIntZonaRisc_" & Zona.GUID & ".png")
            graficoT_intRAFF = Path.Combine(pFoldertemp, "TIntZonaRaff_" & Zona.GUID & ".png")
            ' The main pass disposed its instance, so a new control is created for each zone
            ' document.
            TextControl = New TXTextControl.TextControl
            TextControl.CreateControl()
            TERMOLOG.Strumenti.GestoreTxtControl.CaricaFile(TextControl, Template_Zona, False)

            ' This is the same field scan as for the main document, but the temperature charts are
            ' sized to 85% of the page width instead of 60%.
            With TextControl.ApplicationFields.GetEnumerator
                Dim objField As TXTextControl.ApplicationField
                While .MoveNext = True
                    objField = .Current

                    Select Case objField.Parameters(0).ToUpper
                        Case "GraficoTintRisc".ToUpper
                            Dim imm As Image

                            If IO.File.Exists(graficoT_Int) Then
                                If IO.File.Exists(graficoT_Int) Then
                                    ' inserisce immagine
                                    TextControl.Selection.Start = objField.Start
                                    imm = Strumenti.Immagini.CaricaImmagine(graficoT_Int)

                                    Dim SectionPageWidth = TextControl.Sections.GetItem.Format.PageSize.Width
                                    Dim Widthtxt = imm.Width * 0.026458
                                    ' Example: a 1,000 px image (26.46 cm) with a scaled page
                                    ' width of 21 gives 100 × 17.85 / 26.46 ≈ 67.5 before
                                    ' MaggiorazioneCaratteri.
                                    Dim dim_1 As Object = 100 * ((0.85 * (SectionPageWidth * 0.0254)) / Widthtxt) * Strumenti.GestoreTxtControl.MaggiorazioneCaratteri

                                    imm.Dispose()
                                    TERMOLOG.Strumenti.GestoreTxtControl.InserisciImmagine(TextControl, graficoT_Int, True, dim_1, dim_1)
                                    eliminaFile(graficoT_Int)
                                End If
                            End If
                            objField.Text = ""
                        ' The cooling placeholder gets an image only when a cooling plant exists,
                        ' but its text is blanked in every case.
                        Case "GraficoTintRaff".ToUpper
                            Dim imm As Image

                            If pDiagnosi.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then
                                If IO.File.Exists(graficoT_intRAFF) Then
                                    If IO.File.Exists(graficoT_intRAFF) Then
                                        ' inserisce immagine
                                        TextControl.Selection.Start = objField.Start
                                        imm = Strumenti.Immagini.CaricaImmagine(graficoT_intRAFF)

                                        Dim SectionPageWidth = TextControl.Sections.GetItem.Format.PageSize.Width
                                        Dim Widthtxt = imm.Width * 0.026458
                                        Dim dim_1 As Object = 100 * ((0.85 * (SectionPageWidth * 0.0254)) / Widthtxt) * Strumenti.GestoreTxtControl.MaggiorazioneCaratteri

                                        imm.Dispose()
                                        TERMOLOG.Strumenti.GestoreTxtControl.InserisciImmagine(TextControl, graficoT_intRAFF, True, dim_1, dim_1)
                                        eliminaFile(graficoT_intRAFF)
                                    End If
                                End If
                            End If
                            objField.Text = ""
                        ' Group markers for cancZona and Cancellatempi are blanked wherever they
                        ' still appear as fields in the zone document.
                        Case "BeginGroup:cancZona".ToUpper
                            objField.Text = ""
                        Case "BeginGroup:Cancellatempi".ToUpper
                            objField.Text = ""
                        Case "EndGroup:cancZona".ToUpper
                            objField.Text = ""
                        Case "EndGroup:Cancellatempi".ToUpper
                            objField.Text = ""
                    End Select

                End While
            End With
            ' The zone copy is written back with its charts and is queued after the main document
            ' and any earlier zones.
            Strumenti.GestoreTxtControl.SalvaFile(TextControl, Template_Zona)
            TextControl.Dispose()


            listTemplates.Add(Template_Zona)
        Next

        ' The first existing file in list order is loaded into TextControl1 and each later one is
        ' appended, giving the main document followed by zones 1 to n. Files that do not exist are
        ' skipped. When item is already a rooted path, Path.Combine returns it unchanged.
        For Each item As String In listTemplates
            If File.Exists(item) = True Then
                If Primofile = True Then
                    TERMOLOG.Strumenti.GestoreTxtControl.CaricaFile(TextControl1, Path.Combine(Archivi.ClGlobal.folderTemp, item), False)
                    Primofile = False
                Else
                    TERMOLOG.Strumenti.GestoreTxtControl.AccodaFile(TextControl1, Path.Combine(Archivi.ClGlobal.folderTemp, item), True)
                End If
            End If
        Next
        ' The main document is deleted and then replaced by the concatenation, so Template ends up
        ' holding the main part and every zone part.
        If IO.File.Exists(Template) Then File.Delete(Template)
        TERMOLOG.Strumenti.GestoreTxtControl.SalvaFile(TextControl1, Template)
        TextControl1.Dispose()
        ' Index 0 is Template, which now holds the result. Removing it leaves pulisciTemp with the
        ' zone working copies only.
        listTemplates.RemoveAt(0)
        pulisciTemp(listTemplates)

    End Sub

End Class
