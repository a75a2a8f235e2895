' Fills a thermal-plant technical report in the TX Text Control editor `txText`. It loads a
' template at the caret and then replaces every application field that lies after the caret with
' data from the current project, the building and the calculation results. The one method picks
' the template by the project's decree and loads the certification results from XML. It fetches
' the texts entered for the plant, for the first building unit when heating is centralized and
' otherwise for the certified unit, and counts the zones that belong to the report. It then walks
' the fields, matching each on its first parameter: plain fields get text, checkbox fields get "X"
' or a blank, and table fields are emptied so their enclosing table can be grown and filled cell
' by cell. Generator sections are written by helper methods at the field's position.
Imports DevComponents.Editors.DateTimeAdv
Imports Evidenzia.Libreria.Evidenzia.SDK

Imports Syncfusion.GridHelperClasses
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Grid.Grouping

Imports System.IO
Imports System.Security.AccessControl
Imports System.Web

Imports TERMOLOG.Archivi.Edificio
Imports System.Data.SqlServerCe
Imports System.IO.Compression
Imports System.Web.UI


Imports Vista.Dialogs
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports TERMOLOG.LogicalTool
Imports Syncfusion.Styles
Imports TERMOLOG.Strumenti.Mat3D
Imports TERMOLOG.Strumenti.GestoreTxtControl
Imports Syncfusion.DocIO.DLS
Imports System.Xml
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.clEdificio
Imports System.Runtime.Serialization.Formatters.Binary
Imports Termolog.Archivi.DATI_per_EsportazioneCertificazione
Imports System.DirectoryServices
Imports TERMOLOG.Archivi.clProgetto
Imports System.CodeDom.Compiler
Imports TERMOLOG.Archivi
Imports TXTextControl

Namespace Elementi
Partial Public Class Relazione

