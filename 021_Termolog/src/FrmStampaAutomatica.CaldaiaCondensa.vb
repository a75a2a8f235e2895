' Builds report content for a form whose output goes into the TX Text Control editor txText. One
' routine loads a boiler template at the cursor and fills its application fields from a generator.
' Another creates a structure-verification list from the building and project state and prepares
' it. Two functions read the non-transparent structures through a SQL Server CE connection, run a
' Glaser calculation on each flagged one, and return verification rows keyed by structure
' description. All four share the form's project, building and temp-folder members (p_prog, p_ed,
' p_folderTemp), and each runs under On Error Resume Next, so a failing statement is skipped and
' execution continues.
Imports TERMOLOG.Archivi.ClGlobal

Imports System.IO

Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Elementi

Imports TXTextControl

Partial Public Class FrmStampaAutomatica
    Inherits RensaTra.LogicalForm



    ''' <summary>
    ''' Picks a template by service type and decree, loads it into the current selection, then walks
    ''' the application fields and fills those at or after the cursor's starting position from gen
    ''' and the building data.
    ''' </summary>
    Private Sub SostituisciCampi_CALDAIA(singoloServizio As archivi.clDati.E_SINGOLO_SERVIZIO _
                            , ByVal risultati_2013 As Archivi.clCertificazione_OUTPUT _
                    , ByVal gen As Archivi.clGeneratore_Gas_CombustibileFossile _
                    , ByVal gen_CALCOLO_2013 As Archivi.clGeneratore_Calcolo_2013 _
                    , ByVal GUID_CT_2013 As String)

        ' If the central-plant lookup below throws, for example because GUID_CT_2013 matches no
        ' plant, the assignment is skipped and the flag stays False, so the individual-boiler
        ' template is chosen.
        On Error Resume Next

        Dim isCentralizzataRiscaldamento_2013 As Boolean = False
        ' Only the heating service can select the centralized template: hot water must not be
        ' centralized and the plant must serve heating (H) alone. For W or C the flag stays False.
        If singoloServizio = Archivi.clDati.E_SINGOLO_SERVIZIO.H Then

            isCentralizzataRiscaldamento_2013 = (Not p_ed.CENTRALIZZATO_ACS) And
                               (p_ed.CentraliTermiche.Find(GUID_CT_2013).Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)

        End If


        Dim percorso As String
        percorso = ""

        ' Lombardia and Emilia-Romagna decrees use templates with _RL or _ER suffixes, and every
        ' other decree uses the base name; e.g. centralized heating under Lombardia gives
        ' Generatori_Prospetto31_RL.DOC.
        If isCentralizzataRiscaldamento_2013 Then
            ' centralizzato
            Select Case p_prog.Decreto
                Case Archivi.clProgetto.eDECRETO.Legge90_LOMBARDIA
                    percorso = IO.Path.Combine(Programma.Folder_Templates, "Generatori_Prospetto31_RL.DOC")
                Case Archivi.clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA
                    percorso = IO.Path.Combine(Programma.Folder_Templates, "Generatori_Prospetto31_ER.DOC")
                Case Else
                    percorso = IO.Path.Combine(Programma.Folder_Templates, "Generatori_Prospetto31.DOC")
            End Select

        Else
            ' singoli

            Select Case p_prog.Decreto
                Case Archivi.clProgetto.eDECRETO.Legge90_LOMBARDIA
                    percorso = IO.Path.Combine(Programma.Folder_Templates, "Generatori__Caldaia_RL.DOC")
                Case Archivi.clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA
                    percorso = IO.Path.Combine(Programma.Folder_Templates, "Generatori__Caldaia_ER.DOC")
                Case Else
                    percorso = IO.Path.Combine(Programma.Folder_Templates, "Generatori__Caldaia.DOC")
            End Select


        End If


        ' The start is captured before loading, so the test in the loop can tell fields already
        ' present ahead of the insertion point from the newly inserted ones.
        Dim posizioneCursore As Integer
        posizioneCursore = txText.Selection.Start

        ' Fields are read in MS Word format, so Parameters(0) carries the field name matched in
        ' the Select below.
        Dim l_load_settings As New LoadSettings()
        l_load_settings.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.MSWord

        ' Every path built above ends in .DOC, which lowercases to .doc, so those templates take
        ' the MSWord stream branch.
        If percorso.ToLower.EndsWith(".docx") Then
            txText.Selection.Load(percorso, TXTextControl.StreamType.WordprocessingML, l_load_settings)

        Else
            txText.Selection.Load(percorso, TXTextControl.StreamType.MSWord, l_load_settings)
        End If


        Dim metodoCalcolo As Archivi.clProgetto.METODO_DI_CALCOLO
        metodoCalcolo = p_prog.MetodoDiCalcolo_2013

        ' ApplicationFields covers the whole document, not only the inserted block, hence the
        ' position filter that follows.
        For Each cmp As TXTextControl.ApplicationField In txText.ApplicationFields

            ' Fields before the captured position keep their text. Fields at or after it are all
            ' processed, including any that sat after the cursor before the load.
            If cmp.Start < posizioneCursore Then
                GoTo prossimo
            End If


            ' Both sides are uppercased, so names match regardless of case. Unknown names fall
            ' into Case Else and keep their text.
            Select Case UCase(cmp.Parameters(0))

                Case UCase("MaterialeGen")
                    cmp.Text = gen.Materiale

                Case UCase("PesoGen")
                    ' One decimal with group separators, following the current culture; e.g.
                    ' 1234.56 gives "1,234.6 kg".
                    cmp.Text = Format(gen.Peso, "#,##0.0") & " kg"

                Case UCase("fluidoGen")


                    Dim singoloSistema As Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico

                    ' The system type is found through the central plant's GUID for the list that
                    ' matches the service. For any other service value singoloSistema keeps its
                    ' default, and the field is changed only if that value matches a case below.
                    Select Case singoloServizio
                        Case archivi.clDati.E_SINGOLO_SERVIZIO.H
                            singoloSistema = p_ed.SistemiImpiantistici_H.Find(p_ed.CentraliTermiche.Find(GUID_CT_2013).GUID_SI_H).Tipologia
                        Case archivi.clDati.E_SINGOLO_SERVIZIO.W
                            singoloSistema = p_ed.SistemiImpiantistici_W.Find(p_ed.CentraliTermiche.Find(GUID_CT_2013).GUID_SI_W).Tipologia
                        Case archivi.clDati.E_SINGOLO_SERVIZIO.C
                            singoloSistema = p_ed.SistemiImpiantistici_C.Find(p_ed.CentraliTermiche.Find(GUID_CT_2013).GUID_SI_C).Tipologia

                    End Select


                    ' Hydronic maps to "Acqua", aeraulic to "Aria" and direct to "-". Any other
                    ' type leaves the field unchanged.
                    Select Case singoloSistema
                        Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                            cmp.Text = "Acqua"
                        Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                            cmp.Text = "Aria"
                        Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                            cmp.Text = "-"
                    End Select


                Case UCase("EmissioneCald")

                    ' The field is cleared before the value is assigned, so if reading
                    ' gen.Emissione fails it stays empty rather than keeping the template text.
                    cmp.Text = ""

                    cmp.Text = gen.Emissione

                Case UCase("PercUtilizzo")

                    ' Same clearing step as above: a failed read of PercUtilizzo leaves the field
                    ' empty.
                    cmp.Text = ""

                    cmp.Text = gen.PercUtilizzo

                Case UCase("Rend100")


                    ' Efficiencies are stored as fractions and shown as percentages; e.g. Eta100 =
                    ' 0.935 prints "93.5". Rend100Gen below prints the same value.
                    cmp.Text = Format(gen.Eta100 * 100, "#,##0.0")

                Case UCase("Rend30")


                    cmp.Text = Format(gen.Eta30 * 100, "#,##0.0")

                Case UCase("Rend100Gen")


                    cmp.Text = Format(gen.Eta100 * 100, "#,##0.0")

                Case UCase("Rend30Gen")


                    cmp.Text = Format(gen.Eta30 * 100, "#,##0.0")

                Case UCase("TmProg")


                    ' Design supply and return temperatures are shown only for condensing
                    ' generators. Other generators get an empty field.
                    If gen.EunGeneratoreACondensazione Then

                        cmp.Text = Format(gen.TemperaturaMandataProgetto, "#,##0.0")

                    Else
                        cmp.Text = ""

                    End If

                Case UCase("TrProg")


                    If gen.EunGeneratoreACondensazione Then

                        cmp.Text = Format(gen.TemperaturaRitornoProgetto, "#,##0.0")

                    Else
                        cmp.Text = ""

                    End If

                ' TmProg30 and TrProg30 are blanked for every generator, whichever branch runs.
                Case UCase("TmProg30")


                    If gen.EunGeneratoreACondensazione Then

                        cmp.Text = ""

                    Else
                        cmp.Text = ""

                    End If

                Case UCase("TrProg30")


                    If gen.EunGeneratoreACondensazione Then

                        cmp.Text = ""

                    Else
                        cmp.Text = ""

                    End If


                Case UCase("PosizioneGen")

                    ' The position text depends on the calculation method. Analitico_B3 always
                    ' clears the field, and any method not listed leaves it unchanged.
                    Select Case metodoCalcolo
                        Case Archivi.clProgetto.METODO_DI_CALCOLO.Semplificato

                            Dim stringa As String

                            stringa = ""

                            ' Only indexes 0 and 1 produce a sentence. Any other index leaves
                            ' stringa empty, so the field is cleared unless the suffix below
                            ' applies.
                            Select Case gen.cmbF2

                                Case 0
                                    stringa = "Generatore installato all'esterno dell'ambiente riscaldato."

                                Case 1
                                    stringa = "Generatore installato all'interno dell'ambiente riscaldato."
                            End Select

                            ' The suffix is added only for generator type index 3 with chkF2 set.
                            ' E.g. cmbF2 = 1, type 3 and chkF2 true give the "interno" sentence
                            ' followed by " Caldaia a condensazione con accumulo esterno."
                            If gen.cmbTipoGeneratore = 3 Then

                                If gen.chkF2 Then
                                    stringa = stringa & " Caldaia a condensazione con accumulo esterno."
                                End If


                            End If

                            cmp.Text = stringa


                        Case Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B2

                            ' Indexes 0 to 2 map to outside, plant room and inside. Any other
                            ' value leaves the field's template text in place.
                            Select Case gen.cmbUbicazioneGeneratore
                                Case 0
                                    cmp.Text = "All'esterno"
                                Case 1
                                    cmp.Text = "In centrale termica"
                                Case 2
                                    cmp.Text = "All'interno"
                            End Select

                        Case Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B3
                            cmp.Text = ""

                    End Select


                ' This marker closes the boiler block: it is emptied and the caret is collapsed at
                ' its start, so the next content inserted lands there. The loop still goes on to
                ' the fields after it.
                Case UCase("fineCaldaia")
                    cmp.Text = ""
                    txText.Selection.Start = cmp.Start
                    txText.Selection.Length = 0
                Case Else

            End Select
prossimo:
        Next


    End Sub

    ''' <summary>
    ''' Replaces the ByRef argument with a new list, scoped to the whole building when heating is
    ''' centralized and to the unit otherwise. The Btrx dictionaries are assigned before
    ''' PreparaPerVerifica runs, and each is assigned only when its source object exists.
    ''' </summary>
    Private Sub PreparaStrutturePerVerifica(ByRef verifiche_STRUTTURE As Archivi.ElencoStrutturePerVerifica _
                                            , GUID_Certificazione As String)

        On Error Resume Next

        Dim l_eCert As Archivi.ElencoStrutturePerVerifica.E_CERTIFICAZIONE


        If p_ed.CENTRALIZZATO_Riscaldamento Then
            l_eCert = Archivi.ElencoStrutturePerVerifica.E_CERTIFICAZIONE.INTERO_EDIFICIO
        Else
            l_eCert = Archivi.ElencoStrutturePerVerifica.E_CERTIFICAZIONE.UI
        End If


        verifiche_STRUTTURE = New Archivi.ElencoStrutturePerVerifica(l_eCert _
                                                                     , GUID_Certificazione _
                                                                     , Archivi.ElencoStrutturePerVerifica.E_COSA_VERIFICO.VerificheDiLegge _
                                                                 , p_ed _
                                                                 , p_prog _
                                                                 , p_folderTemp)

        verifiche_STRUTTURE.StoCompilandoRelazioneIsolamento = True

        If ZR IsNot Nothing Then
            verifiche_STRUTTURE.DizionarioBtrx = ZR.GetBtrx("")
        End If
        If ZNR IsNot Nothing Then
            verifiche_STRUTTURE.DizionarioBtrxZNR = ZNR.GetBtrx()
        End If

        verifiche_STRUTTURE.PreparaPerVerifica()

    End Sub

    ''' <summary>
    ''' For each flagged opaque structure this loads the structure and its boundary conditions by
    ''' IDStruttura, runs the Glaser calculation, and scans the accumulated-condensate matrix by
    ''' month and layer. It adds one row per structure with the peak value and an admissibility
    ''' flag.
    ''' </summary>
    Private Function Tabella_VERIFICA_CondensaInterstiziale(cnn As SqlServerCe.SqlCeConnection) As Dictionary(Of String, clGriglia_Verifiche.E_RIGA_VERIFICA)
        On Error Resume Next

        Dim elenco_CONDENSA_INTER As New Dictionary(Of String, clGriglia_Verifiche.E_RIGA_VERIFICA)


        Dim cmm As SqlServerCe.SqlCeCommand = cnn.CreateCommand

        ' The condition is a fixed literal, so only transparent elements are excluded.
        cmm.CommandText = "SELECT * FROM Struttura WHERE tipo<>'" & "Elemento trasparente" & "'"
        Dim rs As SqlServerCe.SqlCeDataReader = cmm.ExecuteReader()

        If rs.IsClosed = False Then
            Do While rs.Read()

                ' The siglaser column is read as a boolean to decide which structures are verified
                ' at all.
                If rs("siglaser").Value Then

                    Dim opa As New Archivi.Elementi.Opaca(p_prog, p_folderTemp)
                    Dim CC As New Archivi.Glaser.CondizioniAlContorno
                    Dim verGlaser As New Archivi.Glaser.VerificaGlaser

                    opa.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(p_folderTemp), rs("IDStruttura").Value, False, Nothing)
                    CC.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(p_folderTemp), rs("IDStruttura").Value, Nothing)
                    verGlaser.LeCC = CC
                    verGlaser.LaStruttura = opa
                    verGlaser.Calcola()

                    Dim CondensaInterstiziale As Object = Nothing
                    ' The matrix is held as Object, and the late-bound indexing below is (month -
                    ' 1, layer index).
                    CondensaInterstiziale = verGlaser.TestCondensazione.CondensaAccumulata

                    ' A structure that could not be loaded or calculated gets no row.
                    If CondensaInterstiziale Is Nothing Then
                        GoTo saltaStruttura
                    End If

                    Dim conden As Single
                    Dim condenMax As Single
                    Dim condenAmm As Single
                    Dim Um As String
                    condenAmm = 0.0
                    condenMax = 0.0
                    conden = 0.0
                    Um = "Kg/m²"

                    Dim ro_cal As Single

                    Dim SPESSORE As Single
                    Dim lambda As Single

                    Dim puoCondensare As Boolean
                    puoCondensare = True

                    Dim MATERIALE_CONDENSA_TROPPO As Boolean
                    MATERIALE_CONDENSA_TROPPO = False

                    Dim MATERIALE_NON_CONDENSA As Boolean
                    MATERIALE_NON_CONDENSA = False
                    ' There is one flag per layer. A layer's flag becomes True as soon as any
                    ' month shows zero condensate in it.
                    Dim evapora(opa.Materiali.Count - 1) As Boolean


                    ' Months run from 1 to 12 and map to matrix rows 0 to 11.
                    For i As Integer = 1 To 12

                        For j As Integer = 0 To opa.Materiali.Count - 1

                            ro_cal = 0

                            ro_cal = opa.Materiali(j).Ro

                            SPESSORE = 0.0
                            SPESSORE = opa.Materiali(j).Spessore

                            lambda = 0.0
                            lambda = opa.Materiali(j).Lambda

                            conden = 0.0
                            conden = CondensaInterstiziale(i - 1, j)

                            ' The first unacceptable cell stops both loops through GoTo usci with
                            ' condenMax set to that cell's value. The remaining months and layers
                            ' are not scanned, and the recomputation below is skipped.
                            If CondensaAccettabile(conden, condenAmm, ro_cal, lambda, opa.Materiali(j).Tipo, SPESSORE, True, p_prog.IsCalcolatoMotoreCENED2) = False Then
                                ' NON PUO CONDENSARE
                                condenMax = conden


                                puoCondensare = False
                                MATERIALE_CONDENSA_TROPPO = True
                                GoTo usci
                            Else
                                If conden <> 0.0 Then

                                    condenMax = Math.Max(conden, condenMax)

                                Else
                                    ' The layer is dry in this month: its condensate evaporates.
                                    MATERIALE_NON_CONDENSA = True
                                    evapora(j) = True

                                End If
                            End If

                        Next

                    Next
                    ' This recomputes the dry flag: it is True only if every layer had at least
                    ' one dry month. With no layers the array is empty, IndexOf returns -1, and
                    ' the result is True.
                    MATERIALE_NON_CONDENSA = Array.IndexOf(evapora, False) < 0

                    ' With every cell acceptable but some condensate present, puoCondensare turns
                    ' False so that the peak value is reported. It therefore stays True only when
                    ' every cell was zero.
                    If MATERIALE_CONDENSA_TROPPO = False And condenMax > 0.0 Then

                        If condenMax <> 0.0 Then
                            puoCondensare = False


                        End If
                    End If
