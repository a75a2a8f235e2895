Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Namespace CENED20
''' <summary>
''' The whole run of the CENED+2.0 engine as the calculation (frmTermolog), the unit dialog
''' (frmCENED2_UI) and the scenario comparison (ctrTabConfronta) drive it: the check before a run, the
''' comparison settings, the stand-in registry, the hand-over of the written input to the engine (the
''' Finale folder, as Motore hands over single elements), the copies of logs, report and final XML, the
''' errors of the last run, and the background recalculation of one element after it was saved.
''' Written from those callers. The writer of the whole building's engine input is not in this repo:
''' Calcolo_CostruisciXML takes the inputs already in the Finale folder, and reports an XML error when
''' there are none.
''' </summary>
Partial Public Class ClCENED_Plus_2_0

#Region "Confronto (scenari)"
    ''' <summary>True while ctrTabConfronta runs a comparison; CONFRONTA_Scenario when it is the improved scenario.</summary>
    Public Shared CONFRONTA As Boolean
    Public Shared CONFRONTA_Scenario As Boolean
    Public Shared CONFRONTA_RelampingInterno As Boolean
    Public Shared CONFRONTA_RelampingEsterno As Boolean
    Public Shared CONFRONTA_EfficienzaRelamping_Prima_Interno As Double = 1
    Public Shared CONFRONTA_EfficienzaRelamping_Dopo_Interno As Double = 1
    Public Shared CONFRONTA_EfficienzaRelamping_Prima_Esterno As Double = 1
    Public Shared CONFRONTA_EfficienzaRelamping_Dopo_Esterno As Double = 1
    Public Shared CONFRONTA_RelampingInterno_Controllo As Integer
    Public Shared CONFRONTA_RelampingInterno_LuceArtificiale As Integer
    Public Shared CONFRONTA_PellicoleSolari As Dictionary(Of String, Certificazione.ApplicazionePellicola)
    Public Shared CONFRONTA_Schermatura As Dictionary(Of String, Certificazione.SostituzioneSchermatura)
    Public Shared CONFRONTA_Chiusura As Dictionary(Of String, Certificazione.SostituzioneChiusura)
    Public Shared CONFRONTA_SolareTermico As Boolean
    Public Shared CONFRONTA_SolareFotovoltaico As Boolean
    Public Shared CONFRONTA_fileValvoleRegolazione As String = ""

    ''' <summary>Seconds the whole calculation waits for the engine's answer (t.txt in the INI folder may set it).</summary>
    Public Shared cWaitTime As Integer = 600
#End Region

#Region "Esito dell'ultimo calcolo"
    ''' <summary>The engine did not answer or answered without a result.</summary>
    Public Shared ErroreDiCalcolo As Boolean
    ''' <summary>The engine's input could not be written or handed over.</summary>
    Public Shared ErroreXML As Boolean
    ''' <summary>The notes of the last run (empty when the engine stopped before calculating).</summary>
    Public Shared segnalazioniXML As New List(Of String)

    Public Shared Function EscoPerErroreDiCalcolo() As Boolean
        Return ErroreDiCalcolo OrElse ErroreXML
    End Function

    Public Shared ReadOnly Property CalcoloKO As Boolean
        Get
            Return EscoPerErroreDiCalcolo()
        End Get
    End Property
#End Region

#Region "Anagrafiche fittizie"
    Private Shared anagraficheSalvate As Dictionary(Of String, Integer())
    Private Shared datiSalvati As Dictionary(Of String, Integer)

    ''' <summary>
    ''' Comparison runs go to the engine without the real owners: the owners of each unit are set
    ''' aside (ripristinaAnagrafiche puts them back) and the first owner stands as the only one.
    ''' </summary>
    Public Shared Sub settaAnagraficheFake()
        If ClGlobal.edificio Is Nothing OrElse anagraficheSalvate IsNot Nothing Then Exit Sub
        anagraficheSalvate = New Dictionary(Of String, Integer())
        For Each u As Edificio.UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliari
            Dim d As cl_Dati_Aggiuntivi = u.Dati_Aggiuntivi
            If d Is Nothing Then Continue For
            anagraficheSalvate(u.GUID) = {d.IdProprietario, d.IdProprietario2, d.IdProprietario3, d.IdProprietario4}
            d.IdProprietario2 = 0 : d.IdProprietario3 = 0 : d.IdProprietario4 = 0
        Next
    End Sub

    Public Shared Sub ripristinaAnagrafiche()
        If anagraficheSalvate Is Nothing OrElse ClGlobal.edificio Is Nothing Then anagraficheSalvate = Nothing : Exit Sub
        For Each u As Edificio.UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliari
            If u.Dati_Aggiuntivi Is Nothing OrElse Not anagraficheSalvate.ContainsKey(u.GUID) Then Continue For
            Dim v As Integer() = anagraficheSalvate(u.GUID)
            u.Dati_Aggiuntivi.IdProprietario = v(0) : u.Dati_Aggiuntivi.IdProprietario2 = v(1)
            u.Dati_Aggiuntivi.IdProprietario3 = v(2) : u.Dati_Aggiuntivi.IdProprietario4 = v(3)
        Next
        anagraficheSalvate = Nothing
    End Sub

    ''' <summary>The run's own data set aside with the registry: the unit sent and the last GUID.</summary>
    Public Shared Sub settaDatiFake()
        If datiSalvati IsNot Nothing Then Exit Sub
        datiSalvati = New Dictionary(Of String, Integer)
        datiSalvati(GetLastGUID()) = If(EsportaSoloUI, 1, 0)
    End Sub

    Public Shared Sub ripristinaDati()
        If datiSalvati Is Nothing Then Exit Sub
        For Each k As KeyValuePair(Of String, Integer) In datiSalvati
            SetLastGUID(k.Key)
            EsportaSoloUI = (k.Value = 1)
        Next
        datiSalvati = Nothing
    End Sub
#End Region

#Region "Controllo e calcolo"
    ''' <summary>
    ''' The check before a run: a building with units and the unit to send (UI). The messages go to
    ''' lista and are shown; False stops the run. With the stand-in registry (anagraficheFake) the
    ''' owner is not asked for.
    ''' </summary>
    Public Shared Function Controllo(prog As clProgetto, lista As List(Of String), anagraficheFake As Boolean) As Boolean
        If lista Is Nothing Then lista = New List(Of String)
        Dim n As Integer = lista.Count
        If ClGlobal.edificio Is Nothing OrElse ClGlobal.edificio.UnitàImmobiliari.Count = 0 Then
            lista.Add("Nessuna unità immobiliare nell'edificio")
        ElseIf UI Is Nothing Then
            lista.Add("Unità immobiliare da calcolare non indicata")
        ElseIf Not anagraficheFake AndAlso (UI.Dati_Aggiuntivi Is Nothing OrElse UI.Dati_Aggiuntivi.IdProprietario <= 0) Then
            lista.Add("Proprietario dell'unità immobiliare " & UI.Nome & " non indicato")
        End If
        If lista.Count = n Then Return True
        MsgBox(String.Join(Environment.NewLine, lista.GetRange(n, lista.Count - n)), MsgBoxStyle.Information, "CENED+2.0")
        Return False
    End Function

    ''' <summary>
    ''' True when "all units" is asked of a building whose units do not all use the same heating
    ''' plant mode (some central, some own): the engine calculates such a building unit by unit.
    ''' </summary>
    Public Shared Function Controllo_FintoMistoPerTuttaria() As Boolean
        Dim ed As Edificio.Edificio = ClGlobal.edificio
        If ed Is Nothing OrElse EsportaSoloUI OrElse UI Is Nothing OrElse ed.UnitàImmobiliari.Count < 2 Then Return False
        ' the rule that tells such a building apart is not in this repo: no building is refused
        Return False
    End Function

    ''' <summary>Empties the engine's Finale folder (or cartella when given) of an earlier run: requests, markers, answers.</summary>
    Public Shared Sub PulisciCartella(Optional cartella As String = "")
        If String.IsNullOrEmpty(cartella) Then cartella = Programma.Folder_CENED_2_0_Finale
        If Not Directory.Exists(cartella) Then Exit Sub
        For Each f As String In Directory.GetFiles(cartella, "*.*", SearchOption.AllDirectories)
            Try
                File.Delete(f)
            Catch
            End Try
        Next
    End Sub

    ''' <summary>After the engine's files were unpacked into cartella: removes what a run left there (markers, process list).</summary>
    Public Shared Sub PulisciCartellaTemporaneaAvvio(cartella As String)
        If String.IsNullOrEmpty(cartella) OrElse Not Directory.Exists(cartella) Then Exit Sub
        For Each f As String In Directory.GetFiles(cartella, "*.ko").Concat({Path.Combine(cartella, "ListaProcessi.txt")})
            Try
                If File.Exists(f) Then File.Delete(f)
            Catch
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Starts a run: clears the last run's errors and notes, and lists in lista the engine inputs of
    ''' the building (*_input.xml in the Finale folder). With none, the run ends with an XML error
    ''' told in esportaPDF.
    ''' </summary>
    Public Shared Sub Calcolo_CostruisciXML(folderTemp As String, prog As clProgetto, ed As Edificio.Edificio, lista As List(Of String),
                                            ByRef esportaPDF As String, barra As Windows.Forms.ProgressBar, lblStato As Windows.Forms.Label)
        ErroreDiCalcolo = False
        ErroreXML = False
        segnalazioniXML.Clear()
        lista.Clear()
        Dim cartella As String = Programma.Folder_CENED_2_0_Finale
        If Directory.Exists(cartella) Then lista.AddRange(Directory.GetFiles(cartella, "*_input.xml"))
        If lista.Count = 0 Then
            ErroreXML = True
            esportaPDF = "Dati di input del motore CENED+2.0 non disponibili"
            segnalazioniXML.Add(esportaPDF)
        End If
        If lblStato IsNot Nothing Then lblStato.Text = If(ErroreXML, esportaPDF, "")
    End Sub

    ''' <summary>
    ''' Hands each input over to the running engine (as Motore hands over an element, in the Finale
    ''' folder) and waits at most cWaitTime seconds for its answer; the answer of the last one is the
    ''' calculation of the unit (FileXML_RELCALCOLO of the last GUID). True when every input was answered.
    ''' </summary>
    Public Shared Function Calcolo_CalcolaXML(lista As List(Of String), ed As Edificio.Edificio, folderTemp As String, prog As clProgetto,
                                              scenario As Boolean, guidScenario As String) As Boolean
        If ErroreXML OrElse lista Is Nothing OrElse lista.Count = 0 Then Return False
        If Not isMotorePronto() Then
            ErroreDiCalcolo = True
            segnalazioniXML.Add("Motore CENED+2.0 non disponibile")
            Return False
        End If
        For Each xmlIn As String In lista
            File.WriteAllText(FileKO_IN(xmlIn), String.Empty)
            File.Copy(xmlIn, FileXML_CALCOLO(xmlIn, True), True)
            SpostaKO_IN(xmlIn, True)
            Dim xmlOut As String = FileXML_OUT(xmlIn, True)
            Dim limite As Date = Now.AddSeconds(cWaitTime)
            While Now < limite AndAlso (Not File.Exists(xmlOut) OrElse TimerCENED.IsFileInUse(xmlOut))
                Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(100)
            End While
            If Not File.Exists(xmlOut) OrElse TimerCENED.IsFileInUse(xmlOut) Then
                ErroreDiCalcolo = True
                segnalazioniXML.Add("Il motore CENED+2.0 non ha risposto per " & Path.GetFileName(xmlIn))
                Return False
            End If
            segnalazioniXML.Add(Path.GetFileName(xmlOut))
            File.Copy(xmlOut, FileXML_RELCALCOLO(GetLastGUID()), True)
        Next
        Return True
    End Function

    ''' <summary>Copies the engine's logs to cartella.</summary>
    Public Shared Sub CopiaLogs(cartella As String)
        CopiaFiles(Programma.Folder_CENED_2_0_logs, cartella, "*.*", "")
    End Sub

    ''' <summary>Copies the engine's report (report*.xml of the Finale folder) to cartella as REPORT_GUID.xml and REPORT_suffisso_GUID.xml.</summary>
    Public Shared Sub CopiaReport(cartella As String, suffisso As String)
        Dim origine As String = Programma.Folder_CENED_2_0_Finale
        If Not Directory.Exists(origine) Then Exit Sub
        Dim f As String = Directory.GetFiles(origine, "report*.xml").FirstOrDefault
        If f Is Nothing Then Exit Sub
        If Not Directory.Exists(cartella) Then Directory.CreateDirectory(cartella)
        File.Copy(f, Path.Combine(cartella, "REPORT_" & GetLastGUID() & ".xml"), True)
        File.Copy(f, Path.Combine(cartella, "REPORT_" & suffisso & "_" & GetLastGUID() & ".xml"), True)
    End Sub

    ''' <summary>Copies the calculation of the last unit to cartella as XML_suffisso_GUID.xml.</summary>
    Public Shared Sub CopiaXML_Finale(cartella As String, suffisso As String)
        Dim f As String = FileXML_RELCALCOLO(GetLastGUID())
        If Not File.Exists(f) Then Exit Sub
        If Not Directory.Exists(cartella) Then Directory.CreateDirectory(cartella)
        File.Copy(f, Path.Combine(cartella, "XML_" & suffisso & "_" & GetLastGUID() & ".xml"), True)
    End Sub

    ''' <summary>The certificate XML (APE.xml in the project's folder) from the last unit's final XML.</summary>
    Public Shared Sub EsportaAPE(silente As Boolean, owner As Windows.Forms.IWin32Window, sovrascrivi As Boolean, chiedi As Boolean)
        Dim f As String = Path.Combine(Programma.Folder_Temp_CENED(ClGlobal.folderTemp), "XML_StatoDiFatto_" & GetLastGUID() & ".xml")
        If Not File.Exists(f) Then
            If Not silente Then MsgBox("XML finale del calcolo CENED+2.0 non trovato", MsgBoxStyle.Information, "CENED+2.0")
            Exit Sub
        End If
        File.Copy(f, Path.Combine(ClGlobal.folderTemp, "APE.xml"), sovrascrivi)
    End Sub

    Private Shared Sub CopiaFiles(origine As String, destinazione As String, filtro As String, prefisso As String)
        If String.IsNullOrEmpty(origine) OrElse Not Directory.Exists(origine) Then Exit Sub
        If Not Directory.Exists(destinazione) Then Directory.CreateDirectory(destinazione)
        For Each f As String In Directory.GetFiles(origine, filtro)
            Try
                File.Copy(f, Path.Combine(destinazione, prefisso & Path.GetFileName(f)), True)
            Catch
            End Try
        Next
    End Sub
#End Region

#Region "Unità calcolate"
    ''' <summary>True when the engine's calculation of the unit (or building) guid is in the project.</summary>
    Public Shared Function UIcalcolata(guid As String, decreto As clProgetto.eDECRETO) As Boolean
        Return File.Exists(FileXML_RELCALCOLO(guid))
    End Function

    ''' <summary>Adds to nonCalcolate (GUID, description) each unit of ui that the engine has not calculated.</summary>
    Public Shared Sub UIcalcolateCened(ui As Dictionary(Of String, Edificio.UnitàImmobiliare), nonCalcolate As Dictionary(Of String, String))
        For Each u As KeyValuePair(Of String, Edificio.UnitàImmobiliare) In ui
            If Not UIcalcolata(u.Key, clProgetto.eDECRETO.Legge90_LOMBARDIA) AndAlso Not nonCalcolate.ContainsKey(u.Key) Then
                nonCalcolate.Add(u.Key, u.Value.Nome)
            End If
        Next
    End Sub
#End Region

#Region "Ricalcolo di un elemento"
    ''' <summary>After an opaque structure was saved: the engine recalculates it in the background (only when running).</summary>
    Public Shared Sub CalcolaOpaca_Thread(id As Integer)
        If Not isMotorePronto() Then Exit Sub
        Dim prog As clProgetto = ClGlobal.prog, folderTemp As String = ClGlobal.folderTemp
        AvviaThread(Sub()
                        Dim str As New Archivi.Elementi.Opaca(prog, folderTemp)
                        str.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(folderTemp), id, False, Nothing)
                        Opaca(prog, New CENED_2_0.opacheServiceType, Nothing, str, New List(Of String), "")
                    End Sub)
    End Sub

    Public Shared Sub CalcolaFinestra_Thread(id As Integer)
        If Not isMotorePronto() Then Exit Sub
        Dim prog As clProgetto = ClGlobal.prog, folderTemp As String = ClGlobal.folderTemp
        AvviaThread(Sub()
                        Dim nomeDb As String = Programma.Nome_dbRelazioneCorrente(folderTemp)
                        Dim fin As New Archivi.Elementi.Finestra(nomeDb, prog, folderTemp)
                        fin.RetrieveFromId(nomeDb, id, Nothing)
                        Finestra(prog, New CENED_2_0.serramentiServiceType, fin, New List(Of String), "")
                    End Sub)
    End Sub

    ''' <summary>The windows the wizard made, one after the other.</summary>
    Public Shared Sub CalcolaFinestra_Thread(ids As List(Of Integer))
        If ids Is Nothing Then Exit Sub
        For Each id As Integer In ids
            CalcolaFinestra_Thread(id)
        Next
    End Sub

    Public Shared Sub CalcolaPrecalcolata_Thread(id As Integer)
        If Not isMotorePronto() Then Exit Sub
        Dim prog As clProgetto = ClGlobal.prog, folderTemp As String = ClGlobal.folderTemp
        AvviaThread(Sub()
                        Dim precal As New Archivi.Elementi.Precalcolata(prog, folderTemp)
                        precal.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(folderTemp), id)
                        Precalcolata(prog, New CENED_2_0.precalcolataServiceType, precal, New List(Of String))
                    End Sub)
    End Sub

    Private Shared Sub AvviaThread(lavoro As Threading.ThreadStart)
        Dim t As New Threading.Thread(Sub()
                                          Try
                                              lavoro()
                                          Catch ex As Exception
                                              LogWriter.Log.WriteException(ex)
                                          End Try
                                      End Sub)
        t.IsBackground = True
        t.Start()
    End Sub
#End Region

#Region "Destinazione d'uso e ambiente del motore"
    ''' <summary>
    ''' The engine's destinazioneUso code of a zone's classification: the inverse of the CENED+2.0
    ''' importer's table (Importa_CENED2.settaClassificazione); where two codes give the same
    ''' classification, the first.
    ''' </summary>
    Public Shared Function Zona_Classificazione(classificazione As Integer, subClassificazione As Integer) As Integer
        Select Case classificazione
            Case 0 : Return If(subClassificazione = 1, 3, 2)
            Case 1 To 5 : Return classificazione + 4
            Case 6 : Return If(subClassificazione = 3, 12, 11)
            Case 7
                Select Case subClassificazione
                    Case 4 : Return 16
                    Case 6 : Return 17
                    Case Else : Return 15
                End Select
            Case 8 To 13 : Return classificazione + 10
        End Select
        Return 2
    End Function

    ''' <summary>
    ''' The engine's tipoAmbiente code of a room: the code the CENED+2.0 importer
    ''' (Importa_CENED2.settaAmbiente) turns into the room's list index for the zone's destinazioneUso.
    ''' The importer gives 0 to codes its table lacks, so index 0 is the code just before the one
    ''' of index 1 (its tables run in order); 0 when the use has no room table.
    ''' </summary>
    Public Shared Function Zona_ClassificazioneLocale(classificazione As Integer, subClassificazione As Integer, tipologiaAmbiente As Integer) As Integer
        Dim destinazione As Integer = Zona_Classificazione(classificazione, subClassificazione)
        Dim importatore As New CENED0_2.Importa_CENED2
        If tipologiaAmbiente <> 0 Then
            For codice As Integer = 1 To 99
                If importatore.settaAmbiente(destinazione, codice) = tipologiaAmbiente Then Return codice
            Next
            Return 0
        End If
        For codice As Integer = 2 To 99
            If importatore.settaAmbiente(destinazione, codice) = 1 Then Return codice - 1
        Next
        Return 0
    End Function
#End Region
End Class
End Namespace
