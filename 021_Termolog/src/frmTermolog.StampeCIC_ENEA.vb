' Lets the user produce the collective works-estimate printouts and the ENEA portal documents for
' the current building. butStampe_CIC_Click checks the licence, picks the scenario, and builds two
' inputs. The first is a pipe-joined list of scenario and substitution GUIDs. The second is a list
' of bonus codes with their spending ceilings. It passes both to an external program, which it
' reruns while that program asks for a new unit. The ENEA handlers dispatch on the clicked
' button's name. ENEA_Compila moves the chosen scenario's results into the SDF, prints the report,
' shows it in the print control and then restores the SDF.
Imports System.Data.SqlServerCe
Imports System.IO
Imports RensaTra
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.XlsIO
Imports System.Reflection.Emit
Imports Syncfusion.Windows.PdfViewer
Imports devDept.Eyeshot.Translators
Imports devDept.Geometry
Imports TERMOLOG.Computi
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi.BonusFiscali
Imports TERMOLOG.Archivi.BonusFiscali.clSingoloBonus
Imports WW
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.PontiTermiciFEM
Imports devDept.Eyeshot.Translators.R3D
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports TXTextControl.SectionType
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio.clUnitàImmobiliare_TabellaMillesimale
Imports System.DirectoryServices
Imports Syncfusion.Grid.Grouping
Imports TERMOLOG.Computi.LoginCloud
Imports TERMOLOG.Strumenti.AbilitazioneCache
Imports DevComponents.DotNetBar
Imports TERMOLOG.BonusFiscali

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

    ''' <summary>
    ''' With On Error Resume Next, any failing statement is skipped and execution moves on. A
    ''' missing scenario list or control therefore does not stop the handler halfway with an
    ''' exception. The licence gates below exit only when both the direct check and the
    ''' cached-licence message check fail.
    ''' </summary>
    Private Sub butStampe_CIC_Click(sender As Object, e As System.EventArgs)
        On Error Resume Next
        If ClGlobal.prog.SoloBonusFiscali Then
            If Not Abilitazione.AbilitatoBonusFiscali(True) Then
                If Not Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.BONUSFISCALI, False) Then Exit Sub
            End If
        End If

        If ClGlobal.prog.SuperBonus Then
            If Not Abilitazione.AbilitatoSuperBonus(True) Then
                If Not Cache.SuperbonusAbilitato_MessaggioGOPRO(False) Then Exit Sub
            End If
        End If

        Me.Cursor = Cursors.WaitCursor

        ' The comparison control is created lazily because the substitution scan below calls its
        ' GetScenariStampa. For Superbonus projects it is bound to the building GUID; otherwise an
        ' empty GUID is passed.
        If IsNothing(ctrConfronta1) Then
            If ClGlobal.prog.SuperBonus Then
                Controlli_Istanzia_CONFRONTA(pEdificio.GUID)
            Else
                Controlli_Istanzia_CONFRONTA("")
            End If
        End If

        Dim GUIDUI As String = String.Empty
        ' A building with exactly one unit uses that unit's GUID, unless the project is
        ' Superbonus. Every other case falls back to the unit stored in the project as
        ' UIBonusFiscali.
        If ClGlobal.edificio.UnitàImmobiliari.Count = 1 Then
            If ClGlobal.prog.SuperBonus Then
                GUIDUI = ClGlobal.prog.UIBonusFiscali
            Else
                GUIDUI = ClGlobal.edificio.UnitàImmobiliari(0).GUID
            End If
        Else
            GUIDUI = ClGlobal.prog.UIBonusFiscali
        End If

        Dim ss As New Archivi.Certificazione.Scenari(GUIDUI, ClGlobal.folderTemp)
        ss.Carica(True, "")
        Dim Scenario As Scenario
        ' Superbonus projects use the scenario whose GUID is saved in the project. Other projects
        ' ask the loaded collection for its collective scenario.
        If ClGlobal.prog.SuperBonus Then
            Scenario = ss.Find(ClGlobal.prog.SuperBonus_GUID_Scenario)
        Else
            Scenario = ss.GetScenarioCollettivo(GUIDUI, ClGlobal.folderTemp)
        End If

        If Scenario Is Nothing Then
            Me.Cursor = Cursors.Arrow
            MsgBox(My.Resources.Non_ho_trovato_nessuno_scenari, vbExclamation, My.Resources.Attenzione)
        Else
            ' S starts with the scenario GUID, followed by each of its substitution GUIDs, then
            ' any other scenario sharing one of them. Example: scenario G1 with substitutions A
            ' and B, where scenario G7 also contains B, gives "G1|A|B|G7".
            Dim S As String = Scenario.GUID
            Dim Scenaristostituzioni As New List(Of String)
            'Caricare eventuali Scenari che applicano le sostituzioni incluse nello scenario selezionato e applicati
            For i As Integer = 0 To Scenario.Sostituzioni.Count - 1
                S = S & "|" & Scenario.Sostituzioni(i).GUID
                'Lo scenario è di tipo EPIX intervento analogo a un intervallo e ha la stessa sostituzione
                If Scenario.TipoDiIntervento = Scenario.E_TIPO_REN.COLLETTIVO OrElse Scenario.TipoDiIntervento = Scenario.E_TIPO_REN.COLLETTIVO Then
                    ' Any other printable scenario containing the same substitution GUID is
                    ' recorded. Contains keeps each scenario GUID once, even when it shares
                    ' several substitutions. Exit For stops scanning that scenario after its first
                    ' match.
                    Dim Scenari = ctrConfronta1.GetScenariStampa
                    For s1 As Integer = 0 To Scenari.Count - 1
                        If Scenari(s1).GUID <> Scenario.GUID Then
                            For s2 As Integer = 0 To Scenari(s1).Sostituzioni.Count - 1
                                If Scenari(s1).Sostituzioni(s2).GUID = Scenario.Sostituzioni(i).GUID Then
                                    If Not Scenaristostituzioni.Contains(Scenari(s1).GUID) Then Scenaristostituzioni.Add(Scenari(s1).GUID)
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                End If
            Next
            ' The related scenario GUIDs are appended only after all substitution GUIDs, so the
            ' receiving program sees the selected scenario's own items first.
            For Each s1 As String In Scenaristostituzioni
                S = S & "|" & s1
            Next

            Me.Cursor = Cursors.Arrow

            Dim u As String = ""
            ' u stays empty and l is the base URL from the cloud login helper; both travel to the
            ' external program as quoted arguments.
            Dim l As String = HelperLogin.dammiBaseURL
            Dim BonusSelezionati As String = ""

            Termolog.BonusFiscali.ctrDetrazioni.SettaDatiScenario(Scenario)

            ' The deduction valuation runs between ApplicaScenario and RipristinaSDF, so it works
            ' on the building with the scenario applied. Moving it outside this pair would change
            ' the data it evaluates.
            Dim ScenariodaApplicare As New ScenarioDaApplicare(Scenario, ClGlobal.edificio.GUID)
            ScenariodaApplicare.ApplicaScenario()
            Scenario.AggiornaValutazioneDetrazioni(True, ClGlobal.Compenso)
            ScenariodaApplicare.RipristinaSDF()

            If Not IsNothing(Scenario) Then

                BonusSelezionati = ""
                Dim Massimale As MassimaleUI

                ' Building-level (condominium) Superbonus ceilings are read first. Their codes are
                ' written before any unit-level ones, so for a code present at both levels the
                ' building amount is the one kept.
                Massimale = Scenario.ValutazioneMassimaliSpesa(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS).MassimaliEdificio


                'Aggiunge i bonus selezionati come condominiali**************
                For Each massi As MassimaleIntervento In Massimale.Interventi.Values
                    If Massimale.InterventoPresente(massi.TipoIntervento) Then
                        Select Case massi.TipoIntervento
                            Case MassimaleIntervento.TipoInterventoMassimale.Generatore
                                ' Each entry has the form "CODE|amount&". Str reserves a leading
                                ' space for the sign of a positive number, so a ceiling of 1500
                                ' gives "IM05| 1500&".
                                BonusSelezionati = BonusSelezionati & "IM05|" & Str(massi.SpesaMassima) & "&"
                            Case MassimaleIntervento.TipoInterventoMassimale.Generatore
                                BonusSelezionati = BonusSelezionati & "IM12|" & Str(massi.SpesaMassima) & "&"
                            Case MassimaleIntervento.TipoInterventoMassimale.Strutture
                            Case MassimaleIntervento.TipoInterventoMassimale.Generatore
                                BonusSelezionati = BonusSelezionati & "IM10|" & Str(massi.SpesaMassima) & "&"
                            Case MassimaleIntervento.TipoInterventoMassimale.Generatore
                                BonusSelezionati = BonusSelezionati & "IM11|" & Str(massi.SpesaMassima) & "&"
                            Case MassimaleIntervento.TipoInterventoMassimale.Generatore
                                BonusSelezionati = BonusSelezionati & "IM13|" & Str(massi.SpesaMassima) & "&"
                            Case MassimaleIntervento.TipoInterventoMassimale.Generatore
                                BonusSelezionati = BonusSelezionati & "IM08|" & Str(massi.SpesaMassima) & "&"
                            Case MassimaleIntervento.TipoInterventoMassimale.SolareTermico
                                BonusSelezionati = BonusSelezionati & "IM03|" & Str(massi.SpesaMassima) & "&"
                            Case MassimaleIntervento.TipoInterventoMassimale.Illuminazione
                                BonusSelezionati = BonusSelezionati & "IM01|" & Str(massi.SpesaMassima) & "&"
                            Case MassimaleIntervento.TipoInterventoMassimale.Ventilazione
                                BonusSelezionati = BonusSelezionati & "IM04|" & Str(massi.SpesaMassima) & "&"
                            Case MassimaleIntervento.TipoInterventoMassimale.Generatore
                                BonusSelezionati = BonusSelezionati & "IM02|" & Str(massi.SpesaMassima) & "&"
                        End Select
                    End If
                Next

                'Aggiunge i bonus selezionati UI**************
                For Each MassimaleU As MassimaleUI In Scenario.ValutazioneMassimaliSpesa(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS).MassimaliUI.Values
                    Dim Pompacalorepresente As Boolean = True
                    For Each massi As MassimaleIntervento In MassimaleU.Interventi.Values
                        If MassimaleU.InterventoPresente(massi.TipoIntervento) Then
                            Select Case massi.TipoIntervento
                                Case MassimaleIntervento.TipoInterventoMassimale.Generatore
                                    If Not BonusSelezionati.Contains("IM05") Then BonusSelezionati = BonusSelezionati & "IM05|" & Str(massi.SpesaMassima) & "&"
                                Case MassimaleIntervento.TipoInterventoMassimale.Generatore
                                    If Not BonusSelezionati.Contains("IM12") Then BonusSelezionati = BonusSelezionati & "IM12|" & Str(massi.SpesaMassima) & "&"
                                Case MassimaleIntervento.TipoInterventoMassimale.Strutture

                                Case MassimaleIntervento.TipoInterventoMassimale.Generatore
                                    If Not BonusSelezionati.Contains("IM10") Then BonusSelezionati = BonusSelezionati & "IM10|" & Str(massi.SpesaMassima) & "&"

                                Case MassimaleIntervento.TipoInterventoMassimale.Generatore
                                    If Not BonusSelezionati.Contains("IM11") Then BonusSelezionati = BonusSelezionati & "IM11|" & Str(massi.SpesaMassima) & "&"
                                Case MassimaleIntervento.TipoInterventoMassimale.Generatore
                                    If Not BonusSelezionati.Contains("IM13") Then BonusSelezionati = BonusSelezionati & "IM13|" & Str(massi.SpesaMassima) & "&"

                                Case MassimaleIntervento.TipoInterventoMassimale.Generatore
                                    If Not BonusSelezionati.Contains("IM08") Then BonusSelezionati = BonusSelezionati & "IM08|" & Str(massi.SpesaMassima) & "&"
                                Case MassimaleIntervento.TipoInterventoMassimale.SolareTermico
                                    If Not BonusSelezionati.Contains("IM03") Then BonusSelezionati = BonusSelezionati & "IM03|" & Str(massi.SpesaMassima) & "&"
                                Case MassimaleIntervento.TipoInterventoMassimale.Illuminazione
                                    If Not BonusSelezionati.Contains("IM01") Then BonusSelezionati = BonusSelezionati & "IM01|" & Str(massi.SpesaMassima) & "&"
                                Case MassimaleIntervento.TipoInterventoMassimale.Ventilazione
                                    If Not BonusSelezionati.Contains("IM04") Then BonusSelezionati = BonusSelezionati & "IM04|" & Str(massi.SpesaMassima) & "&"

                                Case MassimaleIntervento.TipoInterventoMassimale.Generatore
                                    If Not BonusSelezionati.Contains("IM02") Then BonusSelezionati = BonusSelezionati & "IM02|" & Str(massi.SpesaMassima) & "&"
                            End Select
                        End If
                    Next
                Next

                'Massimale MiTE
                Dim UnitàMiTEImpostata As Boolean = False
                ' AreaMiTE starts at 1 and is not reset per intervention. An intervention whose
                ' case does not assign it reuses the previous value.
                Dim AreaMiTE As Double = 1
                For i As Integer = 0 To Scenario.ValutazioneMassimaliMiTE.MassimaliIntervento.Count - 1
                    ' Categories -1 and 0 are skipped. The i-th MiTE ceiling is paired with the
                    ' i-th substitution by position, so both lists must keep the same order.
                    If Scenario.ValutazioneMassimaliMiTE.MassimaliIntervento(i).Categoria <> -1 AndAlso Scenario.ValutazioneMassimaliMiTE.MassimaliIntervento(i).Categoria <> 0 Then
                        Select Case Scenario.Sostituzioni(i).Tipo
                            Case Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA, Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA, Sostituzione.E_TIPO_SOSTITUZIONES.E_RIQUALIFICAZIONE, Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
                                ' For structures, upgrades and solar or photovoltaic systems, the
                                ' quantity passed on is the substitution's area.
                                AreaMiTE = Scenario.Sostituzioni(i).Area
                            Case Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                                Dim cc1 = ClGlobal.edificio.CentraliTermiche.Find(Scenario.Sostituzioni(i).GUIDCentraleNuova)
                                If cc1 IsNot Nothing Then
                                    ' For a new heating plant serving only hot water, the quantity
                                    ' is 1. When the plant serves heating, its generators are
                                    ' loaded if needed and their nominal powers are summed.
                                    If cc1.Serve_SoloW Then AreaMiTE = 1
                                    If cc1.Serve_H Then
                                        If cc1.generatori_XML Is Nothing Then cc1.Carica_INPUT_Generatori(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, connection:=Nothing)
                                        'Calcolo potenza prevalente
                                        Dim iskibrido As Boolean = cc1.SistemaIbrido(False)
                                        Dim pot As Single = 0
                                        For Each gr In cc1.generatori_XML
                                            ' In a hybrid system only electrically powered
                                            ' generators count. For example, a 10 kW heat pump
                                            ' with a 24 kW boiler gives 10; without the hybrid
                                            ' flag both are summed, giving 34.
                                            If iskibrido Then
                                                If gr.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA OrElse gr.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA Then
                                                    pot = pot + gr.Pn(False, False)
                                                End If
                                            Else
                                                pot = pot + gr.Pn(False, False)
                                            End If
                                        Next
                                        AreaMiTE = pot
                                    End If
                                End If
                            Case Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS
                                ' For building automation, the quantity is the total useful floor
                                ' area of heated zones in the Superbonus units. It is read through
                                ' a dedicated connection that is closed right after.
                                Dim dbc As SqlCeConnection = ClGlobal.ApriConnessioneDB(False)
                                Dim ZR As New clCollezione_ZoneRiscaldate(ClGlobal.prog, ClGlobal.folderTemp, False)
                                ZR.RetrieveFromDB(dbc, clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, ClGlobal.edificio, "", True, True, False)
                                Dim tsupRiscaldata As Double = 0
                                For Each UI In ClGlobal.edificio.UnitàImmobiliariSuperbonus
                                    For Each zr1 In ZR.Get_Zone_DiUI(UI.GUID)
                                        tsupRiscaldata = tsupRiscaldata + zr1.SupUtile
                                    Next
                                Next
                                AreaMiTE = tsupRiscaldata
                                clHelperDBSqlCE.ChiudiDB(dbc)
                                dbc = Nothing
                        End Select
                        ' The flag is False only on the first qualifying intervention and True
                        ' afterwards, so the instruction generator can tell the first call from
                        ' later ones.
                        ctrDomandeComputo.generaIstruzioniCiCMite(ClGlobal.prog.CategorieDecretoMiTE.Find(Scenario.ValutazioneMassimaliMiTE.MassimaliIntervento(i).Categoria), AreaMiTE, UnitàMiTEImpostata)
                        UnitàMiTEImpostata = True
                    End If
                Next
            End If

            ' Only the final trailing "&" is removed, leaving entries separated by "&" with no
            ' trailing separator.
            If BonusSelezionati.EndsWith("&") Then BonusSelezionati = BonusSelezionati.Substring(0, BonusSelezionati.Length - 1)

            Dim p As New Process
            Dim NuovaUIDaGenerare As Boolean = False

            Do
                p.StartInfo.FileName = IO.Path.Combine(Strumenti.Programma.Folder_Eseguibile, "TERMOLOG.Computi.exe")
                ' Arguments are quoted in a fixed order: current project path, "|Collectivo" mode,
                ' temp folder, GUID list S, cache folder, u, base URL, bonus string, MiTE-costs
                ' flag and new-unit flag. The MiTE flag is "1" only when the project has both MiTE
                ' costs and Superbonus.
                p.StartInfo.Arguments = """" & Strumenti.Programma.PathRelXCorrente & """ ""|Collettivo"" """ & ClGlobal.folderTemp & """ """ & S & """ """ & Strumenti.Programma.Folder_Cache() & """ """ & u & """ """ & l & """ """ & BonusSelezionati & """ """ & IIf(ClGlobal.prog.CostiMiTE AndAlso ClGlobal.prog.SuperBonus, "1", "0") & """ """ & IIf(NuovaUIDaGenerare = True, "1", "0") & """"
                p.Start()
                ' WaitForExit blocks the form until the external program ends, so its exit code is
                ' available below.
                p.WaitForExit()
                ctrConfronta1.Dock = DockStyle.Fill

                ' Exit code -4 reruns the program with the new-unit flag set to "1", and 0 ends
                ' the loop. Any other code also ends the loop, leaving the flag as it was.
                If p.ExitCode = 0 Then
                    NuovaUIDaGenerare = False
                ElseIf p.ExitCode = -4 Then
                    NuovaUIDaGenerare = True
                End If
            Loop While p.ExitCode = -4
            p.Dispose()

        End If

    End Sub

    ''' <summary>
    ''' Errors are ignored. Creating a new intervention through the dispersion control is followed
    ''' by a reload of the comparison control's scenarios, when that control exists.
    ''' </summary>
    Private Sub BonusFiscali_NuovoIntervento(sender As Object, e As EventArgs)
        On Error Resume Next
        Me.CtrDispersioni1.BonusFiscali_NuovoIntervento("")
        If Not ctrConfronta1 Is Nothing Then ctrConfronta1.Scenari_Carica(True)
    End Sub

    Private Sub btnPraticheENEARelx_Click(sender As Object, e As EventArgs)
        On Error Resume Next
        ' A click on a button that shows sub-items only opens its menu, so nothing else runs. The
        ' information message appears on every other click.
        If CType(sender, ButtonItem).ShowSubItems Then Exit Sub
        MsgBox("I documenti per il portale ENEA possono essere generati solo dal file cerx ANTE OPERAM", vbInformation, My.Resources.Attenzione)
        ' The SDF portal document is produced only for this edition with the Superbonus designer
        ' option, and it is opened only if the returned file exists.
        If Programma.isLogical AndAlso ClGlobal.prog.SuperBonusProgettista Then
            Dim asseverazione As New clStampaAsseverazione
            Dim nomefile As String = asseverazione.StampaPortaleEneaSDF(Nothing)
            If File.Exists(nomefile) Then
                StampaGenerica.ApriFile(nomefile, False, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Select Case True runs the first branch whose suffix matches the button name. Names with no
    ''' listed suffix do nothing. This handler has no error trap.
    ''' </summary>
    Private Sub btnPraticheENEA_Click(sender As Object, e As EventArgs)
        Dim t As String = CType(sender, ButtonItem).Name
        Select Case True
            Case t.EndsWith("_Relazione") : ENEA_Compila(False)
            Case t.EndsWith("_Asseverazione") : ENEA_Compila(True)
            Case t.EndsWith("_Istruzioni") : ENEA_Istruzioni()
            Case t.EndsWith("_LinkPortale") : ENEA_Portale()
            Case t.EndsWith("_CartelloCantiere") : ENEA_Cartello()
        End Select
    End Sub

    Private Sub ENEA_Cartello()
        On Error Resume Next
        ' Process.Start hands the address to the system's default handler; any failure is ignored.
        System.Diagnostics.Process.Start("https://ralvalin.s3-eu-west-1.amazonaws.com/help/epix15/cartello superbonus.pdf")
    End Sub

    Private Sub ENEA_Portale()
        On Error Resume Next
        System.Diagnostics.Process.Start("https://detrazionifiscali.enea.it/")
    End Sub

    Private Sub ENEA_Istruzioni()
        On Error Resume Next
        ' The guide is a PDF in the templates folder, opened with its associated application; a
        ' missing file is ignored.
        System.Diagnostics.Process.Start(IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Vademecum_PortaleENEA_SuperEcobonus.pdf"))
    End Sub

    ''' <summary>
    ''' oldnew True prints the asseveration and False prints the portal report. Nothing is printed
    ''' unless the print-check calculations pass.
    ''' </summary>
    Private Sub ENEA_Compila(ByVal oldnew As Boolean)
        On Error Resume Next
        If Not ControllaCalcoloVerificheStampa() Then Exit Sub

        Dim stato As New frmStatus
        ' Cancel is disabled on the progress window because the printing below does not stop
        ' midway.
        stato.AnnullaAbilitato = False

        Dim ss As New Archivi.Certificazione.Scenari(ClGlobal.prog.UIBonusFiscali, FolderTemp)
        ss.Carica(True, "")

        ' Only scenarios whose GUID equals the Superbonus scenario saved in the project are
        ' printed. Their results are moved into the SDF first, and RipristinaSDF undoes this after
        ' each one.
        For i As Integer = 0 To ss.Count - 1
            If ss(i).GUID = ClGlobal.prog.SuperBonus_GUID_Scenario Then
                SpostaRisultatiScenarioInSDF(ss(i).GUID)
                Dim Asseverazione As New clStampaAsseverazione
                Dim nomefile As String = ""
                If oldnew Then
                    stato.Show()
                    stato.BringToFront()
                    nomefile = Asseverazione.StampaAsseverazioneEnea(ss(i))
                Else
                    Dim TrovatoIntervento20 As Boolean = False
                    ' For certification-only projects, the comparison control is created if needed
                    ' to inspect the scenario it last calculated. The BACS check looks at the
                    ' project in the second temp folder for designer scenarios and at the
                    ' substitution types otherwise.
                    If ClGlobal.prog.SoloCERTIFICAZIONE Then
                        'Verifica intervento 20 presente
                        If IsNothing(ctrConfronta1) Then
                            If ClGlobal.prog.SuperBonus Then
                                Controlli_Istanzia_CONFRONTA(pEdificio.GUID)
                            Else
                                Controlli_Istanzia_CONFRONTA("")
                            End If
                        End If

                        Dim Scenari = ctrConfronta1.GetScenariStampa
                        For s1 As Integer = 0 To Scenari.Count - 1
                            If Scenari(s1).GUID = ctrConfronta1.GUIDScenarioCalcolato Then
                                If Scenari(s1).TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.COLLETTIVO_PROGETTISTA Then
                                    Dim p1 As New clProgetto(Programma.Folder_Temp2, False)
                                    p1.Carica()
                                    If Not p1.EdificioNonDotatoDiSistemi_BACS Then TrovatoIntervento20 = True
                                Else
                                    For s2 As Integer = 0 To Scenari(s1).Sostituzioni.Count - 1
                                        If Scenari(s1).Sostituzioni(s2).Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS Then
                                            TrovatoIntervento20 = True
                                            Exit For
                                        End If
                                    Next
                                    If TrovatoIntervento20 Then Exit For
                                End If
                            End If
                        Next
                    End If


                    ' The progress window is passed to the portal report so it can show progress,
                    ' then closed and disposed after the loop even when no scenario matched.
                    stato.Show()
                    stato.BringToFront()
                    nomefile = Asseverazione.StampaPortaleEnea(ss(i), stato)
                End If
                ' A produced file is loaded into the print control, the control is reloaded from
                ' the temp folder, and the document is selected by its file name.
                If File.Exists(nomefile) Then
                    ctrHOME_Stampa1.CaricaDocumento(nomefile)
                    ctrHOME_Stampa1.New_Load(ClGlobal.folderTemp, False, False)
                    ctrHOME_Stampa1.SelezionaDocumento(My.Computer.FileSystem.GetName(nomefile))
                End If
                RipristinaSDF()
            End If
        Next
        stato.Close()
        stato.Dispose()
    End Sub
End Class
