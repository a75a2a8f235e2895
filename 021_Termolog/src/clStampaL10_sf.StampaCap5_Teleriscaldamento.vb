' Produces two chapter-5 sections of a Word report by copying a template .doc over the working
' file, opening it with Syncfusion DocIO and filling its mail-merge groups from in-memory
' DataSets. stampaCap5_TELERISCALDAMENTO merges one row of district-heating generator data and
' results. stampaCap5_b merges three groups in sequence: a one-row summary from the caller's
' dictionary plus solar, lighting and transport yes/no boxes; one row per active emission branch;
' and one row per regulation entry. Besides its arguments, stampaCap5_b reads class state (p_prog,
' p_ed, ScenarioSuperBonus, UnitàImmobiliari, P_foldertemp). In each method the copy must precede
' Open, every group is merged before Save, and the result is written back to TemplateLavoro.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione
Imports System.Data.SqlServerCe


Partial Public Class clStampaL10_sf


    'ok 2017_5_b-c
    Public Sub stampaCap5_TELERISCALDAMENTO(ByRef TemplateLavoro As String, ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO, _
                                  ByVal GUID_EdificioImpianto_2012 As String, ByVal risultati_2013 As clCertificazione_OUTPUT, _
                                  ByVal gen As clTeleriscaldamento, _
                                  ByVal gen_CALCOLO_2013 As Archivi.clGeneratore_Calcolo_2013)



        ' With On Error Resume Next, any failing statement is skipped and the next one runs. A
        ' missing template or a null argument therefore never raises to the caller; the method
        ' simply returns with whatever the document holds.
        On Error Resume Next
        Dim templatePath As String = IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "Generatore_Teleriscaldamento_sf.doc")

        ' Overwrite is True, so every call starts the working file from a fresh template copy and
        ' leaves the template itself untouched.
        IO.File.Copy(templatePath, TemplateLavoro, True)
        Dim document As New Syncfusion.DocIO.DLS.WordDocument
        document.Open(TemplateLavoro, Syncfusion.DocIO.FormatType.Doc)

        ' With these merge settings, a group with no rows and the paragraphs left empty are
        ' removed, and fields with no matching column are cleared rather than printed.
        document.MailMerge.RemoveEmptyGroup = True
        document.MailMerge.RemoveEmptyParagraphs = True
        document.MailMerge.ClearFields = True

        ' With the mapping list empty, each merge field binds to the column with the same name.
        document.MailMerge.MappedFields.Clear()

        Dim CollectionNomiTabelle As New ArrayList
        Dim elementDictionary As DictionaryEntry
        Dim dataSet As New DataSet

        ' The table name must match the group region name in the template, and each column name
        ' below must match a merge field inside that region.
        dataSet.Tables.Add("TELE")

        dataSet.Tables("TELE").Columns.Add("Nomegeneratore", GetType(String))
        dataSet.Tables("TELE").Columns.Add("MarcaCaldaia", GetType(String))
        dataSet.Tables("TELE").Columns.Add("ModelloCaldaia", GetType(String))
        dataSet.Tables("TELE").Columns.Add("TELE_CertificazioneAttaComprovare", GetType(String))
        dataSet.Tables("TELE").Columns.Add("TELE_NProtocollo", GetType(String))
        dataSet.Tables("TELE").Columns.Add("gen_fp_ren", GetType(String))
        dataSet.Tables("TELE").Columns.Add("gen_fp_nren", GetType(String))
        dataSet.Tables("TELE").Columns.Add("gen_fp_tot", GetType(String))
        dataSet.Tables("TELE").Columns.Add("FinSottostaz", GetType(String))
        CollectionNomiTabelle.Clear()
        ' The key names the table to merge as a group; the empty value adds no filter, so every
        ' row of that table is used.
        elementDictionary = New DictionaryEntry("TELE", String.Empty)
        CollectionNomiTabelle.Add(elementDictionary)


        ' Values are positional and must follow the column order above. Format "#,##0.00" on
        ' 1234.5 gives "1,234.50" in an English culture or "1.234,50" in an Italian one.
        ' fiss.ToString("0.0") on 12.34 gives "12.3".
        dataSet.Tables("TELE").Rows.Add( _
        gen.NomeGeneratore, _
        gen.Marca, _
        gen.Modello, _
         IIf(gen.boolCertificazioneAttaComprovare = True, "X", " "), _
         gen.NProtocollo, _
         Format(gen_CALCOLO_2013.FPren, "#,##0.00"), _
         Format(gen_CALCOLO_2013.FPnren, "#,##0.00"), _
         Format(gen_CALCOLO_2013.FPtot, "#,##0.00"), _
         gen.fiss.ToString("0.0"))


        ' Fills the TELE region once per row; with one row the region appears once.
        document.MailMerge.ExecuteNestedGroup(dataSet, CollectionNomiTabelle)

        ' Writes the merged result back over the working copy. TemplateLavoro is passed ByRef but
        ' is never reassigned here.
        document.Save(TemplateLavoro)
        document.Close()
        document = Nothing

    End Sub

    'ok 2017
    Public Sub stampaCap5_b(ByRef TemplateLavoro As String, ByVal dizionario As Dictionary(Of String, String), ByVal UI As Edificio.UnitàImmobiliare, ByVal schema As Byte)
        ' Failures are handled the same way as in the teleriscaldamento method: each failing
        ' statement is skipped silently.
        On Error Resume Next
        Dim templatePath As String = IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "L10_Schema123_CAP_05_b_sf.doc")

        IO.File.Copy(templatePath, TemplateLavoro, True)
        Dim document As New Syncfusion.DocIO.DLS.WordDocument
        document.Open(TemplateLavoro, Syncfusion.DocIO.FormatType.Doc)

        document.MailMerge.RemoveEmptyGroup = True
        document.MailMerge.RemoveEmptyParagraphs = True
        document.MailMerge.ClearFields = True

        document.MailMerge.MappedFields.Clear()

        Dim CollectionNomiTabelle As New ArrayList
        Dim elementDictionary As DictionaryEntry
        Dim dataSet As New DataSet

        'Schema2_CAP05_b
        dataSet.Tables.Add("Schema2_CAP05_b")
        ' Column order matters because the single Rows.Add below passes values by position. There
        ' the values Cont_51..Cont_54 land in the columns named Cont_52..Cont_55.
        dataSet.Tables("Schema2_CAP05_b").Columns.Add("Cond1", GetType(String))
        dataSet.Tables("Schema2_CAP05_b").Columns.Add("Cond2", GetType(String))
        dataSet.Tables("Schema2_CAP05_b").Columns.Add("Est1", GetType(String))
        dataSet.Tables("Schema2_CAP05_b").Columns.Add("Est2", GetType(String))
        dataSet.Tables("Schema2_CAP05_b").Columns.Add("GestImpTerm", GetType(String))
        dataSet.Tables("Schema2_CAP05_b").Columns.Add("CentralinaReg", GetType(String))
        dataSet.Tables("Schema2_CAP05_b").Columns.Add("NlivregCentr", GetType(String))
        dataSet.Tables("Schema2_CAP05_b").Columns.Add("NappContZonaCinv", GetType(String))
        dataSet.Tables("Schema2_CAP05_b").Columns.Add("DescAppContZonaCinv", GetType(String))
        dataSet.Tables("Schema2_CAP05_b").Columns.Add("NappContZonaACS", GetType(String))
        dataSet.Tables("Schema2_CAP05_b").Columns.Add("DescAppContZonaACS", GetType(String))
        dataSet.Tables("Schema2_CAP05_b").Columns.Add("NappContZonaCest", GetType(String))
        dataSet.Tables("Schema2_CAP05_b").Columns.Add("DescAppContZonaCest", GetType(String))
        dataSet.Tables("Schema2_CAP05_b").Columns.Add("CondEvac", GetType(String))
        dataSet.Tables("Schema2_CAP05_b").Columns.Add("TrattAcqua", GetType(String))
        dataSet.Tables("Schema2_CAP05_b").Columns.Add("PPT", GetType(String))
        dataSet.Tables("Schema2_CAP05_b").Columns.Add("NomeAllPPT", GetType(String))
        dataSet.Tables("Schema2_CAP05_b").Columns.Add("PTG", GetType(String))
        dataSet.Tables("Schema2_CAP05_b").Columns.Add("NomeAllPTG", GetType(String))
        dataSet.Tables("Schema2_CAP05_b").Columns.Add("PTD", GetType(String))
        dataSet.Tables("Schema2_CAP05_b").Columns.Add("NomeAllPTD", GetType(String))
        dataSet.Tables("Schema2_CAP05_b").Columns.Add("PTC", GetType(String))
        dataSet.Tables("Schema2_CAP05_b").Columns.Add("NomeAllPTC", GetType(String))
        dataSet.Tables("Schema2_CAP05_b").Columns.Add("PTS", GetType(String))
        dataSet.Tables("Schema2_CAP05_b").Columns.Add("NomeAllPTS", GetType(String))
        dataSet.Tables("Schema2_CAP05_b").Columns.Add("Cont_52", GetType(String))
        dataSet.Tables("Schema2_CAP05_b").Columns.Add("Cont_53", GetType(String))
        dataSet.Tables("Schema2_CAP05_b").Columns.Add("Cont_54", GetType(String))
        dataSet.Tables("Schema2_CAP05_b").Columns.Add("Cont_55", GetType(String))
        dataSet.Tables("Schema2_CAP05_b").Columns.Add("Desc_AltriImp", GetType(String))
        dataSet.Tables("Schema2_CAP05_b").Columns.Add("MinASC", GetType(String))
        CollectionNomiTabelle.Clear()
        elementDictionary = New DictionaryEntry("Schema2_CAP05_b", String.Empty)
        CollectionNomiTabelle.Add(elementDictionary)

        ' Every field defaults to empty, so a key missing from dizionario prints as a blank field
        ' instead of failing.
        Dim Cond1 As String = String.Empty
        Dim Cond2 As String = String.Empty
        Dim Est1 As String = String.Empty
        Dim Est2 As String = String.Empty
        Dim GestImpTerm As String = String.Empty
        Dim CentralinaReg As String = String.Empty
        Dim NlivregCentr As String = String.Empty
        Dim NappContZonaCinv As String = String.Empty
        Dim DescAppContZonaCinv As String = String.Empty
        Dim NappContZonaACS As String = String.Empty
        Dim DescAppContZonaACS As String = String.Empty
        Dim NappContZonaCest As String = String.Empty
        Dim DescAppContZonaCest As String = String.Empty
        Dim CondEvac As String = String.Empty
        Dim TrattAcqua As String = String.Empty
        Dim PPT As String = String.Empty
        Dim NomeAllPPT As String = String.Empty
        Dim PTG As String = String.Empty
        Dim NomeAllPTG As String = String.Empty
        Dim PTD As String = String.Empty
        Dim NomeAllPTD As String = String.Empty
        Dim PTC As String = String.Empty
        Dim NomeAllPTC As String = String.Empty
        Dim PTS As String = String.Empty
        Dim NomeAllPTS As String = String.Empty
        Dim Desc_AltriImp As String = String.Empty
        Dim MinASC As String = String.Empty


        '-----------
        '-- punto 5.2---
        Dim Presenza_solar_TERMICO As Boolean = False
        Dim Presenza_solar_FOTO As Boolean = False

        ' In the SuperBonus case, a solar unit counts only if a solar substitution of the scenario
        ' references it by GUID and it serves the unit being printed.
        If p_prog.SuperBonusCertificatore = True Then
            'recupero il valore dello scenario solare presente nelle sostituzioni
            Dim element As Sostituzione
            Dim item2 As Integer
            ' Scans all substitutions but stops as soon as both a thermal and a photovoltaic match
            ' have been found.
            For item2 = 0 To ScenarioSuperBonus.Sostituzioni.Count - 1
                element = ScenarioSuperBonus.Sostituzioni(item2)
                If element.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO Then

                    Dim solare As cl_SolareTermico
                    If Not String.IsNullOrEmpty(element.GUIDSolareTermico) Then
                        For Each solare In p_ed.Get_SolariTermici_Attivi("STATODIFATTO")

                            ' Skips every active thermal collector except the one the substitution
                            ' names.
                            If solare.GUID <> element.GUIDSolareTermico Then Continue For

                            'controllo solo i solari termici installati nell'UI che sto elaborando
                            If Not serveUI(solare, UI) Then Continue For

                            ' One matching collector is enough, so the inner search ends here.
                            Presenza_solar_TERMICO = True
                            Exit For
                        Next

                    End If

                    Dim solare2 As cl_SolareFotovoltaico
                    If Not String.IsNullOrEmpty(element.GUIDSolareFoto) Then


                        ' Same search for photovoltaic units, using the substitution's
                        ' photovoltaic GUID.
                        For Each solare2 In p_ed.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False)
                            If solare2.GUID <> element.GUIDSolareFoto Then Continue For

                            'controllo solo i solari Fotovoltaici installati nell'UI che sto elaborando
                            If Not serveUI(solare2, UI) Then Continue For


                            Presenza_solar_FOTO = True
                            Exit For

                        Next

                    End If
                End If
                element = Nothing

                'se ho trovato sia il solare termico che quello fotovoltaico esco 
                'in quanto presenti nello SB
                If Presenza_solar_TERMICO = True AndAlso Presenza_solar_FOTO = True Then
                    Exit For
                End If
            Next

        Else
            'se non SB tutti i solari sono attivi e posso riferirmi ai dati del modello
            Dim listaSoleareTermico As List(Of cl_SolareTermico) = p_ed.Get_SolariTermici_Attivi("STATODIFATTO")
            If listaSoleareTermico.Count > 0 Then Presenza_solar_TERMICO = True

            'se non SB tutti i solari sono attivi e posso riferirmi ai dati del modello
            Dim listaSoleareFOTO As List(Of cl_SolareFotovoltaico) = p_ed.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False)
            If listaSoleareFOTO.Count > 0 Then Presenza_solar_FOTO = True
        End If

        Dim Cont_51 As String
        Dim Cont_52 As String
        Dim Cont_53 As String
        Dim Cont_54 As String

        ' Each box pair is a fixed string with the X on Si or No. Cont_51 follows photovoltaic
        ' presence and Cont_52 follows solar thermal presence.
        If Presenza_solar_FOTO = True Then
            Cont_51 = "[X] Si       [ ] No"
        Else
            Cont_51 = "[ ] Si       [X] No"
        End If

        If Presenza_solar_TERMICO = True Then
            Cont_52 = "[X] Si       [ ] No"
        Else
            Cont_52 = "[ ] Si       [X] No"
        End If

        ' The flags state that the building has no lighting or transport installation, so False
        ' marks Si and True marks No.
        If p_prog.EdificioNonDotatoDiImpianto_ILL_2013 = False Then
            Cont_53 = "[X] Si       [ ] No"
        Else
            Cont_53 = "[ ] Si       [X] No"


        End If

        If p_prog.EdificioNonDotatoDiImpianto_TRA_2013 = False Then
            Cont_54 = "[X] Si       [ ] No"
        Else
            Cont_54 = "[ ] Si       [X] No"
        End If

        ' The keys are upper-case, and only keys found in the dictionary overwrite the empty
        ' defaults.
        If dizionario.ContainsKey("COND1") Then Cond1 = dizionario("COND1")
        If dizionario.ContainsKey("COND2") Then Cond2 = dizionario("COND2")
        If dizionario.ContainsKey("EST1") Then Est1 = dizionario("EST1")
        If dizionario.ContainsKey("EST2") Then Est2 = dizionario("EST2")
        If dizionario.ContainsKey("GESTIMPTERM") Then GestImpTerm = dizionario("GESTIMPTERM")
        If dizionario.ContainsKey("CENTRALINAREG") Then CentralinaReg = dizionario("CENTRALINAREG")
        If dizionario.ContainsKey("NLIVREGCENTR") Then NlivregCentr = dizionario("NLIVREGCENTR")
        If dizionario.ContainsKey("NAPPCONTZONACINV") Then NappContZonaCinv = dizionario("NAPPCONTZONACINV")
        If dizionario.ContainsKey("DESCAPPCONTZONACINV") Then DescAppContZonaCinv = dizionario("DESCAPPCONTZONACINV")
        If dizionario.ContainsKey("NAPPCONTZONAACS") Then NappContZonaACS = dizionario("NAPPCONTZONAACS")
        If dizionario.ContainsKey("DESCAPPCONTZONAACS") Then DescAppContZonaACS = dizionario("DESCAPPCONTZONAACS")
        If dizionario.ContainsKey("NAPPCONTZONACEST") Then NappContZonaCest = dizionario("NAPPCONTZONACEST")
        If dizionario.ContainsKey("DESCAPPCONTZONACEST") Then DescAppContZonaCest = dizionario("DESCAPPCONTZONACEST")
        If dizionario.ContainsKey("CONDEVAC") Then CondEvac = dizionario("CONDEVAC")
        If dizionario.ContainsKey("TRATTACQUA") Then TrattAcqua = dizionario("TRATTACQUA")
        If dizionario.ContainsKey("PPT") Then PPT = dizionario("PPT")
        If dizionario.ContainsKey("NOMEALLPPT") Then NomeAllPPT = dizionario("NOMEALLPPT")
        If dizionario.ContainsKey("PTG") Then PTG = dizionario("PTG")
        If dizionario.ContainsKey("NOMEALLPTG") Then NomeAllPTG = dizionario("NOMEALLPTG")
        If dizionario.ContainsKey("PTD") Then PTD = dizionario("PTD")
        If dizionario.ContainsKey("NOMEALLPTD") Then NomeAllPTD = dizionario("NOMEALLPTD")
        If dizionario.ContainsKey("PTC") Then PTC = dizionario("PTC")
        If dizionario.ContainsKey("NOMEALLPTC") Then NomeAllPTC = dizionario("NOMEALLPTC")
        If dizionario.ContainsKey("PTS") Then PTS = dizionario("PTS")
        If dizionario.ContainsKey("NOMEALLPTS") Then NomeAllPTS = dizionario("NOMEALLPTS")
        If dizionario.ContainsKey("DESC_ALTRIIMP") Then Desc_AltriImp = dizionario("DESC_ALTRIIMP")
        If dizionario.ContainsKey("MINASC") Then MinASC = dizionario("MINASC")


        ' Writes the only row of the summary group, with values in the same order as the columns.
        dataSet.Tables("Schema2_CAP05_b").Rows.Add( _
            Cond1, Cond2, Est1, Est2, GestImpTerm, _
            CentralinaReg, NlivregCentr, NappContZonaCinv, DescAppContZonaCinv, NappContZonaACS, DescAppContZonaACS, NappContZonaCest, _
            DescAppContZonaCest, CondEvac, TrattAcqua, PPT, NomeAllPPT, PTG, _
            NomeAllPTG, PTD, NomeAllPTD, PTC, NomeAllPTC, PTS, _
            NomeAllPTS, Cont_51, Cont_52, Cont_53, Cont_54, Desc_AltriImp, MinASC)


        ' This group is merged before dataSet is replaced, so the next merges touch only their own
        ' regions.
        document.MailMerge.ExecuteNestedGroup(dataSet, CollectionNomiTabelle)

        '-----
        'emissione

        dataSet = New DataSet
        ' Each group gets a fresh DataSet, so only this table is merged in the next
        ' ExecuteNestedGroup.
        dataSet.Tables.Add("Emissione")
        dataSet.Tables("Emissione").Columns.Add("ZonaEmis", GetType(String))
        dataSet.Tables("Emissione").Columns.Add("Si", GetType(String))
        dataSet.Tables("Emissione").Columns.Add("N", GetType(String))
        dataSet.Tables("Emissione").Columns.Add("Tipologia", GetType(String))
        dataSet.Tables("Emissione").Columns.Add("Potenza", GetType(String))
        CollectionNomiTabelle.Clear()

        elementDictionary = New DictionaryEntry("Emissione", String.Empty)
        CollectionNomiTabelle.Add(elementDictionary)

        ' Numriga counts the emission rows written so far and indexes into the comma-separated
        ' list of manual appliance counts.
        Dim Numriga As Integer = 0

        'leggo comunque tutti i sistemi impiantistici che non sono funzione 
        'potrei avere sistemi di emissione a servizio di ACS, ad es. scaldasalviete funzione ACS e HC

        Dim listaSiStatoDiFatto As New Dictionary(Of String, cl_SistemaImpiantistico_H)
        ' GUID lookup of every active heating system in the current state. A duplicate GUID makes
        ' Add fail; under Resume Next that entry is skipped and the first one is kept.
        For Each si_h As cl_SistemaImpiantistico_H In p_ed.Get_SistemiImpiantistici_H_Attivi("STATODIFATTO")
            listaSiStatoDiFatto.Add(si_h.GUID, si_h)
        Next

        ' Maps each unit's GUID to its 1-based position; for example, the third unit maps to 3 and
        ' prints as "U.I.3-".
        Dim dicUI As New Dictionary(Of String, Integer)

        For i As Integer = 0 To UnitàImmobiliari.Count - 1
            dicUI.Add(UnitàImmobiliari(i).GUID, i + 1)
        Next

        Dim collSottoCasoEmissione As New CollEmissione
        collSottoCasoEmissione.CaricaDaXML(IIf(p_ed.CENTRALIZZATO_Riscaldamento, String.Empty, UI.GUID))

        ' The loop starts at 1, so gb_Zone(0) is never printed. With centralized heating every
        ' zone is included; otherwise only zones of this unit are.
        For j As Integer = 1 To p_prog.IstanzaProprieta.gb_Zone.Count - 1
            If p_prog.IstanzaProprieta.gb_Zone(j).GUIDUI_ZR = UI.GUID OrElse _
                                p_ed.CENTRALIZZATO_Riscaldamento = True Then
                Dim zona As New Edificio.clZonaRiscaldata_11300(p_prog, P_foldertemp)
                ' Loads the zone from the database and then its branches, which the loop below
                ' needs.
                zona.readFromDB(Nothing, p_prog.IstanzaProprieta.gb_Zone(j).id, True, False)
                zona.Recupera_Ramificazioni_2013()

                For i As Integer = 0 To zona.Ramificazioni_H.Count - 1


                    If zona.Ramificazioni_H(i).boolAttiva_2013 = True Then
                        ' A branch is printed only if it is active and its system is among the
                        ' active current-state systems collected above.
                        If listaSiStatoDiFatto.ContainsKey(zona.Ramificazioni_H(i).GUID_SI) Then 'solo se il sistema è presente nell'edificio


                            ' The "NAPPEMZONA" value is split again for every row, and its nth
                            ' item is paired with the nth printed row. For "2,3", the first row
                            ' gets "2", the second "3" and the third an empty string.
                            Dim ApparecchiManualRaw() As String = dizionario("NappEmZona".ToUpper).Split(",")
                            Dim ApparecchiManual As String

                            ' When there are fewer items than rows, the extra rows get an empty
                            ' appliance count instead of an index error.
                            If ApparecchiManualRaw.Length - 1 < Numriga Then
                                ApparecchiManual = ""
                            Else
                                ApparecchiManual = ApparecchiManualRaw(Numriga)
                            End If

                            ' The zone label joins the unit number and zone name, for example
                            ' "U.I.2-Zona A". IIf evaluates both conversion calls and keeps the
                            ' one that matches the under- or over-4 m flag. Fi_des "N1" on 1234.56
                            ' gives "1,234.6" or "1.234,6" depending on culture.
                            dataSet.Tables("Emissione").Rows.Add( _
                            "U.I." & dicUI.Item(p_prog.IstanzaProprieta.gb_Zone(j).GUIDUI_ZR) & "-" & p_prog.IstanzaProprieta.gb_Zone(j).Nome, _
                            listaSiStatoDiFatto(zona.Ramificazioni_H(i).GUID_SI).Codice & " " & listaSiStatoDiFatto(zona.Ramificazioni_H(i).GUID_SI).Tipologia.ToString, _
                            ApparecchiManual, _
                            IIf(zona.Ramificazioni_H(i).LocaliHMinore4m = True, convertiTipologiaErogazioneHminore4(zona.Ramificazioni_H(i).enum_Descrizione_Minore4), convertiTipologiaErogazioneHmaggiore4(zona.Ramificazioni_H(i).enum_Descrizione_Maggiore4)), _
                            zona.Ramificazioni_H(i).Fi_des.ToString("N1"))
                            ' Runs even when the Rows.Add above fails under Resume Next, so a
                            ' failed row still shifts the appliance-count index.
                            Numriga += 1
                        End If
                    End If
                Next
            End If
        Next

        ' With no matching branch, a dash row is added so the table still prints instead of being
        ' removed as an empty group.
        If Numriga = 0 Then
            dataSet.Tables("Emissione").Rows.Add( _
                                "-", _
                                "-", _
                                "-", _
                                "-", _
                                "-")
        End If

        document.MailMerge.ExecuteNestedGroup(dataSet, CollectionNomiTabelle)

        'S5_2012-05-05-----
        '----------------------Dichirazione regolazione------------


        dataSet = New DataSet
        dataSet.Tables.Add("Regolazione")
        dataSet.Tables("Regolazione").Columns.Add("ZonaReg", GetType(String))
        dataSet.Tables("Regolazione").Columns.Add("SI", GetType(String))
        dataSet.Tables("Regolazione").Columns.Add("Regolazione", GetType(String))
        dataSet.Tables("Regolazione").Columns.Add("N", GetType(String))
        dataSet.Tables("Regolazione").Columns.Add("Descrizione", GetType(String))
        dataSet.Tables("Regolazione").Columns.Add("Livelli", GetType(String))
        CollectionNomiTabelle.Clear()

        elementDictionary = New DictionaryEntry("Regolazione", String.Empty)
        CollectionNomiTabelle.Add(elementDictionary)

        ' 2016 modifiche regolazione tipo
        Dim coll As New CollRegolazione
        ' An empty GUID selects the whole building under centralized heating; otherwise only this
        ' unit's regulation entries are loaded.
        coll.CaricaDaXML(IIf(p_ed.CENTRALIZZATO_Riscaldamento, String.Empty, UI.GUID))

        If coll.Count > 0 Then

            Dim ValvolaTerm As Certificazione.clValvoleRegolazione
            ' When the scenario supplies a valve, its regulation type replaces the stored type on
            ' every row.
            ValvolaTerm = valvoleDiScenario()

            For i As Integer = 0 To coll.Count - 1

                Dim sTipoRegolazione As String = coll(i).Tiporeg
                If ValvolaTerm IsNot Nothing Then
                    sTipoRegolazione = cl_Ramificazione_H.Regolazione_Tipo(ValvolaTerm.cmbTipoRegolazione)
                End If

                ' Underscores in the type name become spaces before semplificaStringaRegolazione
                ' is applied; the other values come straight from the loaded entry.
                dataSet.Tables("Regolazione").Rows.Add( _
                    coll(i).NomeZona, _
                   coll(i).NomeSI, _
                   semplificaStringaRegolazione(sTipoRegolazione.Replace("_", " ")), _
                   coll(i).NumApp, _
                   coll(i).Descrizione, _
                   coll(i).NumeroLivelliprog)
            Next

        Else
            ' Dash placeholder row, for the same reason as in the emission table.
            dataSet.Tables("Regolazione").Rows.Add( _
                                    "-", _
                                    "-", _
                                    "-", _
                                    "-", _
                                    "-", _
                                    "-")
        End If

        ' Last merge; the summary, emission and regulation regions are all filled before the file
        ' is saved.
        document.MailMerge.ExecuteNestedGroup(dataSet, CollectionNomiTabelle)

        '----- ''' FINE REGIME

        document.Save(TemplateLavoro)
        ' Save has already written the file; Close releases the document, so this instance cannot
        ' be used afterwards.
        document.Close()
        document = Nothing

    End Sub


End Class
