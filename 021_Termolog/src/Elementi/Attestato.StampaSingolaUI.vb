' Fills the certificate document in txText for one property unit, identified by its GUID. It first
' reads the renovation scenarios chosen in the archive (slots REN1 to REN6 and a collective one).
' It then runs the general certificate fill and builds a clCertificazionePerStampa result for this
' unit alone. Next it visits every application field of the document and, based on the field's
' first parameter, writes text, a table of energy sources, or a scaled image taken from
' folderTemp. The scenario fields, risultati_2013, ZoneRiscaldate, prog, folderTemp and
' qualeStampa are instance state shared with the rest of Attestato. For that reason the order of
' the steps here matters: scenarios first, then the results, then the field loop.
Option Explicit On

Imports System.Data.SqlServerCe
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.WinForms.Controls
Imports Syncfusion.Windows.Forms.Tools.TabStyle
Imports Syncfusion.XlsIO
Imports Syncfusion.Drawing
Imports System.Windows.Forms.DataVisualization.Charting
Imports Syncfusion.Diagram.Base
Imports Syncfusion.Diagram
Imports Syncfusion.Pdf
Imports TXTextControl
Imports TXTextControl.Tools
Imports TXTextControl.DocumentServer.PDF
Imports System.Drawing.Drawing2D

Imports System.Drawing.Imaging

Imports DevComponents.DotNetBar

Imports System.Runtime.InteropServices
Imports System.Security
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Strumenti

Namespace Elementi

