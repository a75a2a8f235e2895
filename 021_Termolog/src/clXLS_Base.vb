''' <summary>
''' Base for Syncfusion XlsIO report writers: it holds the engine, workbook, sheet, cursor and range
''' fields that subclasses share, plus helpers that fill and copy cells. XLS_Comune_Generico is
''' Shared and touches only the sheet passed to it, finding bracketed placeholder texts and
''' overwriting each found cell with project location and climate data. XLS_CopiaRange depends on
''' state set beforehand: sheet, nRiga, nCol_LOG, nColonneRange, nRigheRange and both SOURCE corner
''' strings must be assigned before it is called. It then inserts rows and copies the source block
''' into them.
''' </summary>
Public Class clXLS_Base

#Region "branchXLS"


    'CLASSE-COMPORTAMENTO

    Protected frm As frmStatus

    ''' <summary>
    ''' Cursor row and column, 1-based like XlsIO indexes; XLS_CopiaRange reads nRiga as the row
    ''' where the copied block is inserted.
    ''' </summary>
    Protected nRiga As Integer = 1
    Protected nCol As Integer = 1
    ''' <summary>
    ''' A1-style cell address passed to sheet.Range.
    ''' </summary>
    Protected Cella As String = ""

    'variabili per gestire Syncfusion
    Protected excelEngine As Syncfusion.XlsIO.ExcelEngine
    ''' <summary>
    ''' These are only declared here; subclasses must assign at least sheet before any range helper
    ''' runs.
    ''' </summary>
    Protected applicationIO As Syncfusion.XlsIO.IApplication
    Protected workbook As Syncfusion.XlsIO.IWorkbook
    Protected sheet As Syncfusion.XlsIO.IWorksheet

    'range su cui agisco
    Protected primaCella_Range_SOURCE As String = ""
    ''' <summary>
    ''' The SOURCE corners are set by the caller, while XLS_CopiaRange computes the DEST corners
    ''' itself.
    ''' </summary>
    Protected ultimaCella_Range_SOURCE As String = ""
    Protected primaCella_Range_DEST As String = ""
    Protected ultimaCella_Range_DEST As String = ""

    'range su cui agisco
    Protected Range_SOURCE As Syncfusion.XlsIO.IRange
    ''' <summary>
    ''' Rebuilt from the corner strings by the two XLS_Aggiorna_Range helpers; it is not kept in
    ''' sync automatically when the strings change.
    ''' </summary>
    Protected Range_DEST As Syncfusion.XlsIO.IRange

    Protected letteraFINE As String = ""
    Protected nColonneTabella As Integer
    ''' <summary>
    ''' nColonneRange and nRigheRange give the size of the block being copied; nCol_LOG is the
    ''' 1-based column of its destination.
    ''' </summary>
    Protected nColonneRange As Integer
    Protected nRigheRange As Integer
    Protected nCol_LOG As Integer
    ''' <summary>
    ''' Set by XLS_CopiaRange to the row where the latest copy was placed.
    ''' </summary>
    Protected nRiga_LOG As Integer

    Protected NRighe As Integer


    ''' <summary>
    ''' Each placeholder is looked up on its own; if the template lacks it, that value is simply not
    ''' written.
    ''' </summary>
    Public Shared Sub XLS_Comune_Generico(ByRef sheet As Syncfusion.XlsIO.IWorksheet, ByVal progettoCorrente As Archivi.clProgetto)

        ' Errors do not stop the method. A statement that throws is skipped, so a cell whose value
        ' cannot be built keeps its placeholder text and later placeholders are still processed.
        On Error Resume Next

        ' These are locals because a Shared method cannot reach the instance cursor fields.
        Dim nRiga As Integer = 1
        Dim nCol As Integer = 1
        Dim Cella As String = ""

        Dim rng As Syncfusion.XlsIO.IRange

        ' FindFirst returns Nothing when the text is absent; otherwise its column and row are
        ' turned into the address string written below.
        rng = sheet.FindFirst("[LogComuneProvincia]", Syncfusion.XlsIO.ExcelFindType.Text)
        If rng Is Nothing = False Then
            nCol = rng.Column
            nRiga = rng.Row
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

            ' For example, Comune "Milano" with province "MI" gives "Milano (MI)".
            sheet.Range(Cella).Text = progettoCorrente.Comune & " (" & progettoCorrente.istanzaComune.Provincia & ")"
        End If

        rng = sheet.FindFirst("[LogLatitudineGradiComune]", Syncfusion.XlsIO.ExcelFindType.Text)
        If rng Is Nothing = False Then
            nCol = rng.Column
            nRiga = rng.Row
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

            sheet.Range(Cella).Text = progettoCorrente.istanzaComune.LatitudineG & "°"
        End If

        rng = sheet.FindFirst("[LogLatitudinePrimiComune]", Syncfusion.XlsIO.ExcelFindType.Text)
        If rng Is Nothing = False Then
            nCol = rng.Column
            nRiga = rng.Row
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

            sheet.Range(Cella).Text = progettoCorrente.istanzaComune.LatitudineM & "'"
        End If

        ' Combined placeholder that gets degrees and minutes in one cell; for example, 45 and 28
        ' give "45° 28'".
        rng = sheet.FindFirst("[LogLatitudineGradiComune] [LogLatitudinePrimiComune]", Syncfusion.XlsIO.ExcelFindType.Text)
        If rng Is Nothing = False Then
            nCol = rng.Column
            nRiga = rng.Row
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

            sheet.Range(Cella).Text = progettoCorrente.istanzaComune.LatitudineG & "° " & progettoCorrente.istanzaComune.LatitudineM & "'"
        End If

        rng = sheet.FindFirst("[LogLatitudineGradiProvincia] [LogLatitudinePrimiProvincia]", Syncfusion.XlsIO.ExcelFindType.Text)
        If rng Is Nothing = False Then
            nCol = rng.Column
            nRiga = rng.Row
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

            Dim comDefault As New Archivi.Elementi.Comune
            ' The province latitude is read from the Comune record fetched under the province's
            ' full name. RetrieveFromDb's result is not checked here, unlike in the
            ' reference-locality altitude branch.
            comDefault.RetrieveFromDb(Archivi.clDati.Da_Sigla_A_NomeProvincia(progettoCorrente.istanzaComune.Provincia), Strumenti.Programma.Nome_db(), Nothing)
            sheet.Range(Cella).Text = comDefault.LatitudineG & "° " & comDefault.LatitudineM & "'"
            comDefault = Nothing
        End If

        rng = sheet.FindFirst("[LogLongitudineGradiComune]", Syncfusion.XlsIO.ExcelFindType.Text)
        If rng Is Nothing = False Then
            nCol = rng.Column
            nRiga = rng.Row
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

            sheet.Range(Cella).Text = progettoCorrente.istanzaComune.LongitudineG & "°"
        End If

        rng = sheet.FindFirst("[LogLongitudinePrimiComune]", Syncfusion.XlsIO.ExcelFindType.Text)
        If rng Is Nothing = False Then
            nCol = rng.Column
            nRiga = rng.Row
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

            sheet.Range(Cella).Text = progettoCorrente.istanzaComune.LongitudineM & "'"
        End If

        rng = sheet.FindFirst("[LogLongitudineGradiComune] [LogLongitudinePrimiComune]", Syncfusion.XlsIO.ExcelFindType.Text)
        If rng Is Nothing = False Then
            nCol = rng.Column
            nRiga = rng.Row
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

            sheet.Range(Cella).Text = progettoCorrente.istanzaComune.LongitudineG & "° " & progettoCorrente.istanzaComune.LongitudineM & "'"
        End If

        rng = sheet.FindFirst("[LogAltezzaComune]", Syncfusion.XlsIO.ExcelFindType.Text)
        If rng Is Nothing = False Then
            nCol = rng.Column
            nRiga = rng.Row
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

            ' Altitude is written as text with a unit, for example 122 becomes "122 m".
            sheet.Range(Cella).Text = progettoCorrente.istanzaComune.Altezza.ToString & " m"
        End If

        rng = sheet.FindFirst("[LogZonaGeograficaComune]", Syncfusion.XlsIO.ExcelFindType.Text)
        If rng Is Nothing = False Then
            nCol = rng.Column
            nRiga = rng.Row
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

            sheet.Range(Cella).Text = progettoCorrente.istanzaComune.ZonaGeografica
        End If

        rng = sheet.FindFirst("[LogStazioneProvincia]", Syncfusion.XlsIO.ExcelFindType.Text)
        If rng Is Nothing = False Then
            nCol = rng.Column
            nRiga = rng.Row
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

            sheet.Range(Cella).Text = progettoCorrente.istanzaComune.Stazione.Nome & " (" & progettoCorrente.istanzaComune.Stazione.Provincia & ")"
        End If

        rng = sheet.FindFirst("[LogLatitudineGradiStazione]", Syncfusion.XlsIO.ExcelFindType.Text)
        If rng Is Nothing = False Then
            nCol = rng.Column
            nRiga = rng.Row
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

            sheet.Range(Cella).Text = progettoCorrente.istanzaComune.Stazione.LatitudineG & "°"
        End If

        rng = sheet.FindFirst("[LogLatitudinePrimiStazione]", Syncfusion.XlsIO.ExcelFindType.Text)
        If rng Is Nothing = False Then
            nCol = rng.Column
            nRiga = rng.Row
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

            sheet.Range(Cella).Text = progettoCorrente.istanzaComune.Stazione.LatitudineM & "'"
        End If

        rng = sheet.FindFirst("[LogLatitudineGradiStazione] [LogLatitudinePrimiStazione]", Syncfusion.XlsIO.ExcelFindType.Text)
        If rng Is Nothing = False Then
            nCol = rng.Column
            nRiga = rng.Row
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

            sheet.Range(Cella).Text = progettoCorrente.istanzaComune.Stazione.LatitudineG & "° " & progettoCorrente.istanzaComune.Stazione.LatitudineM & "'"
        End If

        rng = sheet.FindFirst("[LogLongitudineGradiStazione]", Syncfusion.XlsIO.ExcelFindType.Text)
        If rng Is Nothing = False Then
            nCol = rng.Column
            nRiga = rng.Row
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

            sheet.Range(Cella).Text = progettoCorrente.istanzaComune.Stazione.LongitudineG & "°"
        End If

        rng = sheet.FindFirst("[LogLongitudinePrimiStazione]", Syncfusion.XlsIO.ExcelFindType.Text)
        If rng Is Nothing = False Then
            nCol = rng.Column
            nRiga = rng.Row
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

            sheet.Range(Cella).Text = progettoCorrente.istanzaComune.Stazione.LongitudineM & "'"
        End If

        rng = sheet.FindFirst("[LogLongitudineGradiStazione] [LogLongitudinePrimiStazione]", Syncfusion.XlsIO.ExcelFindType.Text)
        If rng Is Nothing = False Then
            nCol = rng.Column
            nRiga = rng.Row
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

            sheet.Range(Cella).Text = progettoCorrente.istanzaComune.Stazione.LongitudineG & "° " & progettoCorrente.istanzaComune.Stazione.LongitudineM & "'"
        End If

        rng = sheet.FindFirst("[LogAltezzaStazione]", Syncfusion.XlsIO.ExcelFindType.Text)
        If rng Is Nothing = False Then
            nCol = rng.Column
            nRiga = rng.Row
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

            sheet.Range(Cella).Text = progettoCorrente.istanzaComune.Stazione.Altezza.ToString & " m"
        End If

        rng = sheet.FindFirst("[LogZonaClimatica]", Syncfusion.XlsIO.ExcelFindType.Text)
        If rng Is Nothing = False Then
            nCol = rng.Column
            nRiga = rng.Row
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

            ' The stored climate-zone index goes through DaIndexAZona and is upper-cased before
            ' writing.
            sheet.Range(Cella).Text = Archivi.Elementi.Comune.DaIndexAZona(progettoCorrente.istanzaComune.ZonaClimatica_INDICE).ToUpper
        End If

        rng = sheet.FindFirst("[LogTMinProgetto]", Syncfusion.XlsIO.ExcelFindType.Text)
        If rng Is Nothing = False Then
            nCol = rng.Column
            nRiga = rng.Row
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

            ' "#,##0.0" gives one decimal place with thousands grouping, formatted in the current
            ' culture; for example, -5 becomes "-5,0 °C" under Italian settings.
            sheet.Range(Cella).Text = Format(progettoCorrente.istanzaComune.TRif, "#,##0.0") & " °C"
        End If

        rng = sheet.FindFirst("[LogTemedia_1994]", Syncfusion.XlsIO.ExcelFindType.Text)
        If rng Is Nothing = False Then
            nCol = rng.Column
            nRiga = rng.Row
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

            sheet.Range(Cella).Text = Format(progettoCorrente.istanzaComune.Temperatura_MediaStagionale_RISC_1994, "#,##0.0") & " °C"
        End If

        rng = sheet.FindFirst("[LogTemedia_2013]", Syncfusion.XlsIO.ExcelFindType.Text)
        If rng Is Nothing = False Then
            nCol = rng.Column
            nRiga = rng.Row
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

            sheet.Range(Cella).Text = Format(progettoCorrente.istanzaComune.Temperatura_MediaStagionale_RISC_2013, "#,##0.0") & " °C"
        End If

        rng = sheet.FindFirst("[LogILocalita]", Syncfusion.XlsIO.ExcelFindType.Text)
        If rng Is Nothing = False Then
            nCol = rng.Column
            nRiga = rng.Row
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

            ' GetComuneRiferimento returns the locality name as a string; the altitude branch
            ' below treats an empty string as meaning there is no locality.
            sheet.Range(Cella).Text = Archivi.ArchivioGenerale.DAComune.GetComuneRiferimento(Strumenti.Programma.Nome_db(), progettoCorrente.istanzaComune.IDProvRiferimento1)
        End If

        rng = sheet.FindFirst("[LogIILocalita]", Syncfusion.XlsIO.ExcelFindType.Text)
        If rng Is Nothing = False Then
            nCol = rng.Column
            nRiga = rng.Row
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

            sheet.Range(Cella).Text = Archivi.ArchivioGenerale.DAComune.GetComuneRiferimento(Strumenti.Programma.Nome_db(), progettoCorrente.istanzaComune.IDProvRiferimento2)
        End If

        rng = sheet.FindFirst("[LogAltezzaILocalita]", Syncfusion.XlsIO.ExcelFindType.Text)
        If rng Is Nothing = False Then
            nCol = rng.Column
            nRiga = rng.Row
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

            ' Both an empty locality name and a failed database lookup write "-", so the cell
            ' never keeps its placeholder on these paths.
            If Archivi.ArchivioGenerale.DAComune.GetComuneRiferimento(Strumenti.Programma.Nome_db(), progettoCorrente.istanzaComune.IDProvRiferimento1) <> "" Then
                Dim comRif1 As New Archivi.Elementi.Comune
                If comRif1.RetrieveFromDb(Archivi.ArchivioGenerale.DAComune.GetComuneRiferimento(Strumenti.Programma.Nome_db(), progettoCorrente.istanzaComune.IDProvRiferimento1), Strumenti.Programma.Nome_db(), Nothing) Then
                    sheet.Range(Cella).Text = comRif1.Altezza.ToString & " m"
                Else
                    sheet.Range(Cella).Text = "-"
                End If
                comRif1 = Nothing

            Else
                sheet.Range(Cella).Text = "-"
            End If

        End If

        rng = sheet.FindFirst("[LogPeriodoRiscaldamento]", Syncfusion.XlsIO.ExcelFindType.Text)
        If rng Is Nothing = False Then
            nCol = rng.Column
            nRiga = rng.Row
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

            ' Day and month are joined without padding; for example, 15, 10, 15 and 4 give "Dal
            ' 15/10 al 15/4".
            sheet.Range(Cella).Text = "Dal " & progettoCorrente.istanzaComune.GiornoINIZIALE_RISC & "/" & progettoCorrente.istanzaComune.MeseINIZIALE_RISC & " al " & progettoCorrente.istanzaComune.GiornoFINALE_RISC & "/" & progettoCorrente.istanzaComune.MeseFINALE_RISC
        End If


    End Sub

    'funz per definire la cella in cui devo lavorare
    Protected Sub XLS_Aggiorna_Range_SOURCE()
        ' Both SOURCE corners must be set before this call; for example, "A5" and "C7" give the
        ' range "A5:C7".
        Range_SOURCE = sheet.Range(primaCella_Range_SOURCE & ":" & ultimaCella_Range_SOURCE)
    End Sub

    Protected Sub XLS_Aggiorna_Range_DEST()
        ' XLS_CopiaRange sets the DEST corners just before calling this.
        Range_DEST = sheet.Range(primaCella_Range_DEST & ":" & ultimaCella_Range_DEST)
    End Sub


    Protected Sub XLS_CopiaRange()

        ' Failures are silent, and the method returns nothing, so callers cannot tell whether the
        ' copy happened.
        On Error Resume Next

        ' Records the insertion row before any change to the sheet.
        nRiga_LOG = nRiga

        ' Chr(64 + n) turns column 1 into "A" and 2 into "B", so only columns 1 to 26 get a letter
        ' name. For example, nCol_LOG 2, nColonneRange 3, nRiga 10 and nRigheRange 4 give B10:D13.
        primaCella_Range_DEST = Chr(64 + nCol_LOG) & nRiga.ToString
        ultimaCella_Range_DEST = Chr(64 + (nCol_LOG + (nColonneRange - 1))) & (nRiga + (nRigheRange - 1)).ToString
        ' Blank rows are inserted at nRiga, formatted like the row above, so the copy does not
        ' overwrite existing content, which moves down.
        sheet.InsertRow(nRiga, nRigheRange, Syncfusion.XlsIO.ExcelInsertOptions.FormatAsBefore)

        ' The source corners are resolved after the insert, so they must name rows above nRiga to
        ' still point at the intended block.
        XLS_Aggiorna_Range_SOURCE()
        XLS_Aggiorna_Range_DEST()

        ' Copies with every copy option enabled into the freshly inserted rows.
        Range_SOURCE.CopyTo(Range_DEST, Syncfusion.XlsIO.ExcelCopyRangeOptions.All)

    End Sub


#End Region

End Class
