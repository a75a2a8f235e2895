' Fills an Excel ventilation report, handled through Syncfusion XlsIO, with data for one heated
' zone and its rooms. XLS_Ventilazione_SingolaZR writes the zone header cells and then calls the
' table writers in a fixed order. Each table writer finds its own bracketed placeholder tag with
' FindFirst and clears it. When nothing qualifies it writes Assenti or removes the template;
' otherwise it fills the table row by row. All writers share the class fields sheet, workbook,
' nCol, nRiga, nCol_LOG, nRiga_LOG, Cella and letteraFINE, and set them again before use. The
' shared boolRISC flag chooses whether each room's heating or cooling ventilation service is
' reported.
Imports System.IO
Imports System.Windows.Forms
Imports Syncfusion.Drawing
Imports Syncfusion.XlsIO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti


Partial Public Class clXLS_Involucro
    Inherits clXLS_Base

    ''' <summary>
    ''' Number format used only for the qve0 cell, showing five decimals; a value of 0.0123456
    ''' displays as 0.01235.
    ''' </summary>
    Private Const formattazione_qve As String = "0.00000"













    ''' <summary>
    ''' Writes one block per room whose selected service has mechanical ventilation, anchored at the
    ''' [LogPortataAddievlarixImpiantoMeccanico_Locale] tag. A block is nColonneRange columns wide
    ''' and nRigheRange rows high. If no room qualifies, the template block is deleted instead.
    ''' </summary>
    Private Sub XLS_Ventilazione_PortataAddievlarixImpiantoMeccanico(ByVal ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300)
        ' With On Error Resume Next, a failing statement is skipped and the method carries on with
        ' the next one. An example is reading Column from a tag that FindFirst did not find.
        On Error Resume Next

        nColonneRange = 15
        nRigheRange = 3


        'Cerco le COORDINATE DEL RANGE LOG da sostituire nel file Excel

        Dim rangeLOG_Locale As Syncfusion.XlsIO.IRange = sheet.FindFirst("[LogPortataAddievlarixImpiantoMeccanico_Locale]", Syncfusion.XlsIO.ExcelFindType.Text)
        nCol_LOG = rangeLOG_Locale.Column
        nRiga_LOG = rangeLOG_Locale.Row


        'SVUOTO 
        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        sheet.Range(Cella).Text = ""

        ' Turns the 1-based column number into a letter by offsetting from A, valid for columns A
        ' to Z. With the tag in column 1, row 10 this gives A10, and the next line gives O12 for
        ' the 15 by 3 block.
        primaCella_Range_SOURCE = Chr(Asc("A") + nCol_LOG - 1) & nRiga_LOG.ToString
        ultimaCella_Range_SOURCE = Chr(Asc("A") + nCol_LOG - 1 + (nColonneRange - 1)) & (nRiga_LOG + (nRigheRange - 1)).ToString


        'VERIFICO se ci sono locali con PortataMeccanica
        Dim boolLocale_PortataMeccanica As Boolean = False
        ' This first pass only decides whether any room qualifies. It stops at the first room
        ' whose selected service is mechanical.
        For Each ciclo_Locale As clLocale_11300 In ZR.collLocali
            Dim ciclo_VentilazioneServizio As clLocale_Ventilazione_Servizio
            If boolRISC Then
                'agli AERATORI lascio la VENTILAZIONE RISCALDAMENTO
                ciclo_VentilazioneServizio = ciclo_Locale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.RISCALDAMENTO)
            Else
                ciclo_VentilazioneServizio = ciclo_Locale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento)
            End If
            If ciclo_VentilazioneServizio.boolVentilazioneMeccanica Then
                boolLocale_PortataMeccanica = True
                Exit For
            End If
        Next

        ' When no room qualifies, the Else branch deletes nRigheRange + 3 rows starting one row
        ' above the tag. With the tag on row 20, rows 19 to 24 are removed, taking the empty
        ' template block with them.
        If boolLocale_PortataMeccanica Then

            'COPIA del layout del LOG  x il PRIMO LOCALE (che c'è sempre di default!)
            Dim indexLocale As Integer = 0


            For Each ciclo_Locale As clLocale_11300 In ZR.collLocali
                Dim ciclo_VentilazioneServizio As clLocale_Ventilazione_Servizio
                If boolRISC Then
                    'agli AERATORI lascio la VENTILAZIONE RISCALDAMENTO
                    ciclo_VentilazioneServizio = ciclo_Locale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.RISCALDAMENTO)
                Else
                    ciclo_VentilazioneServizio = ciclo_Locale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento)
                End If

                If ciclo_VentilazioneServizio.boolVentilazioneMeccanica Then
                    Dim descr_Locale As String = ciclo_Locale.Descrizione


                    ' Rooms without mechanical ventilation never advance indexLocale. The first
                    ' qualifying room therefore writes into the template already on the sheet, and
                    ' each later one calls XLS_CopiaRange before its cells are written.
                    If indexLocale > 0 Then
                        'COPIO quelle della SECONDA TABELLA
                        XLS_CopiaRange()
                    End If


                    'SCRIVO la descrizione del Locale
                    nCol = nCol_LOG
                    ' The description row is taken from nRiga_LOG on every pass, so each block
                    ' starts wherever nRiga_LOG stands when that room is reached.
                    nRiga = nRiga_LOG
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    ' After the description, nRiga moves nRigheRange rows down. The row writer is
                    ' then called with nColonneRange, the selected service and the room.
                    sheet.Range(Cella).Text = descr_Locale


                    'LOCALE: spazio per le RIGHE del VALORE della PORTATA ADDIEVLARIX MECCANICA

                    nRiga += nRigheRange    'vado a capo x la successiva tabella

                    'scrivo la GRIGLIA...
                    XLS_Ventilazione_PortataAddievlarixImpiantoMeccanico_RigheTabella(nColonneRange, ciclo_VentilazioneServizio, ciclo_Locale)

                    'incremento l'indice Locale
                    indexLocale += 1
                End If


            Next

        Else
            'CANCELLO il RANGE NON UTILIZZATO
            sheet.DeleteRow(((nRiga_LOG - 2) + 1), (nRigheRange + 3))
        End If
    End Sub

    ''' <summary>
    ''' Writes one 15-column row for every room of the zone, with no filtering by flow type. Each
    ''' row holds geometry, occupancy, prescribed flows, the service's recovery and correction
    ''' factors, c2 and finally qve0.
    ''' </summary>
    Private Sub XLS_Ventilazione_PotenzaMinimaProgettoAriaEsterna(ByVal ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300)
        On Error Resume Next

        'RANGE
        Dim rangeLOG As Syncfusion.XlsIO.IRange = sheet.FindFirst("[LogPotenzaMinimaProgettoAriaEsterna]", Syncfusion.XlsIO.ExcelFindType.Text)

        ' Column and Row are the 1-based coordinates of the tag cell. They anchor every column and
        ' the first inserted row.
        nCol_LOG = rangeLOG.Column
        nRiga_LOG = rangeLOG.Row


        'SVUOTO x eventuali errori!
        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        sheet.Range(Cella).Text = ""


        ' A zone with no rooms leaves only Assenti in the cleared tag cell, and no rows are
        ' inserted.
        If ZR.collLocali.Count = 0 Then
            Cella = Chr(Asc("A") + nCol_LOG - 1) & nRiga_LOG.ToString
            sheet.Range(Cella).Text = "Assenti"
            Exit Sub
        End If


        'SOSTITUISCO TUTTO quello che era inserito come segnaposto dell'RIGA

        nRiga = nRiga_LOG

        nColonneTabella = 15
        ' letteraFINE is the last column of the styled span: 15 columns give O. The span ends at O
        ' whichever column the tag is in.
        letteraFINE = Chr(Asc("A") + nColonneTabella - 1)


        'LOOP dei LOCALI
        For Each ciclo_Locale As clLocale_11300 In ZR.collLocali

            nCol = nCol_LOG

            'COPIO solo 1 riga Layout nella posizione corrente
            sheet.InsertRow(nRiga)
            ' InsertRow at the current row pushes the cleared tag row down, so rows for successive
            ' rooms stack in order above it. Each new row is styled from nCol to letteraFINE with
            ' the workbook's rigaBIANCAStyle.
            sheet.Range(XLS_AggiornaCella(nCol, nRiga) & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")


            'Descrizione del LOCALE / SERVIZIO
            Dim ciclo_VentilazioneServizio As clLocale_Ventilazione_Servizio

            ' Heating service when boolRISC is set, cooling otherwise. Every writer repeats the
            ' same choice, so all tables describe the same service.
            If boolRISC Then
                'agli AERATORI lascio la VENTILAZIONE RISCALDAMENTO
                ciclo_VentilazioneServizio = ciclo_Locale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.RISCALDAMENTO)
            Else
                ciclo_VentilazioneServizio = ciclo_Locale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento)
            End If


            '/DESCRIZIONE 
            'TIPO di AMBIENTE
            'SUP. UTILE
            'VOLUME NETTO
            'Area VETRATA
            'AFFOLLAMENTO
            'PORTATA VENTILAZIONE di PROGETTO
            'smaltimento FUMO
            'NUMERICO
            'EFFICIENZA del RECUPERO   x 
            'Fattore di CORREZIONE Prestaevlarix
            'POTENZA MINIMA PROGETTO AR

            'Descrizione Locale
            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Text = ciclo_Locale.Descrizione
            nCol += 1

            'Tipologia Locale [passo la STRINGA della TIPOLOGIA del prospetto]               
            Cella = XLS_AggiornaCella(nCol, nRiga)

            'SE la tipologia del LOCALE non esiste (ma vecchie versioni del Calcolo XLS Empire) NON SO COSA CONVERTIRE!!!!
            If TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300.TipologiaAmbiente_Esiste(True, ZR.Classificazione, ZR.SubClassificazione) Then
                sheet.Range(Cella).Text = TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300.Stringa_TipologiaAmbiente(True, ZR.Classificazione, ZR.SubClassificazione, ciclo_Locale.cmbTipologiaAmbiente)
            Else
                sheet.Range(Cella).Text = clGenerico.CAMPO_NON_COMPILATO
            End If

            ' The type occupies this column and the two after it. With the tag in column A, the
            ' type is in B and surface area starts in E. Counting on from there, qve0 lands in
            ' column O, matching nColonneTabella.
            nCol += 3


            Cella = XLS_AggiornaCella(nCol, nRiga)              'SUP. UTILE
            sheet.Range(Cella).Number = ciclo_Locale.SUtile
            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)              'VOLUME NETTO
            sheet.Range(Cella).Number = ciclo_Locale.VolumeNetto
            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)              'AREA FINESTRATURA [A_Finestre]
            sheet.Range(Cella).Number = ciclo_Locale.A_Finestre
            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)              'AFFOLLAMENTO
            ' Occupancy, qop, qos and nBase come from the room's own outINV_VENT_2013 results. The
            ' factors after them come from the selected service or from the project.
            sheet.Range(Cella).Number = ciclo_Locale.outINV_VENT_2013.indiceAffollamento
            nCol += 1


            Cella = XLS_AggiornaCella(nCol, nRiga)              'PORTATA PRESCRITTA [x la Tipologia che stiamo scrivendo!!!!]
            sheet.Range(Cella).Number = ciclo_Locale.outINV_VENT_2013.qop
            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)              'Smaltimento Fumo
            sheet.Range(Cella).Number = ciclo_Locale.outINV_VENT_2013.qos
            nCol += 1

            'INTEGER!!!!
            Cella = XLS_AggiornaCella(nCol, nRiga)              'NUMERICO
            sheet.Range(Cella).Number = ciclo_Locale.outINV_VENT_2013.nBase
            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)              'Efficienza Recupero
            ' Epsilon_ve and c1 are read from the selected service's outVENT results, so they
            ' change with boolRISC.
            sheet.Range(Cella).Number = ciclo_VentilazioneServizio.outVENT.Epsilon_ve
            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)              'Fatt Corr Prestaevlarix 
            sheet.Range(Cella).Number = ciclo_VentilazioneServizio.outVENT.c1
            nCol += 1



            Cella = XLS_AggiornaCella(nCol, nRiga)              'c2
            ' c2 is a project-wide value from progettoCorrente, so it is identical on every room
            ' row.
            sheet.Range(Cella).Number = progettoCorrente.Ventilazione_2013_c2
            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)              'POTENZA MINIMA PROGETTO AR   qve0
            sheet.Range(Cella).Number = ciclo_VentilazioneServizio.outVENT.qve0
            ' Only this cell gets formattazione_qve; the other numeric cells keep the format given
            ' by the row style.
            sheet.Range(Cella).NumberFormat = formattazione_qve
            nCol += 1


            ' Advances the row so the next room's InsertRow lands directly below this one.
            nRiga += 1
        Next
    End Sub

    ''' <summary>
    ''' Lists each NUMERICA indirect flow of each room as its own row: room, source zone,
    ''' ventilation type and Aw. A room can contribute several rows or none.
    ''' </summary>
    Private Sub XLS_Ventilazione_CaratteristichePortateIndirette(ByVal ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300)
        On Error Resume Next

        'RANGE
        Dim rangeLOG As Syncfusion.XlsIO.IRange = sheet.FindFirst("[LogCaratteristichePortateIndirette]", Syncfusion.XlsIO.ExcelFindType.Text)

        nCol_LOG = rangeLOG.Column
        nRiga_LOG = rangeLOG.Row


        'SVUOTO x eventuali errori!
        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        sheet.Range(Cella).Text = ""


        If ZR.collLocali.Count = 0 Then
            Cella = Chr(Asc("A") + nCol_LOG - 1) & nRiga_LOG.ToString
            sheet.Range(Cella).Text = "Assenti"
            Exit Sub
        End If


        'La zona deve AVERE almeno 1 LOCALE che ABBIA almeno 1 PORTATA IND
        Dim boolLocaleConPortateIndirette As Boolean = False

        ' This pre-check lets a zone whose rooms have no numeric indirect flows show Assenti
        ' instead of an empty table.
        For Each ciclo_Locale As clLocale_11300 In ZR.collLocali

            Dim ciclo_VentilazioneServizio As clLocale_Ventilazione_Servizio
            If boolRISC Then
                'agli AERATORI lascio la VENTILAZIONE RISCALDAMENTO
                ciclo_VentilazioneServizio = ciclo_Locale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.RISCALDAMENTO)
            Else
                ciclo_VentilazioneServizio = ciclo_Locale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento)
            End If
            ' Only NUMERICA indirect flows count, matching the rows written by the loop below.
            If ciclo_VentilazioneServizio.boolHoPortateIndirette Then
                For Each ciclo_PortataIndiretta As clLocale_Ventilazione_PortataIndiretta In ciclo_VentilazioneServizio.collPortateIndirette
                    If ciclo_PortataIndiretta.Tipologia = Archivi.Edificio.clLocale_Ventilazione_PortataIndiretta.E_Tipologia.NUMERICA Then
                        boolLocaleConPortateIndirette = True
                        ' This Exit For leaves only the inner loop over flows. The outer loop over
                        ' rooms is stopped by the flag check that follows it.
                        Exit For
                    End If
                Next
            End If
            If boolLocaleConPortateIndirette Then Exit For
        Next

        If boolLocaleConPortateIndirette = False Then
            Cella = Chr(Asc("A") + nCol_LOG - 1) & nRiga_LOG.ToString
            sheet.Range(Cella).Text = "Assenti"
            Exit Sub
        End If


        'SOSTITUISCO TUTTO quello che era inserito come segnaposto dell'RIGA

        nRiga = nRiga_LOG

        ' 13 columns give M as the end of each styled row.
        nColonneTabella = 13
        letteraFINE = Chr(Asc("A") + nColonneTabella - 1)


        'LOOP dei LOCALI
        For Each ciclo_Locale As clLocale_11300 In ZR.collLocali

            Dim ciclo_VentilazioneServizio As clLocale_Ventilazione_Servizio
            If boolRISC Then
                'agli AERATORI lascio la VENTILAZIONE RISCALDAMENTO
                ciclo_VentilazioneServizio = ciclo_Locale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.RISCALDAMENTO)
            Else
                ciclo_VentilazioneServizio = ciclo_Locale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento)
            End If

            If ciclo_VentilazioneServizio.boolHoPortateIndirette Then


                'LOOP DELLE PORTATE INDIRETTE
                For Each ciclo_PortataIndiretta As clLocale_Ventilazione_PortataIndiretta In ciclo_VentilazioneServizio.collPortateIndirette

                    'SOLO le DIRETTE/ MANUALI

                    If ciclo_PortataIndiretta.Tipologia = Archivi.Edificio.clLocale_Ventilazione_PortataIndiretta.E_Tipologia.NUMERICA Then

                        ' nCol is reset per flow rather than per room, because each numeric flow
                        ' becomes a separate row.
                        nCol = nCol_LOG

                        'COPIO solo 1 riga Layout nella posizione corrente
                        sheet.InsertRow(nRiga)
                        sheet.Range(XLS_AggiornaCella(nCol, nRiga) & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")


                        '/DESCRIZIONE

                        'LOCALE IN DEPRESSIONE
                        'TIPO VENTILAZIONE
                        'PORTATA [m3/h]


                        'Nome del Locale
                        Cella = XLS_AggiornaCella(nCol, nRiga)
                        sheet.Range(Cella).Text = ciclo_Locale.Descrizione
                        nCol += 1

                        'LOCALE IN DEPRESSIONE
                        Cella = XLS_AggiornaCella(nCol, nRiga)
                        Dim zonaPartenza As String = ""
                        ' Searches involucroCalcolato.ZoneNON_e_SerreSolari_INV for the zone whose
                        ' Id equals the flow's ID and takes the first match. If nothing matches,
                        ' the cell is written empty.
                        For Each zoneMac As Archivi.Edificio.clZonaConfinante In involucroCalcolato.ZoneNON_e_SerreSolari_INV
                            If zoneMac.Id = ciclo_PortataIndiretta.ID Then
                                zonaPartenza = zoneMac.Descrizione
                                Exit For
                            End If
                        Next
                        sheet.Range(Cella).Text = zonaPartenza
                        nCol += 3


                        'TIPO VENTILAZIONE [Meccanica], [Naturale]
                        Cella = XLS_AggiornaCella(nCol, nRiga)
                        ' The type follows the room's selected service, so every flow of the same
                        ' room shows the same Meccanica or Naturale value.
                        If ciclo_VentilazioneServizio.boolVentilazioneMeccanica Then
                            sheet.Range(Cella).Text = "Meccanica"
                        Else
                            sheet.Range(Cella).Text = "Naturale"
                        End If
                        ' With the tag in column A, the layout is room in A, zone in B, type in E
                        ' and Aw in H.
                        nCol += 3

                        'PORTATA [m3/h]     [Aw]
                        Cella = XLS_AggiornaCella(nCol, nRiga)
                        sheet.Range(Cella).Number = ciclo_PortataIndiretta.Aw

                        ' The row advances only inside the NUMERICA branch, so skipped flows leave
                        ' no gap.
                        nRiga += 1

                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes one row per room whose selected service has a direct flow. Ventilation type, diffuser
    ''' and fan operation come from that flow's mechanical data, and naturally ventilated rooms show
    ''' a dash in all three.
    ''' </summary>
    Private Sub XLS_Ventilazione_CaratteristichePortateDirette(ByVal ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300)
        On Error Resume Next

        'RANGE
        Dim rangeLOG As Syncfusion.XlsIO.IRange = sheet.FindFirst("[LogCaratteristichePortateDirette]", Syncfusion.XlsIO.ExcelFindType.Text)

        nCol_LOG = rangeLOG.Column
        nRiga_LOG = rangeLOG.Row


        'SVUOTO x eventuali errori!
        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        sheet.Range(Cella).Text = ""


        If ZR.collLocali.Count = 0 Then
            Cella = Chr(Asc("A") + nCol_LOG - 1) & nRiga_LOG.ToString
            sheet.Range(Cella).Text = "Assenti"
            Exit Sub
        End If


        'La zona deve AVERE almeno 1 LOCALE che ABBIA PORTATE DIRETTE
        Dim boolLocaleConPortateDirette As Boolean = False

        For Each ciclo_Locale As clLocale_11300 In ZR.collLocali

            Dim ciclo_VentilazioneServizio As clLocale_Ventilazione_Servizio
            If boolRISC Then
                'agli AERATORI lascio la VENTILAZIONE RISCALDAMENTO
                ciclo_VentilazioneServizio = ciclo_Locale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.RISCALDAMENTO)
            Else
                ciclo_VentilazioneServizio = ciclo_Locale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento)
            End If
            ' Stops at the first room with a direct flow. Without one, the tag cell gets Assenti
            ' and no rows are inserted.
            If ciclo_VentilazioneServizio.boolHoPortataDiretta Then
                boolLocaleConPortateDirette = True
                Exit For
            End If
        Next

        If boolLocaleConPortateDirette = False Then
            Cella = Chr(Asc("A") + nCol_LOG - 1) & nRiga_LOG.ToString
            sheet.Range(Cella).Text = "Assenti"
            Exit Sub
        End If


        'SOSTITUISCO TUTTO quello che era inserito come segnaposto dell'RIGA

        nRiga = nRiga_LOG

        nColonneTabella = 13
        letteraFINE = Chr(Asc("A") + nColonneTabella - 1)


        'LOOP dei LOCALI
        For Each ciclo_Locale As clLocale_11300 In ZR.collLocali

            Dim ciclo_VentilazioneServizio As clLocale_Ventilazione_Servizio
            If boolRISC Then
                'agli AERATORI lascio la VENTILAZIONE RISCALDAMENTO
                ciclo_VentilazioneServizio = ciclo_Locale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.RISCALDAMENTO)
            Else
                ciclo_VentilazioneServizio = ciclo_Locale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento)
            End If

            If ciclo_VentilazioneServizio.boolHoPortataDiretta Then

                ' With the tag in column A, the layout is room in A, ventilation type in B,
                ' diffuser in E and fan operation in H.
                nCol = nCol_LOG

                'COPIO solo 1 riga Layout nella posizione corrente


                sheet.InsertRow(nRiga)
                sheet.Range(XLS_AggiornaCella(nCol, nRiga) & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")


                '/DESCRIZIONE             
                'TIPO di VENTILAZIONE
                'TIPO DIFFUSORE
                'FUNZIONAMENTO VENTILATORI


                'Descrizione Locale
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = ciclo_Locale.Descrizione
                nCol += 1


                'TIPO di VENTILAZIONE
                Cella = XLS_AggiornaCella(nCol, nRiga)
                If ciclo_VentilazioneServizio.boolVentilazioneMeccanica Then
                    sheet.Range(Cella).Text = ciclo_VentilazioneServizio.PortataDiretta.PortataMeccanica.Stringa_TipologiaVentilazione
                Else
                    sheet.Range(Cella).Text = "-"
                End If
                nCol += 3


                'TIPO DIFFUSORE
                Cella = XLS_AggiornaCella(nCol, nRiga)
                If ciclo_VentilazioneServizio.boolVentilazioneMeccanica Then
                    sheet.Range(Cella).Text = ciclo_VentilazioneServizio.PortataDiretta.PortataMeccanica.Stringa_TipologiaDiffusore
                Else
                    sheet.Range(Cella).Text = "-"
                End If
                nCol += 3


                'FUNZIONAMENTO VENTILATORI
                Cella = XLS_AggiornaCella(nCol, nRiga)
                If ciclo_VentilazioneServizio.boolVentilazioneMeccanica Then
                    ' The fan-operation text comes from a Shared converter on
                    ' clLocale_Ventilazione_PortataMeccanica, applied to the flow's enum value.
                    ' The two columns before it read string properties directly.
                    sheet.Range(Cella).Text = clLocale_Ventilazione_PortataMeccanica.Stringa_FunzionamentoVentilatori(ciclo_VentilazioneServizio.PortataDiretta.PortataMeccanica.enumFunzionamentoVentilatori)
                Else
                    sheet.Range(Cella).Text = "-"
                End If

                ' The row advances only for rooms that got a row, so rooms without a direct flow
                ' leave no gap.
                nRiga += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes a summary row for every room. The row shows whether the room has a direct flow,
    ''' whether its ventilation is mechanical, whether it has indirect flows, and the flow-specific
    ''' flag.
    ''' </summary>
    Private Sub XLS_Ventilazione_Locali(ByVal ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300)
        On Error Resume Next

        'RANGE
        Dim rangeLOG As Syncfusion.XlsIO.IRange = sheet.FindFirst("[LogVentilazioneLocali]", Syncfusion.XlsIO.ExcelFindType.Text)

        nCol_LOG = rangeLOG.Column
        nRiga_LOG = rangeLOG.Row


        'SVUOTO x eventuali errori!
        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        sheet.Range(Cella).Text = ""


        If ZR.collLocali.Count = 0 Then
            Cella = Chr(Asc("A") + nCol_LOG - 1) & nRiga_LOG.ToString
            sheet.Range(Cella).Text = "Assenti"
            Exit Sub
        End If


        'SOSTITUISCO TUTTO quello che era inserito come segnaposto dell'RIGA

        nRiga = nRiga_LOG

        nColonneTabella = 13
        letteraFINE = Chr(Asc("A") + nColonneTabella - 1)


        'LOOP dei LOCALI
        For Each ciclo_Locale As clLocale_11300 In ZR.collLocali

            ' Each room's row restarts at the tag column. With the tag in column A, the cells are
            ' A, B, E, H and K, all inside the span ending at M.
            nCol = nCol_LOG

            'COPIO solo 1 riga Layout nella posizione corrente
            sheet.InsertRow(nRiga)
            sheet.Range(XLS_AggiornaCella(nCol, nRiga) & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")


            '/DESCRIZIONE
            'VENTILAZIONE DIRETTA [Presente; Assente]
            'VENTILAZIONE MECCANICA [Meccanica; Naturale]
            'VENTILAZIONE INDIRETTA [Presente; Assente]
            'FLUSSO SPECIFICO


            'Descrizione Locale
            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Text = ciclo_Locale.Descrizione
            nCol += 1


            Dim ciclo_VentilazioneServizio As clLocale_Ventilazione_Servizio
            If boolRISC Then
                'agli AERATORI lascio la VENTILAZIONE RISCALDAMENTO
                ciclo_VentilazioneServizio = ciclo_Locale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.RISCALDAMENTO)
            Else
                ciclo_VentilazioneServizio = ciclo_Locale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento)
            End If


            Cella = XLS_AggiornaCella(nCol, nRiga)              'VENTILAZIONE DIRETTA [Presente; Assente]
            ' IIf returns an Object, which is assigned to Text. These three columns use plural
            ' Presenti/Assenti, while the last column uses singular Presente/Assente.
            sheet.Range(Cella).Text = IIf(ciclo_VentilazioneServizio.boolHoPortataDiretta, "Presenti", "Assenti")
            nCol += 3

            Cella = XLS_AggiornaCella(nCol, nRiga)              'VENTILAZIONE MECCANICA [Meccanica; Naturale]
            sheet.Range(Cella).Text = IIf(ciclo_VentilazioneServizio.boolVentilazioneMeccanica, "Meccanica", "Naturale")
            nCol += 3

            Cella = XLS_AggiornaCella(nCol, nRiga)              'VENTILAZIONE INDIRETTA [Presente; Assente]
            sheet.Range(Cella).Text = IIf(ciclo_VentilazioneServizio.boolHoPortateIndirette, "Presenti", "Assenti")
            nCol += 3

            Cella = XLS_AggiornaCella(nCol, nRiga)              'FLUSSO SPECIFICO
            ' Presente appears only when the room has a direct flow and that flow has
            ' boolFlussoEspulsoAmbienteNon set; every other case gives Assente.
            If ciclo_VentilazioneServizio.boolHoPortataDiretta = True And ciclo_VentilazioneServizio.PortataDiretta.boolFlussoEspulsoAmbienteNon Then
                sheet.Range(Cella).Text = "Presente"
            Else
                sheet.Range(Cella).Text = "Assente"
            End If

            ' Moves down one row so the next room's InsertRow lands below this one.
            nRiga += 1
        Next

    End Sub


    ''' <summary>
    ''' Fills the zone header cells, each found by its own tag, and then runs the table writers for
    ''' the zone.
    ''' </summary>
    Private Sub XLS_Ventilazione_SingolaZR(ByVal ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300)
        On Error Resume Next

        'RANGE
        Dim rangeLOG As Syncfusion.XlsIO.IRange = sheet.FindFirst("[LogZR]", Syncfusion.XlsIO.ExcelFindType.Text)

        ' Column and Row are read before the Nothing check. If the tag is absent, On Error Resume
        ' Next skips those reads, nCol and nRiga keep their earlier values, and the check below
        ' prevents the write.
        nCol = rangeLOG.Column
        nRiga = rangeLOG.Row

        If Not rangeLOG Is Nothing Then
            Cella = XLS_AggiornaCella(nCol, nRiga)
            ' The header text is the owning unit's Nome, a spaced dash, then the zone description;
            ' unit X with zone Y gives X - Y.
            sheet.Range(Cella).Text = Edificio.GetUnitàImmobiliare(ZR.GUID_UI).Nome & " - " & ZR.Descrizione
        End If


        'CLASSIFICAZIONE ZONA
        rangeLOG = sheet.FindFirst("[LogClassificazione]", Syncfusion.XlsIO.ExcelFindType.Text)
        nCol = rangeLOG.Column
        nRiga = rangeLOG.Row
        If Not rangeLOG Is Nothing Then
            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Text = clDati.CLASSIFICAZIONE_Da_Enum_a_String(ZR.Classificazione)
        End If

        'SUB CLASSIFICAZIONE ZONA
        rangeLOG = sheet.FindFirst("[LogSubclassificazione]", Syncfusion.XlsIO.ExcelFindType.Text)

        nCol = rangeLOG.Column
        nRiga = rangeLOG.Row

        If Not rangeLOG Is Nothing Then
            Cella = XLS_AggiornaCella(nCol, nRiga)

            ' The subclassification is written only when the zone's classification has
            ' subclassifications; otherwise the not-filled marker is written.
            If clZonaRiscaldata_11300.SubClassificazione_Esiste(ZR.Classificazione) Then
                sheet.Range(Cella).Text = clZonaRiscaldata_11300.SubClassificazione_DaIndex_AString(ZR.SubClassificazione)
            Else
                sheet.Range(Cella).Text = clGenerico.CAMPO_NON_COMPILATO
            End If
        End If



        '/VERIFICA TENUTA ARIA
        rangeLOG = sheet.FindFirst("[Logn50]", Syncfusion.XlsIO.ExcelFindType.Text)
        nCol = rangeLOG.Column
        nRiga = rangeLOG.Row
        If Not rangeLOG Is Nothing Then
            Cella = XLS_AggiornaCella(nCol, nRiga)
            ' n50, e and f are the zone's outINV_VENT_2013 results, each written as a number under
            ' its own tag.
            sheet.Range(Cella).Number = ZR.outINV_VENT_2013.n50
        End If


        '/NUMERICO NUOVA COSTRUZIONE
        rangeLOG = sheet.FindFirst("[Loge]", Syncfusion.XlsIO.ExcelFindType.Text)
        nCol = rangeLOG.Column
        nRiga = rangeLOG.Row
        If Not rangeLOG Is Nothing Then
            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = ZR.outINV_VENT_2013.e
        End If


        '/FATTORE SUP. OPACHE                
        rangeLOG = sheet.FindFirst("[Logf]", Syncfusion.XlsIO.ExcelFindType.Text)
        nCol = rangeLOG.Column
        nRiga = rangeLOG.Row
        If Not rangeLOG Is Nothing Then
            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = ZR.outINV_VENT_2013.f
        End If


        'LOCALI  [La descrizione è il MENO del PROGETTO!!!

        XLS_Ventilazione_Locali(ZR)
        ' Each writer locates its tag afresh, so rows inserted by earlier writers do not shift
        ' where later ones write. Each also sets the shared position fields itself rather than
        ' relying on values left by the previous call.
        XLS_Ventilazione_CaratteristichePortateDirette(ZR)
        XLS_Ventilazione_CaratteristichePortateIndirette(ZR)
        XLS_Ventilazione_PotenzaMinimaProgettoAriaEsterna(ZR)

        XLS_Ventilazione_PortataAddievlarixImpiantoMeccanico(ZR)

        '/VENTILAZIONE EFFETTIVA 
        XLS_Ventilazione_EffettivaRiferimento_Locale(ZR)
        ' Effective ventilation, first the reference figures and then the per-room ones, is
        ' written last, after the mechanical flow blocks.
        XLS_Ventilazione_Effettiva_Locale(ZR)

    End Sub
End Class