usci:

                    ' Worked case: all cells acceptable with a peak of 0.05 and every layer dry in
                    ' some month gives Valore 0.05 and Verificato True. If one layer is never dry,
                    ' the row gets Verificato False and the " (*)" marker.
                    If puoCondensare Then
                        Dim valoreRiga_condensaInterstiziale2 As New clGriglia_Verifiche.E_RIGA_VERIFICA
                        valoreRiga_condensaInterstiziale2.Descrizione = rs("Descrizione").Value
                        valoreRiga_condensaInterstiziale2.Valore = 0.0
                        valoreRiga_condensaInterstiziale2.Limite = condenAmm
                        valoreRiga_condensaInterstiziale2.Um = Um
                        valoreRiga_condensaInterstiziale2.Verificato = True
                        valoreRiga_condensaInterstiziale2.VerificaOK = True

                        ' Dictionary.Add throws on a repeated description. Under On Error Resume
                        ' Next the later structure's row is dropped and the first one kept.
                        elenco_CONDENSA_INTER.Add(rs("Descrizione").Value, valoreRiga_condensaInterstiziale2)

                    Else
                        If MATERIALE_CONDENSA_TROPPO Then
                            condenMax = conden

                        End If
                        Dim valoreRiga_condensaInterstiziale2 As New clGriglia_Verifiche.E_RIGA_VERIFICA
                        valoreRiga_condensaInterstiziale2.Descrizione = rs("Descrizione").Value
                        valoreRiga_condensaInterstiziale2.Valore = condenMax
                        valoreRiga_condensaInterstiziale2.Limite = condenAmm
                        valoreRiga_condensaInterstiziale2.Um = Um
                        If MATERIALE_CONDENSA_TROPPO Then

                            valoreRiga_condensaInterstiziale2.Verificato = False

                        Else

                            ' This row is marked verified only when every layer had a month with
                            ' zero condensate.
                            If MATERIALE_NON_CONDENSA Then
                                valoreRiga_condensaInterstiziale2.Verificato = True

                            Else
                                valoreRiga_condensaInterstiziale2.Verificato = False

                            End If

                        End If
                        ' VerificaOK is True for every row written. The pass or fail result is
                        ' carried by Verificato alone.
                        valoreRiga_condensaInterstiziale2.VerificaOK = True

                        If MATERIALE_NON_CONDENSA = False Then
                            ' The marker is added when some layer was never dry (after an early
                            ' stop, when no cell scanned was dry).
                            valoreRiga_condensaInterstiziale2.Descrizione = valoreRiga_condensaInterstiziale2.Descrizione & " (*)"

                        End If

                        elenco_CONDENSA_INTER.Add(rs("Descrizione").Value, valoreRiga_condensaInterstiziale2)
                    End If
