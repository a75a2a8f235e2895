' Builds the ENEA energy performance certificate sworn statement for the post-operam project as a
' Word file by mail-merging one row of figures into a copy of a template. The results object
' loaded from the temporary folder supplies most values: energy indices, surfaces, volume, limits
' and class. The method also totals renewable sources from the building's PV, mini-wind and solar
' thermal systems, limited to units flagged InterventoSuperBonus. All values go into a
' single-table DataSet whose column names and order must match the template's merge fields and the
' positional Rows.Add call.
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.SuperGrid
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.DocIO
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar.Controls
Imports System.IO
Imports System.Drawing.Imaging
Imports TERMOLOG.Archivi.Risultati
Imports TERMOLOG.Archivi
Imports System.Security.Cryptography
Imports DevComponents.Tree
Imports TERMOLOG.Archivi.Solare
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports Ty = Syncfusion.DocIO.DLS.TextSelection

Partial Public Class clStampaAsseverazione


    ''' <summary>
    ''' Returns the path of the merged copy in foldertemp, typed as Object because no return type is
    ''' declared. Reads the building and project through ClGlobal, p_ed and p_prog, and reads heated
    ''' zones from zoneriscaldate.
    ''' </summary>
    Public Function StampaPortaleEneaAPEProgPost(pScenarioSelezionatoDallUtente As Archivi.Certificazione.Scenario, zoneriscaldate As Archivi.Edificio.clCollezione_ZoneRiscaldate)

        ' Any statement that throws is skipped and the next one runs. A missing template or an
        ' unloadable solar file therefore does not stop the method, and the same path is still
        ' returned.
        On Error Resume Next

        'Copio il modello
        Dim fnTemp = IO.Path.Combine(foldertemp, "Stampa_asseverazione_ENEA_APE.docx")
        ' Each call starts from a fresh copy of the template. The merge writes only to this copy,
        ' so the template in Folder_Templates is never changed.
        If File.Exists(fnTemp) Then File.Delete(fnTemp)
        Dim f = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Stampa_asseverazione_ENEA_APE.docx")
        File.Copy(f, fnTemp, True)

        'carico i risultati del progetto postoperam
        Dim outputProg As Archivi.Risultati.Stampa.clCertificazionePerStampa
        Dim E_COSA_CALCOLO As Archivi.ClGlobal.E_COSA_CALCOLO
        ' E_COSA_CALCOLO goes through the default-parameters routine before reaching the
        ' constructor below, which loads the stored results for the building identified by
        ' p_ed.GUID.
        Archivi.ClGlobal.OutputXML_IMPIANTO_ParametriDefault(E_COSA_CALCOLO)
        outputProg = New Archivi.Risultati.Stampa.clCertificazionePerStampa("", foldertemp, p_ed.GUID,
                                                                                                     False, False, False, False, "", E_COSA_CALCOLO)

        ' With ClearFields False, merge fields that get no value stay in the document.
        ' MappedFields is cleared, so merge fields match DataSet columns only by identical name.
        Dim Word_Documento As New WordDocument
        Word_Documento.Open(fnTemp, FormatType.Docx)
        Word_Documento.MailMerge.RemoveEmptyGroup = False
        Word_Documento.MailMerge.RemoveEmptyParagraphs = True
        Word_Documento.MailMerge.ClearFields = False
        Word_Documento.MailMerge.MappedFields.Clear()

        ' Holds the merge commands. Each DictionaryEntry names a DataSet table whose rows fill the
        ' template group of the same name.
        Dim al As New ArrayList
        Dim keyValue As DictionaryEntry

        Dim DataSet1 As New DataSet
        DataSet1.Tables.Add("DatiEneaAPE")

        ''APE ENEA '' NAME ''
        DataSet1.Tables("DatiEneaAPE").Columns.Add("Raff", System.Type.GetType("System.String"))
        DataSet1.Tables("DatiEneaAPE").Columns.Add("TipologiaCostruttiva", System.Type.GetType("System.String"))
        DataSet1.Tables("DatiEneaAPE").Columns.Add("VolLordoEd", System.Type.GetType("System.String"))
        DataSet1.Tables("DatiEneaAPE").Columns.Add("SUtile", System.Type.GetType("System.String"))
        DataSet1.Tables("DatiEneaAPE").Columns.Add("SUtileRaff", System.Type.GetType("System.String"))
        DataSet1.Tables("DatiEneaAPE").Columns.Add("H", System.Type.GetType("System.String"))
        DataSet1.Tables("DatiEneaAPE").Columns.Add("W", System.Type.GetType("System.String"))
        DataSet1.Tables("DatiEneaAPE").Columns.Add("VMC", System.Type.GetType("System.String"))
        DataSet1.Tables("DatiEneaAPE").Columns.Add("C", System.Type.GetType("System.String"))
        DataSet1.Tables("DatiEneaAPE").Columns.Add("L", System.Type.GetType("System.String"))
        DataSet1.Tables("DatiEneaAPE").Columns.Add("T", System.Type.GetType("System.String"))
        DataSet1.Tables("DatiEneaAPE").Columns.Add("tempProgetto", System.Type.GetType("System.String"))
        DataSet1.Tables("DatiEneaAPE").Columns.Add("PpiccoFV", System.Type.GetType("System.String"))
        DataSet1.Tables("DatiEneaAPE").Columns.Add("PnomEolico", System.Type.GetType("System.String"))
        DataSet1.Tables("DatiEneaAPE").Columns.Add("supSolareTermico", System.Type.GetType("System.String"))
        DataSet1.Tables("DatiEneaAPE").Columns.Add("descrizioneEdificio", System.Type.GetType("System.String"))
        DataSet1.Tables("DatiEneaAPE").Columns.Add("Ep_H_nren", System.Type.GetType("System.String"))
        DataSet1.Tables("DatiEneaAPE").Columns.Add("Ep_H_ren", System.Type.GetType("System.String"))
        DataSet1.Tables("DatiEneaAPE").Columns.Add("E_p_H_nrent", System.Type.GetType("System.String"))
        DataSet1.Tables("DatiEneaAPE").Columns.Add("E_p_H_ren", System.Type.GetType("System.String"))
        DataSet1.Tables("DatiEneaAPE").Columns.Add("Ep_C_nren", System.Type.GetType("System.String"))
        DataSet1.Tables("DatiEneaAPE").Columns.Add("Ep_C_ren", System.Type.GetType("System.String"))
        DataSet1.Tables("DatiEneaAPE").Columns.Add("E_p_C_nren", System.Type.GetType("System.String"))
        DataSet1.Tables("DatiEneaAPE").Columns.Add("E_p_C_ren", System.Type.GetType("System.String"))
        DataSet1.Tables("DatiEneaAPE").Columns.Add("EPi_involucSenzaUM", System.Type.GetType("System.String"))
        DataSet1.Tables("DatiEneaAPE").Columns.Add("EPi_involuc_limite", System.Type.GetType("System.String"))
        DataSet1.Tables("DatiEneaAPE").Columns.Add("Legge90_ASolEst_ASupUtile", System.Type.GetType("System.String"))
        DataSet1.Tables("DatiEneaAPE").Columns.Add("Legge90_Yie", System.Type.GetType("System.String"))
        DataSet1.Tables("DatiEneaAPE").Columns.Add("EP_gl_nren", System.Type.GetType("System.String"))
        DataSet1.Tables("DatiEneaAPE").Columns.Add("EP_gl_nren_limite", System.Type.GetType("System.String"))
        DataSet1.Tables("DatiEneaAPE").Columns.Add("ClasseInvolucroInverno", System.Type.GetType("System.String"))
        DataSet1.Tables("DatiEneaAPE").Columns.Add("ClasseInvolucroEstate", System.Type.GetType("System.String"))
        DataSet1.Tables("DatiEneaAPE").Columns.Add("classe", System.Type.GetType("System.String"))
        DataSet1.Tables("DatiEneaAPE").Columns.Add("nzeb", System.Type.GetType("System.String"))

        al.Clear()
        keyValue = New DictionaryEntry("DatiEneaAPE", String.Empty)
        al.Add(keyValue)

        ' The accumulators start at zero, so with no qualifying systems the printed fields read
        ' 0.00.
        Dim SupImpRinnovabile = 0.0
        Dim PnomEolico = 0.0
        Dim supSolareTermico = 0.0


        'CALCOLO SUP IMP RINNOVABILE-----------------------------------------------------------------------------------------------------------------------------

        Dim GUID_UI_SOLARI_TOTALE_MQ = New List(Of String)()

        Dim j As Int32
        For j = 0 To Archivi.ClGlobal.edificio.UnitàImmobiliari.Count - 1
            If Archivi.ClGlobal.edificio.UnitàImmobiliari(j).Dati_Aggiuntivi.InterventoSuperBonus = True Then
                GUID_UI_SOLARI_TOTALE_MQ.Add(Archivi.ClGlobal.edificio.UnitàImmobiliari(j).GUID)
            End If
        Next

        For j = 0 To Archivi.ClGlobal.edificio.SolariFotovoltaici.Count - 1
            With Archivi.ClGlobal.edificio.SolariFotovoltaici(j)
                ' Only PV systems whose Stato equals DEFAULT_Stato contribute. Every other state
                ' is skipped.
                If .Stato <> Archivi.ClGlobal.DEFAULT_Stato Then Continue For

                ' Loads the PV system's own data file from the temporary folder. Its panel
                ' efficiency becomes the multiplier for the capture area.
                Dim Solare As New clSolarePhv(.nomeFileSlrY(foldertemp), "", foldertemp)

                Solare.Carica()

                Dim PROD_SOLAR As Single = Solare.dblEffPannello

                Dim AREA_KW_UI As Double = 0.0
                Dim tempSperic = 0.0
                ' This is the same gross dispersing surface for every PV system. It is the divisor
                ' of the unit share used for centralized heating.
                tempSperic = outputProg.SLordaDisperdente

                Dim area_ui = 0.0
                ' Sums Superficie_2013 over the InterventoSuperBonus units this PV system serves.
                ' When it serves none, area_ui stays 0 and the centralized share below adds
                ' nothing.
                For k = 0 To Archivi.ClGlobal.edificio.UnitàImmobiliari.Count - 1
                    If Archivi.ClGlobal.edificio.UnitàImmobiliari(k).Dati_Aggiuntivi.InterventoSuperBonus = True Then
                        Dim b_stampa As Boolean = False  'Va valutato se sulla ui il solare è attivo..
                        If .ServeUI(Archivi.ClGlobal.edificio.UnitàImmobiliari(k).GUID) Then
                            area_ui += Archivi.ClGlobal.edificio.UnitàImmobiliari(k).Superficie_2013
                        End If
                    End If
                Next

                ' A system is counted only when the dispersing surface is positive, which also
                ' keeps the division from using zero. With centralized heating, a capture area of
                ' 20, efficiency 0.2, area_ui 100 and tempSperic 400 add 20*0.2*100/400 = 1.0.
                ' Otherwise the full 20*0.2 = 4.0 is added.
                If tempSperic > 0 Then
                    If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento = True Then
                        SupImpRinnovabile += Solare.AreaTotaleCaptazione * PROD_SOLAR * area_ui / tempSperic
                    Else
                        SupImpRinnovabile += Solare.AreaTotaleCaptazione * PROD_SOLAR
                    End If
                End If
            End With
        Next

        ' For each mini-wind system in the default state, each InterventoSuperBonus unit it serves
        ' adds its share of nominal power by floor area, divided by 1000. For example, potNomEl
        ' 3000, unit area 80 and building area 200 give 3000*80/200/1000 = 1.2 in PnomEolico.
        For j = 0 To Archivi.ClGlobal.edificio.MiniEolici.Count - 1
            If Archivi.ClGlobal.edificio.MiniEolici(j).Stato <> Archivi.ClGlobal.DEFAULT_Stato Then Continue For

            For i = 0 To Archivi.ClGlobal.edificio.UnitàImmobiliari.Count - 1
                If Archivi.ClGlobal.edificio.UnitàImmobiliari(i).Dati_Aggiuntivi.InterventoSuperBonus = True Then
                    If Archivi.ClGlobal.edificio.MiniEolici(j).listGUID_UI.Contains(Archivi.ClGlobal.edificio.UnitàImmobiliari(i).GUID) Then
                        If Archivi.ClGlobal.edificio.MiniEolici(j).Tipo = cl_MiniEolico.E_TIPO.MINIEOLICO Then
                            PnomEolico += (Archivi.ClGlobal.edificio.MiniEolici(j).potNomEl * Archivi.ClGlobal.edificio.UnitàImmobiliari(i).Superficie_2013 / Archivi.ClGlobal.edificio.Superficie_2013) / 1000.0
                        ElseIf Archivi.ClGlobal.edificio.MiniEolici(j).Tipo = cl_MiniEolico.E_TIPO.MINIEOLICO Then
                            SupImpRinnovabile += (Archivi.ClGlobal.edificio.MiniEolici(j).potNomEl * Archivi.ClGlobal.edificio.UnitàImmobiliari(i).Superficie_2013 / Archivi.ClGlobal.edificio.Superficie_2013) / 1000.0
                        End If
                    End If
                End If
            Next
        Next

        'SUP_SOL_ACS_RIC---------------------------------------------------------------------------------------------------------------------------------------

        If ClGlobal.edificio.SolariTermici.Count > 0 Then

            ' A solar thermal system counts only when at least one heated zone of an
            ' InterventoSuperBonus unit reaches it through an active 2013 branch. A heating branch
            ' must carry GUID_SI_H, or a hot-water branch must carry GUID_SI_W.
            For Each solare As cl_SolareTermico In ClGlobal.edificio.SolariTermici
                If solare.Stato <> Archivi.ClGlobal.DEFAULT_Stato Then Continue For

                Dim find_ui = False
                For i = 0 To zoneriscaldate.Count - 1
                    If GUID_UI_SOLARI_TOTALE_MQ.Contains(zoneriscaldate(i).GUID_UI) Then
                        If solare.boolServoH Then
                            For Each rH As cl_Ramificazione_H In zoneriscaldate(i).Get_Ramificazioni_H_Attive
                                If rH.boolAttiva_2013 AndAlso rH.GUID_SI = solare.GUID_SI_H Then
                                    find_ui = True
                                    Exit For
                                End If
                            Next
                        End If
                        If solare.boolServoW Then
                            ' A zone with no hot water moves straight to the next zone. A True
                            ' already set by a matching heating branch is kept and still counts at
                            ' the check after the loop.
                            If zoneriscaldate(i).boolACSassente Then Continue For
                            For Each r As cl_Ramificazione_W In zoneriscaldate(i).Get_Ramificazioni_W_Attive
                                If r.boolAttiva_2013 AndAlso r.GUID_SI = solare.GUID_SI_W Then
                                    find_ui = True
                                    Exit For
                                End If
                            Next
                        End If

                        ' Once a matching zone is found, the remaining zones are not checked. One
                        ' match is enough to include the system once.
                        If find_ui Then Exit For
                    End If
                Next

                If find_ui = False Then Continue For

                ' The system's own data file is loaded only for systems that passed the zone
                ' check, and its area is read from it.
                Dim SolareCalc As New clSolare(solare.nomeFileSlrX(foldertemp), "", foldertemp)

                SolareCalc.Carica(True)

                ' When the system is set to compute the minimum required area, that
                ' input-or-minimum figure is summed. Otherwise the total capture area is summed.
                If SolareCalc.boolCalcolaAreaMinimaNecessaria = True Then
                    supSolareTermico += SolareCalc.AreaINPUT_o_MinimaNecessaria
                Else
                    supSolareTermico += SolareCalc.AreaTotaleCaptazione
                End If
            Next
        End If
        '------------------------------------------------------------------------------------------------------------------------------------------------------------

        Dim ClasseInvolucroInvernoStringa As String = String.Empty
        Dim ClasseInvolucroEstateStringa As String = String.Empty

        ' Maps the winter and summer envelope quality indicators to the adjectives printed in the
        ' certificate. Any value other than the three listed leaves an empty string.
        Select Case outputProg.Certificazione_Legge90.Indicatore_Fabbricato_Inverno
            Case clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Alto
                ClasseInvolucroInvernoStringa = "Alta"
            Case clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Medio
                ClasseInvolucroInvernoStringa = "Media"
            Case clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso
                ClasseInvolucroInvernoStringa = "Bassa"
        End Select
        Select Case outputProg.Certificazione_Legge90.Indicatore_Fabbricato_Estate
            Case clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Alto
                ClasseInvolucroEstateStringa = "Alta"
            Case clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Medio
                ClasseInvolucroEstateStringa = "Media"
            Case clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso
                ClasseInvolucroEstateStringa = "Bassa"
        End Select

        ' The service columns print X when the building has that service and a blank when the
        ' project marks it absent. The cooling column prints NO when there is no cooling system
        ' and SI otherwise.
        DataSet1.Tables("DatiEneaAPE").Rows.Add(IIf(ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 = True, "NO", "SI"),
                                    TERMOLOG.Archivi.clProgetto.TipoCostruttiva_APE_Legge90_DaEnumAString(ClGlobal.prog.TipoCostruttiva_APE_Legge90),
                                    Format(outputProg.VLordo_H, "#,##0.0"),
                                    Format(outputProg.SNetta_H, "#,##0.0"),
                                    Format(outputProg.SNetta_C, "#,##0.0"),
                                    IIf(p_prog.EdificioNonDotatoDiImpianto_RISC_2013 = True, " ", "X"),
                                    IIf(p_prog.EdificioNonDotatoDiImpianto_ACS_2013 = True, " ", "X"),
                                    IIf(p_prog.EdificioNonDotatoDiImpianto_VENT_2013 = True, " ", "X"),
                                    IIf(p_prog.EdificioNonDotatoDiImpianto_RAFF_2013 = True, " ", "X"),
                                    IIf(p_prog.EdificioNonDotatoDiImpianto_ILL_2013 = True, " ", "X"),
                                    IIf(p_prog.EdificioNonDotatoDiImpianto_TRA_2013 = True, " ", "X"),
                                    p_prog.istanzaComune.TRif.ToString("N2"),
                                    SupImpRinnovabile.ToString("N2"),
                                    PnomEolico.ToString("N2"),
                                    supSolareTermico.ToString("N2"),
                                    Me.p_ed.Descrizione,
                                    Format(outputProg.Ep_H_nren, "#,##0.00"),
                                    Format(outputProg.Ep_H_ren, "#,##0.00"),
                                    Format(outputProg.Ep_H_nren * outputProg.SNetta_H, "#,##0.00"),
                                    Format(outputProg.Ep_H_ren * outputProg.SNetta_H, "#,##0.00"),
                                    Format(outputProg.Ep_C_nren, "#,##0.00"),
                                    Format(outputProg.Ep_C_ren, "#,##0.00"),
                                    Format(outputProg.Ep_C_nren * outputProg.SNetta_H, "#,##0.00"),
                                    Format(outputProg.Ep_C_ren * outputProg.SNetta_H, "#,##0.00"),
                                    Format(outputProg.Ep_invol_H, "#,##0.00"),
                                    Format(outputProg.Ep_invol_H_limite_CER, "#,##0.00"),
                                    Format(outputProg.ASolEst_ASupUtile, "#,##0.00"),
                                    Format(outputProg.Yie, "#,##0.00"),
                                    Format(outputProg.Ep_gl_nren, "#,##0.00"),
                                     Format(outputProg.Ep_gl_Limite_nren_CER, "#,##0.00"),
                                    ClasseInvolucroInvernoStringa,
                                    ClasseInvolucroEstateStringa,
                                    clCertificazione_Immagini_Legge90.E_CLASSE_GetDescriptionFromEnum(outputProg.Certificazione_Legge90.Classe),
                                     IIf(p_prog.EdificioEnergiaQuasiZero = True, "SI", "NO"))


        ' Merges the single DatiEneaAPE row into the matching template group, then saves over the
        ' temporary copy. The document is closed before its path is returned for opening in Word.
        Word_Documento.MailMerge.ExecuteNestedGroup(DataSet1, al)
        Word_Documento.Save(fnTemp)
        Word_Documento.Close()

        Return fnTemp ' modello pronto da aprire in Word.
    End Function


End Class
