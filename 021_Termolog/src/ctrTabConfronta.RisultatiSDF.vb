Imports System.IO
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi.Edificio


Partial Public Class ctrTabConfronta
    Inherits System.Windows.Forms.UserControl


#Region "Verifica validita risultati Progetto"

    ''' <summary>
    ''' Parks the building's winter, summer and plant-detail result files as SDF1, SDF2 and SDF3.xml
    ''' in the temp folder, then puts the scenario's files under the building names.
    ''' </summary>
    Private Sub SpostaRisultatiScenarioInSDF(ByVal guidScenario As String)

        ' With Resume Next, a failed delete, move or copy is skipped and the next step still runs,
        ' so a missing file in one pair does not stop the other pairs.
        On Error Resume Next

        Dim file1, file2 As String
        Dim file3, file4 As String


        '*  Gestione files XML di output       *

        '*  il nome del file COMPLETO del 2010101010 NON DEVE ESSERE PRESENTE nella cartella dei dati temporanei  *
        '*  deve essere invece presente il file COMPLETO del calcolo palziale SDF                                 *

        '   il nome dello scenario deve essere riportato nel file XML con prefisso  2010101010
        '   quindi per recuperare (passaggio da SDF a CAMPIONE) il file con NOME parziale basta usare la chiamata RecuperaNomeXML

        '   in questo modo 
        '       - inserendo GUID di 2010101010 ci riconduco al file XML con nome egale al nome della Certificazione
        '       -inserendo GUID di uno scenario ci riconduco al file XML con nome pari al nome dello scenario

        file1 = TERMOLOG.Archivi.clCertificazione_OUTPUT.RecuperaNomeXML(ClGlobal.folderTemp, ClGlobal.edificio.GUID, False, False, True, False, guidScenario, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False)



        file2 = TERMOLOG.Archivi.clCertificazione_OUTPUT.RecuperaNomeXML(ClGlobal.folderTemp, ClGlobal.edificio.GUID, False, False, False, False, "", ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False)
        Dim SDF_1 As String = Path.Combine(ClGlobal.folderTemp, "SDF1.xml")

        ' File.Move throws if the target already exists, so a leftover SDF1.xml from an earlier
        ' run has to be deleted before the building file is parked.
        If System.IO.File.Exists(SDF_1) Then
            System.IO.File.Delete(SDF_1)
        End If

        ' Move must come before Copy, because Copy is called without overwrite and would fail
        ' while the building-named file is still in place.
        If System.IO.File.Exists(file2) Then
            System.IO.File.Move(file2, SDF_1)
        End If
        ' If the scenario file is absent, nothing takes the building name until the files are
        ' restored.
        If System.IO.File.Exists(file1) Then
            System.IO.File.Copy(file1, file2)
        End If


        file1 = TERMOLOG.Archivi.clCertificazione_OUTPUT.RecuperaNomeXML(ClGlobal.folderTemp, ClGlobal.edificio.GUID, False, False, True, False, guidScenario, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False)
        file2 = TERMOLOG.Archivi.clCertificazione_OUTPUT.RecuperaNomeXML(ClGlobal.folderTemp, ClGlobal.edificio.GUID, False, False, False, False, "", ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False)

        Dim SDF_2 = Path.Combine(ClGlobal.folderTemp, "SDF2.xml")

        If System.IO.File.Exists(SDF_2) Then
            System.IO.File.Delete(SDF_2)
        End If

        If System.IO.File.Exists(file2) Then
            System.IO.File.Move(file2, SDF_2)
        End If

        If System.IO.File.Exists(file1) Then
            System.IO.File.Copy(file1, file2)
        End If


        file3 = clSalvataggio_DettagliImpianto_2013.RecuperaNomeXML(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, ClGlobal.folderTemp, False, False, True, False, guidScenario, False)
        file4 = clSalvataggio_DettagliImpianto_2013.RecuperaNomeXML(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, ClGlobal.folderTemp, False, False, False, False, "", False)

        Dim SDF_3 = Path.Combine(ClGlobal.folderTemp, "SDF3.xml")

        If System.IO.File.Exists(SDF_3) Then
            System.IO.File.Delete(SDF_3)
        End If

        If System.IO.File.Exists(file4) Then
            System.IO.File.Move(file4, SDF_3)
        End If
        If System.IO.File.Exists(file3) Then
            System.IO.File.Copy(file3, file4)
        End If
    End Sub

    ''' <summary>
    ''' Reverses SpostaRisultatiScenarioInSDF, using the same three pairs and the same SDF file
    ''' names.
    ''' </summary>
    Private Sub RipristinaRisultatiSDF()

        On Error Resume Next

        Dim file1 As String
        Dim file3 As String


        '*  Gestione files XML di output       *

        '*  il nome del file COMPLETO del 2010101010 NON DEVE ESSERE PRESENTE nella cartella dei dati temporanei  *
        '*  deve essere invece presente il file COMPLETO del calcolo palziale SDF                                 *

        '   il nome dello scenario deve essere riportato nel file XML con prefisso  2010101010
        '   quindi per recuperare (passaggio da SDF a CAMPIONE) il file con NOME parziale basta usare la chiamata RecuperaNomeXML

        '   in questo modo 
        '       - inserendo GUID di 2010101010 ci riconduco al file XML con nome egale al nome della Certificazione
        '       -inserendo GUID di uno scenario ci riconduco al file XML con nome pari al nome dello scenario

        file1 = TERMOLOG.Archivi.clCertificazione_OUTPUT.RecuperaNomeXML(ClGlobal.folderTemp, ClGlobal.edificio.GUID, False, False, False, False, "", ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False)

        Dim SDF_1 As String = Path.Combine(ClGlobal.folderTemp, "SDF1.xml")

        ' The building-named file holds the scenario copy at this point, and it must be removed
        ' first because File.Move will not overwrite it.
        If System.IO.File.Exists(file1) Then
            System.IO.File.Delete(file1)
        End If

        ' Without a parked SDF file, the building-named file is only deleted and nothing is put
        ' back.
        If System.IO.File.Exists(SDF_1) Then
            System.IO.File.Move(SDF_1, file1)
        End If


        file1 = TERMOLOG.Archivi.clCertificazione_OUTPUT.RecuperaNomeXML(ClGlobal.folderTemp, ClGlobal.edificio.GUID, False, False, False, False, "", ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False)
        Dim SDF_2 As String = Path.Combine(ClGlobal.folderTemp, "SDF2.xml")

        If System.IO.File.Exists(file1) Then
            System.IO.File.Delete(file1)
        End If

        If System.IO.File.Exists(SDF_2) Then
            System.IO.File.Move(SDF_2, file1)
        End If

        file3 = clSalvataggio_DettagliImpianto_2013.RecuperaNomeXML(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, ClGlobal.folderTemp, False, False, False, False, "", False)

        Dim SDF_3 As String = Path.Combine(ClGlobal.folderTemp, "SDF3.xml")

        If System.IO.File.Exists(file3) Then
            System.IO.File.Delete(file3)
        End If

        If System.IO.File.Exists(SDF_3) Then
            System.IO.File.Move(SDF_3, file3)
        End If
    End Sub

