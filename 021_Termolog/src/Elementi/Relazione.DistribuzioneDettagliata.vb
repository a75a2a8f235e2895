' Fills the report fields for detailed (analytical) distribution piping of one service and pipe
' kind, chosen by qualiTubazioni. The method first makes sure the shared
' Risultati_DettagliImpianto_2013 results object exists and is loaded. It then walks the results'
' systems of that service and keeps those the building model Edificio marks as analytical. For
' each one it emits the primary pipes, then every branch of every heated zone that points back to
' that system (secondary "Utenza" pipes and, for some services, tertiary pipes). Each table is
' written by the TubiAcqua or TubiAria helper under a readable label, and the return value tells
' whether any table was written.
Imports System.Drawing
Imports LibWrapper
Imports WW.Cad.Base
Imports WW.Cad.Drawing
Imports WW.Cad.IO
Imports WW.Cad.Model

Namespace Elementi
Partial Public Class Relazione

#Region "DISTRIBUZIONE DIRAMATA"

    ''' <summary>
    ''' Returns True as soon as at least one pipe table has been sent to a helper, and False when no
    ''' analytical system of the requested kind has any pipes. It also returns False for a
    ''' qualiTubazioni value with no Case below, because there is no Case Else. Pipe membership per
    ''' zone and branch comes from Edificio, while the pipe objects actually emitted are looked up
    ''' by GUID in Risultati_DettagliImpianto_2013.
    ''' </summary>
    Public Function SostituisciCampi_DistribuzioneDettagliata_2014_Legge90(qualiTubazioni As E_QUALI_TUBAZIONI) As Boolean

        ' With this in effect, a runtime error on any statement does not leave the method;
        ' execution carries on with the next statement, so the function value keeps whatever was
        ' last assigned to it.
        On Error Resume Next

        ' Default result, which stays unless some branch below finds pipes to emit.
        SostituisciCampi_DistribuzioneDettagliata_2014_Legge90 = False

        ' The results object is created lazily and kept on the instance, so later calls (for
        ' example one per E_QUALI_TUBAZIONI value) reuse the same loaded data instead of reading
        ' it again.
        If Risultati_DettagliImpianto_2013 Is Nothing Then
            Dim c_Cosa_Calcolo As TERMOLOG.Archivi.ClGlobal.E_COSA_CALCOLO
            ' c_Cosa_Calcolo is handed to this call before reaching the constructor, so whatever
            ' the call leaves in it decides the calculation kind used for the results object.
            TERMOLOG.Archivi.ClGlobal.OutputXML_IMPIANTO_ParametriDefault(c_Cosa_Calcolo)
            ' The results object is tied to the current Edificio, progettoCorrente and folderTemp.
            ' The later GUID lookups only match if it describes the same building as Edificio.
            Risultati_DettagliImpianto_2013 = New clSalvataggio_DettagliImpianto_2013(c_Cosa_Calcolo, False, False, "", Edificio, progettoCorrente, folderTemp, False)
            ' Loads the stored results. Every SistemiImpiantistici_*, ZoneRiscaldate and
            ' Tubazioni_* collection read below comes from this load.
            Risultati_DettagliImpianto_2013.CaricaDaXML()
        End If

        Dim codObj As String

        codObj = ""

        ' Each Case handles one service (H, W or C) and one distribution kind (idronic water pipes
        ' or aeraulic air ducts). The cases share the same shape: primary pipes of the system
        ' first, then per-zone branches.
        Select Case qualiTubazioni
            Case E_QUALI_TUBAZIONI.DISTRIBUZIONE_IDRONICA_H
                ' Quick check on the results before looping, so the loops below are skipped
                ' entirely when no idronic heating system uses analytical distribution.
                If Risultati_DettagliImpianto_2013.PresentiSI_Analitici_perServizio(TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H) Then
                    'CREO IL QUADRO SINOTTICO DEI GLOBALI
                    For Each SI As TERMOLOG.Archivi.cl_SistemaImpiantistico_H In Risultati_DettagliImpianto_2013.SistemiImpiantistici_H
                        ' Systems are iterated from the results, but the analytical flag is read
                        ' from the building's copy of the same system, found by GUID. Both must
                        ' hold that GUID for Find to return a system.
                        If SI.IsIdronico AndAlso Edificio.SistemiImpiantistici_H.Find(SI.GUID).Distribuzione_E_Analitica Then

                            'POSSO CONTARE LE TUBAZIONI DEL PRIMARIO
                            If SI.DistribuzioneIdronica.Tubazioni.Count > 0 Then
                                ' The flag is set before the helper runs, so a table counts as
                                ' produced even if writing it fails.
                                SostituisciCampi_DistribuzioneDettagliata_2014_Legge90 = True

                                ' Primary label. For example, code "SI1" with its tipologia text
                                ' gives "SI1 - <tipologia text> [Primario]".
                                codObj = SI.Codice & " - " & TERMOLOG.Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(SI.Tipologia) & " [Primario]"

                                ' The third argument is False here. In this method it is True only
                                ' for the domestic hot water (W) user pipes.
                                SostituisciCampi_DistribuzioneDettagliata_TubiAcqua_2014_Legge90(codObj, SI.DistribuzioneIdronica.Tubazioni, False)


                            End If

                            'USCITE O RAMIFICAZIONI
                            For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Risultati_DettagliImpianto_2013.ZoneRiscaldate
                                'SCORRO OGNI ZONA ZR E LE + RAMIFICAZIONI PER INSERIRLE NELLE TABELLE
                                For Each Ramificazione As TERMOLOG.Archivi.cl_Ramificazione_H In ZR.Ramificazioni_H
                                    ' Only branches that belong to the current system are handled.
                                    ' A zone can have branches of several systems, and each is
                                    ' picked up when the loop reaches its own system.
                                    If Ramificazione.GUID_SI = SI.GUID Then
                                        'SERVIZIO IDRICO - UTENZA
                                        Dim Collezione_ACQUA_Secondario As TERMOLOG.Archivi.clCollezioneTubazioni = Edificio.Get_Tubazioni_ACQUA_Utenza_Secondario_di_ZR_di_Ram(TERMOLOG.Archivi.ClGlobal.E_SERVIZIO.H, ZR.Id, Ramificazione.GUID)
                                        ' An empty collection means this branch has no user pipes,
                                        ' so no table is written and the result flag is left
                                        ' untouched.
                                        If Collezione_ACQUA_Secondario.Count > 0 Then
                                            'RIEMPIO LA COLLEZIONE TUBAZIONI 1
                                            Dim Collezione_ACQUA_Secondario_Final As New TERMOLOG.Archivi.clCollezioneTubazioni
                                            ' Non uso il clone in tutto il progetto per mantenere le cose più controllabili.
                                            For Each TU As TERMOLOG.Archivi.clTubazione In Collezione_ACQUA_Secondario
                                                ' Swaps the building's pipe for the results' pipe
                                                ' with the same GUID, so the table shows the object
                                                ' held in the loaded results. The order of the
                                                ' building collection is kept.
                                                Dim Tubazione_finale As TERMOLOG.Archivi.clTubazione = Risultati_DettagliImpianto_2013.Tubazioni_ACQUA_Utenza_Secondario_H.FindByGUID(TU.GUID)
                                                Collezione_ACQUA_Secondario_Final.Add(Tubazione_finale)

                                                ' Only clears the local variable. The pipe stays
                                                ' referenced by the final collection.
                                                Tubazione_finale = Nothing
                                            Next

                                            ' Marked before the call for the same reason as the
                                            ' primary table.
                                            SostituisciCampi_DistribuzioneDettagliata_2014_Legge90 = True

                                            ' User label. For example, zone "Zona 1", branch "Ramo
                                            ' A" and system name "Impianto 1" give "Zona 1 - Ramo
                                            ' A - Impianto 1 [Utenza]". The system name is read
                                            ' from Edificio, found by the branch's GUID_SI.
                                            codObj = ZR.Descrizione & " - " & Ramificazione.Nome & " - " & Edificio.SistemiImpiantistici_H.Find(Ramificazione.GUID_SI).Nome & " [Utenza]"

                                            ' Called once per branch with pipes, so a zone with
                                            ' two branches of the same system produces two
                                            ' separate tables.
                                            SostituisciCampi_DistribuzioneDettagliata_TubiAcqua_2014_Legge90(codObj, Collezione_ACQUA_Secondario_Final, False)

                                            Collezione_ACQUA_Secondario_Final = Nothing


                                        End If


                                        'SERVIZIO IDRICO - TERZIARIO
                                        Dim Collezione_ACQUA_Terziario As TERMOLOG.Archivi.clCollezioneTubazioni = Edificio.Get_Tubazioni_ACQUA_Terziario_di_ZR_di_Ram(TERMOLOG.Archivi.ClGlobal.E_SERVIZIO.H, ZR.Id, Ramificazione.GUID)
                                        ' Tertiary pipes are fetched and handled on their own, so
                                        ' a branch can produce a user table, a tertiary table,
                                        ' both, or neither.
                                        If Collezione_ACQUA_Terziario.Count > 0 Then
                                            'RIEMPIO LA COLLEZIONE TUBAZIONI 2
                                            Dim Collezione_ACQUA_Terziario_Final As New TERMOLOG.Archivi.clCollezioneTubazioni
                                            ' Non uso il clone in tutto il progetto per mantenere le cose più controllabili.
                                            For Each TU As TERMOLOG.Archivi.clTubazione In Collezione_ACQUA_Terziario
                                                ' Same GUID swap as for user pipes, but looked up in
                                                ' the heating tertiary collection of the results.
                                                Dim Tubazione_finale As TERMOLOG.Archivi.clTubazione = Risultati_DettagliImpianto_2013.Tubazioni_ACQUA_Terziario_H.FindByGUID(TU.GUID)
                                                Collezione_ACQUA_Terziario_Final.Add(Tubazione_finale)

                                                Tubazione_finale = Nothing
                                            Next

                                            SostituisciCampi_DistribuzioneDettagliata_2014_Legge90 = True

                                            ' Built the same way as the user label, ending in "
                                            ' [Terziario]" instead.
                                            codObj = ZR.Descrizione & " - " & Ramificazione.Nome & " - " & Edificio.SistemiImpiantistici_H.Find(Ramificazione.GUID_SI).Nome & " [Terziario]"

                                            SostituisciCampi_DistribuzioneDettagliata_TubiAcqua_2014_Legge90(codObj, Collezione_ACQUA_Terziario_Final, False)

                                            Collezione_ACQUA_Terziario_Final = Nothing
                                        End If

                                    End If
                                Next
                            Next
                        End If
                    Next
                End If


            ' The aeraulic heating case uses the TubiAria helper and air duct collections. Unlike
            ' the idronic cases, it has no tertiary level.
            Case E_QUALI_TUBAZIONI.DISTRIBUZIONE_AERAULICA_H
                'In reatà nulla cambia rispetto al distribuzione idronica precedente (inizio), idrico e terziaroi al posto della cucina

                If Risultati_DettagliImpianto_2013.PresentiSI_Analitici_perServizio(TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H) Then

                    'CREO IL QUADRO SINOTTICO DEI GLOBALI
                    For Each SI As TERMOLOG.Archivi.cl_SistemaImpiantistico_H In Risultati_DettagliImpianto_2013.SistemiImpiantistici_H
                        ' Uses the same lookup as the idronic case, but filters on IsAeraulico.
                        If SI.IsAeraulico AndAlso Edificio.SistemiImpiantistici_H.Find(SI.GUID).Distribuzione_E_Analitica Then
                            ' Read once per system and passed to every TubiAria call for that
                            ' system, both primary and branch tables, so all tables of one system
                            ' share the same simplified/detailed choice.
                            Dim Semplificato As Boolean = SI.DistribuzioneAeraulica.boolSemplificatoAeraulico

                            'POSSO CONTARE LE TUBAZIONI DEL PRIMARIO
                            If SI.DistribuzioneAeraulica.Tubazioni.Count > 0 Then
                                ' Marked before the air helper runs, as in the water cases.
                                SostituisciCampi_DistribuzioneDettagliata_2014_Legge90 = True
                                codObj = SI.Codice & " - " & TERMOLOG.Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(SI.Tipologia) & " [Primario]"

                                'Totali, semplificati e generico primario
                                SostituisciCampi_DistribuzioneDettagliata_TubiAria_2014_Legge90(Semplificato, codObj, SI.DistribuzioneAeraulica.Tubazioni)


                            End If

                            'USCITE O RAMIFICAZIONI
                            For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Risultati_DettagliImpianto_2013.ZoneRiscaldate
                                'SCORRO OGNI ZONA ZR E LE + RAMIFICAZIONI PER INSERIRLE NELLE TABELLE
                                For Each Ramificazione As TERMOLOG.Archivi.cl_Ramificazione_H In ZR.Ramificazioni_H
                                    ' Same system ownership check as in the idronic case.
                                    If Ramificazione.GUID_SI = SI.GUID Then
                                        'SERVIZIO ARIA - UTENZA
                                        Dim Collezione_ARIA_Secondario As TERMOLOG.Archivi.clCollezioneTubazioni_Aria = Edificio.Get_Tubazioni_ARIA_Utenza_Secondario_di_ZR_di_Ram(TERMOLOG.Archivi.ClGlobal.E_SERVIZIO.H, ZR.Id, Ramificazione.GUID, False)
                                        If Collezione_ARIA_Secondario.Count > 0 Then
                                            'RIEMPIO LA COLLEZIONE TUBAZIONI 1
                                            Dim Collezione_ARIA_Secondario_Final As New TERMOLOG.Archivi.clCollezioneTubazioni_Aria
                                            ' Non uso il clone in tutto il progetto per mantenere le cose più controllabili.
                                            For Each TU As TERMOLOG.Archivi.clTubazione_Aria In Collezione_ARIA_Secondario
                                                ' Matched by GUID in the results' heating air user
                                                ' collection. This is the aeraulic counterpart of
                                                ' the water GUID swap.
                                                Dim Tubazione_finale As TERMOLOG.Archivi.clTubazione_Aria = Risultati_DettagliImpianto_2013.Tubazioni_ARIA_Utenza_Secondario_H.FindByGUID(TU.GUID)
                                                Collezione_ARIA_Secondario_Final.Add(Tubazione_finale)

                                                Tubazione_finale = Nothing
                                            Next

                                            SostituisciCampi_DistribuzioneDettagliata_2014_Legge90 = True

                                            ' Label format is identical to the idronic user label,
                                            ' for example "Zona 1 - Ramo A - Impianto 1 [Utenza]".
                                            codObj = ZR.Descrizione & " - " & Ramificazione.Nome & " - " & Edificio.SistemiImpiantistici_H.Find(Ramificazione.GUID_SI).Nome & " [Utenza]"

                                            'Totali, semplificati e generico primario
                                            SostituisciCampi_DistribuzioneDettagliata_TubiAria_2014_Legge90(Semplificato, codObj, Collezione_ARIA_Secondario_Final)

                                            Collezione_ARIA_Secondario_Final = Nothing

                                        End If


                                    End If
                                Next
                            Next
                        End If
                    Next
                End If

            ' The domestic hot water case has only idronic distribution and user pipes, with no
            ' tertiary level.
            Case E_QUALI_TUBAZIONI.DISTRIBUZIONE_IDRONICA_W
                If Risultati_DettagliImpianto_2013.PresentiSI_Analitici_perServizio(TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W) Then
                    'CREO IL QUADRO SINOTTICO DEI GLOBALI
                    For Each SI As TERMOLOG.Archivi.cl_SistemaImpiantistico_W In Risultati_DettagliImpianto_2013.SistemiImpiantistici_W
                        ' There is no IsIdronico test here, unlike the H and C cases. Every W
                        ' system flagged analytical in Edificio is processed.
                        If Edificio.SistemiImpiantistici_W.Find(SI.GUID).Distribuzione_E_Analitica Then

                            'POSSO CONTARE LE TUBAZIONI DEL PRIMARIO
                            If SI.Distribuzione.Tubazioni.Count > 0 Then
                                SostituisciCampi_DistribuzioneDettagliata_2014_Legge90 = True

                                ' Shorter primary label with no tipologia text. For example, code
                                ' "SI1" gives "SI1 [Primario]".
                                codObj = SI.Codice & " [Primario]"

                                SostituisciCampi_DistribuzioneDettagliata_TubiAcqua_2014_Legge90(codObj, SI.Distribuzione.Tubazioni, False)


                            End If

                            'USCITE O RAMIFICAZIONI
                            For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Risultati_DettagliImpianto_2013.ZoneRiscaldate
                                'SCORRO OGNI ZONA ZR E LE + RAMIFICAZIONI PER INSERIRLE NELLE TABELLE
                                For Each Ramificazione As TERMOLOG.Archivi.cl_Ramificazione_W In ZR.Ramificazioni_W
                                    ' Uses the W branches of each zone, matched to the current
                                    ' system by GUID_SI.
                                    If Ramificazione.GUID_SI = SI.GUID Then
                                        'SERVIZIO IDRICO - UTENZA
                                        Dim Collezione_ACQUA_Secondario As TERMOLOG.Archivi.clCollezioneTubazioni = Edificio.Get_Tubazioni_ACQUA_Utenza_Secondario_di_ZR_di_Ram(TERMOLOG.Archivi.ClGlobal.E_SERVIZIO.W, ZR.Id, Ramificazione.GUID)
                                        If Collezione_ACQUA_Secondario.Count > 0 Then
                                            'RIEMPIO LA COLLEZIONE TUBAZIONI 1
                                            Dim Collezione_ACQUA_Secondario_Final As New TERMOLOG.Archivi.clCollezioneTubazioni
                                            ' Non uso il clone in tutto il progetto per mantenere le cose più controllabili.
                                            For Each TU As TERMOLOG.Archivi.clTubazione In Collezione_ACQUA_Secondario
                                                ' Looked up in the W user collection of the results.
                                                Dim Tubazione_finale As TERMOLOG.Archivi.clTubazione = Risultati_DettagliImpianto_2013.Tubazioni_ACQUA_Utenza_Secondario_W.FindByGUID(TU.GUID)
                                                Collezione_ACQUA_Secondario_Final.Add(Tubazione_finale)

                                                Tubazione_finale = Nothing
                                            Next

                                            SostituisciCampi_DistribuzioneDettagliata_2014_Legge90 = True

                                            ' This label leaves out the branch name. For example,
                                            ' zone "Zona 1" and system "Impianto 1" give "Zona 1 -
                                            ' Impianto 1 [Utenza]".
                                            codObj = ZR.Descrizione & " - " & Edificio.SistemiImpiantistici_W.Find(Ramificazione.GUID_SI).Nome & " [Utenza]"

                                            ' The only call in this method that passes True as the
                                            ' third argument.
                                            SostituisciCampi_DistribuzioneDettagliata_TubiAcqua_2014_Legge90(codObj, Collezione_ACQUA_Secondario_Final, True) ' W

                                            Collezione_ACQUA_Secondario_Final = Nothing
                                        End If
                                    End If
                                Next
                            Next
                        End If
                    Next
                End If

            ' The C idronic case follows the H idronic case step by step, with user and tertiary
            ' tables, using the C collections.
            Case E_QUALI_TUBAZIONI.DISTRIBUZIONE_IDRONICA_C
                ' The same check as the H idronic case, run on the C service.
                If Risultati_DettagliImpianto_2013.PresentiSI_Analitici_perServizio(TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C) Then
                    'CREO IL QUADRO SINOTTICO DEI GLOBALI
                    For Each SI As TERMOLOG.Archivi.cl_SistemaImpiantistico_C In Risultati_DettagliImpianto_2013.SistemiImpiantistici_C
                        ' Systems of type C are filtered on IsIdronico, and the analytical flag is
                        ' read from the building.
                        If SI.IsIdronico AndAlso Edificio.SistemiImpiantistici_C.Find(SI.GUID).Distribuzione_E_Analitica Then

                            'POSSO CONTARE LE TUBAZIONI DEL PRIMARIO
                            If SI.DistribuzioneIdronica.Tubazioni.Count > 0 Then
                                SostituisciCampi_DistribuzioneDettagliata_2014_Legge90 = True

                                codObj = SI.Codice & " - " & TERMOLOG.Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(SI.Tipologia) & " [Primario]"

                                SostituisciCampi_DistribuzioneDettagliata_TubiAcqua_2014_Legge90(codObj, SI.DistribuzioneIdronica.Tubazioni, False)


                            End If

                            'USCITE O RAMIFICAZIONI
                            For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Risultati_DettagliImpianto_2013.ZoneRiscaldate
                                'SCORRO OGNI ZONA ZR E LE + RAMIFICAZIONI PER INSERIRLE NELLE TABELLE
                                For Each Ramificazione As TERMOLOG.Archivi.cl_Ramificazione_C In ZR.Ramificazioni_C
                                    ' Branches are taken from Ramificazioni_C and matched to the
                                    ' system by GUID_SI.
                                    If Ramificazione.GUID_SI = SI.GUID Then
                                        'SERVIZIO IDRICO - UTENZA
                                        Dim Collezione_ACQUA_Secondario As TERMOLOG.Archivi.clCollezioneTubazioni = Edificio.Get_Tubazioni_ACQUA_Utenza_Secondario_di_ZR_di_Ram(TERMOLOG.Archivi.ClGlobal.E_SERVIZIO.C, ZR.Id, Ramificazione.GUID)
                                        If Collezione_ACQUA_Secondario.Count > 0 Then
                                            'RIEMPIO LA COLLEZIONE TUBAZIONI 1
                                            Dim Collezione_ACQUA_Secondario_Final As New TERMOLOG.Archivi.clCollezioneTubazioni
                                            ' Non uso il clone in tutto il progetto per mantenere le cose più controllabili.
                                            For Each TU As TERMOLOG.Archivi.clTubazione In Collezione_ACQUA_Secondario
                                                ' Looked up in the C user collection of the results.
                                                Dim Tubazione_finale As TERMOLOG.Archivi.clTubazione = Risultati_DettagliImpianto_2013.Tubazioni_ACQUA_Utenza_Secondario_C.FindByGUID(TU.GUID)
                                                Collezione_ACQUA_Secondario_Final.Add(Tubazione_finale)

                                                Tubazione_finale = Nothing
                                            Next

                                            SostituisciCampi_DistribuzioneDettagliata_2014_Legge90 = True

                                            codObj = ZR.Descrizione & " - " & Ramificazione.Nome & " - " & Edificio.SistemiImpiantistici_C.Find(Ramificazione.GUID_SI).Nome & " [Utenza]"

                                            SostituisciCampi_DistribuzioneDettagliata_TubiAcqua_2014_Legge90(codObj, Collezione_ACQUA_Secondario_Final, False)

                                            Collezione_ACQUA_Secondario_Final = Nothing
                                        End If

                                        'SERVIZIO IDRICO - TERZIARIO
                                        Dim Collezione_ACQUA_Terziario As TERMOLOG.Archivi.clCollezioneTubazioni = Edificio.Get_Tubazioni_ACQUA_Terziario_di_ZR_di_Ram(TERMOLOG.Archivi.ClGlobal.E_SERVIZIO.C, ZR.Id, Ramificazione.GUID)
                                        ' C tertiary pipes are handled just like H tertiary pipes.
                                        If Collezione_ACQUA_Terziario.Count > 0 Then
                                            'RIEMPIO LA COLLEZIONE TUBAZIONI 2
                                            Dim Collezione_ACQUA_Terziario_Final As New TERMOLOG.Archivi.clCollezioneTubazioni
                                            ' Non uso il clone in tutto il progetto per mantenere le cose più controllabili.
                                            For Each TU As TERMOLOG.Archivi.clTubazione In Collezione_ACQUA_Terziario
                                                ' Looked up in the C tertiary collection of the
                                                ' results.
                                                Dim Tubazione_finale As TERMOLOG.Archivi.clTubazione = Risultati_DettagliImpianto_2013.Tubazioni_ACQUA_Terziario_C.FindByGUID(TU.GUID)
                                                Collezione_ACQUA_Terziario_Final.Add(Tubazione_finale)

                                                Tubazione_finale = Nothing
                                            Next

                                            SostituisciCampi_DistribuzioneDettagliata_2014_Legge90 = True

                                            ' For example, "Zona 1 - Ramo A - Impianto 1
                                            ' [Terziario]".
                                            codObj = ZR.Descrizione & " - " & Ramificazione.Nome & " - " & Edificio.SistemiImpiantistici_C.Find(Ramificazione.GUID_SI).Nome & " [Terziario]"

                                            SostituisciCampi_DistribuzioneDettagliata_TubiAcqua_2014_Legge90(codObj, Collezione_ACQUA_Terziario_Final, False) 'TERZIARIO

                                            Collezione_ACQUA_Terziario_Final = Nothing

                                        End If
                                    End If
                                Next
                            Next
                        End If
                    Next
                End If

            ' The C aeraulic case follows the H aeraulic case, with primary and user air ducts
            ' only.
            Case E_QUALI_TUBAZIONI.DISTRIBUZIONE_AERAULICA_C
                If Risultati_DettagliImpianto_2013.PresentiSI_Analitici_perServizio(TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C) Then
                    'CREO IL QUADRO SINOTTICO DEI GLOBALI
                    For Each SI As TERMOLOG.Archivi.cl_SistemaImpiantistico_C In Risultati_DettagliImpianto_2013.SistemiImpiantistici_C
                        ' Only aeraulic C systems that are analytical in Edificio pass this test.
                        If SI.IsAeraulico AndAlso Edificio.SistemiImpiantistici_C.Find(SI.GUID).Distribuzione_E_Analitica Then
                            ' Captured once per system and reused for the primary table and every
                            ' branch table.
                            Dim Semplificato As Boolean
                            Semplificato = SI.DistribuzioneAeraulica.boolSemplificatoAeraulico
                            'POSSO CONTARE LE TUBAZIONI DEL PRIMARIO
                            If SI.DistribuzioneAeraulica.Tubazioni.Count > 0 Then
                                SostituisciCampi_DistribuzioneDettagliata_2014_Legge90 = True

                                codObj = SI.Codice & " - " & TERMOLOG.Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(SI.Tipologia) & " [Primario]"

                                'Totali, semplificati e generico primario
                                SostituisciCampi_DistribuzioneDettagliata_TubiAria_2014_Legge90(Semplificato, codObj, SI.DistribuzioneAeraulica.Tubazioni)

                            End If

                            'USCITE O RAMIFICAZIONI
                            For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Risultati_DettagliImpianto_2013.ZoneRiscaldate
                                'SCORRO OGNI ZONA ZR E LE + RAMIFICAZIONI PER INSERIRLE NELLE TABELLE
                                For Each Ramificazione As TERMOLOG.Archivi.cl_Ramificazione_C In ZR.Ramificazioni_C
                                    ' Same system ownership check on C branches.
                                    If Ramificazione.GUID_SI = SI.GUID Then
                                        'SERVIZIO ARIA - UTENZA
                                        Dim CollezioneARIA_Secondario As TERMOLOG.Archivi.clCollezioneTubazioni_Aria = Edificio.Get_Tubazioni_ARIA_Utenza_Secondario_di_ZR_di_Ram(TERMOLOG.Archivi.ClGlobal.E_SERVIZIO.C, ZR.Id, Ramificazione.GUID, False)
                                        If CollezioneARIA_Secondario.Count > 0 Then
                                            'RIEMPIO LA COLLEZIONE TUBAZIONI 1
                                            Dim Collezione_ARIA_Secondario_Final As New TERMOLOG.Archivi.clCollezioneTubazioni_Aria
                                            ' Non uso il clone in tutto il progetto per mantenere le cose più controllabili.
                                            For Each TU As TERMOLOG.Archivi.clTubazione_Aria In CollezioneARIA_Secondario
                                                ' Looked up in the C air user collection of the
                                                ' results.
                                                Dim Tubazione_finale As TERMOLOG.Archivi.clTubazione_Aria = Risultati_DettagliImpianto_2013.Tubazioni_ARIA_Utenza_Secondario_C.FindByGUID(TU.GUID)
                                                Collezione_ARIA_Secondario_Final.Add(Tubazione_finale)

                                                Tubazione_finale = Nothing
                                            Next

                                            SostituisciCampi_DistribuzioneDettagliata_2014_Legge90 = True

                                            ' Same label format as the other user tables that
                                            ' include the branch name.
                                            codObj = ZR.Descrizione & " - " & Ramificazione.Nome & " - " & Edificio.SistemiImpiantistici_C.Find(Ramificazione.GUID_SI).Nome & " [Utenza]"

                                            'Totali, semplificati e generico primario
                                            SostituisciCampi_DistribuzioneDettagliata_TubiAria_2014_Legge90(Semplificato, codObj, Collezione_ARIA_Secondario_Final)

                                            Collezione_ARIA_Secondario_Final = Nothing
                                        End If


                                    End If
                                Next
                            Next
                        End If
                    Next
                End If


        End Select

    End Function

#End Region

End Class
End Namespace
