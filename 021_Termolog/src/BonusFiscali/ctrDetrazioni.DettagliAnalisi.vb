' Part of a user control that runs building-law and tax-deduction checks, bridging the collective
' scenario's replacement list and the dialogs that show or analyse each check. ForzaVerifiche and
' ForzaUAnteOperam scan the scenario's replacements and write per-element verification flags and
' pre-intervention U values into the database named by nomeDB. Dettagli and Analisi compute
' missing results, call Sostituzioni_Carica, show a modal dialog, then call
' Sostituzioni_Ripristina, but only when prog.SuperBonusProgettista is False. Every dialog path
' suspends the parent form's autosave and shows the wait cursor first, and restores both
' afterwards. When no analysis is needed, SpostaFumetto shows a message balloon next to the
' assistant image instead.
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar.Ribbon
Imports DevComponents.DotNetBar
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Certificazione


Namespace BonusFiscali
Partial Public Class ctrDetrazioni
    Inherits UserControl


#Region " SOSTITUZIONI "

    ''' <summary>
    ''' Runs right after a detail or analysis dialog closes, paired with the Sostituzioni_Carica
    ''' call made before it. Only structure and requalification replacements go to
    ''' SostituisciUnaStruttura, with the building, GUID_UI, project and database name. Film,
    ''' shading and closure replacements are not passed on here.
    ''' </summary>
    Private Sub Sostituzioni_Ripristina()

        ' Under Resume Next, a failing replacement moves execution to the next statement, so the
        ' remaining replacements and the ZNR step still run.
        On Error Resume Next

        For i = 0 To pScenarioCollettivo.Sostituzioni.Count - 1

            Select Case pScenarioCollettivo.Sostituzioni(i).Tipo

                Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA,
                    Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_RIQUALIFICAZIONE

                    Archivi.Certificazione.Sostituzione.SostituisciUnaStruttura(True, ClGlobal.edificio, GUID_UI, prog, nomeDB, pScenarioCollettivo.Sostituzioni(i), False, Nothing)

            End Select

        Next

        ' For each object id key in btrxZNR, only Item2 of its tuple is passed on. The step is
        ' skipped when btrxZNR is Nothing or when analytic bordering zones are enabled.
        If btrxZNR IsNot Nothing Then
            If prog.boolAnalitico_ZoneConfinanti = False Then
                For Each tOggID As Integer In btrxZNR.Keys
                    Archivi.Certificazione.Scenari.ApplicoSostituzioni_ZNR(tOggID, btrxZNR(tOggID).Item2)
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears the verification flag in all four element collections first, then sets it again only
    ''' for the elements the replacements point at. The clearing must come first, so that only the
    ''' ids collected below end up flagged for this scenario.
    ''' </summary>
    Public Shared Sub ForzaVerifiche(ByVal pScenarioCollettivo As Archivi.Certificazione.Scenario, ByVal nomeDB As String)

        On Error Resume Next

        ' Each clearing call passes Nothing in place of an id list, the same form used further
        ' down when an intervention covers everything.
        Archivi.Elementi.clCollezioneFinestre.SettaVerifiche(nomeDB, False, True, Nothing)
        Archivi.Elementi.clCollezioneOpache.SettaVerifiche(nomeDB, False, Nothing)
        Archivi.Elementi.clCollezionePrecalcolate.SettaVerifiche(nomeDB, False, Nothing)
        Archivi.Elementi.clCollezionePavimenti.SettaVerifiche(nomeDB, False, Nothing)

        ' Each Contains check before Add keeps an id from being stored twice when several
        ' replacements lead to the same new structure.
        Dim idsFin, idsOp, idsPre, idsPav As New List(Of Integer)
        Dim idsFinGgl As New List(Of Integer)
        ' Each flag records a film, shading or closure intervention that covers everything. If any
        ' one of them is set, the glazing check is applied without an id list.
        Dim forzatuGGL, forzatuModelloInvernoUI, forzatuModelloOper As Boolean

        For i As Integer = 0 To pScenarioCollettivo.Sostituzioni.Count - 1

            With pScenarioCollettivo.Sostituzioni(i)

                Select Case .Tipo

                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA,
                    Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_RIQUALIFICAZIONE

                        ' The structure type chooses which id list receives IdDopo.
                        Select Case .TipoStruttura

                            Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
                                ' Only positive IdDopo values are collected for windows. Zero and
                                ' negative values are ignored.
                                If .IdDopo > 0 Then
                                    If Not idsFin.Contains(.IdDopo) Then
                                        idsFin.Add(.IdDopo)
                                    End If
                                End If


                            Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE,
                            Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO,
                            Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA,
                            Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA,
                            Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO,
                            Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO

                                ' The sign of IdDopo picks the table. For example, IdDopo 7 adds 7
                                ' to idsOp, IdDopo -7 adds 7 to idsPre, and 0 adds nothing.
                                If .IdDopo > 0 Then
                                    If Not idsOp.Contains(.IdDopo) Then
                                        idsOp.Add(.IdDopo)
                                    End If
                                End If

                                If .IdDopo < 0 Then
                                    If Not idsPre.Contains(Math.Abs(.IdDopo)) Then
                                        idsPre.Add(Math.Abs(.IdDopo))
                                    End If
                                End If

                            Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO
                                If .IdDopo > 0 Then
                                    If Not idsPav.Contains(.IdDopo) Then
                                        idsPav.Add(.IdDopo)
                                    End If
                                End If

                            ' E_PONTE replacements match this case but add no id to any list.
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PONTE

                        End Select

                    ' For a film intervention that does not cover everything, each GUID in
                    ' Estensione is looked up as a window. Its id is kept only if it is above
                    ' zero.
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE

                        If .EstensioneIntervento = Archivi.Certificazione.Sostituzione.E_AZIONE_INTERVENTO.Tutto Then
                            forzatuGGL = True
                        Else
                            For Each gg In .Estensione
                                Dim idSii As Integer = prog.IstanzaProprieta.RecuperaStrutturaPerGUID(clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, gg, False).id
                                If idSii > 0 Then
                                    If Not idsFinGgl.Contains(idSii) Then
                                        idsFinGgl.Add(idSii)
                                    End If
                                End If
                            Next
                        End If

                    ' Shading follows the film pattern and feeds the same idsFinGgl list. Film,
                    ' shading and closure windows therefore reach one shared SettaVerificaGgl
                    ' call.
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE

                        If .EstensioneIntervento = Archivi.Certificazione.Sostituzione.E_AZIONE_INTERVENTO.Tutto Then
                            forzatuModelloInvernoUI = True
                        Else
                            For Each gg In .Estensione
                                Dim idSii As Integer = prog.IstanzaProprieta.RecuperaStrutturaPerGUID(clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, gg, False).id
                                If idSii > 0 Then
                                    If Not idsFinGgl.Contains(idSii) Then
                                        idsFinGgl.Add(idSii)
                                    End If
                                End If
                            Next
                        End If

                    ' Closures follow the same pattern, and their whole-building case sets
                    ' forzatuModelloOper.
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_CHIUSURE

                        If .EstensioneIntervento = Archivi.Certificazione.Sostituzione.E_AZIONE_INTERVENTO.Tutto Then
                            forzatuModelloOper = True
                        Else
                            For Each gg In .Estensione
                                Dim idSii As Integer = prog.IstanzaProprieta.RecuperaStrutturaPerGUID(clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, gg, False).id
                                If idSii > 0 Then
                                    If Not idsFinGgl.Contains(idSii) Then
                                        idsFinGgl.Add(idSii)
                                    End If
                                End If
                            Next
                        End If

                End Select

            End With

        Next

        ' An intervention covering everything overrides the per-window list. For example, a film
        ' on everything plus shading on two windows gives a single call with Nothing, and the two
        ' ids are not sent.
        If forzatuGGL OrElse forzatuModelloInvernoUI OrElse forzatuModelloOper Then
            Archivi.Elementi.clCollezioneFinestre.SettaVerificaGgl(nomeDB, True, Nothing)
        Else
            If idsFinGgl.Count > 0 Then Archivi.Elementi.clCollezioneFinestre.SettaVerificaGgl(nomeDB, True, idsFinGgl)
        End If

        ' Empty lists are skipped, so a collection with no touched ids stays in the cleared state
        ' set at the start.
        If idsFin.Count > 0 Then Archivi.Elementi.clCollezioneFinestre.SettaVerifiche(nomeDB, True, True, idsFin)
        If idsOp.Count > 0 Then Archivi.Elementi.clCollezioneOpache.SettaVerifiche(nomeDB, True, idsOp)
        If idsPre.Count > 0 Then Archivi.Elementi.clCollezionePrecalcolate.SettaVerifiche(nomeDB, True, idsPre)
        If idsPav.Count > 0 Then Archivi.Elementi.clCollezionePavimenti.SettaVerifiche(nomeDB, True, idsPav)
    End Sub

    ''' <summary>
    ''' Collects, for each new structure id, the Uprima of the structure and requalification
    ''' replacements and writes it through SettaUPrima for that element type. When several
    ''' replacements share an IdDopo, the smallest Uprima is the one written.
    ''' </summary>
    Public Shared Sub ForzaUAnteOperam(ByVal pScenarioCollettivo As Archivi.Certificazione.Scenario, ByVal nomeDB As String)

        On Error Resume Next

        ' Each dictionary maps an element id to the lowest Uprima seen so far for it.
        Dim idsFin As New Generic.Dictionary(Of Integer, Double)
        Dim idsOp As New Generic.Dictionary(Of Integer, Double)
        Dim idsPre As New Generic.Dictionary(Of Integer, Double)
        Dim idsPav As New Dictionary(Of Integer, Double)

        For i As Integer = 0 To pScenarioCollettivo.Sostituzioni.Count - 1

            With pScenarioCollettivo.Sostituzioni(i)

                If .Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA OrElse
                   .Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_RIQUALIFICAZIONE Then

                    Select Case .TipoStruttura

                        Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA

                            If .IdDopo > 0 Then
                                If idsFin.ContainsKey(.IdDopo) Then
                                    ' Example: two window replacements with IdDopo 12 and Uprima
                                    ' 1.8 and then 1.2 leave idsFin(12) = 1.2. The order makes no
                                    ' difference.
                                    idsFin(.IdDopo) = Math.Min(.Uprima, idsFin(.IdDopo))
                                Else
                                    idsFin.Add(.IdDopo, .Uprima)
                                End If
                            End If

                        Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE,
                            Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO,
                            Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA,
                            Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA,
                            Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO,
                            Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO

                            If .IdDopo > 0 Then
                                If idsOp.ContainsKey(.IdDopo) Then
                                    idsOp(.IdDopo) = Math.Min(.Uprima, idsOp(.IdDopo))
                                Else
                                    idsOp.Add(.IdDopo, .Uprima)
                                End If
                            End If

                            ' Unlike in ForzaVerifiche, precalculated keys keep their negative
                            ' sign here. The absolute value is taken only when writing, so IdDopo
                            ' -7 with Uprima 0.9 becomes SettaUPrima(7, 0.9).
                            If .IdDopo < 0 Then
                                If idsPre.ContainsKey(.IdDopo) Then
                                    idsPre(.IdDopo) = Math.Min(.Uprima, idsPre(.IdDopo))
                                Else
                                    idsPre.Add(.IdDopo, .Uprima)
                                End If
                            End If

                        Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO

                            If .IdDopo > 0 Then
                                If idsPav.ContainsKey(.IdDopo) Then
                                    idsPav(.IdDopo) = Math.Min(.Uprima, idsPav(.IdDopo))
                                Else
                                    idsPav.Add(.IdDopo, .Uprima)
                                End If
                            End If

                        ' E_PONTE replacements produce no U value.
                        Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PONTE

                    End Select

                End If

            End With

        Next

        ' All writes happen after the scan, so each element receives one call with its final
        ' minimum.
        For Each Kvp In idsFin
            Archivi.Elementi.Finestra.SettaUPrima(Kvp.Key, Kvp.Value, nomeDB)
        Next

        For Each Kvp In idsOp
            Archivi.Elementi.Opaca.SettaUPrima(Kvp.Key, Kvp.Value, nomeDB)
        Next

        For Each Kvp In idsPre
            Archivi.Elementi.Precalcolata.SettaUPrima(Math.Abs(Kvp.Key), Kvp.Value, nomeDB)
        Next

        For Each Kvp In idsPav
            Archivi.Elementi.Pavimento.SettaUPrima(Kvp.Key, Kvp.Value, nomeDB)
        Next

    End Sub