#Region "Generazione Relazione"
    ''' <summary>
    ''' Builds the report for the building unit identified by GUID_Certificazione. It relies on
    ''' class state being ready beforehand: txText, Edificio, progettoCorrente, folderTemp and
    ''' Risultati_DettagliImpianto_2013 are all read without any check.
    ''' </summary>
    Private Sub SostituisciCampi_ImpiantiTermici_2014_Legge90(ByVal GUID_Certificazione As String)
        ' Any runtime error skips to the next statement. A failing lookup or property read
        ' therefore leaves that field with its earlier text or a partly filled table, and
        ' generation carries on with the remaining fields.
        On Error Resume Next

        Dim path_CERTIFICAZIONE As String
        ' The Emilia-Romagna decree gets its own template. Every other decree, including the one
        ' named on the third branch, loads the general thermal-plant template from the templates
        ' folder.
        Select Case ClGlobal.prog.Decreto
            Case eDECRETO.Legge90_EMILIA_ROMAGNA
                path_CERTIFICAZIONE = IO.Path.Combine(Strumenti.Programma.Folder_Templates(), StampaGenerica.NomeDOC_RelazioneTecnica_90_ER_ImpiantiTermici_INPUT)
            Case eDECRETO.Legge90_EMILIA_ROMAGNA
                path_CERTIFICAZIONE = IO.Path.Combine(Strumenti.Programma.Folder_Templates(), StampaGenerica.NomeDOC_RelazioneTecnica_90_ER_ImpiantiTermici_INPUT)
            Case eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                path_CERTIFICAZIONE = IO.Path.Combine(Strumenti.Programma.Folder_Templates(), StampaGenerica.NomeDOC_RelazioneTecnica_90_ImpiantiTermici_INPUT)
            Case Else
                path_CERTIFICAZIONE = IO.Path.Combine(Strumenti.Programma.Folder_Templates(), StampaGenerica.NomeDOC_RelazioneTecnica_90_ImpiantiTermici_INPUT)
        End Select

        'inserisco linee di tratto
        Dim loc As Integer = txText.Selection.Start
        ' The template is inserted at the current selection, so loc, read just above, marks where
        ' the new content starts. Fields before loc belong to text already in the document and are
        ' skipped inside the loop.
        Dim myloadsettings As LoadSettings
        myloadsettings = New LoadSettings
        ' These field formats make the template's Word merge fields, Heiler fields and form fields
        ' load as ApplicationFields, so the enumeration below can find them by name.
        myloadsettings.ApplicationFieldFormat = ApplicationFieldFormat.MSWord Or ApplicationFieldFormat.Heiler Or ApplicationFieldFormat.MSWordTXFormFields
        ' The extension check ignores case: a path ending in ".docx" or ".DOCX" loads as
        ' WordprocessingML, and anything else is treated as RTF.
        If path_CERTIFICAZIONE.ToLower().EndsWith(".docx") Then
            txText.Selection.Load(path_CERTIFICAZIONE, StreamType.WordprocessingML, myloadsettings)
        Else
            txText.Selection.Load(path_CERTIFICAZIONE, StreamType.RichTextFormat, myloadsettings)
        End If

        'dichiaro oggetto di tipo certificazione che dovrò riempire 
        Dim out_parameter As ClGlobal.E_COSA_CALCOLO
        ' Default calculation options go into out_parameter, which is then passed to the
        ' certification output object built on the next line.
        ClGlobal.OutputXML_IMPIANTO_ParametriDefault(out_parameter)
        ' The certification object is tied to the temporary folder and to this unit's GUID.
        ' CaricaDaXML must run before the field loop because the solar flags, the solar
        ' percentages and the generator helpers all read from this object.
        Dim Certificazione As New clCertificazione_OUTPUT("", folderTemp, GUID_Certificazione,
                                                                                     False, False, False, False,
                                                                                           "", out_parameter, False)

        'carico dati da file XML
        Certificazione.CaricaDaXML()

        'carico testi relazione 10 progetto
        Dim testi10 As clTestiProgetto
        ' With centralized heating the texts are stored once, under the first building unit (index
        ' 0). Otherwise they are looked up under the certified unit's own GUID.
        If Edificio.CENTRALIZZATO_Riscaldamento Then
            testi10 = progettoCorrente.IstanzaTestiLegge10(Edificio.UnitàImmobiliari(0).GUID)
        Else
            testi10 = progettoCorrente.IstanzaTestiLegge10(GUID_Certificazione)
        End If
        ' Falling back to an empty text set lets every testi10 property read below return its
        ' default, so the text fields are blanked rather than left as placeholders.
        If testi10 Is Nothing Then testi10 = New clTestiProgetto

        'conto numero sottozone da rispettare ai fini della Etar
        Dim nSottozone As Integer = 0
        ' Zones are indexed from 1 to gb_numZone. A zone counts when heating is centralized (all
        ' zones) or when its GUIDUI_ZR matches this unit; for example, 4 zones with 2 matching
        ' give nSottozone = 2. ZoneRegolazione and ZoneEmissione apply the same filter, so the
        ' rows they add match the rows they write.
        For i As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numZone 'nella regione piemonte le zone ripetute non sono considerate quindi devo saltare le zx ripetute
            If Edificio.CENTRALIZZATO_Riscaldamento Or progettoCorrente.IstanzaProprieta.gb_Zone(i).GUIDUI_ZR = GUID_Certificazione Then
                nSottozone += 1
            End If
        Next

        'calcolo potenze
        Dim Potenze(5) As Double
        ' Potenze, declared just above, has six slots, 0 to 5, for the services labelled H, W, C,
        ' L, V and T in the tables. Each energy case clears and refills it. Unità is reused by
        ' those cases for the building unit being read.
        Dim Unità As UnitàImmobiliare

        ' Each ApplicationField of the whole document is visited in turn, and each one is handled
        ' at most once by the Select below.
        Dim fields = txText.ApplicationFields.GetEnumerator
        Dim field As ApplicationField
        While fields.MoveNext
            field = fields.Current

            ' Fields that start before the inserted template are left untouched.
            If field.Start < loc Then Continue While


            ' The field name is uppercased and compared with uppercased literals, so matching
            ' ignores case. Literals already written in capitals match the same way, and a field
            ' whose name has no case keeps its template text.
            Select Case field.Parameters(0).ToUpper
                Case "EdificioImpianto".ToUpper

                    ' The plant/building description comes from a global helper given the building
                    ' and this unit's GUID.
                    Dim strTesto As String = ClGlobal.nome_Impianto_RISCALDAMENTO_2013(Edificio, GUID_Certificazione)
                    field.Text = strTesto

                ' For this and the following text fields, the stored text replaces the field when
                ' it is not empty. Otherwise the field is set to "", which removes the placeholder
                ' from the printed report.
                Case "TipologiaImp".ToUpper

                    'valorizza la tipologia
                    If testi10.Testo_TIP <> "" Then
                        field.Text = testi10.Testo_TIP
                    Else
                        field.Text = "" 'lo cancello
                    End If
                Case "SistGenImp".ToUpper
                    'valorizza classificazione generatore
                    If testi10.Testo_GEN <> "" Then
                        field.Text = testi10.Testo_GEN
                    Else
                        field.Text = "" 'lo cancello
                    End If
                Case "SistTermImp".ToUpper
                    'valorizza classificazione sistema termico
                    If testi10.Testo_TER <> "" Then
                        field.Text = testi10.Testo_TER
                    Else
                        field.Text = "" 'lo cancello
                    End If
                Case "SistContImp".ToUpper
                    'valorizza classificazione sistema controllo
                    If testi10.Testo_CON <> "" Then
                        field.Text = testi10.Testo_CON
                    Else
                        field.Text = "" 'lo cancello
                    End If
                ' Testo_DIS feeds both this field and SistDistImp_25 below, as running text
                ' outside Emilia-Romagna and as table rows inside it.
                Case "SistDistImp".ToUpper
                    'valorizza classificazione sistema distribuivo 443/2015
                    If testi10.Testo_DIS <> "" Then
                        field.Text = testi10.Testo_DIS
                    Else
                        field.Text = "" 'lo cancello
                    End If
                Case "SistVentForz".ToUpper
                    'valorizza classificazione sistema di ventilazione forzata
                    If testi10.Testo_VEN <> "" Then
                        field.Text = testi10.Testo_VEN
                    Else
                        field.Text = "" 'lo cancello
                    End If
                Case "SistAccTerm".ToUpper
                    'valorizza classificazione sistema di accumulo termico
                    If testi10.Testo_ACC <> "" Then
                        field.Text = testi10.Testo_ACC
                    Else
                        field.Text = "" 'lo cancello
                    End If
                Case "SistProdACS".ToUpper
                    'valorizza classificazione sistema di produzione ACS
                    If testi10.Testo_PROACS <> "" Then
                        field.Text = testi10.Testo_PROACS
                    Else
                        field.Text = "" 'lo cancello
                    End If
                Case "SistDistACS".ToUpper
                    'valorizza classificazione sistema di distribuzione ACS
                    If testi10.Testo_DISACS <> "" Then
                        field.Text = testi10.Testo_DISACS
                    Else
                        field.Text = "" 'lo cancello
                    End If

                ' Outside the Emilia-Romagna decree this behaves like SistDistImp. Under that
                ' decree the field sits inside a table, and Testo_DIS is split into entries that
                ' each fill a table position.
                Case "SistDistImp_25".ToUpper
                    'valorizza classificazione sistema distribuivo DECRETO_2020_25
                    'metterlo nel campo che sicuramente esiste 
                    If progettoCorrente.Decreto <> eDECRETO.Legge90_EMILIA_ROMAGNA Then
                        If testi10.Testo_DIS <> "" Then
                            field.Text = testi10.Testo_DIS
                        Else
                            field.Text = "" 'lo cancello
                        End If
                    End If

                    'valorizzo nella cella della tabella in DECRETO 25/52
                    If progettoCorrente.Decreto = eDECRETO.Legge90_EMILIA_ROMAGNA Then
                        'stampo
                        Dim row As Integer = 1
                        ' StringForTabelle turns the distribution text into a list of entries.
                        ' Entries equal to "-" are placeholders that produce no output, and every
                        ' other entry is expected in the form "first|second".
                        Dim ListaTestiCorretti() As String = TERMOLOG.Strumenti.GestoreTxtControl.StringForTabelle(testi10.Testo_DIS)

                        ' col is passed where the other table cases pass the row index. It starts
                        ' at 2 and advances once per written entry, while the two halves of an
                        ' entry go to positions 1 and 2.
                        Dim col As Integer = 2
                        ' An empty list leaves the table alone and shows "-" in the field instead.
                        If ListaTestiCorretti.Length > 0 Then
                            field.Text = ""
                            ' Moving the input position to the field makes Tables.GetItem() return
                            ' the table that contains the field, which is the one to be grown and
                            ' filled.
                            txText.InputPosition = New InputPosition(field.Start)
                            Dim table2 As Table

                            table2 = txText.Tables.GetItem()

                            ' The row count is the number of entries other than "-". One row is
                            ' assumed to exist in the template, so only row - 1 are added. For
                            ' example, {"a|b", "-", "c|d"} gives 2, adds one row, and writes to
                            ' positions 2 and 3.
                            row = Array.FindAll(ListaTestiCorretti, Function(s) s <> "-").Length
                            If row > 1 Then table2.Rows.Add(TableAddPosition.After, row - 1)

                            For i = 0 To ListaTestiCorretti.Length - 1 Step +1
                                ' Placeholder entries are skipped without advancing col, so
                                ' written entries stay contiguous.
                                If ListaTestiCorretti(i) <> "-" Then

                                    Dim temp As String()
                                    ' The entry splits on "|". An entry without a "|" makes
                                    ' temp(1) fail, and that cell is then skipped by the error
                                    ' handler.
                                    temp = ListaTestiCorretti(i).Split("|")

                                    ScriviCella_TabelleVariabili(txText, table2, col, 1, temp(0))

                                    ' The alignment applies to the selection left by the cell
                                    ' write. The file uses 1 for text columns, 2 for numeric
                                    ' values and 3 for service letters and dashes.
                                    txText.Selection.ParagraphFormat.Alignment = 1

                                    ScriviCella_TabelleVariabili(txText, table2, col, 2, temp(1))

                                    txText.Selection.ParagraphFormat.Alignment = 1
                                    col = col + 1
                                End If

                            Next 'i
                        Else
                            ' Shown when StringForTabelle returned no entries at all.
                            field.Text = "-"
                        End If


                    End If

                ' A zero hardness blanks the field. Any other value gets one decimal and a unit
                ' suffix, for example 12.34 becomes "12.3 gradi francesi", with the current
                ' culture's separators.
                Case "DurezAcqua".ToUpper
                    'valorizza durezza acqua impianto
                    If testi10.Testo_DUR <> 0 Then
                        field.Text = Format(testi10.Testo_DUR, "#,##0.0") & " gradi francesi"
                    Else
                        field.Text = "" 'lo cancello
                    End If
                ' These names are written in capitals, so they match the uppercased parameter
                ' without calling ToUpper.
                Case "FILTROSICUR"
                    'valorizza filtro  acqua impianto
                    If testi10.Testo_FILTROSICUREZZA <> "" Then
                        field.Text = testi10.Testo_FILTROSICUREZZA
                    Else
                        field.Text = "" 'lo cancello
                    End If

                Case "TRATCONDH2O" 'txt_1Bis_B2
                    'valorizza trattamento  acqua impianto
                    If testi10.Testo_TRATTAMENTO_H2O <> "" Then
                        field.Text = testi10.Testo_TRATTAMENTO_H2O
                    Else
                        field.Text = "" 'lo cancello
                    End If

                Case "CONTVOL"
                    'valorizza contenuto volumetrico 
                    If testi10.Testo_CONTVOL <> "" Then
                        field.Text = testi10.Testo_CONTVOL
                    Else
                        field.Text = "" 'lo cancello
                    End If

                Case "CONTVOLACS"
                    'valorizza contenuto volumetrico acqua calda sanitaria
                    If testi10.Testo_CONTVOLACS <> "" Then
                        field.Text = testi10.Testo_CONTVOLACS
                    Else
                        field.Text = "" 'lo cancello
                    End If

                ' Generator sections are not written into the field itself. The field is emptied
                ' and the caret is set to its start with a zero-length selection, so the helper
                ' inserts its content at exactly that point.
                Case "GENERATORIRISC"
                    field.Text = ""
                    txText.Selection.Start = field.Start
                    txText.Selection.Length = 0

                    ' The helper receives the loaded certification object, which is why
                    ' CaricaDaXML has to run first.
                    SostituisciCampi_Generatori_RISCALDAMENTO_2014(Certificazione)

                Case "GeneratoriACS".ToUpper
                    field.Text = ""
                    txText.Selection.Start = field.Start
                    txText.Selection.Length = 0

                    ' Without a hot-water plant the field is only emptied and no generator section
                    ' is written.
                    If progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 = False Then SostituisciCampi_Generatori_ACS_2014(Certificazione)

                Case "GeneratoriRAFF".ToUpper
                    field.Text = ""
                    txText.Selection.Start = field.Start
                    txText.Selection.Length = 0

                    ' Same rule for cooling: the cooling generator section is written only when
                    ' the building has a cooling plant.
                    If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then SostituisciCampi_Generatori_RAFFRESCAMENTO_2014(Certificazione)

                ' Cond1 and Cond2 form a pair driven by one flag, so exactly one of them gets the
                ' "X" and the other gets a space.
                Case "Cond1".ToUpper
                    If testi10.Testo_CondPrevista_Continua Then field.Text = "X" Else field.Text = " "
                Case "Cond2".ToUpper
                    If Not testi10.Testo_CondPrevista_Continua Then field.Text = "X" Else field.Text = " "

                Case "COND3"
                    field.Text = ""


                ' Est1 and Est2 follow the same flag as Cond1 and Cond2, so each pair is marked
                ' the same way.
                Case "Est1".ToUpper
                    If testi10.Testo_CondPrevista_Continua Then field.Text = "X" Else field.Text = " "

                Case "Est2".ToUpper
                    If Not testi10.Testo_CondPrevista_Continua Then field.Text = "X" Else field.Text = " "


                Case "EST3"
                    field.Text = ""

                ' This field and several that follow are only emptied, which removes their
                ' placeholder with no replacement.
                Case "DESCRTELEGEST"
                    field.Text = ""

                Case "DESCRBACS"
                    field.Text = ""

                    ' The caret is placed at the field before the text is read, so the BACS
                    ' prescription text lands where the placeholder was.
                    txText.Selection.Start = field.Start
                    txText.Selection.Length = 0

                    ' If the BACS prescription lookup or its Testo read fails, the field stays
                    ' empty because it was cleared beforehand.
                    field.Text = Edificio.Prescrizioni.Find(Prescrizione.E_TIPO.BACS).Testo

                ' The centralized and independent configuration marks are complementary, so
                ' exactly one of the two gets an "X".
                Case "CONFIGIMPCENTRSI"
                    If Edificio.CENTRALIZZATO_Riscaldamento Then field.Text = "X" Else field.Text = " "
                Case "CONFIGIMPAUTSI"
                    If Not Edificio.CENTRALIZZATO_Riscaldamento Then field.Text = "X" Else field.Text = " "

                Case "DESCRIMP"
                    field.Text = ""

                Case "IMPIDRONUNI8065_SI"
                    field.Text = ""

                Case "IMPIDRONADDOL"
                    field.Text = ""

                Case "IMPSOLLDESCR"
                    field.Text = ""

                Case "IMPSOLLCOND1"
                    field.Text = ""

                Case "IMPSOLLCOND2"
                    field.Text = ""

                Case "ALTRIMPDESCR"
                    field.Text = ""

                ' Defaults to empty and is overwritten only when the stored text is not empty.
                Case "CentralinaReg".ToUpper
                    field.Text = ""
                    If testi10.Testo_CENTER <> "" Then
                        field.Text = testi10.Testo_CENTER
                    End If
                Case "SistTelegest".ToUpper
                    field.Text = ""
                    'valorizza testo telegestione
                    If testi10.Testo_TELEG <> "" Then
                        field.Text = testi10.Testo_TELEG
                    End If
                Case "Organiattuaz".ToUpper
                    field.Text = ""
                    If testi10.Testo_ORGATT <> "" Then
                        field.Text = testi10.Testo_ORGATT
                    End If

                ' For this and the counts and consumption values below, zero prints "-". Any other
                ' value prints with format "0", so a stored 3 appears as "3".
                Case "NAppRegZona".ToUpper
                    If testi10.Testo_NREGZONA = 0 Then
                        field.Text = "-"
                    Else
                        field.Text = Format(testi10.Testo_NREGZONA, "0")
                    End If

                Case "consAuxCentr".ToUpper
                    If testi10.Testo_AuxORGATT = 0 Then
                        field.Text = "-"
                    Else
                        field.Text = Format(testi10.Testo_AuxORGATT, "0")
                    End If

                ' For this and the descriptive fields below, the default is "-", and it is
                ' replaced only by a non-empty stored text.
                Case "DescAppRegZona".ToUpper
                    field.Text = "-"
                    If testi10.Testo_REGZONA <> "" Then
                        field.Text = testi10.Testo_REGZONA
                    End If

                Case "DescAppRegLoc".ToUpper
                    field.Text = "-"
                    If testi10.Testo_REGLOCALE <> "" Then
                        field.Text = testi10.Testo_REGLOCALE
                    End If

                Case "NAppRegLoc".ToUpper
                    If testi10.Testo_NREGLOCALE = 0 Then
                        field.Text = "-"
                    Else
                        field.Text = Format(testi10.Testo_NREGLOCALE, "0")
                    End If

                Case "NlivRegZona".ToUpper
                    If testi10.Testo_24REGZONA = 0 Then
                        field.Text = "-"
                    Else
                        field.Text = Format(testi10.Testo_24REGZONA, "0")
                    End If

                Case "consAuxRegZona".ToUpper
                    If testi10.Testo_AuxREGZONA = 0 Then
                        field.Text = "-"
                    Else
                        field.Text = Format(testi10.Testo_AuxREGZONA, "0")
                    End If

                Case "consAuxRegloc".ToUpper
                    If testi10.Testo_AuxREGLOCALE = 0 Then
                        field.Text = "-"
                    Else
                        field.Text = Format(testi10.Testo_AuxREGLOCALE, "0")
                    End If

                Case "NAppContZona".ToUpper
                    If testi10.Testo_NAPPCONT = 0 Then
                        field.Text = "-"
                    Else
                        field.Text = Format(testi10.Testo_NAPPCONT, "0")
                    End If

                Case "DescAppContZona".ToUpper
                    field.Text = "-"
                    If testi10.Testo_APPCONT <> "" Then
                        field.Text = testi10.Testo_APPCONT
                    End If

                Case "consAuxContZona".ToUpper
                    If testi10.Testo_AuxAPPCONT = 0 Then
                        field.Text = "-"
                    Else
                        field.Text = Format(testi10.Testo_AuxAPPCONT, "0")
                    End If

                Case "NlivRegCentr".ToUpper
                    If testi10.Testo_24_CENTER = 0 Then
                        field.Text = "-"
                    Else
                        field.Text = Format(testi10.Testo_24_CENTER, "0")
                    End If

                Case "TrattAcqua".ToUpper
                    field.Text = "-"
                    If testi10.Testo_TRACS <> "" Then
                        field.Text = testi10.Testo_TRACS
                    End If

                Case "IsolTubaz".ToUpper
                    field.Text = "-"
                    If testi10.Testo_ISOLDIS <> "" Then
                        field.Text = testi10.Testo_ISOLDIS
                    End If

                Case "DettagliPompa".ToUpper
                    field.Text = "-"
                    If testi10.Testo_SPPOMPA <> "" Then
                        field.Text = testi10.Testo_SPPOMPA
                    End If

                ' The evacuation condition text replaces the field when present and blanks it
                ' otherwise.
                Case "CondEvac".ToUpper
                    If testi10.Testo_CONDEV <> "" Then
                        field.Text = testi10.Testo_CONDEV
                    Else
                        field.Text = ""
                    End If

                ' The wording depends on which services the solar thermal plant serves. Heating
                ' only and hot water only get their own sentence. Any other combination while
                ' solar is in use, including both services, gets the combined sentence.
                Case "ImpiantoSolare".ToUpper
                    If Certificazione.boolUsoSolareTermico Then
                        If Certificazione.boolUsoSolareTermico_perH And Not Certificazione.boolUsoSolareTermico_perW Then
                            field.Text = "E' prevista l’installazione di un impianto solare termico al servizio dell’impianto di riscaldamento." & vbCr & "Per maggiori dettagli relativi all’impianto solare termico consultare la relazione in allegato."
                        ElseIf Certificazione.boolUsoSolareTermico_perW And Not Certificazione.boolUsoSolareTermico_perH Then
                            field.Text = "E' prevista l’installazione di un impianto solare termico al servizio dell’impianto di acqua calda sanitaria." & vbCr & "Per maggiori dettagli relativi all’impianto solare termico consultare la relazione in allegato."
                        Else
                            field.Text = "E' prevista l’installazione di un impianto solare termico al servizio dell’impianto di riscaldamento e di acqua calda sanitaria." & vbCr & "Per maggiori dettagli relativi all’impianto solare termico consultare la relazione in allegato."
                        End If
                    Else
                        ' Used whenever the certification reports no solar thermal use, whatever
                        ' the per-service flags hold.
                        field.Text = "Non è previsto alcun impianto solare termico."
                    End If

                ' The heating coverage sentence appears only when solar serves heating, with one
                ' decimal; for example, 45.67 becomes "45.7%". Otherwise the field becomes empty.
                Case "DatiImpiantoSolareRISC".ToUpper

                    Dim testoRis As String = ""
                    If Certificazione.boolUsoSolareTermico_perH Then
                        testoRis = "L’impianto solare termico copre il " & Format(Certificazione.Percentuale_SolareTermico_H, "#,##0.0") & "% del fabbisogno annuo di energia termica per la produzione di riscaldamento."
                    End If
                    field.Text = testoRis

                ' Same as the heating coverage sentence above, but uses the hot-water flag and
                ' percentage.
                Case "DatiImpiantoSolareACS".ToUpper

                    Dim testoACS As String = ""
                    If Certificazione.boolUsoSolareTermico_perW Then
                        testoACS = "L’impianto solare termico copre il " & Format(Certificazione.Percentuale_SolareTermico_W, "#,##0.0") & "% del fabbisogno annuo di energia termica per la produzione di ACS."
                    End If
                    field.Text = testoACS


                ' Fills the regulation table with one row per counted zone. The template row after
                ' the header is reused, and nSottozone - 1 rows are added after it; for example, 3
                ' zones add 2 rows.
                Case "ZoneRegolazione".ToUpper
                    field.Text = ""

                    txText.InputPosition = New InputPosition(field.Start)
                    Dim table2 As Table

                    table2 = txText.Tables.GetItem()

                    ' With zero or one counted zone no rows are added, and the single template row
                    ' is used or left as it is.
                    If nSottozone > 1 Then table2.Rows.Add(TableAddPosition.After, nSottozone - 1)

                    ' Data starts at row 2, below the header, and advances only for zones that
                    ' pass the filter.
                    Dim row As Integer = 2
                    Dim compZona As clZonaRiscaldata_11300
                    ' The filter here must stay identical to the nSottozone count, or rows are
                    ' written past the added ones or left empty.
                    For j As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numZone
                        If Edificio.CENTRALIZZATO_Riscaldamento Or progettoCorrente.IstanzaProprieta.gb_Zone(j).GUIDUI_ZR = GUID_Certificazione Then
                            compZona = New clZonaRiscaldata_11300(progettoCorrente, folderTemp)
                            ' Each zone is rebuilt from the database by its id. Only its first
                            ' heating branch, Ramificazioni_H(0), feeds the columns: description,
                            ' regulation type, characteristics and efficiency.
                            compZona.readFromDB(Nothing, progettoCorrente.IstanzaProprieta.gb_Zone(j).id, True, False)

                            ScriviCella_TabelleVariabili(txText, table2, row, 1, compZona.Descrizione)
                            txText.Selection.ParagraphFormat.Alignment = 1
                            ScriviCella_TabelleVariabili(txText, table2, row, 2, CType(compZona.Ramificazioni_H(0), cl_Ramificazione_H).Stampa_Regolazione_Tipo)
                            txText.Selection.ParagraphFormat.Alignment = 1
                            ' The characteristics column shows "-" for regulation types 0 and 5.
                            ' Any other type prints the branch's own description of them.
                            If CType(compZona.Ramificazioni_H(0), cl_Ramificazione_H).cmbTipoRegolazione = 0 Or CType(compZona.Ramificazioni_H(0), cl_Ramificazione_H).cmbTipoRegolazione = 5 Then 'nessuna regolazione
                                ScriviCella_TabelleVariabili(txText, table2, row, 3, "-")
                            Else
                                ScriviCella_TabelleVariabili(txText, table2, row, 3, CType(compZona.Ramificazioni_H(0), cl_Ramificazione_H).Stampa_Regolazione_Caratteristiche)
                            End If
                            txText.Selection.ParagraphFormat.Alignment = 1

                            'eta
                            If CType(compZona.Ramificazioni_H(0), cl_Ramificazione_H).cmbTipoRegolazione = 0 Or CType(compZona.Ramificazioni_H(0), cl_Ramificazione_H).cmbTipoRegolazione = 5 Then 'nessuna regolazione
                                ' For those same two types, a branch marked CheckEtaRg shows
                                ' "calcolato" instead of a number. In every other case Eta_rg is
                                ' printed with two decimals.
                                If CType(compZona.Ramificazioni_H(0), cl_Ramificazione_H).CheckEtaRg Then
                                    ScriviCella_TabelleVariabili(txText, table2, row, 4, "calcolato")
                                Else
                                    ScriviCella_TabelleVariabili(txText, table2, row, 4, Format(CType(compZona.Ramificazioni_H(0), cl_Ramificazione_H).Eta_rg, "#,##0.00"))
                                End If
                            Else
                                ScriviCella_TabelleVariabili(txText, table2, row, 4, Format(CType(compZona.Ramificazioni_H(0), cl_Ramificazione_H).Eta_rg, "#,##0.00"))
                            End If
                            ' The efficiency column is numeric, so it gets the numeric alignment.
                            txText.Selection.ParagraphFormat.Alignment = 2


                            row = row + 1
                            compZona = Nothing
                        End If
                    Next j

                ' Emission table, same row growth as the regulation table. Each zone is read from
                ' the database, its branches are restored with Recupera_Ramificazioni_2013, and it
                ' is matched with the zone of the same id in the calculation results.
                Case "ZoneEmissione".ToUpper
                    field.Text = ""

                    txText.InputPosition = New InputPosition(field.Start)

                    Dim compZona As clZonaRiscaldata_11300
                    Dim table2 As Table

                    table2 = txText.Tables.GetItem()

                    If nSottozone > 1 Then
                        table2.Rows.Add(TableAddPosition.After, nSottozone - 1)
                    End If

                    Dim row As Integer = 2
                    For j As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numZone
                        If Edificio.CENTRALIZZATO_Riscaldamento Or progettoCorrente.IstanzaProprieta.gb_Zone(j).GUIDUI_ZR = GUID_Certificazione Then
                            compZona = New clZonaRiscaldata_11300(progettoCorrente, folderTemp)
                            compZona.readFromDB(Nothing, progettoCorrente.IstanzaProprieta.gb_Zone(j).id, True, False)
                            compZona.Recupera_Ramificazioni_2013()

                            ScriviCella_TabelleVariabili(txText, table2, row, 1, compZona.Descrizione)
                            txText.Selection.ParagraphFormat.Alignment = 1

                            ' GUID_SI_Emi stays empty unless a matching active branch is found. It
                            ' is later used to find the plant system that decides the last column.
                            Dim GUID_SI_Emi As String = String.Empty
                            Dim RisEmiH As clZonaRiscaldata_11300 = Risultati_DettagliImpianto_2013.ZoneRiscaldate.Find(progettoCorrente.IstanzaProprieta.gb_Zone(j).id)

                            ' The match key is the GUID of the first heating branch of the results
                            ' zone.
                            Dim GUIDEmH As String = CType(RisEmiH.Ramificazioni_H(0), cl_Ramificazione).GUID

                            ' Index_rEmiH ends as the last results branch whose state is
                            ' "STATODIFATTO", or 0 when none is. This is the results branch whose
                            ' Eta_e is printed.
                            Dim Index_rEmiH As Integer = 0
                            For jj = 0 To RisEmiH.Ramificazioni_H.Count - 1
                                If CType(RisEmiH.Ramificazioni_H(jj), cl_Ramificazione).Stato = "STATODIFATTO" Then
                                    Index_rEmiH = jj
                                End If
                            Next

                            ' This looks for the first active branch of the database zone with the
                            ' key GUID. On a match, column 4 gets the results efficiency and the
                            ' system GUID is kept. Index_rEmiH then switches to that branch's
                            ' index in the database zone, which the next columns read.
                            For h_e As Integer = 0 To compZona.Ramificazioni_H.Count - 1
                                If CType(compZona.Ramificazioni_H(h_e), cl_Ramificazione).boolAttiva_2013 = True _
                                    And CType(compZona.Ramificazioni_H(h_e), cl_Ramificazione).GUID = GUIDEmH Then

                                    ' Eta_e is read from the results zone at the index chosen
                                    ' above, before Index_rEmiH is reassigned.
                                    ScriviCella_TabelleVariabili(txText, table2, row, 4, Format(CType(RisEmiH.Ramificazioni_H(Index_rEmiH), cl_Ramificazione_H).outEMI.Eta_e, "#,##0.00"))
                                    txText.Selection.ParagraphFormat.Alignment = 2
                                    GUID_SI_Emi = CType(compZona.Ramificazioni_H(h_e), cl_Ramificazione).GUID_SI

                                    Index_rEmiH = h_e
                                    Exit For
                                End If
                            Next

                            ' Columns 2 and 3 take the terminal description and Wvn from the
                            ' database zone's branch at Index_rEmiH. Wvn is shown with no decimals
                            ' and thousands separators.
                            ScriviCella_TabelleVariabili(txText, table2, row, 2, CType(compZona.Ramificazioni_H(Index_rEmiH), cl_Ramificazione_H).Stampa_Emissione_TerminaleErogazione)
                            txText.Selection.ParagraphFormat.Alignment = 1
                            ScriviCella_TabelleVariabili(txText, table2, row, 3, Format(CType(compZona.Ramificazioni_H(Index_rEmiH), cl_Ramificazione_H).Wvn, "#,##0"))
                            txText.Selection.ParagraphFormat.Alignment = 2
                            Dim boolTabellare As Boolean
                            ' The system's type decides the tabular flag. For aeraulic and
                            ' hydronic systems it is the negation of boolTabellareIdronico on
                            ' their distribution, and for direct systems it is False.
                            Select Case CType(Edificio.SistemiImpiantistici_H.Find(GUID_SI_Emi), cl_SistemaImpiantistico).Tipologia
                                Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                                    boolTabellare = Not CType(CType(Edificio.SistemiImpiantistici_H.Find(GUID_SI_Emi), cl_SistemaImpiantistico_H).DistribuzioneAeraulica, cl_Distribuzione_SI).boolTabellareIdronico
                                Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                                    boolTabellare = False
                                Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                                    boolTabellare = Not CType(CType(Edificio.SistemiImpiantistici_H.Find(GUID_SI_Emi), cl_SistemaImpiantistico_H).DistribuzioneIdronica, cl_Distribuzione_SI).boolTabellareIdronico
                            End Select
                            ' The design value Fi_des is hidden with "-" only when the project
                            ' uses the simplified method and the flag above is True. Otherwise it
                            ' is printed with two decimals.
                            If Not (progettoCorrente.MetodoDiCalcolo_2013 = METODO_DI_CALCOLO.Semplificato And boolTabellare) Then
                                ScriviCella_TabelleVariabili(txText, table2, row, 5, Format(CType(compZona.Ramificazioni_H(Index_rEmiH), cl_Ramificazione_H).Fi_des, "#,##0.00"))
                                txText.Selection.ParagraphFormat.Alignment = 2
                            Else
                                ScriviCella_TabelleVariabili(txText, table2, row, 5, "-")
                                txText.Selection.ParagraphFormat.Alignment = 3
                            End If

                            row = row + 1
                            compZona = Nothing
                        End If
                    Next j

                ' Marks the PV yes/no choice by whether any PV plant in the "STATODIFATTO" state
                ' is active.
                Case "CONT_52".ToUpper
                    field.Text = ""

                    If Edificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False).Count > 0 Then
                        field.Text = "[X] Si       [ ] No"
                    Else
                        field.Text = "[ ] Si       [X] No"
                    End If

                Case "CONT_53".ToUpper
                    field.Text = ""

                    ' Same yes/no marking for active solar thermal plants in the "STATODIFATTO"
                    ' state.
                    If Edificio.Get_SolariTermici_Attivi("STATODIFATTO").Count > 0 Then
                        field.Text = "[X] Si       [ ] No"
                    Else
                        field.Text = "[ ] Si       [X] No"
                    End If

                ' Lighting and transport marks come from the project's "no plant" flags, inverted.
                Case "CONT_54".ToUpper 'Illuminazione
                    If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then
                        field.Text = "[X] Si       [ ] No"
                    Else
                        field.Text = "[ ] Si       [X] No"
                    End If
                Case "CONT_55".ToUpper 'Trasporto
                    If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then
                        field.Text = "[X] Si       [ ] No"
                    Else
                        field.Text = "[ ] Si       [X] No"
                    End If
                ' Each service mark gets an "X" when the project does not flag the building as
                ' lacking that plant.
                Case "IMPSERVH".ToUpper
                    If Not progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013 Then
                        field.Text = "X"
                    Else
                        field.Text = " "
                    End If
                Case "IMPSERVHW".ToUpper
                    If Not progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 Then
                        field.Text = "X"
                    Else
                        field.Text = " "
                    End If
                ' This is marked only when the building has a DHW plant and no heating plant.
                Case "IMPSERVSOLOW".ToUpper 'solo ACS
                    If Not progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 And progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013 Then
                        field.Text = "X"
                    Else
                        field.Text = " "
                    End If

                Case "IMPSERVC".ToUpper
                    If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                        field.Text = "X"
                    Else
                        field.Text = " "
                    End If
                Case "IMPSERVV".ToUpper
                    If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then
                        field.Text = "X"
                    Else
                        field.Text = " "
                    End If

                ' The distribution description fields below are only emptied, which removes their
                ' placeholders.
                Case "DESCRIZIONEDISTRIBUZIONEDETTAGLIATA" 'nuova DESCR DIS

                    field.Text = ""




                Case "TUBIRISC"
                    field.Text = ""


                Case "TUBIACS"
                    field.Text = ""

                Case "DESCRIZIONEDISTRIBUZIONETABELLARERISC" 'tabellare vecchia

                    field.Text = ""

                ' Table of energy produced on site. Pass 1 sums PV electricity per service and
                ' pass 2 sums solar thermal energy per service, and their rows are written one
                ' after another from row 3.
                Case "EN_DEL_ONSITE"


                    ' Only Emilia-Romagna and Aosta projects fill this table. For other projects
                    ' the field keeps its template text, because nothing below runs.
                    If Not progettoCorrente.IsEmiliaRomagna AndAlso Not progettoCorrente.IsAosta Then Continue While

                    ' col counts the data rows to write. It starts at 4 because H and W are always
                    ' printed for both sources, and it gains 1 for each non-zero C, L, V or T in
                    ' either pass.
                    Dim col As Integer = 4
                    ' potenze_unificate holds PV values in slots 0 to 5 and solar thermal values
                    ' in slots 6 to 11, in the service order H, W, C, L, V, T.
                    Dim potenze_unificate(11) As Double
                    Dim row As Integer = 1


                    ' The loop runs exactly twice, row 1 and row 2, so row here picks the source
                    ' and is not a table row.
                    Do
                        ' Potenze is reset before each pass because every branch below adds into
                        ' it.
                        Array.Clear(Potenze, 0, Potenze.Length)


                        ' For PV with centralized heating, the seasonal output of every building
                        ' unit is summed. For solar thermal, the centralized calculation units
                        ' supply the totals directly.
                        If Edificio.CENTRALIZZATO_Riscaldamento Then
                            If row = 1 Then
                                For Each Unità In Risultati_DettagliImpianto_2013.UnitàImmobiliari
                                    Potenze(0) += Unità.outPhv_H_2013.Qel_Phv_out_Stagionale
                                    Potenze(1) += Unità.outPhv_W_2013.Qel_Phv_out_Stagionale
                                    Potenze(2) += Unità.outPhv_C_2013.Qel_Phv_out_Stagionale
                                    Potenze(3) += Unità.outPhv_L_2013.Qel_Phv_out_Stagionale
                                    Potenze(4) += Unità.outPhv_V_2013.Qel_Phv_out_Stagionale
                                    Potenze(5) += Unità.outPhv_T_2013.Qel_Phv_out_Stagionale
                                Next

                            Else
                                Potenze(0) += Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Q_sol_out_Stagionale
                                Potenze(1) += Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Q_sol_out_Stagionale
                                Potenze(2) += Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Q_sol_out_Stagionale
                                Potenze(3) += Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Q_sol_out_Stagionale
                                Potenze(4) += Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Q_sol_out_Stagionale
                                Potenze(5) += Risultati_DettagliImpianto_2013.UnitaCalcoloT_CENTRALIZZATA.Q_sol_out_Stagionale
                            End If

                        Else
                            ' For an independent unit, both sources come from the unit found by
                            ' this GUID. If no unit is found, the reads fail and those values stay
                            ' zero.
                            Unità = Risultati_DettagliImpianto_2013.UnitàImmobiliari.Find(GUID_Certificazione)
                            If row = 1 Then
                                Potenze(0) += Unità.outPhv_H_2013.Qel_Phv_out_Stagionale
                                Potenze(1) += Unità.outPhv_W_2013.Qel_Phv_out_Stagionale
                                Potenze(2) += Unità.outPhv_C_2013.Qel_Phv_out_Stagionale
                                Potenze(3) += Unità.outPhv_L_2013.Qel_Phv_out_Stagionale
                                Potenze(4) += Unità.outPhv_V_2013.Qel_Phv_out_Stagionale
                                Potenze(5) += Unità.outPhv_T_2013.Qel_Phv_out_Stagionale
                            Else
                                Potenze(0) += Unità.out_UnitaCalcoloH_2013.Q_sol_out_Stagionale
                                Potenze(1) += Unità.out_UnitaCalcoloW_2013.Q_sol_out_Stagionale
                                Potenze(2) += Unità.out_UnitaCalcoloC_2013.Q_sol_out_Stagionale
                                Potenze(3) += Unità.out_UnitaCalcoloL_2013.Q_sol_out_Stagionale
                                Potenze(4) += Unità.out_UnitaCalcoloV_2013.Q_sol_out_Stagionale
                                Potenze(5) += Unità.out_UnitaCalcoloT_2013.Q_sol_out_Stagionale
                            End If

                        End If

                        ' The pass totals are copied into the first or second half of
                        ' potenze_unificate before Potenze is cleared for the next pass.
                        If row = 1 Then
                            potenze_unificate(0) = Potenze(0)
                            potenze_unificate(1) = Potenze(1)
                            potenze_unificate(2) = Potenze(2)
                            potenze_unificate(3) = Potenze(3)
                            potenze_unificate(4) = Potenze(4)
                            potenze_unificate(5) = Potenze(5)
                        Else
                            potenze_unificate(6) = Potenze(0)
                            potenze_unificate(7) = Potenze(1)
                            potenze_unificate(8) = Potenze(2)
                            potenze_unificate(9) = Potenze(3)
                            potenze_unificate(10) = Potenze(4)
                            potenze_unificate(11) = Potenze(5)
                        End If

                        ' H and W are not tested here because they are always printed; only the
                        ' optional services add rows.
                        If Potenze(2) <> 0.0 Then col = col + 1
                        If Potenze(3) <> 0.0 Then col = col + 1
                        If Potenze(4) <> 0.0 Then col = col + 1
                        If Potenze(5) <> 0.0 Then col = col + 1

                        row = row + 1
                    Loop While row <= 2

                    field.Text = ""

                    ' The caret moves to the emptied field so GetItem() returns the table around
                    ' it.
                    txText.InputPosition = New InputPosition(field.Start)
                    Dim table2 As Table = txText.Tables.GetItem()

                    ' i is the table row being written, starting at 3, below two rows the writes
                    ' skip.
                    Dim i As Integer = 3
                    ' With a template data row already present, col - 1 rows are added. For
                    ' example, PV with only L non-zero and no solar gives col = 5: 4 rows are
                    ' added, and rows 3 to 7 hold PV H, W, L and solar H, W.
                    If col > 1 Then
                        table2.Rows.Add(TableAddPosition.After, col - 1)
                    End If

                    Dim j As Integer = 0
                    Do

                        ' A zero value is skipped only for C, L, V and T (j of 2 or more). H and W
                        ' rows are written even when they are zero, which keeps the row count
                        ' equal to col.
                        If potenze_unificate(j) = 0.0 And (j <> 0 And j <> 1) Then
                        Else
                            ScriviCella_TabelleVariabili(txText, table2, i, 1, "Energia elettrica da solare fotovoltaico")
                            txText.Selection.ParagraphFormat.Alignment = 1
                            ' Choose is 1-based, so j + 1 maps slot 0 to "H" through slot 5 to
                            ' "T".
                            ScriviCella_TabelleVariabili(txText, table2, i, 2, Choose(j + 1, "H", "W", "C", "L", "V", "T"))
                            txText.Selection.ParagraphFormat.Alignment = 3
                            ' Values print with two decimals and group separators of the current
                            ' culture.
                            ScriviCella_TabelleVariabili(txText, table2, i, 3, potenze_unificate(j).ToString("N2"))
                            txText.Selection.ParagraphFormat.Alignment = 2
                            i = i + 1
                        End If

                        j = j + 1
                    Loop While j <= 5

                    Dim iSolare As Integer = 0
                    Do

                        ' The same rule applies to solar thermal, which is read from index iSolare
                        ' + 6 of potenze_unificate.
                        If potenze_unificate(iSolare + 6) = 0.0 And (iSolare <> 0 And iSolare <> 1) Then
                        Else
                            ScriviCella_TabelleVariabili(txText, table2, i, 1, "Energia termica da solare termico")
                            txText.Selection.ParagraphFormat.Alignment = 1
                            ScriviCella_TabelleVariabili(txText, table2, i, 2, Choose(iSolare + 1, "H", "W", "C", "L", "V", "T"))
                            txText.Selection.ParagraphFormat.Alignment = 3
                            ScriviCella_TabelleVariabili(txText, table2, i, 3, potenze_unificate(iSolare + 6).ToString("N2"))
                            txText.Selection.ParagraphFormat.Alignment = 2
                            i = i + 1
                        End If

                        iSolare = iSolare + 1

                    Loop While iSolare <= 5

                ' Lists energy delivered from nearby sources for each energy carrier and service,
                ' restricted to the same two regions. Each positive amount becomes one table row.
                Case "EN_DEL_NEARBY"


                    If Not progettoCorrente.IsEmiliaRomagna AndAlso Not progettoCorrente.IsAosta Then Continue While

                    field.Text = ""

                    Dim pos As clGriglia_EnergiaPrimaria.E_TABELLA
                    Dim Servizio As clDati.E_SINGOLO_SERVIZIO
                    Dim FuelName As String = String.Empty
                    Dim Vettore As String = String.Empty

                    ' Each entry is stored as "carrier|service|value" and split again when
                    ' written, so ListaComb.Count equals row.
                    Dim ListaComb As New List(Of String)

                    Dim row As Integer = 0

                    ' Indices 0 to 9 each select one delivered-nearby table position and the
                    ' display name of the matching fuel category.
                    For kkkk = 0 To 9

                        Array.Clear(Potenze, 0, 5)

                        Select Case kkkk
                            Case 0
                                pos = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_GAS_NATURALE
                                FuelName = clCombustibile.NomeCategoria(clCombustibile.E_CATEGORIA.GAS_NATURALE)
                            Case 1
                                pos = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_GPL
                                FuelName = clCombustibile.NomeCategoria(clCombustibile.E_CATEGORIA.GPL)
                            Case 2
                                pos = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_GASOLIO
                                FuelName = clCombustibile.NomeCategoria(clCombustibile.E_CATEGORIA.GASOLIO)
                            Case 3
                                pos = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_OLIO_COMBUSTIBILE
                                FuelName = clCombustibile.NomeCategoria(clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE)
                            Case 4
                                pos = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_BIOMASSA_LIQUIDA_GASSOSA
                                FuelName = clCombustibile.NomeCategoria(clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa)
                            Case 5
                                pos = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_BIOMASSA_SOLIDA
                                FuelName = clCombustibile.NomeCategoria(clCombustibile.E_CATEGORIA.BIOMASSA_SOLIDA)
                            Case 6
                                pos = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_CARBONE
                                FuelName = clCombustibile.NomeCategoria(clCombustibile.E_CATEGORIA.CARBONE)
                            Case 7
                                pos = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_Energia_elettrica_rete
                                FuelName = clCombustibile.NomeCategoria(clCombustibile.E_CATEGORIA.Energia_elettrica)
                            Case 8
                                pos = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_RIFIUTI_SOLIDI_URBANI
                                FuelName = clCombustibile.NomeCategoria(clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani)
                            Case 9
                                pos = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_TELERISCALDAMENTO
                                FuelName = clCombustibile.NomeCategoria(clCombustibile.E_CATEGORIA.Teleriscaldamento)
                        End Select

                        ' For every carrier, all six services are queried in the same H, W, C, L,
                        ' V, T order used by the other tables.
                        For j = 0 To 5
                            Select Case j
                                Case 0
                                    Servizio = clDati.E_SINGOLO_SERVIZIO.H
                                    Vettore = "H"
                                Case 1
                                    Servizio = clDati.E_SINGOLO_SERVIZIO.W
                                    Vettore = "W"
                                Case 2
                                    Servizio = clDati.E_SINGOLO_SERVIZIO.C
                                    Vettore = "C"
                                Case 3
                                    Servizio = clDati.E_SINGOLO_SERVIZIO.L
                                    Vettore = "L"
                                Case 4
                                    Servizio = clDati.E_SINGOLO_SERVIZIO.V
                                    Vettore = "V"
                                Case 5
                                    Servizio = clDati.E_SINGOLO_SERVIZIO.T
                                    Vettore = "T"
                            End Select


                            ' CalcolaNearby returns the delivered amount for this service and
                            ' carrier. Only values above zero produce a row, so zero and negative
                            ' results are left out.
                            Potenze(j) = CalcolaNearby(Servizio, pos)

                            If Potenze(j) > 0 Then

                                ' The value is divided by 3.6 before formatting; for example, 36
                                ' becomes "10.00".
                                ListaComb.Add(FuelName & "|" & Vettore & "|" & (Potenze(j) / 3.6).ToString("N2"))

                                row = row + 1
                            End If
                        Next j
                    Next kkkk

                    ' The field is emptied again before the table is located. It was already
                    ' emptied at the start of the case.
                    field.Text = ""

                    txText.InputPosition = New InputPosition(field.Start)
                    Dim table2 As Table = txText.Tables.GetItem()

                    Dim i As Integer = 3
                    ' Rows are added only for more than one entry. For example, 3 entries add 2
                    ' rows and fill rows 3 to 5, while 0 or 1 entry leaves the table size
                    ' unchanged.
                    If row > 1 Then
                        table2.Rows.Add(TableAddPosition.After, row - 1)
                    End If

                    Dim temp() As String

                    ' Columns are carrier name, service letter and value, with text, letter and
                    ' numeric alignment.
                    For k1 As Integer = 0 To ListaComb.Count - 1
                        temp = ListaComb(k1).Split("|")

                        ScriviCella_TabelleVariabili(txText, table2, i, 1, temp(0))
                        txText.Selection.ParagraphFormat.Alignment = 1
                        ScriviCella_TabelleVariabili(txText, table2, i, 2, temp(1))
                        txText.Selection.ParagraphFormat.Alignment = 3
                        ScriviCella_TabelleVariabili(txText, table2, i, 3, temp(2))
                        txText.Selection.ParagraphFormat.Alignment = 2
                        i = i + 1
                    Next

                ' Exported PV electricity per service, for the same two regions. With centralized
                ' heating it is summed over all building units, and otherwise it is read from this
                ' unit.
                Case "EN_EXP"


                    If Not progettoCorrente.IsEmiliaRomagna AndAlso Not progettoCorrente.IsAosta Then Continue While

                    Array.Clear(Potenze, 0, Potenze.Length)

                    If Edificio.CENTRALIZZATO_Riscaldamento Then
                        For Each Unità In Risultati_DettagliImpianto_2013.UnitàImmobiliari
                            Potenze(0) += Unità.outPhv_H_2013.Qel_EccedenzaDaPhv_Stagionale
                            Potenze(1) += Unità.outPhv_W_2013.Qel_EccedenzaDaPhv_Stagionale
                            Potenze(2) += Unità.outPhv_C_2013.Qel_EccedenzaDaPhv_Stagionale
                            Potenze(3) += Unità.outPhv_L_2013.Qel_EccedenzaDaPhv_Stagionale
                            Potenze(4) += Unità.outPhv_V_2013.Qel_EccedenzaDaPhv_Stagionale
                            Potenze(5) += Unità.outPhv_T_2013.Qel_EccedenzaDaPhv_Stagionale
                        Next
                    Else
                        Unità = Risultati_DettagliImpianto_2013.UnitàImmobiliari.Find(GUID_Certificazione)
                        Potenze(0) += Unità.outPhv_H_2013.Qel_EccedenzaDaPhv_Stagionale
                        Potenze(1) += Unità.outPhv_W_2013.Qel_EccedenzaDaPhv_Stagionale
                        Potenze(2) += Unità.outPhv_C_2013.Qel_EccedenzaDaPhv_Stagionale
                        Potenze(3) += Unità.outPhv_L_2013.Qel_EccedenzaDaPhv_Stagionale
                        Potenze(4) += Unità.outPhv_V_2013.Qel_EccedenzaDaPhv_Stagionale
                        Potenze(5) += Unità.outPhv_T_2013.Qel_EccedenzaDaPhv_Stagionale
                    End If

                    field.Text = ""

                    txText.InputPosition = New InputPosition(field.Start)
                    Dim table2 As Table = txText.Tables.GetItem()

                    ' i counts the rows to write: 2 for H and W plus one per non-zero C, L, V or
                    ' T. i - 1 rows are then added to the template row.
                    Dim i As Integer = 2
                    If Potenze(2) <> 0.0 Then i = i + 1
                    If Potenze(3) <> 0.0 Then i = i + 1
                    If Potenze(4) <> 0.0 Then i = i + 1
                    If Potenze(5) <> 0.0 Then i = i + 1
                    If i > 1 Then
                        table2.Rows.Add(TableAddPosition.After, i - 1)
                    End If

                    ' Here j is the table row, starting at 3, and k1 walks the six services.
                    Dim j As Integer = 3

                    For k1 = 0 To 5
                        ' Same printing rule as the other energy tables: zero values are skipped
                        ' from C onward, while H and W always print.
                        If Potenze(k1) = 0.0 And k1 > 1 Then
                        Else
                            ScriviCella_TabelleVariabili(txText, table2, j, 1, "Energia elettrica esportata")
                            txText.Selection.ParagraphFormat.Alignment = 1
                            ScriviCella_TabelleVariabili(txText, table2, j, 2, Choose(k1 + 1, "H", "W", "C", "L", "V", "T"))
                            txText.Selection.ParagraphFormat.Alignment = 3
                            ' Exported energy is divided by 3.6 like the nearby-delivery values.
                            ' The primary energy tables below print their values unscaled.
                            ScriviCella_TabelleVariabili(txText, table2, j, 3, (Potenze(k1) / 3.6).ToString("N2"))
                            txText.Selection.ParagraphFormat.Alignment = 2
                            j = j + 1
                        End If
                    Next

                ' Renewable primary energy per service, for the same two regions. With centralized
                ' heating it comes from the centralized calculation units, and otherwise from this
                ' unit's calculation results.
                Case "EN_PRI_REN"


                    If Not progettoCorrente.IsEmiliaRomagna AndAlso Not progettoCorrente.IsAosta Then Continue While

                    Array.Clear(Potenze, 0, Potenze.Length)

                    ' Each service is read from its own centralized calculation unit. No summation
                    ' over building units happens here, unlike the PV-based tables.
                    If Edificio.CENTRALIZZATO_Riscaldamento Then
                        Potenze(0) += Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qp_ren_Stagionale
                        Potenze(1) += Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qp_ren_Stagionale
                        Potenze(2) += Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qp_ren_Stagionale
                        Potenze(3) += Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qp_ren_Stagionale
                        Potenze(4) += Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qp_ren_Stagionale
                        Potenze(5) += Risultati_DettagliImpianto_2013.UnitaCalcoloT_CENTRALIZZATA.Qp_ren_Stagionale
                    Else
                        Unità = Risultati_DettagliImpianto_2013.UnitàImmobiliari.Find(GUID_Certificazione)
                        Potenze(0) += Unità.out_UnitaCalcoloH_2013.Qp_ren_Stagionale
                        Potenze(1) += Unità.out_UnitaCalcoloW_2013.Qp_ren_Stagionale
                        Potenze(2) += Unità.out_UnitaCalcoloC_2013.Qp_ren_Stagionale
                        Potenze(3) += Unità.out_UnitaCalcoloL_2013.Qp_ren_Stagionale
                        Potenze(4) += Unità.out_UnitaCalcoloV_2013.Qp_ren_Stagionale
                        Potenze(5) += Unità.out_UnitaCalcoloT_2013.Qp_ren_Stagionale
                    End If

                    field.Text = ""

                    txText.InputPosition = New InputPosition(field.Start)
                    Dim table2 As Table = txText.Tables.GetItem()

                    ' i is the first data row (3), and row counts the rows to write: 2 plus the
                    ' non-zero optional services. row - 1 rows are added, so H, W and each
                    ' non-zero later service get a line.
                    Dim i As Integer = 3
                    Dim row As Integer = 2
                    If Potenze(2) <> 0.0 Then row = row + 1
                    If Potenze(3) <> 0.0 Then row = row + 1
                    If Potenze(4) <> 0.0 Then row = row + 1
                    If Potenze(5) <> 0.0 Then row = row + 1
                    If row > 1 Then
                        table2.Rows.Add(TableAddPosition.After, row - 1)
                    End If

                    ' Two columns only: the service letter and the value with two decimals.
                    For j = 0 To 5
                        If Potenze(j) = 0.0 And j > 1 Then
                        Else
                            ScriviCella_TabelleVariabili(txText, table2, i, 1, Choose(j + 1, "H", "W", "C", "L", "V", "T"))
                            txText.Selection.ParagraphFormat.Alignment = 3
                            ScriviCella_TabelleVariabili(txText, table2, i, 2, Potenze(j).ToString("N2"))
                            txText.Selection.ParagraphFormat.Alignment = 2
                            i = i + 1
                        End If
                    Next

                ' Non-renewable primary energy per service, with the same sources, row counting
                ' and layout as the renewable table.
                Case "EN_PRI_NREN"


                    If Not progettoCorrente.IsEmiliaRomagna AndAlso Not progettoCorrente.IsAosta Then Continue While

                    Array.Clear(Potenze, 0, Potenze.Length)

                    If Edificio.CENTRALIZZATO_Riscaldamento Then
                        Potenze(0) += Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qp_nren_Stagionale
                        Potenze(1) += Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qp_nren_Stagionale
                        Potenze(2) += Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qp_nren_Stagionale
                        Potenze(3) += Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qp_nren_Stagionale
                        Potenze(4) += Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qp_nren_Stagionale
                        Potenze(5) += Risultati_DettagliImpianto_2013.UnitaCalcoloT_CENTRALIZZATA.Qp_nren_Stagionale
                    Else
                        Unità = Risultati_DettagliImpianto_2013.UnitàImmobiliari.Find(GUID_Certificazione)
                        Potenze(0) += Unità.out_UnitaCalcoloH_2013.Qp_nren_Stagionale
                        Potenze(1) += Unità.out_UnitaCalcoloW_2013.Qp_nren_Stagionale
                        Potenze(2) += Unità.out_UnitaCalcoloC_2013.Qp_nren_Stagionale
                        Potenze(3) += Unità.out_UnitaCalcoloL_2013.Qp_nren_Stagionale
                        Potenze(4) += Unità.out_UnitaCalcoloV_2013.Qp_nren_Stagionale
                        Potenze(5) += Unità.out_UnitaCalcoloT_2013.Qp_nren_Stagionale
                    End If

                    field.Text = ""

                    txText.InputPosition = New InputPosition(field.Start)
                    Dim table2 As Table = txText.Tables.GetItem()

                    Dim i As Integer = 3
                    Dim row As Integer = 2
                    If Potenze(2) <> 0.0 Then row = row + 1
                    If Potenze(3) <> 0.0 Then row = row + 1
                    If Potenze(4) <> 0.0 Then row = row + 1
                    If Potenze(5) <> 0.0 Then row = row + 1
                    If row > 1 Then
                        table2.Rows.Add(TableAddPosition.After, row - 1)
                    End If

                    For j = 0 To 5
                        If Potenze(j) = 0.0 And j > 1 Then
                        Else
                            ScriviCella_TabelleVariabili(txText, table2, i, 1, Choose(j + 1, "H", "W", "C", "L", "V", "T"))
                            txText.Selection.ParagraphFormat.Alignment = 3
                            ScriviCella_TabelleVariabili(txText, table2, i, 2, Potenze(j).ToString("N2"))
                            txText.Selection.ParagraphFormat.Alignment = 2
                            i = i + 1
                        End If
                    Next

                ' Total primary energy per service, built exactly like the renewable and
                ' non-renewable tables above.
                Case "EN_PRI_TOT"


                    If Not progettoCorrente.IsEmiliaRomagna AndAlso Not progettoCorrente.IsAosta Then Continue While

                    Array.Clear(Potenze, 0, Potenze.Length)

                    If Edificio.CENTRALIZZATO_Riscaldamento Then
                        Potenze(0) += Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.QpTot_Stagionale
                        Potenze(1) += Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.QpTot_Stagionale
                        Potenze(2) += Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.QpTot_Stagionale
                        Potenze(3) += Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.QpTot_Stagionale
                        Potenze(4) += Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.QpTot_Stagionale
                        Potenze(5) += Risultati_DettagliImpianto_2013.UnitaCalcoloT_CENTRALIZZATA.QpTot_Stagionale
                    Else
                        Unità = Risultati_DettagliImpianto_2013.UnitàImmobiliari.Find(GUID_Certificazione)
                        Potenze(0) += Unità.out_UnitaCalcoloH_2013.QpTot_Stagionale
                        Potenze(1) += Unità.out_UnitaCalcoloW_2013.QpTot_Stagionale
                        Potenze(2) += Unità.out_UnitaCalcoloC_2013.QpTot_Stagionale
                        Potenze(3) += Unità.out_UnitaCalcoloL_2013.QpTot_Stagionale
                        Potenze(4) += Unità.out_UnitaCalcoloV_2013.QpTot_Stagionale
                        Potenze(5) += Unità.out_UnitaCalcoloT_2013.QpTot_Stagionale
                    End If

                    field.Text = ""

                    txText.InputPosition = New InputPosition(field.Start)
                    Dim table2 As Table = txText.Tables.GetItem()

                    Dim i As Integer = 3
                    Dim row As Integer = 2
                    If Potenze(2) <> 0.0 Then row = row + 1
                    If Potenze(3) <> 0.0 Then row = row + 1
                    If Potenze(4) <> 0.0 Then row = row + 1
                    If Potenze(5) <> 0.0 Then row = row + 1
                    If row > 1 Then
                        table2.Rows.Add(TableAddPosition.After, row - 1)
                    End If

                    For j = 0 To 5
                        If Potenze(j) = 0.0 And j > 1 Then
                        Else
                            ScriviCella_TabelleVariabili(txText, table2, i, 1, Choose(j + 1, "H", "W", "C", "L", "V", "T"))
                            txText.Selection.ParagraphFormat.Alignment = 3
                            ScriviCella_TabelleVariabili(txText, table2, i, 2, Potenze(j).ToString("N2"))
                            txText.Selection.ParagraphFormat.Alignment = 2
                            i = i + 1
                        End If
                    Next

                ' The field is cleared, and the cell at row 3, column 1 of its table is
                ' overwritten with an empty string, blanking that cell's content.
                Case "VERSOSTGENRENDUTILE"
                    'nascondo attestazione verso stg nel caso di Climatizzazione invernale
                    field.Text = ""

                    txText.InputPosition = New InputPosition(field.Start)
                    Dim table As Table = txText.Tables.GetItem()
                    ' Row 3, column 1 is passed here in the same argument order as the other table
                    ' writes.
                    ScriviCella_TabelleVariabili(txText, table, 3, 1, "")

                ' Visual Basic cases do not fall through, so these four names match but do
                ' nothing. Their fields keep their template text and are not handled by the
                ' requirement branch below.
                Case "VERSOSTGENPDCH"
                Case "VERSOSTGENPDCC"
                Case "VERSOSTGENRENDUTILE_W"
                Case "VERSOSTGENPDCW"
                ' The minimum technological requirement for lighting prints "Si" or "No" from the
                ' stored checkbox.
                Case "REQUISITIMINIMI_TECNOLOGICI"
                    field.Text = ""
                    ' IIf evaluates both results and returns Object, which is assigned as "Si" or
                    ' "No".
                    field.Text = IIf(testi10.Legge90_chkImpiantiIlluminazione_RequisitiMinimi, "Si", "No")

                Case "REQUISITIMINIMI_TECNOLOGICI_V"
                    field.Text = ""
                    field.Text = IIf(testi10.Legge90_chkImpiantiVentilazione_RequisitiMinimi, "Si", "No")

                ' These names are matched so they stay outside every other branch, and their
                ' fields keep the template content.
                Case "CONTFORNITCALSI"
                Case "CONTDIRCALSI"
                Case "CONTDIRCALNO"
                Case "CONTINDIRCALSI"


                Case "RIPSPESEUNI10200SI"

                Case "CONTWSI"

                ' The end marker is emptied and the caret is left on it with a zero-length
                ' selection, so editing resumes at the end of the inserted report.
                Case "fine".ToUpper
                    field.Text = ""
                    txText.Selection.Start = field.Start
                    txText.Selection.Length = 0
            End Select
        End While

        ' The local references to the texts and the certification are released once all fields
        ' have been processed.
        testi10 = Nothing
        Certificazione = Nothing

    End Sub

#End Region

End Class
End Namespace
