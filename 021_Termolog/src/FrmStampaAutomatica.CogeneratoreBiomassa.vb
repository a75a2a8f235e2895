' Both routines append one generator's data sheet to the document in txText. Each picks a template
' for the project's region, loads it at the current selection, and then fills every application
' field from that point onward from the generator object, matching fields by their first parameter
' regardless of case. The cogeneration routine fills its curves from a running counter, so the
' order of the fields matters. Each routine ends by blanking its closing marker field and moving
' the caret onto it. A later routine therefore loads its template where this sheet ends.
Option Strict Off
Imports System.IO
Imports System.Drawing.Printing
Imports TERMOLOG.Documenti
Imports TERMOLOG.Strumenti
Imports RensaTra
Imports TERMOLOG.Archivi

Partial Public Class FrmStampaAutomatica
    Inherits LogicalForm

#Region "SOSTITUISCI CAMPI"

    ''' <summary>
    ''' Fills a cogeneration sheet from gen. The field text comes from gen's display strings,
    ''' numbers formatted with the current culture, and four 10-point load curves. Run it with the
    ''' caret where the sheet belongs.
    ''' </summary>
    Private Sub SostituisciCampi_COGENERATORE(ByVal singoloServizio As Archivi.clDati.E_SINGOLO_SERVIZIO, ByVal risultati_2013 As Archivi.clCertificazione_OUTPUT, ByVal gen As Archivi.clSingoloCogeneratore, ByVal gen_CALCOLO_2013 As Archivi.clGeneratore_Calcolo_2013)

        ' Any failing statement is skipped and execution goes on with the next one. A missing
        ' template, a curve index out of range or a null property leaves that field's text as it
        ' was, and the loop continues.
        On Error Resume Next

        Dim temp As String

        ' Emilia-Romagna takes precedence over Lombardia. Any other region falls back to the
        ' generic cogeneration template.
        If p_prog.IsEmiliaRomagna Then
            temp = IO.Path.Combine(Programma.Folder_Templates, "Generatori_Cogenerazione_ER.DOC")
        Else
            If p_prog.IsLombardia Then
                temp = IO.Path.Combine(Programma.Folder_Templates, "Generatori_Cogenerazione_RL.DOC")
            Else
                temp = IO.Path.Combine(Programma.Folder_Templates, "Generatori_Cogenerazione.DOC")
            End If
        End If

        ' The caret position is saved before loading. Only fields at or after it are filled, so
        ' fields of sheets inserted earlier keep their values.
        Dim sStart As Integer = txText.Selection.Start

        ' Imports the template's Word fields as application fields, so Parameters(0) can carry the
        ' field name that the Select below matches.
        Dim ls As New TXTextControl.LoadSettings
        ls.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.MSWord


        ' All three template names end in ".DOC", so the MSWord stream type is what loads them. A
        ' ".docx" name would be read as WordprocessingML instead.
        If temp.ToLower.EndsWith(".docx") Then
            Call txText.Selection.Load(temp, TXTextControl.StreamType.WordprocessingML, ls)
        Else
            Call txText.Selection.Load(temp, TXTextControl.StreamType.MSWord, ls)
        End If

        ' This is the index into the curve arrays. It is shared by all four curve blocks and
        ' advanced by each field in the order the fields are met.
        Dim ctr_EL As Int32 = 0


        ' The whole field collection is walked. The start test filters out fields before the saved
        ' caret position.
        For Each singoloField As TXTextControl.ApplicationField In txText.ApplicationFields
            If singoloField.Start >= sStart Then
                ' Both sides are upper-cased, so "rendter" in a template still matches "RendTer".
                ' Unknown names fall through to Case Else and are left untouched.
                Select Case singoloField.Parameters(0).ToUpper
                    Case "MotCogen".ToUpper
                        singoloField.Text = gen.Stampa_TipoDiMotore
                    Case "Funz".ToUpper
                        singoloField.Text = gen.Stampa_Funzionamento
                    Case "FC".ToUpper
                        singoloField.Text = gen.FC_min.ToString("0.00")
                    Case "PnEl".ToUpper
                        singoloField.Text = gen.Fi_el_nom.ToString("0.00")
                    Case "PnTer".ToUpper
                        singoloField.Text = gen.Fi_CG_ter_out_nom.ToString("0.00")
                    Case "RendEl".ToUpper
                        ' Efficiency is stored as a fraction and printed as a percentage with one
                        ' decimal. For example, eta_el 0.345 gives "34.5".
                        singoloField.Text = Format(gen.eta_el * 100, "0.0")
                    Case "RendTer".ToUpper
                        singoloField.Text = Format(gen.eta_ter * 100, "0.0")
                        ' Resetting here means the first curve field after the thermal efficiency
                        ' reads element 0.
                        ctr_EL = 0
                    Case "10TERBassa".ToUpper
                        ' The array index comes from the counter, not from the number in the field
                        ' name. If 10, 20 … 100TERBassa appear in that order, they read CurvaL(0)
                        ' through CurvaL(9). If 30 came before 20, it would read index 1.
                        singoloField.Text = gen.CurvaL(ctr_EL).ToString("0.00")
                        ctr_EL += 1
                    Case "20TERBassa".ToUpper
                        singoloField.Text = gen.CurvaL(ctr_EL).ToString("0.00")
                        ctr_EL += 1
                    Case "30TERBassa".ToUpper
                        singoloField.Text = gen.CurvaL(ctr_EL).ToString("0.00")
                        ctr_EL += 1
                    Case "40TERBassa".ToUpper
                        singoloField.Text = gen.CurvaL(ctr_EL).ToString("0.00")
                        ctr_EL += 1
                    Case "50TERBassa".ToUpper
                        singoloField.Text = gen.CurvaL(ctr_EL).ToString("0.00")
                        ctr_EL += 1
                    Case "60TERBassa".ToUpper
                        singoloField.Text = gen.CurvaL(ctr_EL).ToString("0.00")
                        ctr_EL += 1
                    Case "70TERBassa".ToUpper
                        singoloField.Text = gen.CurvaL(ctr_EL).ToString("0.00")
                        ctr_EL += 1
                    Case "80TERBassa".ToUpper
                        singoloField.Text = gen.CurvaL(ctr_EL).ToString("0.00")
                        ctr_EL += 1
                    Case "90TERBassa".ToUpper
                        singoloField.Text = gen.CurvaL(ctr_EL).ToString("0.00")
                        ctr_EL += 1
                    Case "100TERBassa".ToUpper
                        singoloField.Text = gen.CurvaL(ctr_EL).ToString("0.00")
                        ' The 100% point closes the low-temperature thermal curve and sets the
                        ' counter back to 0 for the next block.
                        ctr_EL = 0

                    Case "10TERAlta".ToUpper
                        ' The high-temperature thermal curve reads CurvaH with the same counting
                        ' scheme. It needs the counter at 0, which the 100TERBassa field or
                        ' RendTer provides.
                        singoloField.Text = gen.CurvaH(ctr_EL).ToString("0.00")
                        ctr_EL += 1
                    Case "20TERAlta".ToUpper
                        singoloField.Text = gen.CurvaH(ctr_EL).ToString("0.00")
                        ctr_EL += 1
                    Case "30TERAlta".ToUpper
                        singoloField.Text = gen.CurvaH(ctr_EL).ToString("0.00")
                        ctr_EL += 1
                    Case "40TERAlta".ToUpper
                        singoloField.Text = gen.CurvaH(ctr_EL).ToString("0.00")
                        ctr_EL += 1
                    Case "50TERAlta".ToUpper
                        singoloField.Text = gen.CurvaH(ctr_EL).ToString("0.00")
                        ctr_EL += 1
                    Case "60TERAlta".ToUpper
                        singoloField.Text = gen.CurvaH(ctr_EL).ToString("0.00")
                        ctr_EL += 1
                    Case "70TERAlta".ToUpper
                        singoloField.Text = gen.CurvaH(ctr_EL).ToString("0.00")
                        ctr_EL += 1
                    Case "80TERAlta".ToUpper
                        singoloField.Text = gen.CurvaH(ctr_EL).ToString("0.00")
                        ctr_EL += 1
                    Case "90TERAlta".ToUpper
                        singoloField.Text = gen.CurvaH(ctr_EL).ToString("0.00")
                        ctr_EL += 1
                    Case "100TERAlta".ToUpper
                        singoloField.Text = gen.CurvaH(ctr_EL).ToString("0.00")
                        ctr_EL = 0

                    Case "10ELBassa".ToUpper
                        ' The low-temperature electrical curve reads CurvaElL, indexed the same
                        ' way and reset again at its 100% field.
                        singoloField.Text = gen.CurvaElL(ctr_EL).ToString("0.00")
                        ctr_EL += 1
                    Case "20ELBassa".ToUpper
                        singoloField.Text = gen.CurvaElL(ctr_EL).ToString("0.00")
                        ctr_EL += 1
                    Case "30ELBassa".ToUpper
                        singoloField.Text = gen.CurvaElL(ctr_EL).ToString("0.00")
                        ctr_EL += 1
                    Case "40ELBassa".ToUpper
                        singoloField.Text = gen.CurvaElL(ctr_EL).ToString("0.00")
                        ctr_EL += 1
                    Case "50ELBassa".ToUpper
                        singoloField.Text = gen.CurvaElL(ctr_EL).ToString("0.00")
                        ctr_EL += 1
                    Case "60ELBassa".ToUpper
                        singoloField.Text = gen.CurvaElL(ctr_EL).ToString("0.00")
                        ctr_EL += 1
                    Case "70ELBassa".ToUpper
                        singoloField.Text = gen.CurvaElL(ctr_EL).ToString("0.00")
                        ctr_EL += 1
                    Case "80ELBassa".ToUpper
                        singoloField.Text = gen.CurvaElL(ctr_EL).ToString("0.00")
                        ctr_EL += 1
                    Case "90ELBassa".ToUpper
                        singoloField.Text = gen.CurvaElL(ctr_EL).ToString("0.00")
                        ctr_EL += 1
                    Case "100ELBassa".ToUpper
                        singoloField.Text = gen.CurvaElL(ctr_EL).ToString("0.00")
                        ctr_EL = 0

                    Case "10ELAlta".ToUpper
                        ' The high-temperature electrical curve reads CurvaEl. Its first field
                        ' relies on the preceding 100ELBassa field having reset the counter.
                        singoloField.Text = gen.CurvaEl(ctr_EL).ToString("0.00")
                        ctr_EL += 1
                    Case "20ELAlta".ToUpper
                        singoloField.Text = gen.CurvaEl(ctr_EL).ToString("0.00")
                        ctr_EL += 1
                    Case "30ELAlta".ToUpper
                        singoloField.Text = gen.CurvaEl(ctr_EL).ToString("0.00")
                        ctr_EL += 1
                    Case "40ELAlta".ToUpper
                        singoloField.Text = gen.CurvaEl(ctr_EL).ToString("0.00")
                        ctr_EL += 1
                    Case "50ELAlta".ToUpper
                        singoloField.Text = gen.CurvaEl(ctr_EL).ToString("0.00")
                        ctr_EL += 1
                    Case "60ELAlta".ToUpper
                        singoloField.Text = gen.CurvaEl(ctr_EL).ToString("0.00")
                        ctr_EL += 1
                    Case "70ELAlta".ToUpper
                        singoloField.Text = gen.CurvaEl(ctr_EL).ToString("0.00")
                        ctr_EL += 1
                    Case "80ELAlta".ToUpper
                        singoloField.Text = gen.CurvaEl(ctr_EL).ToString("0.00")
                        ctr_EL += 1
                    Case "90ELAlta".ToUpper
                        singoloField.Text = gen.CurvaEl(ctr_EL).ToString("0.00")
                        ctr_EL += 1
                    Case "100ELAlta".ToUpper
                        singoloField.Text = gen.CurvaEl(ctr_EL).ToString("0.00")

                    ' The end marker is emptied and the caret is moved onto it with no selection.
                    ' The next template then loads at the end of this sheet rather than at the
                    ' original insertion point.
                    Case "fineCOGE".ToUpper
                        singoloField.Text = ""
                        txText.Selection.Start = singoloField.Start
                        txText.Selection.Length = 0

                    ' Fields belonging to other sheets or static text fall here and keep their
                    ' content.
                    Case Else
                        'Nel caso di comandi indefiniti
                End Select
            End If
        Next

    End Sub

    ''' <summary>
    ''' Fills a biomass generator sheet. The fluid field also needs the thermal plant identified by
    ''' GUID_CT_2013 and the service whose plant system is to be described.
    ''' </summary>
    Private Sub SostituisciCampi_BIOMASSA(ByVal singoloServizio As Archivi.clDati.E_SINGOLO_SERVIZIO, ByVal risultati_2013 As Archivi.clCertificazione_OUTPUT,
                                          ByVal gen As Archivi.clGeneratore_Biomassa, ByVal gen_CALCOLO_2013 As Archivi.clGeneratore_Calcolo_2013, GUID_CT_2013 As String)
        Dim singoloField As TXTextControl.ApplicationField

        ' Errors are skipped statement by statement here as well. A failed lookup or a missing
        ' value leaves that field's text unchanged.
        On Error Resume Next

        Dim temp As String = ""

        ' Region precedence and the generic fallback match the cogeneration routine, with the
        ' biomass templates.
        If p_prog.IsEmiliaRomagna Then
            temp = IO.Path.Combine(Programma.Folder_Templates, "Generatori_Biomassa_ER.DOC")
        Else
            If p_prog.IsLombardia Then
                temp = IO.Path.Combine(Programma.Folder_Templates, "Generatori_Biomassa_RL.DOC")
            Else
                temp = IO.Path.Combine(Programma.Folder_Templates, "Generatori_Biomassa.DOC")
            End If
        End If

        ' The saved caret position limits filling to the biomass sheet about to be loaded and to
        ' whatever follows it.
        Dim sStart As Integer = txText.Selection.Start

        Dim ls As New TXTextControl.LoadSettings
        ls.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.MSWord


        If temp.ToLower.EndsWith(".docx") Then
            Call txText.Selection.Load(temp, TXTextControl.StreamType.WordprocessingML, ls)
        Else
            Call txText.Selection.Load(temp, TXTextControl.StreamType.MSWord, ls)
        End If


        ' The calculation method is read once. It decides only how PosizioneGen is worded.
        Dim metodo As clProgetto.METODO_DI_CALCOLO = p_prog.MetodoDiCalcolo_2013

        ' This holds the last looked-up value across iterations. If the service is not H, W or C,
        ' the field is written from the earlier value, or from the enum default when there was
        ' none.
        Dim fluido_Gen As Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico

        For Each singoloField In txText.ApplicationFields
            If singoloField.Start >= sStart Then
                Select Case singoloField.Parameters(0).ToUpper
                    Case "MaterialeGen".ToUpper
                        singoloField.Text = gen.Materiale
                    Case "PesoGen".ToUpper
                        ' The weight is printed with a thousands separator, one decimal and a
                        ' unit. For example, 1234.56 gives "1,234.6 kg" under a culture using
                        ' comma grouping.
                        singoloField.Text = Format(gen.Peso, "#,##0.0") + " kg"
                    Case "fluidoGen".ToUpper
                        ' The thermal plant is found by GUID. Its plant system for the requested
                        ' service (heating, hot water or cooling) then gives the distribution
                        ' type.
                        Select Case singoloServizio
                            Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                fluido_Gen = p_ed.SistemiImpiantistici_H.Find(p_ed.CentraliTermiche.Find(GUID_CT_2013).GUID_SI_H).Tipologia
                            Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                fluido_Gen = p_ed.SistemiImpiantistici_W.Find(p_ed.CentraliTermiche.Find(GUID_CT_2013).GUID_SI_W).Tipologia
                            Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                fluido_Gen = p_ed.SistemiImpiantistici_C.Find(p_ed.CentraliTermiche.Find(GUID_CT_2013).GUID_SI_C).Tipologia
                        End Select

                        ' Water-based systems print "Acqua", air-based ones "Aria", and direct
                        ' systems a dash. Other types leave the field as it was.
                        Select Case fluido_Gen
                            Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                                singoloField.Text = "Acqua"
                            Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                                singoloField.Text = "Aria"
                            Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                                singoloField.Text = "-"
                        End Select

                    Case "Rend100".ToUpper
                        ' Both efficiencies are fractions printed as percentages. For example, an
                        ' Eta100 of 0.92 gives "92.0".
                        singoloField.Text = Format(gen.Eta100() * 100, "#,##0.0")
                    Case "Rend30".ToUpper
                        singoloField.Text = Format(gen.Eta30 * 100, "#,##0.0")
                    Case "EmissioneBIO".ToUpper
                        singoloField.Text = ""
                        singoloField.Text = gen.Emissione
                    Case "PercUtilizzo".ToUpper
                        singoloField.Text = ""
                        singoloField.Text = gen.PercUtilizzo
                    Case "TmProg".ToUpper
                        ' Design flow and return temperatures are shown only for condensing
                        ' generators. For all others the field is blanked.
                        If gen.EunGeneratoreACondensazione Then
                            singoloField.Text = Format(gen.TemperaturaMandataProgetto, "#,##0.0")
                        Else
                            singoloField.Text = ""
                        End If
                    Case "TrProg".ToUpper
                        If gen.EunGeneratoreACondensazione Then
                            singoloField.Text = Format(gen.TemperaturaRitornoProgetto, "#,##0.0")
                        Else
                            singoloField.Text = ""
                        End If
                    Case "TmProg30".ToUpper
                        If gen.EunGeneratoreACondensazione Then
                            singoloField.Text = ""
                        Else
                            singoloField.Text = ""
                        End If
                    Case "TrProg30".ToUpper
                        If gen.EunGeneratoreACondensazione Then
                            singoloField.Text = ""
                        Else
                            singoloField.Text = ""
                        End If
                    Case "PosizioneGen".ToUpper
                        ' Under the simplified method the position comes from cmbF2 as a full
                        ' sentence, blank if it is neither value. Under B2 it comes from the
                        ' generator's location. B3 blanks the field, and other methods leave it
                        ' unchanged.
                        Select Case metodo
                            Case clProgetto.METODO_DI_CALCOLO.Semplificato
                                Dim stringa As String = ""
                                Select Case gen.cmbF2
                                    Case clGeneratoreBase_XML.E_F2.EsternoAmbienteRiscaldato
                                        stringa = "Generatore installato all'esterno dell'ambiente riscaldato."
                                    Case clGeneratoreBase_XML.E_F2.InternoAmbienteRiscaldato
                                        stringa = "Generatore installato all'interno dell'ambiente riscaldato."
                                End Select
                                singoloField.Text = stringa
                            Case clProgetto.METODO_DI_CALCOLO.Analitico_B2
                                Select Case gen.cmbUbicazioneGeneratore
                                    Case Is = clGeneratoreBase_XML.E_UBICAZIONE_GENERATORE.ESTERNO
                                        singoloField.Text = "All'esterno"
                                    Case Is = clGeneratoreBase_XML.E_UBICAZIONE_GENERATORE.CENTRALE_TECNOLOGICA
                                        singoloField.Text = "In centrale termica"
                                    Case Is = clGeneratoreBase_XML.E_UBICAZIONE_GENERATORE.INTERNO
                                        singoloField.Text = "All'interno"
                                End Select
                            Case clProgetto.METODO_DI_CALCOLO.Analitico_B3
                                singoloField.Text = ""
                        End Select
                    ' The biomass end marker plays the same role as the cogeneration one: the
                    ' caret is placed there for whatever is inserted next.
                    Case "fineBio".ToUpper
                        singoloField.Text = ""
                        txText.Selection.Start = singoloField.Start
                        txText.Selection.Length = 0

                    Case Else
                        'Nel caso di comandi indefiniti
                End Select
            End If
        Next

    End Sub


#End Region


End Class