#End Region

#Region "Verifiche"

    ''' <summary>
    ''' Opens the detail dialog for one check. Several cases are empty and only toggle the cursor
    ''' and autosave.
    ''' </summary>
    Public Sub Dettagli(ByVal verifica As clBonusFiscali.VERIFICHE_DETRAZIONE)

        ' Resume Next keeps execution going after a failed step, so the cursor reset and the
        ' autosave re-enable at the end are still reached.
        On Error Resume Next

        CType(ParentForm, frmTermolog).IO_AutoSave_InibisciTemporaneo(True)
        Cursor = Cursors.WaitCursor
        Select Case verifica

            Case clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità

            Case clBonusFiscali.VERIFICHE_DETRAZIONE.Comma1a

            Case clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture

                ' The full calculation runs only when the Legge10 U-media details are missing or
                ' hold no structures. Otherwise the results cached in clDetrazioni are shown.
                If clDetrazioni.DettagliU_Media_Legge10 Is Nothing OrElse clDetrazioni.DettagliU_Media_Legge10.CountStrutture = 0 Then CalcolaTutto()
                ' This flag pattern differs from the Detrazioni case, where the third argument is
                ' True instead of the second.
                If prog.SuperBonusProgettista = False Then Sostituzioni_Carica(True, True, False, False, False, False)

                Using F As New frmUmedia(clDetrazioni.DettagliU_Media_Legge10)
                    F.Owner = ParentForm
                    ' False marks the Legge10 view. The Detrazioni case sets True on the same
                    ' dialog.
                    F.VerificaPerDetrazioni = False

                    F.ShowDialog()
                End Using

                If prog.SuperBonusProgettista = False Then Sostituzioni_Ripristina()

            Case clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh

            Case clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil

            Case clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup,
                    clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Int

            Case clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa

            Case clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT

                ' The calculation runs only when the heated-zone list is missing or empty, and the
                ' dialog then receives that list.
                If IstanzaCalcolo.ZR Is Nothing OrElse IstanzaCalcolo.ZR.Count = 0 Then CalcolaTutto()
                Using frmH1 As New FrmHprimoT(Nothing, IstanzaCalcolo.ZR)
                    frmH1.Owner = ParentForm
                    frmH1.ShowDialog()
                End Using

            Case clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni

                ' Same pattern as the Legge10 case, using the deduction U-media details instead.
                If clDetrazioni.DettagliU_Media_Detrazioni Is Nothing OrElse clDetrazioni.DettagliU_Media_Detrazioni.CountStrutture = 0 Then CalcolaTutto()

                If prog.SuperBonusProgettista = False Then Sostituzioni_Carica(True, False, True, False, False, False)

                Using F As New frmUmedia(clDetrazioni.DettagliU_Media_Detrazioni)
                    F.Owner = me.ParentForm
                    F.VerificaPerDetrazioni = True
                    F.ShowDialog()
                End Using


                If prog.SuperBonusProgettista = False Then Sostituzioni_Ripristina()

            Case clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore


            ' The project checks dialog needs no calculation and no replacements.
            Case clBonusFiscali.VERIFICHE_DETRAZIONE.Progetto

                Using F As New frm_VerificheProgetto()
                    F.Owner = Me.ParentForm
                    F.ShowDialog()
                End Using

        End Select
        Cursor = Cursors.Default
        CType(ParentForm, frmTermolog).IO_AutoSave_InibisciTemporaneo(False)
    End Sub

    ''' <summary>
    ''' Variant for the law-check tables. The dialogs get Nothing instead of computed data, and
    ''' neither CalcolaTutto nor the replacements are used.
    ''' </summary>
    Public Sub Dettagli90(ByVal verifica As Termolog.VerificheDiLegge.clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE)

        On Error Resume Next

        CType(ParentForm, frmTermolog).IO_AutoSave_InibisciTemporaneo(True)
        Cursor = Cursors.WaitCursor
        Select Case verifica

            Case Termolog.VerificheDiLegge.clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Strutture

                Using F As New frmUmedia(Nothing)
                    F.Owner = ParentForm
                    F.VerificaPerDetrazioni = False
                    F.ShowDialog()
                End Using

            Case Termolog.VerificheDiLegge.clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.HprimoT

                Using frmH1 As New FrmHprimoT(Nothing, Nothing)
                    frmH1.Owner = ParentForm
                    frmH1.ShowDialog()
                End Using

        End Select
        Cursor = Cursors.Default
        CType(ParentForm, frmTermolog).IO_AutoSave_InibisciTemporaneo(False)

    End Sub

    ''' <summary>
    ''' Checks are made in this order. With no unverified checks at all, the OK balloon is shown. A
    ''' certification-only file on a project scenario gets a message and returns. A check with no
    ''' state or ND gets its balloon, and an already verified check gets its balloon. Only a failed
    ''' check with the module enabled opens the analysis dialog.
    ''' </summary>
    Public Sub Analisi(ByVal verifica As clBonusFiscali.VERIFICHE_DETRAZIONE)

        On Error Resume Next

        If CtrVerifiche.ContaNonVerificati = 0 Then

            SpostaFumetto(promptVerOK, True)

        Else

            If prog.SoloCERTIFICAZIONE AndAlso pScenarioCollettivo.TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.PROGETTO Then
                MsgBox("Puoi analizzare le verifiche negative direttamente nel progetto. Torna nel file di progetto collegato, accedi al menù Verifica e segui i suggerimenti di TERMOLOG.", MsgBoxStyle.Exclamation, "Attenzione")
                ' Exits before autosave or the cursor are touched, so nothing needs restoring.
                Exit Sub
            End If

            ' A missing value is treated the same as ND.
            If CtrVerifiche(verifica).HasValue = False OrElse CtrVerifiche(verifica).Value = clBonusFiscali.STATO_VERIFICA.ND Then

                SpostaFumetto(promptVerND, True)

            ElseIf CtrVerifiche(verifica).Value = clBonusFiscali.STATO_VERIFICA.Verificato Then

                SpostaFumetto(promptAssVer, True)

            Else
                If Strumenti.AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Strumenti.Abilitazione.E_MODULI_DALNOTIX.Progettista, True) Then
                    CType(ParentForm, frmTermolog).IO_AutoSave_InibisciTemporaneo(True)

                    Cursor = Cursors.WaitCursor
                    ' The panel is shown and painted, and DoEvents lets it draw before the
                    ' possibly slow Sostituzioni_Carica.
                    PanelAssistenteVirtualeVero.Visible = True
                    PanelAssistenteVirtualeVero.Refresh()
                    Application.DoEvents()

                    If prog.SuperBonusProgettista = False Then Sostituzioni_Carica(True, False, False, False, False, False)

                    ' Created without Using, so it is disposed explicitly after ShowDialog.
                    Dim F As New Termolog.VerificheDiLegge.frmAnalisiVerifiche
                    F.Owner = ParentForm
                    F.Detrazioni = True
                    F.Verifica_Detrazioni = verifica
                    F.IstanzaVerifiche = IstanzaVerifiche
                    F.RisultatiCertificazione = RisultatiCertificazione
                    F.ScenarioCollettivo = pScenarioCollettivo
                    F.immagine = PanelAssistenteVirtuale.Image
                    If IstanzaCalcolo IsNot Nothing Then F.ZoneRiscaldate = IstanzaCalcolo.ZR

                    ' Only the Detrazioni check gets the deduction U-media details. Every other
                    ' check gets the Legge10 ones.
                    If verifica = clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni Then
                        F.VerificaU_Media_Strutture = clDetrazioni.DettagliU_Media_Detrazioni
                    Else
                        F.VerificaU_Media_Strutture = clDetrazioni.DettagliU_Media_Legge10
                    End If

                    ' PointToScreen converts the panel's tab-relative position to screen
                    ' coordinates, so the dialog opens exactly over the placeholder panel, which
                    ' is hidden just before.
                    F.Location = TabVerifiche.PointToScreen(PanelAssistenteVirtualeVero.Location)
                    F.Height = PanelAssistenteVirtualeVero.Height
                    F.Width = PanelAssistenteVirtualeVero.Width
                    PanelAssistenteVirtualeVero.Visible = False
                    F.ShowDialog()
                    F.Dispose()

                    If prog.SuperBonusProgettista = False Then Sostituzioni_Ripristina()

                    ' Cursor and autosave are restored only in this branch, the only one that
                    ' changed them.
                    Cursor = Cursors.Default

                    CType(ParentForm, frmTermolog).IO_AutoSave_InibisciTemporaneo(False)

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Same decision chain as Analisi, but driven by the caller's numNonVerificati and iRisultati
    ''' instead of CtrVerifiche. Balloons pass normale False, so they go to the 90 balloon unless
    ''' SuperBonusProgettista is set.
    ''' </summary>
    Public Sub Analisi90(ByVal verifica As Termolog.VerificheDiLegge.clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE, ByRef iRisultati As Termolog.VerificheDiLegge.IRisultatiVerifiche, ByVal numNonVerificati As Integer)

        On Error Resume Next

        If numNonVerificati = 0 Then

            SpostaFumetto(promptVerOK, False)

        Else

            If iRisultati.StatoVerifica(verifica).HasValue = False OrElse iRisultati.StatoVerifica(verifica).Value = clBonusFiscali.STATO_VERIFICA.ND Then

                SpostaFumetto(promptVerND, False)

            ElseIf iRisultati.StatoVerifica(verifica).Value = clBonusFiscali.STATO_VERIFICA.Verificato Then

                SpostaFumetto(promptAssVer, False)

            Else

                If Strumenti.AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Strumenti.Abilitazione.E_MODULI_DALNOTIX.Progettista, True) Then

                    Cursor = Cursors.WaitCursor

                    ' SuperBonusProgettista picks between the main panel and the 90 panel. The
                    ' same choice decides the dialog's position, size and image below.
                    If prog.SuperBonusProgettista = True Then
                        PanelAssistenteVirtualeVero.Visible = True
                        PanelAssistenteVirtualeVero.Refresh()
                    Else
                        PanelAssistenteVirtualeVero90.Visible = True
                        PanelAssistenteVirtualeVero90.Refresh()
                    End If

                    Application.DoEvents()

                    CType(ParentForm, frmTermolog).IO_AutoSave_InibisciTemporaneo(True)

                    Using frm As New Termolog.VerificheDiLegge.frmAnalisiVerifiche
                        frm.Owner = ParentForm
                        frm.Detrazioni = False
                        frm.Verifica_L90 = verifica

                        ' When IstanzaVerificheUI90 exists, dic is replaced by a dictionary built
                        ' from it, and the single entry added from IstanzaVerifiche90 is dropped.
                        ' ToDictionary needs each GUID_Certificazione to be unique.
                        If prog.SuperBonus Then
                            Dim dic As New Generic.Dictionary(Of String, VerificheDiLegge.clVerificheLegge90)
                            If IstanzaVerifiche.IstanzaVerifiche90 IsNot Nothing Then dic.Add(IstanzaVerifiche.IstanzaVerifiche90.GUID_Certificazione, IstanzaVerifiche.IstanzaVerifiche90)
                            If IstanzaVerifiche.IstanzaVerificheUI90 IsNot Nothing Then dic = IstanzaVerifiche.IstanzaVerificheUI90.ToDictionary(Of String, VerificheDiLegge.clVerificheLegge90)(Function(x) x.GUID_Certificazione, Function(v) v)
                            frm.IstanzaVerifiche90 = dic

                            frm.IstanzaVerificheCENED2 = IstanzaVerifiche.IstanzaVerificheCENED2
                        Else
                            ' Outside SuperBonus, the control's own IstanzaVerifiche90 and
                            ' IstanzaVerificheCENED2 are passed directly.
                            frm.IstanzaVerifiche90 = IstanzaVerifiche90
                            frm.IstanzaVerificheCENED2 = IstanzaVerificheCENED2
                        End If

                        frm.RisultatiCertificazione = RisultatiCertificazione

                        If (prog.SuperBonusProgettista = True) Then
                            frm.Location = TabVerifiche.PointToScreen(PanelAssistenteVirtualeVero.Location)
                            frm.Height = PanelAssistenteVirtualeVero.Height
                            frm.Width = PanelAssistenteVirtualeVero.Width
                            PanelAssistenteVirtualeVero.Visible = False
                            frm.immagine = PanelAssistenteVirtuale.Image
                        Else
                            frm.Location = TabVerifiche90.PointToScreen(PanelAssistenteVirtualeVero90.Location)
                            frm.Height = PanelAssistenteVirtualeVero90.Height
                            frm.Width = PanelAssistenteVirtualeVero90.Width
                            PanelAssistenteVirtualeVero90.Visible = False
                            frm.immagine = PanelAssistenteVirtuale90.Image
                        End If

                        frm.ShowDialog()

                    End Using

                    CType(ParentForm, frmTermolog).IO_AutoSave_InibisciTemporaneo(False)

                    Cursor = Cursors.Default

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Places both balloons above and to the left of their assistant images, then shows one of them
    ''' with the text.
    ''' </summary>
    Private Sub SpostaFumetto(ByVal testo As String, ByVal normale As Boolean)

        On Error Resume Next

        ' The 50 px shift moves each balloon right so it overlaps its image. For example, an image
        ' at Left 600 with a 300 px balloon gives Left 350.
        Dim sfasRitardo As Integer = 50

        PanelAssistenteVirtualeFumetto90.Left = PanelAssistenteVirtuale90.Left - PanelAssistenteVirtualeFumetto90.Width + sfasRitardo
        ' Bottom edge aligned with the image top. For example, an image at Top 400 with a 120 px
        ' balloon gives Top 280.
        PanelAssistenteVirtualeFumetto90.Top = PanelAssistenteVirtuale90.Top - PanelAssistenteVirtualeFumetto90.Height

        PanelAssistenteVirtualeFumetto.Left = PanelAssistenteVirtuale.Left - PanelAssistenteVirtualeFumetto.Width + sfasRitardo
        PanelAssistenteVirtualeFumetto.Top = PanelAssistenteVirtuale.Top - PanelAssistenteVirtualeFumetto.Height

        btnFum90.Left = PanelAssistenteVirtualeFumetto90.Width + 10
        btnFum.Left = PanelAssistenteVirtualeFumetto.Width + 10

        ' The main balloon is used for normal calls or any SuperBonusProgettista project,
        ' otherwise the 90 balloon. Focus goes to the button of whichever balloon is shown.
        If normale = True OrElse prog.SuperBonusProgettista = True Then
            lblFumetto.Text = testo

            PanelAssistenteVirtualeFumetto.Visible = True
            PanelAssistenteVirtualeFumetto.Refresh()
            btnFum.Focus()

        Else

            lblFumetto90.Text = testo

            PanelAssistenteVirtualeFumetto90.Visible = True
            PanelAssistenteVirtualeFumetto90.Refresh()
            btnFum90.Focus()

        End If
    End Sub

#End Region


End Class
End Namespace
