' Fills the envelope Excel report's sheets on sky-radiation extra flow and overall shading.
' Monthly climate and sky values go into rows found by text markers, and per-element tables are
' built by inserting styled rows. All methods share the sheet, workbook and cursor fields nRiga,
' nCol, Cella and letteraFINE, so each table writer continues from the row the previous step left
' in nRiga. The shading writers locate the [LogOmbreggiaturaComplessivo] marker, then emit one
' titled block per qualifying heated-zone room, unheated zone or solar greenhouse. Each table ends
' with a blank separator row, and every method runs under On Error Resume Next, so a failing
' statement is skipped and execution goes on with the next one.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports Syncfusion.XlsIO

Imports TERMOLOG.Archivi.CalcoliAmbiente
Imports TERMOLOG.Archivi.Edificio



Partial Public Class clXLS_Involucro
    Inherits clXLS_Base

#Region "Campi - Proprietà"
#End Region


    ''' <summary>
    ''' Writes one row for each dispersion of the room that passes the solar-gain check, is a wall,
    ''' window, skylight or glazed door, and has the horizontal orientation; columns 1 to 10 hold
    ''' code, element, structure type, beta, net area, U, Rse, epsilon, Fshob_d and the first Fr
    ''' value.
    ''' </summary>
    Private Sub XLS_Extraflusso_ZR_Caratteristiche_FattoriForma_RigheTabella(ByVal nColonneTabella As Integer, ByRef locale As clLocale_11300)
        ' Any failing cell write is skipped and the loop carries on with the next statement.
        On Error Resume Next '
        ' Turns the 1-based column count into a single column letter: 10 gives Chr(74) = "J", so
        ' each row is styled from A to J.
        letteraFINE = Chr(64 + nColonneTabella)
        For Each item As clDispersione_11300 In locale.collDispersioni
            Dim boolScrivi As Boolean = False
            ' The heated-zone solar check takes the project and the boolRISC flag; a dispersion
            ' that fails it writes no row.
            boolScrivi = ApportoSolare_dispersioneDiZR_Possibile_e_Incluso(progettoCorrente, item, boolRISC)
            If boolScrivi Then
                ' Reset so that only the type and orientation tests below decide; each Exit Select
                ' leaves it False.
                boolScrivi = False
                Select Case item.tipoStrutt
                    Case E_TIPO_STRUTTURA.MURO,
                        E_TIPO_STRUTTURA.FINESTRA, E_TIPO_STRUTTURA.LUCERNARIO, E_TIPO_STRUTTURA.PORTA_VETRATA
                        ' Both sides are upper-cased, so the orientation match ignores case.
                        If item.Verso.ToUpper = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ORIZZONTALE).ToUpper Then
                            boolScrivi = True
                        Else
                            Exit Select
                        End If


                    Case Else
                        Exit Select
                End Select
            End If
            If boolScrivi Then
                nCol = 1

                'inserisco una riga
                sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatDefault)
                ' InsertRow pushes the rows below down, so the table grows without overwriting
                ' what follows; the new row then gets the white row style across the whole table
                ' width.
                sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

                'START riga inserita

                '1 
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = item.Codice
                nCol += 1
                '2
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = item.Elemento_Disperdente
                nCol += 1
                '3
                Cella = XLS_AggiornaCella(nCol, nRiga)
                ' The structure is looked up in the project properties by type and ID, and its
                ' type description is written.
                sheet.Range(Cella).Text = clProprietaProgetto.Stringa_TipologiaStruttura(involucroCalcolato.progettoCorrente.IstanzaProprieta.RecuperaStruttura(item.tipoStrutt, item.IDStruttura, False))
                nCol += 1

                '4
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = item.beta
                nCol += 1
                '5
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = item.AreaNetta
                nCol += 1
                '6
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = item.U
                nCol += 1
                '7
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = item.OutINV.Rse
                nCol += 1
                '8
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = item.OutINV.Epsilon
                nCol += 1
                '9
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = item.OutINV.Fshob_d
                nCol += 1
                '10
                Cella = XLS_AggiornaCella(nCol, nRiga)
                ' Only the first element of Fr is reported.
                sheet.Range(Cella).Number = item.OutINV.Fr(0)

                nCol += 1

                ' Moves the shared cursor so the next inserted row lands under this one.
                nRiga += 1
            End If
        Next
        'inserisce una riga vuota
        sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatDefault)
        ' After the last data row a spare row in "Normale" style is inserted and skipped, leaving
        ' nRiga just past the gap; with no qualifying dispersion this is the only row added.
        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("Normale")
        nRiga += 1
    End Sub


    ''' <summary>
    ''' Same ten-column layout as the heated-room version, but rows are filtered by the generic
    ''' unheated-zone solar check and both horizontal and frontal orientations are accepted.
    ''' </summary>
    Private Sub XLS_Extraflusso_ZNR_SERRA_Caratteristiche_FattoriForma_RigheTabella(ByVal nColonneTabella As Integer, ByRef ZNR_SERRA As clZonaConfinante)
        On Error Resume Next
        letteraFINE = Chr(64 + nColonneTabella)
        For Each item As clDispersione_11300 In ZNR_SERRA.collDispersioni
            Dim boolScrivi As Boolean = False
            boolScrivi = ApportoSolare_dispersioneDiZNRGeneriche_Possibile_e_Incluso(item)
            If boolScrivi Then
                boolScrivi = False
                Select Case item.tipoStrutt
                    Case E_TIPO_STRUTTURA.MURO,
                        E_TIPO_STRUTTURA.FINESTRA, E_TIPO_STRUTTURA.LUCERNARIO, E_TIPO_STRUTTURA.PORTA_VETRATA
                        ' Either orientation string, compared upper-cased, enables the row.
                        If item.Verso.ToUpper = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ORIZZONTALE).ToUpper Or item.Verso.ToUpper = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.FRONTALE).ToUpper Then
                            boolScrivi = True
                        Else
                            Exit Select
                        End If


                    Case Else
                        Exit Select
                End Select
            End If
            If boolScrivi Then
                nCol = 1

                'inserisco una riga
                sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatDefault)
                sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

                'START riga inserita

                '1 
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = item.Codice
                nCol += 1
                '2
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = item.Elemento_Disperdente
                nCol += 1
                '3
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = clProprietaProgetto.Stringa_TipologiaStruttura(involucroCalcolato.progettoCorrente.IstanzaProprieta.RecuperaStruttura(item.tipoStrutt, item.IDStruttura, False))
                nCol += 1

                '4
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = item.beta
                nCol += 1
                '5
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = item.AreaNetta
                nCol += 1
                '6
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = item.U
                nCol += 1
                '7
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = item.OutINV.Rse
                nCol += 1
                '8
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = item.OutINV.Epsilon
                nCol += 1
                '9
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = item.OutINV.Fshob_d
                nCol += 1
                '10
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = item.OutINV.Fr(0)

                nCol += 1

                nRiga += 1
            End If
        Next
        'inserisce una riga vuota
        sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatDefault)
        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("Normale")
        nRiga += 1
    End Sub

    Private Sub XLS_Extraflusso_Generico()
        On Error Resume Next
        ' Writes the section title, then fills four twelve-month rows, each located by its own
        ' marker.
        XLS_Titolo_Generico("Extra flusso termico per radiazione infrarossa verso la volta celeste")

        'In base ai mesi visibili, mostro le righe [LogTe], [LogPae], [LogThetaSky], 
        Dim Trovato As Syncfusion.XlsIO.IRange
        Dim t As Short
        ' If the marker is absent FindFirst gives Nothing, the Column and Row reads fail and are
        ' skipped, nCol and nRiga keep their old values, and the check below skips that row.
        Trovato = sheet.FindFirst("[LogTe]", ExcelFindType.Text)
        nCol = Trovato.Column
        nRiga = Trovato.Row
        If Trovato IsNot Nothing Then
            ' Month index 0 to 11, one column per month starting at the marker cell; months
            ' rejected by MeseOK get "-" instead of a number.
            For t = 0 To 11
                Cella = XLS_AggiornaCella(nCol, nRiga)
                If MeseOK(t) Then sheet.Range(Cella).Number = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(t) Else sheet.Range(Cella).Text = "-"
                nCol += 1
            Next
        End If
        ''''''''''''''''''''''''''''''''''''''''''''
        Trovato = sheet.FindFirst("[LogPe]", ExcelFindType.Text)
        nCol = Trovato.Column
        nRiga = Trovato.Row
        If Trovato IsNot Nothing Then
            For t = 0 To 11
                Cella = XLS_AggiornaCella(nCol, nRiga)
                If MeseOK(t) Then sheet.Range(Cella).Number = progettoCorrente.Comune_Pe_CALCOLO(t) Else sheet.Range(Cella).Text = "-"
                nCol += 1
            Next
        End If
        ''''''

        Trovato = sheet.FindFirst("[LogThetaSky]", ExcelFindType.Text)
        nCol = Trovato.Column
        nRiga = Trovato.Row
        If Trovato IsNot Nothing Then
            For t = 0 To 11
                Cella = XLS_AggiornaCella(nCol, nRiga)
                ' Sky temperature and the sky-air temperature difference are read from the
                ' computed envelope results rather than from the project's municipality data used
                ' above.
                If MeseOK(t) Then sheet.Range(Cella).Number = involucroCalcolato.outINV.Theta_sky(t) Else sheet.Range(Cella).Text = "-"
                nCol += 1
            Next
        End If

        Trovato = sheet.FindFirst("[LogDeltaThetaer]", ExcelFindType.Text)
        nCol = Trovato.Column
        nRiga = Trovato.Row
        If Trovato IsNot Nothing Then
            For t = 0 To 11
                Cella = XLS_AggiornaCella(nCol, nRiga)
                If MeseOK(t) Then sheet.Range(Cella).Number = involucroCalcolato.outINV.Delta_theta_er(t) Else sheet.Range(Cella).Text = "-"
                nCol += 1
            Next
        End If


    End Sub

    ''' <summary>
    ''' boolZNR True selects worksheet 20 and False selects 26, both shifted by nSheets_RunTime; the
    ''' chosen sheet is then filled section by section.
    ''' </summary>
    Private Sub XLS_Extraflusso_ZNR_SERRE(ByVal boolZNR As Boolean)
        On Error Resume Next


        Dim messaggio As String = "Extraflusso zone confinanti"
        ' Advances the progress form by one step and shows the section message.
        frm.Avanza(1)
        frm.Stato = messaggio
        If boolZNR Then
            ' XLS_Extraflusso_Generico writes through the shared sheet field, so the worksheet has
            ' to be chosen before it runs.
            sheet = workbook.Worksheets(20 + nSheets_RunTime)
        Else
            sheet = workbook.Worksheets(26 + nSheets_RunTime)
        End If

        ' The monthly climate rows come first, then the four boolZNR-dependent writers run in this
        ' order.
        Call XLS_Extraflusso_Generico()

        Call XLS_Extraflusso_ZNR_SERRE_Caratteristiche_FattoriForma(boolZNR)
        Call XLS_Extraflusso_ZNR_SERRE_hr(boolZNR)
        Call XLS_Extraflusso_ZNR_SERRE_fir(boolZNR)
        Call XLS_Extraflusso_ZNR_SERRE_Qr(boolZNR)
    End Sub

    ''' <summary>
    ''' Builds the overall shading section for unheated zones with solar gains (boolZNR True) or for
    ''' solar greenhouses (False), one titled block per zone that has at least one dispersion
    ''' passing the generic solar check.
    ''' </summary>
    Private Sub XLS_Ombreggiamenti_ZNR_SERRE_Complessivo(ByVal boolZNR As Boolean)
        On Error Resume Next
        ' Blocks are 20 columns wide (5 data columns, 3 skipped, 12 months) and the template spans
        ' 3 rows.
        nColonneRange = 20
        nRigheRange = 3
        'inserisce il titolo 
        Dim Trovato As Syncfusion.XlsIO.IRange
        Trovato = sheet.FindFirst("[LogOmbreggiaturaComplessivo]", ExcelFindType.Text)
        nCol_LOG = Trovato.Column
        nRiga_LOG = Trovato.Row

        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        ' The marker text is cleared so it does not show in the finished report.
        sheet.Range(Cella).Text = ""
        ' Template range: with the marker at column 1, row 10, it runs from A10 to Chr(64+1+19) &
        ' 12, that is T12.
        primaCella_Range_SOURCE = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
        ultimaCella_Range_SOURCE = Chr(64 + nCol_LOG + (nColonneRange - 1)) & (nRiga_LOG + (nRigheRange - 1)).ToString

        Dim cont As Integer = 0

        ' Zones come from the combined list of unheated zones and solar greenhouses; boolZNR
        ' decides which kind qualifies.
        For Each ZNR_SERRA As clZonaConfinante In involucroCalcolato.ZoneNON_e_SerreSolari_INV
            Dim daInserire As Boolean = False
            If boolZNR Then
                If ZNR_SERRA.EUnaZNR_CheConsideraApportiSolari Then
                    daInserire = True
                End If
            Else
                daInserire = ZNR_SERRA.EUnaSerraSolare
            End If
            'prima devo vedere se ha refluentiZR, allora lo inserisco

            If daInserire Then

                ' A zone gets a block only if at least one of its dispersions passes; the search
                ' stops at the first one that does.
                Dim boolScrivi As Boolean = False

                For Each item As clDispersione_11300 In ZNR_SERRA.collDispersioni
                    If ApportoSolare_dispersioneDiZNRGeneriche_Possibile_e_Incluso(item) Then
                        boolScrivi = True
                        Exit For
                    End If

                Next

                If boolScrivi Then

                    Dim nome As String = ZNR_SERRA.Descrizione


                    ' The first block uses the template at the marker; XLS_CopiaRange is called
                    ' only for the second and later blocks.
                    If cont > 0 Then XLS_CopiaRange()
                    ' Every block restarts at the marker, with the name in the marker cell and
                    ' data rows starting nRigheRange rows below it, for example row 13 for a
                    ' marker on row 10.
                    nCol = nCol_LOG
                    nRiga = nRiga_LOG
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = nome
                    nRiga += nRigheRange

                    Call XLS_Ombreggiamenti_ZNR_SERRE_Complessivo_RigheTabella(nColonneRange, ZNR_SERRA)
                    cont += 1
                End If
            End If
        Next

    End Sub


    ''' <summary>
    ''' Heated-zone counterpart: walks every room of every heated zone and adds a block for each
    ''' room that has at least one dispersion passing the heated-zone solar check for boolRISC.
    ''' </summary>
    Private Sub XLS_Ombreggiamenti_ZR_Complessivo()
        On Error Resume Next
        nColonneRange = 20
        nRigheRange = 3
        'inserisce il titolo 
        Dim Trovato As Syncfusion.XlsIO.IRange
        Trovato = sheet.FindFirst("[LogOmbreggiaturaComplessivo]", ExcelFindType.Text)
        nCol_LOG = Trovato.Column
        nRiga_LOG = Trovato.Row

        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        sheet.Range(Cella).Text = ""
        primaCella_Range_SOURCE = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
        ultimaCella_Range_SOURCE = Chr(64 + nCol_LOG + (nColonneRange - 1)) & (nRiga_LOG + (nRigheRange - 1)).ToString

        Dim cont As Integer = 0

        For Each item As clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV

            For Each locale As clLocale_11300 In item.collLocali
                Dim daInserire As Boolean = False


                'prima devo vedere se ha refluentiZR, allora lo inserisco
                For Each dispersione As clDispersione_11300 In locale.collDispersioni
                    If ApportoSolare_dispersioneDiZR_Possibile_e_Incluso(progettoCorrente, dispersione, boolRISC) Then
                        daInserire = True
                        Exit For
                    End If
                Next


                If daInserire Then
                    ' The block title joins the building unit name found by GUID_UI, the zone
                    ' description and the room description.
                    Dim nome As String = Edificio.GetUnitàImmobiliare(item.GUID_UI).Nome & " - " & item.Descrizione & " - " & locale.Descrizione
                    If cont > 0 Then XLS_CopiaRange()
                    nCol = nCol_LOG
                    nRiga = nRiga_LOG
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = nome
                    nRiga += nRigheRange

                    ' The row writer starts from the nRiga value set just above.
                    Call XLS_Ombreggiamenti_ZR_Complessivo_RigheTabella(nColonneRange, locale)
                    cont += 1
                End If
            Next

        Next

    End Sub

    ''' <summary>
    ''' Writes one row per qualifying dispersion: code, element, net area, beta and gamma, then
    ''' three columns left untouched, then Fshob for the twelve months, so each row fills the
    ''' 20-column width.
    ''' </summary>
    Private Sub XLS_Ombreggiamenti_ZR_Complessivo_RigheTabella(ByVal nColonneTabella As Integer, ByRef locale As clLocale_11300)
        On Error Resume Next '
        letteraFINE = Chr(64 + nColonneTabella)
        For Each item As clDispersione_11300 In locale.collDispersioni

            Dim boolScrivi As Boolean = False
            If ApportoSolare_dispersioneDiZR_Possibile_e_Incluso(progettoCorrente, item, boolRISC) Then
                boolScrivi = True
            End If

            If boolScrivi Then
                nCol = 1

                'inserisco una riga
                sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatDefault)
                sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

                'START riga inserita

                '1 
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = item.Codice
                nCol += 1
                '2
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = item.Elemento_Disperdente
                nCol += 1
                '3
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = item.AreaNetta
                nCol += 1

                '4
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = item.beta
                nCol += 1

                '5
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = item.gamma
                nCol += 1

                ''6 Fo8 Apportointernonaturale
                nCol += 1

                '7 Fcontrollonaturale
                nCol += 1

                '8 tollerata
                nCol += 1

                ' The three increments above skip columns 6 to 8, so the months fill columns 9 to
                ' 20; months rejected by MeseOK get "-".
                For i As Short = 0 To 11
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    If MeseOK(i) Then sheet.Range(Cella).Number = item.OutINV.Fshob(i) Else sheet.Range(Cella).Text = "-"
                    nCol += 1
                Next

                nRiga += 1
            End If
        Next
        'inserisce una riga vuota
        sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatDefault)
        ' Trailing blank separator row in "Normale" style, so the next block starts one row lower.
        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("Normale")
        nRiga += 1
    End Sub


    ''' <summary>
    ''' Same row layout as the heated-room shading table, but dispersions are filtered by the
    ''' generic unheated-zone solar check.
    ''' </summary>
    Private Sub XLS_Ombreggiamenti_ZNR_SERRE_Complessivo_RigheTabella(ByVal nColonneTabella As Integer, ByRef ZNR_SERRA As clZonaConfinante)
        On Error Resume Next
        letteraFINE = Chr(64 + nColonneTabella)
        For Each item As clDispersione_11300 In ZNR_SERRA.collDispersioni
            Dim boolScrivi As Boolean = False
            If ApportoSolare_dispersioneDiZNRGeneriche_Possibile_e_Incluso(item) Then
                boolScrivi = True
            End If
            If boolScrivi Then
                nCol = 1

                'inserisco una riga
                sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatDefault)
                sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

                'START riga inserita

                '1 
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = item.Codice
                nCol += 1
                '2
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = item.Elemento_Disperdente
                nCol += 1
                '3
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = item.AreaNetta
                nCol += 1

                '4
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = item.beta
                nCol += 1

                '5
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = item.gamma
                nCol += 1

                ''6 Fo8 Apportointernonaturale
                nCol += 1

                '7 Fcontrollonaturale
                nCol += 1

                '8 tollerata
                nCol += 1

                For i As Short = 0 To 11
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    If MeseOK(i) Then sheet.Range(Cella).Number = item.OutINV.Fshob(i) Else sheet.Range(Cella).Text = "-"
                    nCol += 1
                Next

                nRiga += 1
            End If
        Next
        'inserisce una riga vuota
        sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatDefault)
        ' Trailing blank separator row, as in the other table writers.
        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("Normale")
        nRiga += 1
    End Sub


End Class