' Reached both by the normal flow and by the skip for a missing matrix, so the per-structure
' objects are released in either case.
saltaStruttura:
                    opa = Nothing
                    CC = Nothing
                    verGlaser = Nothing
                End If
            Loop
        End If
        ' Only the reader is closed here; the connection is left open for the caller.
        rs.Close()

        Return elenco_CONDENSA_INTER

    End Function

    ''' <summary>
    ''' Uses the same structure selection and loading as the interstitial check, but compares the
    ''' Glaser frsiMax with the structure's FrsiMin. The row is verified only when it is strictly
    ''' lower; e.g. 0.62 against 0.71 passes, while equal values fail.
    ''' </summary>
    Private Function Tabella_VERIFICA_CondensaSuperficiale(cnn As SqlServerCe.SqlCeConnection) As Dictionary(Of String, clGriglia_Verifiche.E_RIGA_VERIFICA)
        On Error Resume Next


        Dim elenco_CONDENSA_SUP As New Dictionary(Of String, clGriglia_Verifiche.E_RIGA_VERIFICA)

        Dim cmm As SqlServerCe.SqlCeCommand = cnn.CreateCommand

        cmm.CommandText = "SELECT * FROM Struttura WHERE tipo<>'" & "Elemento trasparente" & "'"
        Dim rs As SqlServerCe.SqlCeDataReader = cmm.ExecuteReader()

        If rs.IsClosed = False Then
            Do While rs.Read()

                If rs("siglaser").Value Then

                    Dim opa As New Archivi.Elementi.Opaca(p_prog, p_folderTemp)
                    Dim CC As New Archivi.Glaser.CondizioniAlContorno
                    Dim verGlaser As New Archivi.Glaser.VerificaGlaser

                    opa.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(p_folderTemp), rs("IDStruttura").Value, False, Nothing)
                    CC.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(p_folderTemp), rs("IDStruttura").Value, Nothing)
                    verGlaser.LeCC = CC
                    verGlaser.LaStruttura = opa
                    verGlaser.Calcola()

                    Dim frsi As Double
                    Dim frsiAmm As Double
                    frsi = verGlaser.frsiMax
                    frsiAmm = opa.FrsiMin

                    ' The two factors are copied into locals first, so the objects can be released
                    ' before the row is built.
                    opa = Nothing
                    CC = Nothing
                    verGlaser = Nothing

                    Dim valoreRiga_fattoreMax2 As New clGriglia_Verifiche.E_RIGA_VERIFICA

                    valoreRiga_fattoreMax2.Descrizione = rs("Descrizione").Value
                    valoreRiga_fattoreMax2.Valore = frsi
                    valoreRiga_fattoreMax2.Limite = frsiAmm
                    ' The temperature factor has no unit, so "-" is shown.
                    valoreRiga_fattoreMax2.Um = "-"
                    valoreRiga_fattoreMax2.Verificato = valoreRiga_fattoreMax2.Valore < valoreRiga_fattoreMax2.Limite
                    valoreRiga_fattoreMax2.VerificaOK = True
                    ' A repeated description fails on Add here too, and only the first row is
                    ' kept.
                    elenco_CONDENSA_SUP.Add(rs("Descrizione").Value, valoreRiga_fattoreMax2)

                End If
            Loop
        End If
        rs.Close()

        Return elenco_CONDENSA_SUP

    End Function


End Class