#End Region

    Private Sub calcola_SingoloScenario_AzzeraTags()


        Try
            pEdificio.SolariTermici.ForEach(Sub(p)
                                                p.Tag = ""
                                            End Sub)
        Catch
        End Try

        ' Each list has its own Try, so a failure on the thermal list still lets the photovoltaic
        ' tags be cleared.
        Try
            pEdificio.SolariFotovoltaici.ForEach(Sub(p)
                                                     p.Tag = ""
                                                 End Sub)
        Catch

        End Try

    End Sub


    ''' <summary>
    ''' Builds and saves the scenario certificate, then reloads the results in both the SuperBonus
    ''' and the normal branch.
    ''' </summary>
    Public Sub CalcolaIntervento2013_Legge90_SDF_Calcolato(ByRef Scenario As TERMOLOG.Archivi.Certificazione.Scenario)

        On Error GoTo 0

        Dim GUID_SCENARIO = GetGUID_Legge90()

        ' For Lombardia the GUID is replaced by the last CENED GUID, and the winter output and
        ' RELCALCOLO file are copied, overwriting, to the scenario names before costs are
        ' recalculated.
        If pProgettoCorrente.IsLombardia Then
            GUID_SCENARIO = CENED20.ClCENED_Plus_2_0.GetLastGUID()
            System.IO.File.Copy(TERMOLOG.Archivi.clCertificazione_OUTPUT.RecuperaNomeXML(pFoldertemp, GUID_SCENARIO, False, False, False, Diagnosi, "", ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False),
                                TERMOLOG.Archivi.clCertificazione_OUTPUT.RecuperaNomeXML(pFoldertemp, GUID_SCENARIO, False, False, False, Diagnosi, Scenario.GUID, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False), True)
            System.IO.File.Copy(CENED20.ClCENED_Plus_2_0.FileXML_RELCALCOLO("SDF_" & GUID_SCENARIO), CENED20.ClCENED_Plus_2_0.FileXML_RELCALCOLO(GUID_SCENARIO), True)

            ' The last argument is True only when that GUID is not the building's own.
            Calcola_ApplicaSostituzioniStrutture_AggiungiCosti(False, GUID_SCENARIO, GUID_SCENARIO <> pEdificio.GUID)

        End If

        If ClGlobal.prog.SuperBonus Then
            frmTermolog.CreaRisultatiEdificioSDF(False)
        Else
            Dim nomefileimg As String

            nomefileimg = clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_CER()
            Dim prima As Bitmap = TERMOLOG.Strumenti.Immagini.CaricaImmagine(nomefileimg)

            nomefileimg = clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_PrestazioniEnergeticheImpianti_StimaConsumiEnergia
            Dim seconda As Bitmap = TERMOLOG.Strumenti.Immagini.CaricaImmagine(nomefileimg)

            Dim cosa_leggere As ClGlobal.E_COSA_CALCOLO = Nothing

            ClGlobal.OutputXML_IMPIANTO_ParametriDefault(cosa_leggere)


            ' The scenario GUID is passed only for Lombardia; in every other region it is empty.
            Dim prj As New clCertificazione_OUTPUT("", pFoldertemp, GUID_SCENARIO, False, False, False, Diagnosi, CStr(IIf(pProgettoCorrente.IsLombardia, Scenario.GUID, "")), cosa_leggere, Normalizza)
            prj.CaricaDaXML()
            prj.Certificazione_Legge90 = New TERMOLOG.Archivi.clCertificazione_Immagini_Legge90_NormativaNaevlarix(prj)
            With DirectCast(prj.Certificazione_Legge90, clCertificazione_Immagini_Legge90_NormativaNaevlarix)
                .imgPrestazioneGlobale = prima
                .imgConsumi = seconda
                .Certificazione(True, False)
                .ParteRelativaAl_PROGETTO(prj)
            End With

            If pProgettoCorrente.IsTrento Then
                ' Blower test flag and n50 are read from the current Trento object before it is
                ' replaced, then handed to the new object's Certificazione.
                Dim blower As Boolean = prj.Certificazione_Legge90_TRENTO.BlowerTest
                Dim n50 As Single = prj.Certificazione_Legge90_TRENTO.N50_BlowerTest
                prj.Certificazione_Legge90_TRENTO = New clCertificazione_Immagini_Legge90_Trento(prj)
                prj.Certificazione_Legge90_TRENTO.Certificazione(pProgettoCorrente.AnnoCostruzione, blower, n50)

            End If

            prj.SalvaXML()

            If pProgettoCorrente.IsLombardia Then

                ' When the GUID differs from the building's, a second certificate is saved under
                ' the building GUID as "Intero edificio", reusing the same two images.
                If GUID_SCENARIO <> pEdificio.GUID Then

                    prj.Nome_Certificazione = "Intero edificio"
                    prj.GUID_Certificazione = pEdificio.GUID

                    prj.Certificazione_Legge90 = New TERMOLOG.Archivi.clCertificazione_Immagini_Legge90_NormativaNaevlarix(prj)
                    With DirectCast(prj.Certificazione_Legge90, clCertificazione_Immagini_Legge90_NormativaNaevlarix)
                        .imgPrestazioneGlobale = prima
                        .imgConsumi = seconda
                        .Certificazione(True, False)
                        .ParteRelativaAl_PROGETTO(prj)
                    End With

                    prj.SalvaXML()

                End If

            End If

            ' The images are disposed only after every save that uses them has run.
            If prima IsNot Nothing Then prima.Dispose()
            prima = Nothing
            If seconda IsNot Nothing Then seconda.Dispose()
            seconda = Nothing

        End If
        CalcolaIntervento2013_Legge90_LeggiRisultati(False, Scenario)

    End Sub

End Class