Partial Public Class Attestato

    ''' <summary>
    ''' Returns nothing; all output goes into txText and into the instance fields for the scenarios,
    ''' the results and the zones. GUID_UI selects the unit three ways: for the scenario lookup, for
    ''' the unit object in the global building, and for the image file names under folderTemp.
    ''' </summary>
    Public Sub Stampa_Singola_UI_2013(ByVal GUID_UI As String)
        ' With this in force, any statement that raises an error is skipped and execution resumes
        ' at the next statement. So a missing image file, a Nothing scenario or a failed lookup
        ' leaves the current field with whatever text was already assigned, often an empty string,
        ' and the loop still goes on to fill the remaining fields.
        On Error Resume Next

        'carica gli scenari scelti da ARCHIVIO e assegna gli scenari ai REN
        GliScenariScelti_Legge90 = clDati_Confronta.CercaScenariScelti_Legge90(GUID_UI, folderTemp)
        ' Each REN slot is filled from the archive selection by its type. A slot that stays
        ' Nothing is printed as an empty string by every L90_RENn case in the field loop, because
        ' each of those cases tests for Nothing before reading any scenario property.
        LoScenario_REN1_Legge90 = GliScenariScelti_Legge90.GetScenarioPerTipologiaREN(Scenario.E_TIPO_REN.REN1)
        LoScenario_REN2_Legge90 = GliScenariScelti_Legge90.GetScenarioPerTipologiaREN(Scenario.E_TIPO_REN.REN2)
        LoScenario_REN3_Legge90 = GliScenariScelti_Legge90.GetScenarioPerTipologiaREN(Scenario.E_TIPO_REN.REN3)
        LoScenario_REN4_Legge90 = GliScenariScelti_Legge90.GetScenarioPerTipologiaREN(Scenario.E_TIPO_REN.REN4)
        LoScenario_REN5_Legge90 = GliScenariScelti_Legge90.GetScenarioPerTipologiaREN(Scenario.E_TIPO_REN.REN5)
        LoScenario_REN6_Legge90 = GliScenariScelti_Legge90.GetScenarioPerTipologiaREN(Scenario.E_TIPO_REN.REN6)
        LoScenarioCollettivo_Legge90 = GliScenariScelti_Legge90.GetScenarioPerTipologiaREN(Scenario.E_TIPO_REN.COLLETTIVO)
        ' The fallback only runs when no collective scenario exists and the selection holds
        ' exactly one scenario. The six checks run in order, so if more than one slot were filled,
        ' the last non-Nothing one wins (REN6 over REN5, and so on). With two or more chosen
        ' scenarios and no collective one, the collective slot stays Nothing and all
        ' L90_Collettivo fields print empty.
        If LoScenarioCollettivo_Legge90 Is Nothing Then

            'se è stato preso un solo tipintervento lo settiamo come collettivo
            If GliScenariScelti_Legge90.Count = 1 Then
                If Not LoScenario_REN1_Legge90 Is Nothing Then LoScenarioCollettivo_Legge90 = LoScenario_REN1_Legge90
                If Not LoScenario_REN2_Legge90 Is Nothing Then LoScenarioCollettivo_Legge90 = LoScenario_REN2_Legge90
                If Not LoScenario_REN3_Legge90 Is Nothing Then LoScenarioCollettivo_Legge90 = LoScenario_REN3_Legge90
                If Not LoScenario_REN4_Legge90 Is Nothing Then LoScenarioCollettivo_Legge90 = LoScenario_REN4_Legge90
                If Not LoScenario_REN5_Legge90 Is Nothing Then LoScenarioCollettivo_Legge90 = LoScenario_REN5_Legge90
                If Not LoScenario_REN6_Legge90 Is Nothing Then LoScenarioCollettivo_Legge90 = LoScenario_REN6_Legge90
            End If

        End If

        ' The general certificate fill runs before everything else. The additional-data
        ' replacement, the certificate-variable replacement and the field loop below all work on
        ' whatever fields txText holds once this call returns.
        Stampa_CERTIFICAZIONE_QUALIFICAZIONE_2013(GUID_UI, False)

        ' The unit is found in the global building by its GUID. It supplies the name, the
        ' inspection list, the blower-door date and the technician id that several fields below
        ' print.
        Dim laUI = ClGlobal.edificio.UnitàImmobiliari.Find(GUID_UI)

        'SOSTITUISCO I CAMPI RELATIVI ALLA SEZIONE DEI DATI AGGIUNTIVI
        laUI.Dati_Aggiuntivi.SostituisciCampiDatiAggiuntivi(Me.txText)

        ' This enum variable is never assigned here, so it starts at its default value. It is
        ' passed first to the default-parameter call and then to the constructor of the printable
        ' result.
        Dim coseDaCalcolare_fittizio As ClGlobal.E_COSA_CALCOLO
        ClGlobal.OutputXML_IMPIANTO_ParametriDefault(coseDaCalcolare_fittizio)
        ' The result object is built for GUID_UI only, so the consumption figures read from it in
        ' FontiEnergetiche_Consumi refer to this unit alone. It is kept in the instance field
        ' risultati_2013, which the loop also reads for the Certificazione_Legge90 and
        ' Certificazione_Legge90_TRENTO data.
        risultati_2013 = New Archivi.Risultati.Stampa.clCertificazionePerStampa("", folderTemp, GUID_UI, False, False, False, False, "", coseDaCalcolare_fittizio)

        'SOSTITUISCO LE VARIABILI DELLA CERTIFICAZIONE NEL DOCUMENTO
        risultati_2013.SostituisciCampiCertificazione(txText, prog)
        SettaUM_2013(risultati_2013)


        'CREO L'IMMAGINE CON L'INTESTAZIONE APE-AQE
        Call Archivi.clCertificazione_Immagini_Legge90_NormativaNaevlarix.CreaImmagine_Intestazione_APE_AQE(folderTemp, laUI.GUID, False, False)


        'carica le zone della UI ----
        ZoneRiscaldate = New Edificio.clCollezione_ZoneRiscaldate(prog, folderTemp, False)
        ' The heated zones of this unit are loaded into the shared ZoneRiscaldate field, filtered
        ' by GUID_UI. The field is set back to Nothing at the end of the method.
        ZoneRiscaldate.RetrieveFromDB(Nothing, 1, ClGlobal.edificio, GUID_UI)

        Dim enumeraDati As TXTextControl.TextFieldCollectionBase.TextFieldEnumerator
        Dim campoX As TXTextControl.ApplicationField


        ' Each application field of the document is visited once, in the enumerator's order. The
        ' Select Case compares the upper-cased first parameter against upper-cased names, so the
        ' match ignores case. A field whose name matches no case keeps the text it already had.
        enumeraDati = Me.txText.ApplicationFields.GetEnumerator
        Do While enumeraDati.MoveNext

            campoX = enumeraDati.Current


            Select Case campoX.Parameters(0).ToUpper

                Case "TestoSw".ToUpper
                    campoX.Text = "Il software in oggetto è conforme alla UNI TS 11300-1:2014, alla UNI TS 11300-2:2014 alla UNI TS-3:2010 e alla UNI TS 11300-4:2012. La conformità del software alla procedura di calcolo è resa in forma di autodichiarazione del software ai sensi del D.P.R. n. 59  del 2/4/2009 e del D.Lgs. 115/2008 comma 1, allegato III, punto 4."

                Case "DescrizioneEdificio".ToUpper
                    ' This routine always prints a single unit, so the building description is a
                    ' fixed text and the Subalterno field takes the unit's name.
                    campoX.Text = "Singola unità immobiliare"

                Case "Subalterno".ToUpper
                    campoX.Text = laUI.Nome

                Case "Sopralluogo_1".ToUpper
                    ' Each Sopralluogo_n field shows the n-th inspection (index n−1) as date, name
                    ' and notes joined by " - ". It shows "-" when fewer than n inspections exist.
                    ' For example, with two inspections, Sopralluogo_1 and Sopralluogo_2 are
                    ' filled and fields 3 and 4 get "-". In the .NET custom date pattern, "/" is
                    ' replaced by the current culture's date separator.
                    If laUI.Dati_Aggiuntivi.Sopralluoghi.Count >= 1 Then campoX.Text = laUI.Dati_Aggiuntivi.Sopralluoghi(0).Data.ToString("dd/MM/yyyy") & " - " & laUI.Dati_Aggiuntivi.Sopralluoghi(0).Nome & " - " & laUI.Dati_Aggiuntivi.Sopralluoghi(0).Note Else campoX.Text = "-"
                Case "Sopralluogo_2".ToUpper
                    If laUI.Dati_Aggiuntivi.Sopralluoghi.Count >= 2 Then campoX.Text = laUI.Dati_Aggiuntivi.Sopralluoghi(1).Data.ToString("dd/MM/yyyy") & " - " & laUI.Dati_Aggiuntivi.Sopralluoghi(1).Nome & " - " & laUI.Dati_Aggiuntivi.Sopralluoghi(1).Note Else campoX.Text = "-"
                Case "Sopralluogo_3".ToUpper
                    If laUI.Dati_Aggiuntivi.Sopralluoghi.Count >= 3 Then campoX.Text = laUI.Dati_Aggiuntivi.Sopralluoghi(2).Data.ToString("dd/MM/yyyy") & " - " & laUI.Dati_Aggiuntivi.Sopralluoghi(2).Nome & " - " & laUI.Dati_Aggiuntivi.Sopralluoghi(2).Note Else campoX.Text = "-"
                Case "Sopralluogo_4".ToUpper
                    If laUI.Dati_Aggiuntivi.Sopralluoghi.Count >= 4 Then campoX.Text = laUI.Dati_Aggiuntivi.Sopralluoghi(3).Data.ToString("dd/MM/yyyy") & " - " & laUI.Dati_Aggiuntivi.Sopralluoghi(3).Nome & " - " & laUI.Dati_Aggiuntivi.Sopralluoghi(3).Note Else campoX.Text = "-"

                Case "Cen".ToUpper
                    'nc
                    campoX.Text = " "
                    ' Cen, Aut and GUP act as tick boxes. Each one shows "X" only when the
                    ' project's attestation object equals its own option (whole building, single
                    ' unit, group of units) and a blank otherwise. So at most one of the three is
                    ' ticked for a given project setting.
                    If prog.APE2015_OggettoAttestato = clProgetto.E_OGGETTO_ATTESTATO_APE2015.EDIFICIO_INTERO Then campoX.Text = "X" Else campoX.Text = " "

                Case "Aut".ToUpper
                    'nc
                    campoX.Text = " "
                    If prog.APE2015_OggettoAttestato = clProgetto.E_OGGETTO_ATTESTATO_APE2015.UNITA_IMMOBILIARE Then campoX.Text = "X" Else campoX.Text = " "
                ' The literal "GUP" is already upper case, so it matches the same way the .ToUpper
                ' cases do.
                Case "GUP"
                    campoX.Text = ""
                    If prog.APE2015_OggettoAttestato = clProgetto.E_OGGETTO_ATTESTATO_APE2015.GRUPPO_UNITA Then campoX.Text = "X" Else campoX.Text = " "

                Case "FontiEnergetiche_Consumi".ToUpper
                    campoX.Text = ""

                    'trova le fonti energetiche utilizzate per questa UI + stima consumi: in questo caso il clCert contiene solo la UI richiesta
                    Dim dicFonteEnergetica_EnergiaFornita As New Dictionary(Of String, String)
                    Dim dicFonteEnergetica_posizione As New Dictionary(Of String, Integer)
                    Dim _valoreX As Double = 0
                    Dim _unitàmisuraX As String = ""

                    ' Every category of the fuel enum is tested. Electricity is always considered;
                    ' every other category is considered only when the result reports that vector
                    ' as used for this unit. A quantity of zero or less is dropped. A positive one
                    ' is rounded to a whole number and stored as "value unit" under the category
                    ' name; for example, 1234.6 with unit kWh becomes "1235 kWh". Math.Round
                    ' rounds halves to even, so 2.5 gives 2.
                    For Each elemento As clCombustibile.E_CATEGORIA In [Enum].GetValues(GetType(clCombustibile.E_CATEGORIA))
                        If elemento = clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA OrElse risultati_2013.boolUsoVettoreEnergetico2(elemento, dicFonteEnergetica_posizione) = True Then
                            _valoreX = risultati_2013.VettoreEnergetico_QuantitaAnnuaConsumata(elemento, _unitàmisuraX)
                            ' The unit text comes back through _unitàmisuraX from the quantity
                            ' call just above. Dictionary.Add raises an error if two categories
                            ' produce the same name; under On Error Resume Next that Add is
                            ' skipped and the first entry stays.
                            If _valoreX > 0 Then dicFonteEnergetica_EnergiaFornita.Add(clCombustibile.NomeCategoria(elemento), Math.Round(_valoreX).ToString & " " & _unitàmisuraX)
                        End If
                    Next


                    ' The table is written only when at least one source has a positive quantity;
                    ' otherwise the field is just emptied. The input position is moved to the
                    ' field start so that Tables.GetItem, called with no argument, returns the
                    ' table at that position, which is the table containing the field.
                    If dicFonteEnergetica_EnergiaFornita.Count > 0 Then
                        Me.txText.InputPosition = New InputPosition(campoX.Start)
                        Dim tabella As Table = Me.txText.Tables.GetItem

                        ' Rows are written from row 1 in the dictionary's insertion order, with
                        ' the name in column 1 and the value in column 2. Three sources fill rows
                        ' 1 to 3. The alignment is set on the current selection right after each
                        ' cell write, so it applies wherever ScriviCella_TabelleVariabili leaves
                        ' the selection: centred after the name cell and right-aligned after the
                        ' value cell.
                        Dim riga As Integer = 1
                        For Each elemento As String In dicFonteEnergetica_EnergiaFornita.Keys
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 1, elemento)
                            Me.txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 2, dicFonteEnergetica_EnergiaFornita.Item(elemento))
                            Me.txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            riga += 1
                        Next
                    End If

                Case "Legge90_Immagine_Consumi".ToUpper

                    campoX.Text = ""

                    '------------- IMMAGINE STIMA CONSUMI ANNUALI IMPIANTI  -------------
                    Dim immagineStimaConsumi_temp As String = clCertificazione_Immagini_Legge90_NormativaNaevlarix.OUTPUT_nomefileImmagine_PrestazioniEnergeticheImpianti_StimaConsumiEnergia(folderTemp, laUI.GUID, False)
                    ' The image built for this unit in folderTemp is copied to a file named "temp"
                    ' plus the same extension in the system temp folder, inserted from there, and
                    ' then deleted. Every image case below reuses that same temp name, so each one
                    ' removes the copy before the loop reaches the next field.
                    Dim immagineDestinazione As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "temp" & IO.Path.GetExtension(immagineStimaConsumi_temp))
                    FileCopy(immagineStimaConsumi_temp, immagineDestinazione)

                    If IO.File.Exists(immagineDestinazione) Then
                        Me.txText.Selection.Start = campoX.Start
                        ' The scale percentage is 100 times the target width divided by the image
                        ' width in pixels, rounded. For example, a 1440-pixel-wide image gives 100
                        ' × 720 / 1440 = 50. The same percentage is passed for both directions, so
                        ' the proportions are kept. The bitmap is loaded only to read its size.
                        Dim dimeImmagine As Double = 720
                        Dim img = Immagini.CaricaImmagine(immagineDestinazione)
                        Dim percImg = Math.Round((100 * (dimeImmagine / img.Width)))
                        img = Nothing
                        GestoreTxtControl.InserisciImmagine(txText, immagineDestinazione, True, percImg, percImg)
                    End If
                    ' The temp copy is deleted whether or not the insertion happened, so a
                    ' leftover file with the shared name does not carry over to the next image
                    ' field.
                    If IO.File.Exists(immagineDestinazione) = True Then IO.File.Delete(immagineDestinazione)

                Case "Legge90_Immagine_IntestazioneAPE".ToUpper

                    campoX.Text = ""

                    '------------- INSERISCO IMMAGINE INTESTAZIONE APE -------------
                    Dim immagine_temp As String = ""
                    Dim immagineDestinazione As String = ""
                    ' The APE header follows the same copy, insert and delete pattern with a
                    ' 620-pixel target width. For example, a 2480-pixel-wide header gives
                    ' round(100 × 620 / 2480) = 25 percent.
                    immagine_temp = clCertificazione_Immagini_Legge90_NormativaNaevlarix.OUTPUT_nomefileImmagine_IntestazioneAPE(folderTemp, laUI.GUID, False)
                    immagineDestinazione = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "temp" & IO.Path.GetExtension(immagine_temp))
                    FileCopy(immagine_temp, immagineDestinazione)

                    If IO.File.Exists(immagineDestinazione) Then
                        Me.txText.Selection.Start = campoX.Start
                        Dim dimeImmagine As Double = 620
                        Dim img = Immagini.CaricaImmagine(immagineDestinazione)
                        Dim percImg = Math.Round((100 * (dimeImmagine / img.Width)))
                        img = Nothing
                        GestoreTxtControl.InserisciImmagine(txText, immagineDestinazione, True, percImg, percImg)
                    End If
                    If IO.File.Exists(immagineDestinazione) = True Then IO.File.Delete(immagineDestinazione)

                Case "Legge90_Immagine_IntestazioneAQE".ToUpper

                    campoX.Text = ""

                    '------------- INSERISCO IMMAGINE INTESTAZIONE AQE -------------
                    Dim immagine_temp As String = ""
                    Dim immagineDestinazione As String = ""
                    ' This case is identical to the APE header case except that it uses the AQE
                    ' header file from folderTemp.
                    immagine_temp = clCertificazione_Immagini_Legge90_NormativaNaevlarix.OUTPUT_nomefileImmagine_IntestazioneAQE(folderTemp, laUI.GUID, False)
                    immagineDestinazione = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "temp" & IO.Path.GetExtension(immagine_temp))
                    FileCopy(immagine_temp, immagineDestinazione)

                    If IO.File.Exists(immagineDestinazione) Then
                        Me.txText.Selection.Start = campoX.Start
                        Dim dimeImmagine As Double = 620
                        Dim img = Immagini.CaricaImmagine(immagineDestinazione)
                        Dim percImg = Math.Round((100 * (dimeImmagine / img.Width)))
                        img = Nothing
                        GestoreTxtControl.InserisciImmagine(txText, immagineDestinazione, True, percImg, percImg)
                    End If
                    If IO.File.Exists(immagineDestinazione) = True Then IO.File.Delete(immagineDestinazione)

                Case "Legge90_Immagine_Certificazione".ToUpper
                    campoX.Text = ""
                    ' For the certificate image, the target size depends on the print type. For
                    ' ACE_APE_AQE on a Trento project, the width target is 418 and the height
                    ' target is 300, so the image can be scaled unevenly. For example, an 836×600
                    ' image gives 50 and 50, while an 836×400 image gives 50 and 75.
                    Dim immagineCert_destinazione As String = clDati.NomeImmagineCertificazione_RispettoAlDecreto_Legge90(folderTemp, laUI.GUID)
                    Dim immagineCert_temp As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "temp" & IO.Path.GetExtension(immagineCert_destinazione))
                    FileCopy(immagineCert_destinazione, immagineCert_temp)
                    If IO.File.Exists(immagineCert_temp) Then
                        txText.Selection.Start = campoX.Start
                        Dim dimeImmagine As Double = 0
                        Dim dimeImmagine_ContenimentoAltezza As Double = 0
                        ' Any print type other than the two listed leaves dimeImmagine at 0, so
                        ' percImg comes out as 0.
                        Select Case qualeStampa
                            Case frmTermolog.E_QUALE_STAMPA.ACE_APE_AQE
                                dimeImmagine = 300
                                If prog.IsTrento Then
                                    dimeImmagine = 418
                                    dimeImmagine_ContenimentoAltezza = 300
                                End If
                            Case frmTermolog.E_QUALE_STAMPA.Annuncio_Immobiliare
                                dimeImmagine = 300
                            Case Else
                        End Select
                        Dim img = Immagini.CaricaImmagine(immagineCert_temp)
                        Dim percImg = Math.Round((100 * (dimeImmagine / img.Width)))
                        Dim percImg_CONTENIMENTOALTEZZA As Double = percImg
                        ' The height percentage is recomputed only when a height target was set.
                        ' Otherwise both directions use the width percentage.
                        If dimeImmagine_ContenimentoAltezza > 0 Then percImg_CONTENIMENTOALTEZZA = Math.Round((100 * (dimeImmagine_ContenimentoAltezza / img.Height)))
                        img = Nothing
                        GestoreTxtControl.InserisciImmagine(txText, immagineCert_temp, True, percImg, percImg_CONTENIMENTOALTEZZA)
                    End If
                    If IO.File.Exists(immagineCert_temp) = True Then IO.File.Delete(immagineCert_temp)

                Case "Legge90_Immagine_Progetto".ToUpper
                    campoX.Text = ""
                    Dim ImmaginePROGETTO_Destinazione As String = clCertificazione_Immagini_Legge90.OUTPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_PRO(folderTemp, laUI.GUID, False)
                    ' When heating is centralized and the building has more than one unit, the
                    ' building-level image (named by the building GUID) replaces the unit's own
                    ' image. A single-unit building uses the unit image even if its heating is
                    ' centralized. This case checks that the source file exists before copying it.
                    If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento AndAlso ClGlobal.edificio.UnitàImmobiliari.Count > 1 Then ImmaginePROGETTO_Destinazione = clCertificazione_Immagini_Legge90.OUTPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_PRO(folderTemp, ClGlobal.edificio.GUID, False)
                    If System.IO.File.Exists(ImmaginePROGETTO_Destinazione) Then
                        Dim ImmaginePROGETTO_temp As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "temp" & IO.Path.GetExtension(ImmaginePROGETTO_Destinazione))
                        FileCopy(ImmaginePROGETTO_Destinazione, ImmaginePROGETTO_temp)
                        If IO.File.Exists(ImmaginePROGETTO_temp) Then
                            txText.Selection.Start = campoX.Start
                            ' Target width is 145; for example, a 290-pixel-wide image gives 50
                            ' percent in both directions.
                            Dim dimeImmagine As Double = 145

                            Dim img = Immagini.CaricaImmagine(ImmaginePROGETTO_temp)
                            Dim percImg = Math.Round((100 * (dimeImmagine / img.Width)))
                            img = Nothing
                            GestoreTxtControl.InserisciImmagine(txText, ImmaginePROGETTO_temp, True, percImg, percImg)
                        End If
                        If IO.File.Exists(ImmaginePROGETTO_temp) = True Then IO.File.Delete(ImmaginePROGETTO_temp)
                    End If

                Case "Legge90_Immagine_ServiziPresenti".ToUpper
                    campoX.Text = ""
                    Dim ImmaginePresenza_DestinazioneTemp As String = clCertificazione_Immagini_Legge90_NormativaNaevlarix.OUTPUT_nomefileImmagine_ServiziPresenti(folderTemp, laUI.GUID, False)
                    ' On Trento projects, the Trento services image replaces the standard one;
                    ' both are scaled to a 720-pixel width.
                    If prog.IsTrento Then ImmaginePresenza_DestinazioneTemp = clCertificazione_Immagini_Legge90_Trento.OUTPUT_nomefileImmagine_ServiziPresenti_TRENTO(folderTemp, laUI.GUID, False)
                    Dim immaginePresenza_temp As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "temp" & IO.Path.GetExtension(ImmaginePresenza_DestinazioneTemp))
                    FileCopy(ImmaginePresenza_DestinazioneTemp, immaginePresenza_temp)

                    If IO.File.Exists(immaginePresenza_temp) Then
                        txText.Selection.Start = campoX.Start
                        Dim dimeImmagine As Double = 720
                        Dim img = Immagini.CaricaImmagine(immaginePresenza_temp)
                        Dim percImg = Math.Round((100 * (dimeImmagine / img.Width)))
                        img = Nothing
                        GestoreTxtControl.InserisciImmagine(txText, immaginePresenza_temp, True, percImg, percImg)
                    End If
                    If IO.File.Exists(immaginePresenza_temp) = True Then IO.File.Delete(immaginePresenza_temp)



                Case "Legge90_Immagine_Catasto".ToUpper
                    campoX.Text = ""
                    '------------- INSERISCO IMMAGINE CATASTO -------------
                    Dim ImmagineCatasto As String = clCertificazione_Immagini_Legge90_NormativaNaevlarix.OUTPUT_nomefileImmagine_Catasto(folderTemp, laUI.GUID, False)
                    ' The cadastral image uses the same copy, insert and delete pattern as the
                    ' others, with a 720-pixel target width.
                    Dim immaginePROGETTO_temp As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "temp" & IO.Path.GetExtension(ImmagineCatasto))
                    FileCopy(ImmagineCatasto, immaginePROGETTO_temp)
                    If IO.File.Exists(immaginePROGETTO_temp) Then
                        txText.Selection.Start = campoX.Start
                        Dim dimeImmagine As Double = 720

                        Dim img = Immagini.CaricaImmagine(immaginePROGETTO_temp)
                        Dim percImg = Math.Round((100 * (dimeImmagine / img.Width)))
                        img = Nothing
                        GestoreTxtControl.InserisciImmagine(txText, immaginePROGETTO_temp, True, percImg, percImg)
                    End If
                    If IO.File.Exists(immaginePROGETTO_temp) = True Then IO.File.Delete(immaginePROGETTO_temp)


                Case "Legge90_Immagine_Fabbricato_Inverno".ToUpper
                    'pezzo aggiuntivo per risolvere il caso in cui non vi sia nessuna immagine da mandare
                    campoX.Text = ""
                    ' The building winter field is filled only when the result carries a
                    ' Certificazione_Legge90 object; otherwise it stays empty.
                    If Not risultati_2013.Certificazione_Legge90 Is Nothing Then

                        '------------- INSERISCO IMMAGINE PRESTAZIONI FABBRICATO INVERNO -------------
                        Dim immaginePROGETTO_INVERNO_Destinazione As String = ""
                        Dim immaginePROGETTO_INVERNO_temp As String = ""
                        Dim percImg As Integer
                        Dim percImg_HEIGHT As Integer
                        ' On Trento projects printed as ACE_APE_AQE, the unit's own winter image
                        ' is used with separate targets: 180 for width and 128 for height. For
                        ' example, a width of 360 gives 50 and a height of 248 gives round(51.61)
                        ' = 52. In every other case, a stock image is chosen from the Alto, Medio
                        ' or Basso indicator.
                        If prog.IsTrento AndAlso qualeStampa = frmTermolog.E_QUALE_STAMPA.ACE_APE_AQE Then
                            immaginePROGETTO_INVERNO_Destinazione = clCertificazione_Immagini_Legge90_Trento.OUTPUT_nomefileImmagine_PrestazioneInverno_TRENTO(folderTemp, laUI.GUID, False)

                            Dim img = Immagini.CaricaImmagine(immaginePROGETTO_INVERNO_Destinazione)
                            Const dimeImmagine As Double = 180
                            Dim dimeImmagine_HEIGHT = 128 'altezzaoriginale è 248

                            percImg = Math.Round((100 * (dimeImmagine / img.Width)))
                            percImg_HEIGHT = Math.Round((100 * (dimeImmagine_HEIGHT / img.Height)))

                            img = Nothing
                        Else
                            Select Case risultati_2013.Certificazione_Legge90.Indicatore_Fabbricato_Inverno

                                Case clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Alto
                                    immaginePROGETTO_INVERNO_Destinazione = clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_Qualita_ALTA()
                                Case clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Medio
                                    immaginePROGETTO_INVERNO_Destinazione = clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_Qualita_MEDIA()
                                Case clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso
                                    immaginePROGETTO_INVERNO_Destinazione = clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_Qualita_BASSA()

                            End Select
                            ' Stock images get fixed percentages: 14 for ACE_APE_AQE and 10 for
                            ' Annuncio_Immobiliare. Any other print type leaves both percentages
                            ' at 0, and an indicator matching none of the three values leaves the
                            ' file path empty.
                            Select Case qualeStampa
                                Case frmTermolog.E_QUALE_STAMPA.ACE_APE_AQE
                                    percImg = 14
                                    percImg_HEIGHT = 14
                                Case frmTermolog.E_QUALE_STAMPA.Annuncio_Immobiliare
                                    percImg = 10
                                    percImg_HEIGHT = 10
                                Case Else
                            End Select
                        End If


                        immaginePROGETTO_INVERNO_temp = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "temp" & IO.Path.GetExtension(immaginePROGETTO_INVERNO_Destinazione))
                        FileCopy(immaginePROGETTO_INVERNO_Destinazione, immaginePROGETTO_INVERNO_temp)
                        If IO.File.Exists(immaginePROGETTO_INVERNO_temp) Then
                            txText.Selection.Start = campoX.Start

                            GestoreTxtControl.InserisciImmagine(txText, immaginePROGETTO_INVERNO_temp, True, percImg, percImg_HEIGHT)
                        End If
                        If IO.File.Exists(immaginePROGETTO_INVERNO_temp) = True Then Call IO.File.Delete(immaginePROGETTO_INVERNO_temp)
                    End If

                Case "Legge90_Immagine_Fabbricato_Estate".ToUpper
                    campoX.Text = ""
                    ' The summer field mirrors the winter one. It uses
                    ' Indicatore_Fabbricato_Estate and the Trento summer image, with the same
                    ' 180/128 targets and the same 14/10 percentages.
                    If Not risultati_2013.Certificazione_Legge90 Is Nothing Then

                        '------------- INSERISCO IMMAGINE PRESTAZIONI FABBRICATO ESTATE -------------
                        Dim immaginePROGETTO_ESTATE_Destinazione As String = ""
                        Dim immaginePROGETTO_ESTATE_temp As String = ""
                        Dim percImg As Integer
                        Dim percImg_HEIGHT As Integer

                        If prog.IsTrento AndAlso qualeStampa = frmTermolog.E_QUALE_STAMPA.ACE_APE_AQE Then
                            immaginePROGETTO_ESTATE_Destinazione = clCertificazione_Immagini_Legge90_Trento.OUTPUT_nomefileImmagine_PrestazioneEstate_TRENTO(folderTemp, laUI.GUID, False)

                            Dim img = Immagini.CaricaImmagine(immaginePROGETTO_ESTATE_Destinazione)
                            Const dimeImmagine As Double = 180
                            Dim dimeImmagine_HEIGHT = 128

                            percImg = Math.Round((100 * (dimeImmagine / img.Width)))
                            percImg_HEIGHT = Math.Round((100 * (dimeImmagine_HEIGHT / img.Height)))

                            img = Nothing
                        Else
                            Select Case risultati_2013.Certificazione_Legge90.Indicatore_Fabbricato_Estate
                                Case clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Alto
                                    immaginePROGETTO_ESTATE_Destinazione = clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_Qualita_ALTA()
                                Case clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Medio
                                    immaginePROGETTO_ESTATE_Destinazione = clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_Qualita_MEDIA()
                                Case clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso
                                    immaginePROGETTO_ESTATE_Destinazione = clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_Qualita_BASSA()

                            End Select
                            Select Case qualeStampa
                                Case frmTermolog.E_QUALE_STAMPA.ACE_APE_AQE
                                    percImg = 14
                                    percImg_HEIGHT = 14
                                Case frmTermolog.E_QUALE_STAMPA.Annuncio_Immobiliare
                                    percImg = 10
                                    percImg_HEIGHT = 10
                                Case Else
                            End Select
                        End If
                        immaginePROGETTO_ESTATE_temp = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "temp" & IO.Path.GetExtension(immaginePROGETTO_ESTATE_Destinazione))
                        FileCopy(immaginePROGETTO_ESTATE_Destinazione, immaginePROGETTO_ESTATE_temp)
                        If IO.File.Exists(immaginePROGETTO_ESTATE_temp) Then
                            txText.Selection.Start = campoX.Start
                            GestoreTxtControl.InserisciImmagine(txText, immaginePROGETTO_ESTATE_temp, True, percImg, percImg_HEIGHT)
                        End If
                        If IO.File.Exists(immaginePROGETTO_ESTATE_temp) = True Then Call IO.File.Delete(immaginePROGETTO_ESTATE_temp)
                    End If
                Case "TecnicoEsecutore".ToUpper
                    campoX.Text = "-"

                    ' The technician is printed only when the Trento certification reports a
                    ' blower test and a technician id greater than 0 is stored. An id of 0 or less
                    ' leaves "-". Anagrafica is indexed by that id, and its ToString gives the
                    ' printed text.
                    If risultati_2013.Certificazione_Legge90_TRENTO.BlowerTest AndAlso laUI.Dati_Aggiuntivi.idTecnicoBlower > 0 Then
                        campoX.Text = ClGlobal.edificio.Anagrafica(laUI.Dati_Aggiuntivi.idTecnicoBlower).ToString
                    End If
                Case "DataBlowerDoorTest".ToUpper
                    campoX.Text = "-"
                    ' The blower-door date is printed only when the blower-test flag is set, using
                    ' the current culture's short date format; otherwise the field stays "-".
                    If risultati_2013.Certificazione_Legge90_TRENTO.BlowerTest Then
                        campoX.Text = laUI.Dati_Aggiuntivi.BlowerDoor_Data.ToShortDateString
                    End If
                Case "L90_REN1_Tipo".ToUpper
                    ' The six Tipo fields are identical apart from the slot. Each prints its
                    ' scenario's description, or an empty string when that REN slot is Nothing.
                    If LoScenario_REN1_Legge90 Is Nothing Then
                        campoX.Text = ""
                    Else
                        campoX.Text = LoScenario_REN1_Legge90.Descrizione
                    End If
                Case "L90_REN2_Tipo".ToUpper
                    If LoScenario_REN2_Legge90 Is Nothing Then
                        campoX.Text = ""
                    Else
                        campoX.Text = LoScenario_REN2_Legge90.Descrizione
                    End If
                Case "L90_REN3_Tipo".ToUpper
                    If LoScenario_REN3_Legge90 Is Nothing Then
                        campoX.Text = ""
                    Else
                        campoX.Text = LoScenario_REN3_Legge90.Descrizione
                    End If
                Case "L90_REN4_Tipo".ToUpper
                    If LoScenario_REN4_Legge90 Is Nothing Then
                        campoX.Text = ""
                    Else
                        campoX.Text = LoScenario_REN4_Legge90.Descrizione
                    End If
                Case "L90_REN5_Tipo".ToUpper
                    If LoScenario_REN5_Legge90 Is Nothing Then
                        campoX.Text = ""
                    Else
                        campoX.Text = LoScenario_REN5_Legge90.Descrizione
                    End If
                Case "L90_REN6_Tipo".ToUpper
                    If LoScenario_REN6_Legge90 Is Nothing Then
                        campoX.Text = ""
                    Else
                        campoX.Text = LoScenario_REN6_Legge90.Descrizione
                    End If


                Case "L90_REN1_Ristutturazione".ToUpper
                    ' Each Ristrutturazione field prints "Sì" or "No" from
                    ' RistrutturazioneImportante90, or an empty string when the slot is Nothing.
                    If LoScenario_REN1_Legge90 Is Nothing Then
                        campoX.Text = ""
                    Else
                        If LoScenario_REN1_Legge90.RistrutturazioneImportante90 Then campoX.Text = "Sì" Else campoX.Text = "No"
                    End If

                Case "L90_REN2_Ristutturazione".ToUpper
                    If LoScenario_REN2_Legge90 Is Nothing Then
                        campoX.Text = ""
                    Else
                        If LoScenario_REN2_Legge90.RistrutturazioneImportante90 Then campoX.Text = "Sì" Else campoX.Text = "No"
                    End If

                Case "L90_REN3_Ristutturazione".ToUpper
                    If LoScenario_REN3_Legge90 Is Nothing Then
                        campoX.Text = ""
                    Else
                        If LoScenario_REN3_Legge90.RistrutturazioneImportante90 Then campoX.Text = "Sì" Else campoX.Text = "No"
                    End If

                Case "L90_REN4_Ristutturazione".ToUpper
                    If LoScenario_REN4_Legge90 Is Nothing Then
                        campoX.Text = ""
                    Else
                        If LoScenario_REN4_Legge90.RistrutturazioneImportante90 Then campoX.Text = "Sì" Else campoX.Text = "No"
                    End If

                Case "L90_REN5_Ristutturazione".ToUpper
                    If LoScenario_REN5_Legge90 Is Nothing Then
                        campoX.Text = ""
                    Else
                        If LoScenario_REN5_Legge90.RistrutturazioneImportante90 Then campoX.Text = "Sì" Else campoX.Text = "No"
                    End If

                Case "L90_REN6_Ristutturazione".ToUpper
                    If LoScenario_REN6_Legge90 Is Nothing Then
                        campoX.Text = ""
                    Else
                        If LoScenario_REN6_Legge90.RistrutturazioneImportante90 Then campoX.Text = "Sì" Else campoX.Text = "No"
                    End If

                Case "L90_REN1_TempoRitorno".ToUpper
                    If LoScenario_REN1_Legge90 Is Nothing Then
                        campoX.Text = ""
                    Else
                        ' The payback text is capped and floored. A numeric value above 99 prints
                        ' "99 " plus the resource word, exactly 0 prints "0,1 " plus the resource
                        ' word, and anything else prints the scenario's own TempoAmmortamento text
                        ' unchanged. For example, 150 prints the 99 text and 12 prints
                        ' TempoAmmortamento. In these single-line chains, the inner If belongs to
                        ' the first Else.
                        If LoScenario_REN1_Legge90.TempoAmmortamento_numerico > 99 Then campoX.Text = "99 " & My.Resources._anni Else If LoScenario_REN1_Legge90.TempoAmmortamento_numerico = 0 Then campoX.Text = "0,1 " & My.Resources._anni Else campoX.Text = LoScenario_REN1_Legge90.TempoAmmortamento
                    End If

                Case "L90_REN2_TempoRitorno".ToUpper
                    If LoScenario_REN2_Legge90 Is Nothing Then
                        campoX.Text = ""
                    Else
                        If LoScenario_REN2_Legge90.TempoAmmortamento_numerico > 99 Then campoX.Text = "99 " & My.Resources._anni Else If LoScenario_REN2_Legge90.TempoAmmortamento_numerico = 0 Then campoX.Text = "0,1 " & My.Resources._anni Else campoX.Text = LoScenario_REN2_Legge90.TempoAmmortamento
                    End If
                Case "L90_REN3_TempoRitorno".ToUpper
                    If LoScenario_REN3_Legge90 Is Nothing Then
                        campoX.Text = ""
                    Else
                        If LoScenario_REN3_Legge90.TempoAmmortamento_numerico > 99 Then campoX.Text = "99 " & My.Resources._anni Else If LoScenario_REN3_Legge90.TempoAmmortamento_numerico = 0 Then campoX.Text = "0,1 " & My.Resources._anni Else campoX.Text = LoScenario_REN3_Legge90.TempoAmmortamento
                    End If
                Case "L90_REN4_TempoRitorno".ToUpper
                    If LoScenario_REN4_Legge90 Is Nothing Then
                        campoX.Text = ""
                    Else
                        If LoScenario_REN4_Legge90.TempoAmmortamento_numerico > 99 Then campoX.Text = "99 " & My.Resources._anni Else If LoScenario_REN4_Legge90.TempoAmmortamento_numerico = 0 Then campoX.Text = "0,1 " & My.Resources._anni Else campoX.Text = LoScenario_REN4_Legge90.TempoAmmortamento
                    End If
                Case "L90_REN5_TempoRitorno".ToUpper
                    If LoScenario_REN5_Legge90 Is Nothing Then
                        campoX.Text = ""
                    Else
                        If LoScenario_REN5_Legge90.TempoAmmortamento_numerico > 99 Then campoX.Text = "99 " & My.Resources._anni Else If LoScenario_REN5_Legge90.TempoAmmortamento_numerico = 0 Then campoX.Text = "0,1 " & My.Resources._anni Else campoX.Text = LoScenario_REN5_Legge90.TempoAmmortamento
                    End If
                Case "L90_REN6_TempoRitorno".ToUpper
                    If LoScenario_REN6_Legge90 Is Nothing Then
                        campoX.Text = ""
                    Else
                        If LoScenario_REN6_Legge90.TempoAmmortamento_numerico > 99 Then campoX.Text = "99 " & My.Resources._anni Else If LoScenario_REN6_Legge90.TempoAmmortamento_numerico = 0 Then campoX.Text = "0,1 " & My.Resources._anni Else campoX.Text = LoScenario_REN6_Legge90.TempoAmmortamento
                    End If


                Case "L90_REN1_Classe_Ep_gl_nren".ToUpper
                    If LoScenario_REN1_Legge90 Is Nothing Then
                        campoX.Text = ""
                    Else
                        ' Each Classe_Ep_gl_nren field prints the class, then EpTot2 with grouping
                        ' and two decimals, then the unit kWh/m²anno. Format follows the current
                        ' culture, so 1234.567 becomes "1,234.57" or "1.234,57" depending on the
                        ' separators.
                        campoX.Text = LoScenario_REN1_Legge90.ClasseGLOBALE2 & " (" & Format(LoScenario_REN1_Legge90.EpTot2, "#,##0.00") & " kWh/m²anno)"
                    End If
                Case "L90_REN2_Classe_Ep_gl_nren".ToUpper
                    If LoScenario_REN2_Legge90 Is Nothing Then
                        campoX.Text = ""
                    Else
                        campoX.Text = LoScenario_REN2_Legge90.ClasseGLOBALE2 & " (" & Format(LoScenario_REN2_Legge90.EpTot2, "#,##0.00") & " kWh/m²anno)"
                    End If
                Case "L90_REN3_Classe_Ep_gl_nren".ToUpper
                    If LoScenario_REN3_Legge90 Is Nothing Then
                        campoX.Text = ""
                    Else
                        campoX.Text = LoScenario_REN3_Legge90.ClasseGLOBALE2 & " (" & Format(LoScenario_REN3_Legge90.EpTot2, "#,##0.00") & " kWh/m²anno)"
                    End If
                Case "L90_REN4_Classe_Ep_gl_nren".ToUpper
                    If LoScenario_REN4_Legge90 Is Nothing Then
                        campoX.Text = ""
                    Else
                        campoX.Text = LoScenario_REN4_Legge90.ClasseGLOBALE2 & " (" & Format(LoScenario_REN4_Legge90.EpTot2, "#,##0.00") & " kWh/m²anno)"
                    End If
                Case "L90_REN5_Classe_Ep_gl_nren".ToUpper
                    If LoScenario_REN5_Legge90 Is Nothing Then
                        campoX.Text = ""
                    Else
                        campoX.Text = LoScenario_REN5_Legge90.ClasseGLOBALE2 & " (" & Format(LoScenario_REN5_Legge90.EpTot2, "#,##0.00") & " kWh/m²anno)"
                    End If
                Case "L90_REN6_Classe_Ep_gl_nren".ToUpper
                    If LoScenario_REN6_Legge90 Is Nothing Then
                        campoX.Text = ""
                    Else
                        campoX.Text = LoScenario_REN6_Legge90.ClasseGLOBALE2 & " (" & Format(LoScenario_REN6_Legge90.EpTot2, "#,##0.00") & " kWh/m²anno)"
                    End If

                Case "L90_Collettivo_Classe".ToUpper

                    ' The collective fields read the collective slot, which may hold the single
                    ' chosen REN scenario substituted at the start. The class field prints only
                    ' the class letter.
                    If LoScenarioCollettivo_Legge90 Is Nothing Then
                        campoX.Text = ""
                    Else
                        campoX.Text = LoScenarioCollettivo_Legge90.ClasseGLOBALE2
                    End If

                Case "L90_Collettivo_Ep_gl_nren".ToUpper
                    If LoScenarioCollettivo_Legge90 Is Nothing Then
                        campoX.Text = ""
                    Else
                        ' Unlike the REN fields, this one combines the class with EpglNRen2 rather
                        ' than EpTot2, and it adds no unit text after the number.
                        campoX.Text = LoScenarioCollettivo_Legge90.ClasseGLOBALE2 & " (" & Format(LoScenarioCollettivo_Legge90.EpglNRen2, "#,##0.00") & ")"
                    End If

                ' This literal is already upper case, so it matches like the others. The same 99
                ' cap and 0,1 floor apply to the collective payback time.
                Case "L90_COLLETTIVO_TEMPORITORNO"
                    If LoScenarioCollettivo_Legge90 Is Nothing Then
                        campoX.Text = ""
                    Else
                        If LoScenarioCollettivo_Legge90.TempoAmmortamento_numerico > 99 Then campoX.Text = "99 " & My.Resources._anni Else If LoScenarioCollettivo_Legge90.TempoAmmortamento_numerico = 0 Then campoX.Text = "0,1 " & My.Resources._anni Else campoX.Text = LoScenarioCollettivo_Legge90.TempoAmmortamento
                    End If

            End Select

        Loop

        ' The zone collection loaded for this unit is released from the shared field once all
        ' fields are filled, so each later call works with the zones it loads itself.
        ZoneRiscaldate = Nothing
    End Sub


End Class

End Namespace
