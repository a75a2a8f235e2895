Imports Termolog.clInvolucro
Imports Syncfusion.XlsIO
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Archivi
Imports System.IO
Imports Termolog.frmStatus
Imports DevComponents.DotNetBar
Imports Syncfusion.Windows.Forms


Partial Public Class clXLS_Involucro
    Inherits clXLS_Base



    Private Edificio As Edificio
    Private involucroCalcolato As clInvolucro
    Private folderTemp As String

    Private progettoCorrente As clProgetto

    ' vero se presente un impianto in climatizzazione.
    Private boolRISC As Boolean
    ''' <summary>
    ''' One flag per month, index 0 to 11, selecting which months get a row in the irradiation
    ''' tables.
    ''' </summary>
    Private MeseOK() As Boolean

    ''' <summary>
    ''' Offset added to template sheet positions from index 4 upward when sheets are removed, and to
    ''' the climate sheet's position when it is filled.
    ''' </summary>
    Private nSheets_RunTime As Integer

    ''' <summary>
    ''' The report of one calculated envelope, for the heating season (_boolRISC True) or the cooling
    ''' one: the months printed are those of that season in the envelope's project.
    ''' </summary>
    Public Sub New(_Edificio As Archivi.Edificio.Edificio, _involucroCalcolato As clInvolucro, _folderTemp As String, _boolRISC As Boolean)
        Edificio = _Edificio
        involucroCalcolato = _involucroCalcolato
        folderTemp = _folderTemp
        progettoCorrente = _involucroCalcolato.progettoCorrente
        boolRISC = _boolRISC
        ReDim MeseOK(11)
        For m As Integer = 0 To 11
            MeseOK(m) = If(boolRISC, progettoCorrente.MeseRiscaldato(m), progettoCorrente.MeseRaffrescato(m))
        Next
    End Sub

    Public boolStampa_DATI_CLIMATICI As Boolean
    Public boolStampa_IRRADIAZIONE As Boolean
    Public boolStampa_TRASMISSIONE_ZR As Boolean
    Public boolStampa_PORTATE_VENTILAZIONE_ZR As Boolean
    Public boolStampa_OMBREGGIAMENTI_ZR As Boolean
    Public boolStampa_APPORTI_SOLARI_OPACHE_ZR As Boolean
    Public boolStampa_SCHERMATURE_MOBILI_ZR As Boolean
    Public boolStampa_APPORTI_SOLARI_SERRAMENTI_ZR As Boolean
    Public boolStampa_EXTRAFLUSSO_ZR As Boolean
    Public boolStampa_CAPACITA_TERMICA_ZR As Boolean
    Public boolStampa_COSTANTE_DI_TEMPO_ZR As Boolean
    Public boolStampa_UM_DEUM_ZR As Boolean

    Public boolStampa_TRASMISSIONE_ZNR As Boolean
    Public boolStampa_OMBREGGIAMENTI_ZNR As Boolean
    Public boolStampa_APPORTI_SOLARI_OPACHE_ZNR As Boolean
    Public boolStampa_SCHERMATURE_MOBILI_ZNR As Boolean
    Public boolStampa_APPORTI_SOLARI_SERRAMENTI_ZNR As Boolean
    Public boolStampa_EXTRAFLUSSO_ZNR As Boolean

    Public boolStampa_TRASMISSIONE_SERRE As Boolean
    Public boolStampa_OMBREGGIAMENTI_SERRE As Boolean
    Public boolStampa_APPORTI_SOLARI_OPACHE_SERRE As Boolean
    Public boolStampa_SCHERMATURE_MOBILI_SERRE As Boolean
    Public boolStampa_APPORTI_SOLARI_SERRAMENTI_SERRE As Boolean
    Public boolStampa_EXTRAFLUSSO_SERRE As Boolean


    Public boolStampa_CONTRIBUTI_TERMICI As Boolean
    Public boolStampa_DURATA As Boolean

    ''' <summary>
    ''' Counts one step per selected section and gives 0 when nothing is selected. The result
    ''' becomes the progress bar maximum, so it must test the same flags that Stampa tests.
    ''' </summary>
    Private Function ContaStep() As Integer
        Dim nStep As Integer = 0
        If boolStampa_DATI_CLIMATICI Then
            nStep += 1
        End If
        If boolStampa_IRRADIAZIONE Then
            nStep += 1
        End If
        If boolStampa_TRASMISSIONE_ZR Then
            nStep += 1
        End If
        If boolStampa_PORTATE_VENTILAZIONE_ZR Then
            nStep += 1
        End If
        If boolStampa_OMBREGGIAMENTI_ZR Then
            nStep += 1
        End If
        If boolStampa_APPORTI_SOLARI_OPACHE_ZR Then
            nStep += 1
        End If
        If boolStampa_SCHERMATURE_MOBILI_ZR Then
            nStep += 1
        End If
        If boolStampa_APPORTI_SOLARI_SERRAMENTI_ZR Then
            nStep += 1
        End If
        If boolStampa_EXTRAFLUSSO_ZR Then
            nStep += 1
        End If
        If boolStampa_CAPACITA_TERMICA_ZR Then
            nStep += 1
        End If
        If boolStampa_COSTANTE_DI_TEMPO_ZR Then
            nStep += 1
        End If
        If boolStampa_UM_DEUM_ZR Then
            nStep += 1
        End If

        If boolStampa_TRASMISSIONE_ZNR Then
            nStep += 1
        End If
        If boolStampa_OMBREGGIAMENTI_ZNR Then
            nStep += 1
        End If
        If boolStampa_APPORTI_SOLARI_OPACHE_ZNR Then
            nStep += 1
        End If
        If boolStampa_SCHERMATURE_MOBILI_ZNR Then
            nStep += 1
        End If
        If boolStampa_APPORTI_SOLARI_SERRAMENTI_ZNR Then
            nStep += 1
        End If
        If boolStampa_EXTRAFLUSSO_ZNR Then
            nStep += 1
        End If

        If boolStampa_TRASMISSIONE_SERRE Then
            nStep += 1
        End If
        If boolStampa_OMBREGGIAMENTI_SERRE Then
            nStep += 1
        End If
        If boolStampa_APPORTI_SOLARI_OPACHE_SERRE Then
            nStep += 1
        End If
        If boolStampa_SCHERMATURE_MOBILI_SERRE Then
            nStep += 1
        End If
        If boolStampa_APPORTI_SOLARI_SERRAMENTI_SERRE Then
            nStep += 1
        End If
        If boolStampa_EXTRAFLUSSO_SERRE Then
            nStep += 1
        End If

        If boolStampa_CONTRIBUTI_TERMICI Then
            nStep += 1
        End If
        If boolStampa_DURATA Then
            nStep += 1
        End If

        Return nStep
    End Function


    ''' <summary>
    ''' Builds the whole report. It opens the template, fills only the sections whose flags are set,
    ''' drops the unused sheets, saves under folderTemp and opens the result. With On Error Resume
    ''' Next a failing step is skipped and the rest still runs. A missing template ends the
    ''' procedure before anything is opened or shown.
    ''' </summary>
    Public Sub Stampa()

        On Error Resume Next

        Dim NomeFileTemplateXLS As String

        NomeFileTemplateXLS = Path.Combine(Folder_Templates(), NomeXLS_INVOLUCRO_2013_INPUT)

        If Not File.Exists(NomeFileTemplateXLS) Then Exit Sub

        Dim NomeFile_XLS_Output As String

        NomeFile_XLS_Output = Path.Combine(folderTemp, NomeXLS_INVOLUCRO_2013_OUTPUT)

        excelEngine = New ExcelEngine
        applicationIO = excelEngine.Excel

        workbook = applicationIO.Workbooks.Open(NomeFileTemplateXLS)

        'imposto progress bar
        frm = New frmStatus
        frm.Text = My.Resources.Compilazione_stampe_relative_a1
        frm.StatoVisibile = True
        ' The maximum is one step per set flag, matching the section calls below. A section added
        ' here needs its flag counted in ContaStep as well.
        frm.Maximum = ContaStep()
        frm.Value = 0
        frm.Show()
        ' Lets the status window paint before the long work on the UI thread begins.
        System.Windows.Forms.Application.DoEvents()

        'STAMPO
        If boolStampa_DATI_CLIMATICI Then XLS_DatiClimatici()

        If boolStampa_IRRADIAZIONE Then XLS_Irradiazione_BetaGamma()

        If boolStampa_TRASMISSIONE_ZR Then XLS_Trasmissione_ZR()
        If boolStampa_PORTATE_VENTILAZIONE_ZR Then XLS_Ventilazione_ZR()
        If boolStampa_OMBREGGIAMENTI_ZR Then XLS_Ombreggiamenti_ZR()
        If boolStampa_APPORTI_SOLARI_OPACHE_ZR Then XLS_ApportiSolari_Opache_ZR()
        If boolStampa_SCHERMATURE_MOBILI_ZR Then XLS_SchermatureMobili_ZR()
        If boolStampa_APPORTI_SOLARI_SERRAMENTI_ZR Then XLS_ApportiSolari_Serramenti_ZR()
        If boolStampa_EXTRAFLUSSO_ZR Then XLS_Extraflusso_ZR()
        If boolStampa_CAPACITA_TERMICA_ZR Then XLS_CapacitaTermica_ZR()
        If boolStampa_COSTANTE_DI_TEMPO_ZR Then XLS_CostanteTempo_ZR()
        If boolStampa_UM_DEUM_ZR Then XLS_UmDeum_ZR()

        ' The ZNR and greenhouse sections share the same routines: True selects the ZNR data and
        ' False the greenhouse data.
        If boolStampa_TRASMISSIONE_ZNR Then XLS_Trasmissione_ZNR_SERRE(True)
        If boolStampa_OMBREGGIAMENTI_ZNR Then XLS_Ombreggiamenti_ZNR_SERRE(True)
        If boolStampa_APPORTI_SOLARI_OPACHE_ZNR Then XLS_ApportiSolari_Opache_ZNR_SERRE(True)
        If boolStampa_SCHERMATURE_MOBILI_ZNR Then XLS_SchermatureMobili_ZNR_SERRE(True)
        If boolStampa_APPORTI_SOLARI_SERRAMENTI_ZNR Then XLS_ApportiSolari_Serramenti_ZNR_SERRE(True)
        If boolStampa_EXTRAFLUSSO_ZNR Then XLS_Extraflusso_ZNR_SERRE(True)

        If boolStampa_TRASMISSIONE_SERRE Then XLS_Trasmissione_ZNR_SERRE(False)
        If boolStampa_OMBREGGIAMENTI_SERRE Then XLS_Ombreggiamenti_ZNR_SERRE(False)
        If boolStampa_APPORTI_SOLARI_OPACHE_SERRE Then XLS_ApportiSolari_Opache_ZNR_SERRE(False)
        If boolStampa_SCHERMATURE_MOBILI_SERRE Then XLS_SchermatureMobili_ZNR_SERRE(False)
        If boolStampa_APPORTI_SOLARI_SERRAMENTI_SERRE Then XLS_ApportiSolari_Serramenti_ZNR_SERRE(False)
        If boolStampa_EXTRAFLUSSO_SERRE Then XLS_Extraflusso_ZNR_SERRE(False)

        If boolStampa_CONTRIBUTI_TERMICI Then XLS_ContributiTermici()
        If boolStampa_DURATA Then XLS_Durata()

        ' Must run after every section is written, because the writers address sheets by their
        ' template positions and each removal shifts them.
        EliminoSheetsInutilizzati()

        ' Saved before Close. The engine is disposed only after the workbook is closed.
        Err.Clear()
        workbook.SaveAs(NomeFile_XLS_Output)
        Dim erroreSalvataggio As String = If(Err.Number <> 0, Err.Description, Nothing)

        'chiudo e apro il file
        workbook.Close()
        excelEngine.Dispose()

        'chiudo la finestra di stato
        frm.Close()
        frm.Dispose()
        ' Lets the status window disappear before the output file is opened.
        System.Windows.Forms.Application.DoEvents()

        If erroreSalvataggio IsNot Nothing Then
            System.Windows.Forms.MessageBox.Show(erroreSalvataggio)
            Exit Sub
        End If

        ApriFile_XLS(NomeFile_XLS_Output, False)

    End Sub


    ''' <summary>
    ''' Removes the template sheets that were not asked for. It works from the highest index down to
    ''' sheet 0, so each Remove leaves the indices still to be used unchanged; moving these blocks
    ''' around would delete the wrong sheets. From index 4 upward every position is shifted by
    ''' nSheets_RunTime, while indices 0 to 3 are fixed.
    ''' </summary>
    Private Sub EliminoSheetsInutilizzati()
        On Error Resume Next

        '// TIPO UAGS

        ' taglio i fogli dedicati al
        ' " %%% UA GS "
        If Not boolStampa_DURATA Then
            ' The higher index of a pair is removed before the lower one, so the second Remove
            ' still points at the intended sheet.
            workbook.Worksheets(30 + nSheets_RunTime).Remove()
            workbook.Worksheets(29 + nSheets_RunTime).Remove()
        Else
            ' Of each pair, the lower index is kept when boolRISC is true and the higher one
            ' otherwise. Exactly one of the two survives when the section is printed, and both go
            ' when it is not.
            If boolRISC Then
                workbook.Worksheets(30 + nSheets_RunTime).Remove()
            Else
                workbook.Worksheets(29 + nSheets_RunTime).Remove()
            End If
        End If

        '// TIPO UsAri

        ' taglio i fogli dedicati al
        ' " %%% UA Us Ari "
        If Not boolStampa_CONTRIBUTI_TERMICI Then
            workbook.Worksheets(28 + nSheets_RunTime).Remove()
            workbook.Worksheets(27 + nSheets_RunTime).Remove()
        Else
            ' Same pair rule as above: the lower index stays with boolRISC true, the higher one
            ' otherwise.
            If boolRISC Then
                workbook.Worksheets(28 + nSheets_RunTime).Remove()
            Else
                workbook.Worksheets(27 + nSheets_RunTime).Remove()
            End If
        End If

        '// SERRE

        ' taglio gli ultimi 1 fogli dedicati 
        ' (" %%% extraflusso %%% ")
        If Not boolStampa_EXTRAFLUSSO_SERRE Then
            workbook.Worksheets(26 + nSheets_RunTime).Remove() 'taglio 1 in modo da eliminarli
        End If

        ' taglio gli ultimi 1 fogli dedicati
        ' (" %%% apporti solari serramenti %%% ")
        If Not boolStampa_APPORTI_SOLARI_SERRAMENTI_SERRE Then
            workbook.Worksheets(25 + nSheets_RunTime).Remove() 'taglio 1 in modo da eliminarli
        End If

        ' taglio gli ultimi 1 fogli dedicati
        ' (" %%% schermature mobili %%% ")
        If Not boolStampa_SCHERMATURE_MOBILI_SERRE Then
            workbook.Worksheets(24 + nSheets_RunTime).Remove() 'taglio 1 in modo da eliminarli
        End If

        ' taglio gli ultimi 1 fogli dedicati
        ' (" %%% apporti solari opache %%% ")
        If Not boolStampa_APPORTI_SOLARI_OPACHE_SERRE Then
            workbook.Worksheets(23 + nSheets_RunTime).Remove() 'taglio 1 in modo da eliminarli
        End If

        ' taglio gli ultimi 1 fogli dedicati
        ' (" %%% ombreggiamenti %%% ")
        If Not boolStampa_OMBREGGIAMENTI_SERRE Then
            workbook.Worksheets(22 + nSheets_RunTime).Remove() 'taglio 1 in modo da eliminarli
        End If

        ' taglio gli ultimi 1 fogli dedicati
        ' (" %%% trasmissione %%% ")
        If Not boolStampa_TRASMISSIONE_SERRE Then
            workbook.Worksheets(21 + nSheets_RunTime).Remove() 'taglio 1 in modo da eliminarli
        End If


        '// ZR non serre

        ' taglio gli ultimi 1 fogli dedicati 
        ' (" %%% extraflusso %%% ")
        If Not boolStampa_EXTRAFLUSSO_ZNR Then
            workbook.Worksheets(20 + nSheets_RunTime).Remove() 'taglio 1 in modo da eliminarli
        End If

        ' taglio gli ultimi 1 fogli dedicati
        ' (" %%% apporti solari serramenti %%% ")
        If Not boolStampa_APPORTI_SOLARI_SERRAMENTI_ZNR Then
            workbook.Worksheets(19 + nSheets_RunTime).Remove() 'taglio 1 in modo da eliminarli
        End If

        ' taglio gli ultimi 1 fogli dedicati
        ' (" %%% schermature mobili %%% ")
        If Not boolStampa_SCHERMATURE_MOBILI_ZNR Then
            workbook.Worksheets(18 + nSheets_RunTime).Remove() 'taglio 1 in modo da eliminarli
        End If

        ' taglio gli ultimi 1 fogli dedicati
        ' (" %%% apporti solari opache %%% ")
        If Not boolStampa_APPORTI_SOLARI_OPACHE_ZNR Then
            workbook.Worksheets(17 + nSheets_RunTime).Remove() 'taglio 1 in modo da eliminarli
        End If

        ' taglio gli ultimi 1 fogli dedicati
        ' (" %%% ombreggiamenti %%% ")
        If Not boolStampa_OMBREGGIAMENTI_ZNR Then
            workbook.Worksheets(16 + nSheets_RunTime).Remove() 'taglio 1 in modo da eliminarli
        End If

        ' taglio gli ultimi 1 fogli dedicati
        ' (" %%% trasmissione %%% ")
        If Not boolStampa_TRASMISSIONE_ZNR Then
            workbook.Worksheets(15 + nSheets_RunTime).Remove() 'taglio 1 in modo da eliminarli
        End If


        ' taglio i fogli dedicati
        ' (" %%% Tipo ZR "
        If Not boolStampa_UM_DEUM_ZR Then
            workbook.Worksheets(14 + nSheets_RunTime).Remove()
            workbook.Worksheets(13 + nSheets_RunTime).Remove()
        Else
            ' Same pair rule: boolRISC keeps index 13, otherwise index 14 stays.
            If boolRISC Then
                workbook.Worksheets(14 + nSheets_RunTime).Remove()
            Else
                workbook.Worksheets(13 + nSheets_RunTime).Remove()
            End If
        End If

        ' taglio i fogli dedicati
        ' (" %%% Costante di Tempo "
        If Not boolStampa_COSTANTE_DI_TEMPO_ZR Then
            workbook.Worksheets(12 + nSheets_RunTime).Remove()
            workbook.Worksheets(11 + nSheets_RunTime).Remove()
        Else
            ' Same pair rule: boolRISC keeps index 11, otherwise index 12 stays.
            If boolRISC Then
                workbook.Worksheets(12 + nSheets_RunTime).Remove()
            Else
                workbook.Worksheets(11 + nSheets_RunTime).Remove()
            End If
        End If

        ' taglio gli ultimi 1 fogli dedicati
        ' (" %%% Capacita' Termica %%% ")
        If Not boolStampa_CAPACITA_TERMICA_ZR Then
            workbook.Worksheets(10 + nSheets_RunTime).Remove()
        End If

        ' taglio gli ultimi 1 fogli dedicati 
        ' (" %%% extraflusso %%% ")
        If Not boolStampa_EXTRAFLUSSO_ZR Then
            workbook.Worksheets(9 + nSheets_RunTime).Remove() 'taglio 1 in modo da eliminarli
        End If

        ' taglio gli ultimi 1 fogli dedicati
        ' (" %%% apporti solari serramenti %%% ")
        If Not boolStampa_APPORTI_SOLARI_SERRAMENTI_ZR Then
            workbook.Worksheets(8 + nSheets_RunTime).Remove() 'taglio 1 in modo da eliminarli
        End If

        ' taglio gli ultimi 1 fogli dedicati
        ' (" %%% schermature mobili %%% ")
        If Not boolStampa_SCHERMATURE_MOBILI_ZR Then
            workbook.Worksheets(7 + nSheets_RunTime).Remove() 'taglio 1 in modo da eliminarli
        End If

        ' taglio gli ultimi 1 fogli dedicati
        ' (" %%% apporti solari opache %%% ")
        If Not boolStampa_APPORTI_SOLARI_OPACHE_ZR Then
            workbook.Worksheets(6 + nSheets_RunTime).Remove() 'taglio 1 in modo da eliminarli
        End If

        ' taglio gli ultimi 1 fogli dedicati
        ' (" %%% ombreggiamenti %%% ")
        If Not boolStampa_OMBREGGIAMENTI_ZR Then
            workbook.Worksheets(5 + nSheets_RunTime).Remove() 'taglio 1 in modo da eliminarli
        End If

        ' taglio gli ultimi 1 fogli dedicati
        ' (" %%% ventilazione %%% ")
        If Not boolStampa_PORTATE_VENTILAZIONE_ZR Then
            workbook.Worksheets(4 + nSheets_RunTime).Remove() 'taglio 1 in modo da eliminarli
        End If

        ' taglio gli ultimi 1 fogli dedicati
        ' (" %%% trasmissione %%% ")
        If Not boolStampa_TRASMISSIONE_ZR Then
            ' The transmission, irradiation and climate sheets use fixed indices without the
            ' nSheets_RunTime shift.
            workbook.Worksheets(3).Remove() 'taglio 1 in modo da eliminarli
        End If

        ' taglio coefficienti
        If Not boolStampa_IRRADIAZIONE Then
            workbook.Worksheets(2).Remove() 'taglio 
        End If

        ' taglio dati climatici
        If Not boolStampa_DATI_CLIMATICI Then
            ' Index 1 goes before index 0, keeping the descending order.
            workbook.Worksheets(1).Remove() 'taglio 
            workbook.Worksheets(0).Remove() 'taglio 
        Else
            ' Sheet 0 only serves as a bookmark and is always removed, last of all, after every
            ' other index has been used.
            workbook.Worksheets(0).Remove() 'taglio primo foglio che fa da segnalibro
        End If

    End Sub


    Private Sub XLS_DatiClimatici()

        On Error Resume Next

        Dim TitoloTabella As String = "Parametri climatici della località"

        ' Advances the bar by the single step this section counts in ContaStep.
        frm.Avanza(1)
        frm.Stato = TitoloTabella

        sheet = workbook.Worksheets(1 + nSheets_RunTime)

        'stampe generiche portata
        XLS_Comune_Generico(sheet, progettoCorrente)

        '********* tabella DATI CLIMATICI 0- 12 *******

        ' *** Stampa Titolo
        XLS_Titolo_Generico(TitoloTabella)

        'determino colonna e riga del log tabella
        Dim objRighe As IRange = sheet.FindFirst("[LogTabellaDatiClimatici]", ExcelFindType.Text)
        nCol_LOG = objRighe.Column
        nRiga_LOG = objRighe.Row

        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        ' The marker text is cleared so it does not show in the report; this cell then receives
        ' the first month.
        sheet.Range(Cella).Text = "" ' cancello il LogTabellaDatiClimatici

        '************** DATI  *******************
        ' conto le righe della tabella
        NRighe = 0

        ' Counts the months of the active season: heating months when boolRISC is true, cooling
        ' months otherwise. The writing loop below applies the same test, and the two must stay
        ' identical or the inserted rows and the data will not match.
        For Mese As Short = 0 To 11
            If boolRISC Then
                If progettoCorrente.MeseRiscaldato(Mese) Then
                    NRighe += 1
                End If
            Else
                If progettoCorrente.MeseRaffrescato(Mese) Then
                    NRighe += 1
                End If
            End If
        Next

        ' The template holds a single data row at the marker, so only NRighe - 1 rows are
        ' inserted. For example, 7 heated months insert 6 rows, giving 7 rows that start at the
        ' marker.
        If NRighe > 1 Then
            'per adesso assegno il subtotale normale e non
            'ne tengo conto
            'ora devo vedere di quante righe allargare
            sheet.InsertRow(nRiga_LOG, NRighe - 1, ExcelInsertOptions.FormatAsBefore)
        End If


        ' With no month in season the marker cell gets "Assenti" and no data rows are written.
        If NRighe = 0 Then
            ' Chr(64 + n) turns a 1-based column number into its letter and holds only for columns
            ' 1 to 26; for example, 6 gives "F".
            Cella = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
            sheet.Range(Cella).Text = "Assenti"
            Exit Sub
        End If


        'ho aggiunto delle righe quindi riscorro l'oggetto riga
        nRiga = nRiga_LOG

        ' costruisco l'ultima Lettera Colonna Tabella
        ' imposto il numero delle colonne
        nColonneTabella = 6
        ' Six columns, A to F: month, days, mean temperature, direct and diffuse irradiation, and
        ' DeltaTheta.
        letteraFINE = Chr(64 + nColonneTabella)

        For Mese As Short = 0 To 11

            ' ALLESTISCO GLI ELEMENTI DA INSERIRE IN TABELLA

            Dim meseRISCORATO As Boolean = False
            Dim numeroGG_Mese As Integer = 0
            If boolRISC Then
                If progettoCorrente.MeseRiscaldato(Mese) Then
                    meseRISCORATO = True
                    ' CInt rounds the day count to the nearest integer, with .5 going to the even
                    ' neighbour.
                    numeroGG_Mese = CInt(progettoCorrente.ggMeseRiscaldamento(Mese))
                End If
            Else
                If progettoCorrente.MeseRaffrescato(Mese) Then
                    meseRISCORATO = True
                    numeroGG_Mese = CInt(progettoCorrente.ggMeseRaffrescamento(Mese))
                End If
            End If

            If meseRISCORATO Then
                'ARRIVATO AL PUNTO GIUSTO

                nCol = nCol_LOG
                'copio la riga del template standard
                sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

                ' SCRIVO - MESE
                Cella = XLS_AggiornaCella(nCol, nRiga)
                ' Mese runs from 0 to 11, while MonthName expects 1 to 12.
                sheet.Range(Cella).Text = MonthName(Mese + 1)
                nCol += 1 '2

                ' SCRIVO - NUMERO 
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = numeroGG_Mese.ToString
                nCol += 1 '3

                ' SCRIVO - teta e
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(Mese)
                nCol += 1 '4

                ' SCRIVO - i diretta
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = progettoCorrente.Comune_Irradiazione_Diretta_H_CALCOLO(Mese)
                nCol += 1 '5

                ' SCRIVO - i diffusa
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = progettoCorrente.Comune_Irradiazione_Diffusa_H_CALCOLO(Mese)
                nCol += 1 '6

                ' SCRIVO - DELTA_theta
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = progettoCorrente.Comune_DeltaTheta_CALCOLO(Mese)
                nCol += 1 '7

                ' VADO A CAPO...


                nRiga += 1

            End If

        Next


    End Sub


    Private Sub XLS_Irradiazione_BetaGamma_SingoloElemento(ByVal Key As String, ByVal Sole As Archivi.Solare.clSole)

        On Error Resume Next

        ' Key holds orientation and tilt separated by "*". Orientation goes one row below the
        ' block origin and tilt two rows below, both in the next column.
        Dim parti() As String = Key.Split("*")

        nCol_LOG = nCol
        nRiga_LOG = nRiga
        ' carico angolo orientamento (primo numero)
        nCol = nCol_LOG + 1
        nRiga = nRiga_LOG + 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Number = CInt(parti(0))
        ' carico angolo inclinazione (secondo numero)
        nCol = nCol_LOG + 1
        nRiga = nRiga_LOG + 2
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Number = CInt(parti(1))

        nCol = nCol_LOG

        'riga dove iniziano le righe della tabella, fisso dato base trovato
        nRiga = nRiga_LOG + 5

        'ORA E' STATO AGGIORNATO SULLA PRIMA RIGA DOVE SCRIVERE IL DATO
        'IL DATO VA SCRITTO SULLA RIGA AGGIORNATA

        ' imposto il numero delle colonne
        nColonneTabella = 15
        letteraFINE = Chr(64 + nColonneTabella)

        For Mese As Integer = 0 To 11

            ' controllo se il mese è da stampare
            If Not MeseOK(Mese) Then
                Continue For
            End If

            ' The month always goes in column A, whatever column the marker was found in.
            nCol = 1

            'copia riga beta_gamma
            sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
            'creo la riga bianca
            sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

            ' SCRIVO - MESE
            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Text = MonthName(Mese + 1)
            nCol += 1

            ' SCRIVO - T
            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = Sole.T(Mese)
            nCol += 1

            ' SCRIVO - U
            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = Sole.U(Mese)
            nCol += 1

            ' SCRIVO - V
            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = Sole.V(Mese)
            nCol += 1

            ' SCRIVO - Th
            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = Sole.Th(Mese)
            nCol += 1

            ' SCRIVO - Uh
            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = Sole.Uh(Mese)
            nCol += 1

            ' SCRIVO - Vh
            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = Sole.Vh(Mese)
            nCol += 1

            ' SCRIVO - Omega_s
            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = Sole.Omega_s(Mese) 'rappresenta l’angolo orario del sole, espresso in gradi, al tramonto/alba, ossia all’istante in cui l’altezza del sole è nulla.
            nCol += 1

            ' gestione angoli primo e secondo
            If Sole.calcoloDiverso_sottocasoF23_Rb(Mese) Then
                ' SCRIVO primo - Omega_1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = Sole.Omega_primo_1(Mese)
                nCol += 1
                ' SCRIVO secondo - Omega_2
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = Sole.Omega_secondo_1(Mese)
                nCol += 1
                ' SCRIVO primo - Omega_1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = Sole.Omega_primo_2(Mese)
                nCol += 1
                ' SCRIVO secondo - Omega_2
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = Sole.Omega_secondo_2(Mese)
                nCol += 1
            Else
                ' SCRIVO primo - Omega_1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = Sole.Omega_primo(Mese)
                nCol += 1
                ' SCRIVO secondo - Omega_2
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = Sole.Omega_secondo(Mese)
                nCol += 1
                ' SCRIVO primo - Omega_1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = "-"
                nCol += 1
                ' SCRIVO secondo - Omega_2
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = "-"
                nCol += 1
            End If

            ' SCRIVO - Rb senza ostruzioni
            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = Sole.Rb_SenzaOstruzioni(Mese)
            nCol += 1

            ' SCRIVO - R senza ostruzioni
            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = Sole.R_SenzaOstruzioni(Mese)
            nCol += 1

            ' SCRIVO - H_GG senza ostruzioni
            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = Sole.H_GG_SenzaOstruzioni(Mese)
            nCol += 1


            ' VADO A CAPO...
            nRiga += 1

        Next


    End Sub

    ''' <summary>
    ''' Writes one block per orientation/tilt entry of dct_Sole_per_beta_gamma, starting from the
    ''' template block at [LogBetaGamma]. Without the marker the sheet is left untouched.
    ''' </summary>
    Private Sub XLS_Irradiazione_BetaGamma()

        On Error Resume Next

        ' cerco il LOG del XLS STANDARD
        nColonneRange = 15
        nRigheRange = 5

        Dim objRighe As IRange = sheet.FindFirst("[LogBetaGamma]", ExcelFindType.Text)

        If objRighe Is Nothing Then
            Exit Sub
        End If

        nCol_LOG = objRighe.Column
        nRiga_LOG = objRighe.Row
        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        sheet.Range(Cella).Text = "" ' cancello il LogBetaGamma

        primaCella_Range_SOURCE = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
        ' The source range spans nColonneRange columns and nRigheRange rows from the marker; a
        ' marker in A10, for example, gives A10:O14.
        ultimaCella_Range_SOURCE = Chr(64 + (nCol_LOG + (nColonneRange - 1))) & (nRiga_LOG + (nRigheRange - 1)).ToString

        Dim ContaElementi As Integer = 0

        For Each elemento As KeyValuePair(Of String, TERMOLOG.Archivi.Solare.clSole) In involucroCalcolato.outINV.dct_Sole_per_beta_gamma

            ' prendo il sole
            Dim sole As Archivi.Solare.clSole = elemento.Value

            ' The first entry fills the template block itself, and XLS_CopiaRange is called only
            ' for the second and later entries.
            If ContaElementi > 0 Then
                ' COPIO IL RANGE
                XLS_CopiaRange()
            End If

            ' PASTA

            nCol = nCol_LOG
            nRiga = nRiga_LOG

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Text = ""

            'scrivo le irradiazioni
            XLS_Irradiazione_BetaGamma_SingoloElemento(elemento.Key, sole)
            sole = Nothing
            ContaElementi += 1

        Next

    End Sub


End Class
