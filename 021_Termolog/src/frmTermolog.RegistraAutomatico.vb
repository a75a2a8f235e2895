' Saves the editor that is open on the ribbon tab or tree node being left, and drives the wizard's
' previous and next buttons plus a CAD import shortcut. RegistraAutomatico_CambiataTAB branches on
' the shared TABAttuale and calls the matching control's Modificato and Registra. When a save or a
' licence check fails, it sets cambioTABchiamato, re-raises a click on the tab being left and
' returns False. The RegistraAutomatico_CambioNodo_* functions save the same way, but on failure
' they only return False, so the caller decides whether to stay. The wizard walks a fixed tab
' order, skipping hidden tabs, and Wizard_SistemaPulsanti sets the button visibility and tooltips
' for TABAttuale.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports Microsoft.VisualBasic.Devices
Imports DevComponents
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Super
Imports DevComponents.Instrumentation.Serialization
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Tooltip
Imports Syncfusion.Grid

Imports WW

Imports devDept.Geometry
Imports Microsoft.Web.WebView2.Core
Imports Microsoft.Web.WebView2.WinForms
Imports Newtonsoft.Json
Imports System.IO.Compression
Imports TERMOLOG.Archivi.README
Imports System.Windows.Forms.DataVisualization.Charting


Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

#Region " NewsOnLine"

#End Region

#Region " Registra automatico TAB Attuale"


    ''' <summary>
    ''' Returns True when the tab change may go on. Returns False after sending the user back to the
    ''' tab being left. Most branches return from inside, and any tab not tested below falls through
    ''' to True at the end.
    ''' </summary>
    Public Function RegistraAutomatico_CambiataTAB() As Boolean
        ' With Resume Next, a runtime error in any step moves on to the next statement. When the
        ' error is raised in an If condition, execution resumes inside that If block, so the
        ' function keeps going and can still return True.
        On Error Resume Next

        ' With no current tab there is no editor to save, so the change is allowed.
        If TABAttuale Is Nothing Then Return True

        ' Each tab change marks the dispersion results as not saved, whichever tab is being left.
        ClGlobal.DispersioniSalvate = False

        If frmHelpSelfService IsNot Nothing Then
            frmHelpSelfService.Close()
            frmHelpSelfService = Nothing
        End If

        If TABAttuale Is newTabRelazione Then


            ' Shows the wait cursor until Zippatore.WaitAll returns. The later saves and checks
            ' therefore start only after that call has finished.
            Me.Cursor = Cursors.WaitCursor
            Zippatore.WaitAll()
            Me.Cursor = Cursors.Default


            ' This licence gate applies only when the designer licence check fails and the project
            ' is flagged SuperBonusProgettista. In that case the intervention type chosen in the
            ' general data must also be one not allowed to the designer.
            If Not Abilitazione.AbilitatoProgettista(True) Then

                If progettoCorrente.SuperBonusProgettista Then
                    If ctrHOME_datiGenerali1 IsNot Nothing Then
                        If ctrHOME_datiGenerali1.isInterventoPermessoProgettistaSuperbonus = False Then
                            MsgBox("Per calcolare e verificare questa tipologia di intervento è necessaria la licenza del Modulo APE E LEGGE 10", vbInformation, My.Resources.Attenzione)

                            ' After the information message, the module offer is shown. If it
                            ' returns False, the user is sent back to the Relazione tab and the
                            ' change is refused. If it returns True, the checks continue.
                            If AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.Progettista, False) = False Then
                                cambioTABchiamato = True
                                newTabRelazione.RaiseClick(eEventSource.Code)
                                Return False
                            End If
                        End If
                    End If
                End If

            End If


            ' Same pattern for the diagnosis licence: a CONSIP diagnosis without that licence
            ' blocks leaving the tab unless the module offer returns True.
            If Not Abilitazione.AbilitatoDiagnosi(True) Then
                If ctrHOME_datiGenerali1 IsNot Nothing Then
                    If ctrHOME_datiGenerali1.isDiagnosiCONSIP Then
                        MsgBox("Per eseguire il calcolo del bilancio energetico secondo la procedura contenuta nell’ALLEGATO al Capitolato Tecnico CONSIP è necessaria la licenza del Modulo DIAGNOSI", vbInformation, My.Resources.Attenzione)

                        If AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.DIAGNOSI, False) = False Then
                            cambioTABchiamato = True
                            newTabRelazione.RaiseClick(eEventSource.Code)
                            Return False
                        End If
                    End If
                End If
            End If


            ' Saves the general data only when edited. A failed Registra keeps the user on the
            ' Relazione tab, so the later climate and plant steps never run on unsaved data.
            If ctrHOME_datiGenerali1 IsNot Nothing Then
                If ctrHOME_datiGenerali1.Modificato Then
                    If Not ctrHOME_datiGenerali1.Registra(False) Then
                        cambioTABchiamato = True
                        newTabRelazione.RaiseClick(eEventSource.Code)
                        Return False
                    End If
                End If
            End If

            ControllaSuperBonus()


            ' From here on the general data count as saved, even when nothing was modified.
            pDatiGeneraliSalvati = True

            'se sto completando un nuovo progetto... forzo a cambiare il comune quando salvo!
            Dim HaDatiCimatici As Boolean
            Dim ProvinciaControllata As String
            ' Climate data is handled only when a municipality is set. If the current project
            ' database lacks its 2013 climate data, the municipality is copied into it from the
            ' archive under FolderTemp.
            If Not String.IsNullOrEmpty(progettoCorrente.Comune) Then
                HaDatiCimatici = Archivi.Elementi.Comune.Comune_HaDatiCimatici_2013_Relazione(ControlliStringhe.controlloStringaDaRegistrare(progettoCorrente.Comune, False), Termolog.Strumenti.Programma.Nome_dbRelazioneCorrente(FolderTemp))
                If HaDatiCimatici = False Then
                    Archivi.Elementi.Comune.CopiaComune_DaArchivioaRelazione(FolderTemp, ControlliStringhe.controlloStringaDaRegistrare(progettoCorrente.Comune, False))
                End If

                ' controllo i dati climatici della provincia
                If progettoCorrente.istanzaComune.Provincia <> "-" Then
                    ProvinciaControllata = Termolog.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(TERMOLOG.Archivi.clDati.Da_Sigla_A_NomeProvincia(progettoCorrente.istanzaComune.Provincia), False)
                    HaDatiCimatici = Archivi.Elementi.Comune.Comune_HaDatiCimatici_2013_SqlCE(ProvinciaControllata, Termolog.Strumenti.Programma.Nome_db())
                    If HaDatiCimatici = False Then
                        Archivi.Elementi.Comune.Comune_ForzaRicalcoloDatiClimaticiSilente_ArchivioGenerale(ControlliStringhe.controlloStringaDaRegistrare(ProvinciaControllata, False), True)
                    End If
                End If


            End If

            ' Rebuilds the tab tooltip from the municipality name and the decree text, so it
            ' reflects the general data just saved.
            Tooltip.Tooltip_CreaSuper(SuperTooltip1, newTabRelazione, newTabRelazione.Text, String.Format(My.Resources.TabRelazione_tooltip, progettoCorrente.istanzaComune.Nome, Archivi.clDati.DECRETO_Da_Enum_a_String(progettoCorrente.Decreto, True)), My.Resources.comune_24, My.Resources.TabRelazione_footer, Nothing)

            ' In silent start mode the general data is registered again with True, and
            ' BackgroundWorker3 is started. The IsBusy check is needed because RunWorkerAsync
            ' throws if the worker is still running.
            If Termolog.Strumenti.Programma.AbilitaAvvioSilente() Then
                If ctrHOME_datiGenerali1.Registra(True) Then
                    If Not BackgroundWorker3.IsBusy Then
                        BackgroundWorker3.RunWorkerAsync()
                    End If
                End If
            End If


            Generale_AbilitaDisabilitaAmbiente()

            ' Superbonus projects refresh the envelope group bar. Otherwise a certification-only
            ' project with the Verifiche tab visible refreshes everything from the current
            ' project.
            If progettoCorrente.SuperBonus Then
                CtrDispersioni1.Ig1.GroupBar_Sistema()

            Else
                If progettoCorrente.SoloCERTIFICAZIONE AndAlso newTabVerifiche.Visible Then
                    Relazione_aggiornaTuttoCon_ProgettoCorrente(True)
                End If
            End If

            ' For projects not flagged SuperBonusProgettista, each pre-intervention service is
            ' marked present as the negation of its "building without plant" flag. For example,
            ' EdificioNonDotatoDiImpianto_ACS_2013 = True gives ACS_Presente = False.
            If Not progettoCorrente.SuperBonusProgettista Then
                progettoCorrente.AnteOperam.RISC_Presente = Not progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013
                progettoCorrente.AnteOperam.ACS_Presente = Not progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013
                progettoCorrente.AnteOperam.RAFF_Presente = Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013
                progettoCorrente.AnteOperam.VENT_Presente = Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013
                progettoCorrente.AnteOperam.ILL_Presente = Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013
                progettoCorrente.AnteOperam.TRA_Presente = Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013
            End If

            ' Autosave is switched on only when a request is pending in pAutosave, the project
            ' allows it and the toggle is off. If IO_AutoSave_CanEnable refuses, only a log
            ' message is written.
            If pAutosave = True AndAlso progettoCorrente.AutoSaveON Then
                If btnQuickAutosave.Value = False Then
                    If IO_AutoSave_CanEnable() Then
                        btnQuickAutosave.Value = True
                    Else
                        Obrerel.Abilitazione32.MyLogWriter.Log.WriteMessage("Non posso abilitare AUTOSAVE, perché il file è READONLY (sola lettura)", TraceEventType.Information)
                    End If
                End If
            End If
            ' The request is cleared whatever happened above, so autosave activation is tried at
            ' most once per request.
            pAutosave = False

            Return True

        End If

        ' Leaving the zones tab always updates the closed zone in the database and adds a single
        ' room to zones without rooms before any save is attempted.
        If TABAttuale Is newTabZone Then

            CtrHOME_Zone1.CtrLeZone1.ZonaChiusa_AggiornaDB()

            ControlloZR_SeNonHoLocali_AggiungoLocaleUnico_2013()

            '' salvo le imposatzioni sull'ordinamento
            My.MySettings.Default.CmbOrdinamentoZone = CtrHOME_Zone1.CtrLeZone1.cmbOrdinamento.SelectedIndex()

            ' Only one editor is saved per tab change. The zone or room editor is checked first,
            ' then non-residential use, then the dwelling unit, then the building, and the first
            ' modified one decides the result.
            If CtrHOME_Zone1.CtrLeZone1.ctrZona_Locale_Modificato() Then

                ' A failed save re-clicks the zones tab and refuses the change. On success,
                ' pStatoNuovo records whether the room or the zone editor was active, then the
                ' panel is locked and the zones view refreshed.
                If Not CtrHOME_Zone1.CtrLeZone1.ctrZona_Locale_Registra(False) Then
                    cambioTABchiamato = True
                    newTabZone.RaiseClick(eEventSource.Code)
                    Return False
                Else

                    If CtrHOME_Zone1.CtrLeZone1.ctrZona_SonoSuCtrLocale_2013() Then
                        CtrHOME_Zone1.CtrLeZone1.pStatoNuovo = ctrLeZone.E_COSA_STO_FACENDO.E_LOCALE_2013
                    Else
                        CtrHOME_Zone1.CtrLeZone1.pStatoNuovo = ctrLeZone.E_COSA_STO_FACENDO.E_ZONA
                    End If


                    CtrHOME_Zone1.CtrLeZone1.VaiInLock()

                    CtrHOME_Zone1_Aggiorna()
                    Return True
                End If


            Else
                '----------------------------------------------------------------------------------------
                ' devo salvre l'utenza non residenziale?
                If CtrHOME_Zone1.CtrLeZone1.CtrZONENON1 IsNot Nothing Then
                    ' Non-residential use that is modified and saved sets the state to E_ZONANON
                    ' before locking. A failed save keeps the user on the zones tab.
                    If CtrHOME_Zone1.CtrLeZone1.CtrZONENON1.Modificato() Then
                        If CtrHOME_Zone1.CtrLeZone1.CtrZONENON1.Registra Then
                            CtrHOME_Zone1.CtrLeZone1.pStatoNuovo = ctrLeZone.E_COSA_STO_FACENDO.E_ZONANON
                            CtrHOME_Zone1.CtrLeZone1.VaiInLock()

                            CtrHOME_Zone1_Aggiorna()
                            Return True
                        Else
                            cambioTABchiamato = True
                            newTabZone.RaiseClick(eEventSource.Code)
                            Return False
                        End If

                    End If

                End If

                '----------------------------------------------------------------------------------------
                '' devo salvare la U.I
                If CtrHOME_Zone1.CtrLeZone1.CtrUI1 IsNot Nothing AndAlso CtrHOME_Zone1.CtrLeZone1.CtrUI1.Modificato() Then

                    ' In this tab-change path, the dwelling unit branch and the building branch
                    ' below lock and refresh without changing pStatoNuovo.
                    If Not CtrHOME_Zone1.CtrLeZone1.CtrUI1.Registra() Then
                        cambioTABchiamato = True
                        newTabZone.RaiseClick(eEventSource.Code)
                        Return False
                    Else
                        CtrHOME_Zone1.CtrLeZone1.VaiInLock()

                        CtrHOME_Zone1_Aggiorna()
                        Return True
                    End If

                End If

                '----------------------------------------------------------------------------------------
                ' devo salvre l'edificio?
                If CtrHOME_Zone1.CtrLeZone1.CtrEdificio1 IsNot Nothing Then
                    If CtrHOME_Zone1.CtrLeZone1.CtrEdificio1.Modificato() Then
                        If Not CtrHOME_Zone1.CtrLeZone1.CtrEdificio1.Registra() Then
                            cambioTABchiamato = True
                            newTabZone.RaiseClick(eEventSource.Code)
                            Return False
                        Else
                            CtrHOME_Zone1.CtrLeZone1.VaiInLock()

                            CtrHOME_Zone1_Aggiorna()
                            Return True
                        End If
                    End If
                End If
                '----------------------------------------------------------------------------------------
                '' non ho modifiche
                Return True
            End If

        End If '' TAB Zone

        '-------------------------------------------------------------------------------------------------------
        'devo controllare il tap Strutture
        If TABAttuale Is newTabStrutture Then
            '' salvo le imposatzioni sull'ordinamento
            My.MySettings.Default.CmbOrdinamentoStrutture = CtrHOME_DatiGenerali_Strutture1.CtrSELEZIONE_Strutture1.cmbOrdinamento.SelectedIndex()


            ' Modified structures cause work only when btnInvolucro_Salva is checked. Otherwise
            ' modificataStruttura stays set and is checked again on the next change.
            If CtrHOME_DatiGenerali_Strutture1.CtrSELEZIONE_Strutture1.modificataStruttura Then

                If btnInvolucro_Salva.Checked Then
                    ' In logical mode the dispersion table is brought up to date from the tabular
                    ' view before dispersions are recalculated.
                    If Termolog.Strumenti.Programma.isLogical() Then CtrDispersioni1.TabellaDispersioni_aggiornaVersiTabellare()

                    AggiornaDispersioni(True)
                    CtrHOME_DatiGenerali_Strutture1.CtrSELEZIONE_Strutture1.modificataStruttura = False

                End If
            End If

            '' le strutture in sè non le salvo, in quanto sono default
            Return True
        End If

        '-------------------------------------------------------------------------------------------------------
        'devo controllare il tap involucro
        If TABAttuale Is newTabInvolucro Then
            ' A modified envelope grid is always written fast to ignew.xml in FolderTemp, and the
            ' solar panel graphics are saved with it.
            If CtrDispersioni1.Ig1.Modificato Then

                CtrDispersioni1.Ig1.IO_SalvaFast(System.IO.Path.Combine(FolderTemp, "ignew.xml"))

                ' SALVA STA ROBA
                ctrDispersioni.SalvaPannelliSolariFvGrafici()

                'RIgenero il dizionario boolean per vedere quali ID delle strutture sono usate
                If btnInvolucro_Salva.Checked Then

                    ' Only with btnInvolucro_Salva checked are dispersions recalculated, the
                    ' used-structure dictionary rebuilt and the modified flag cleared. Left
                    ' unchecked, the XML is written again on every exit.
                    AggiornaDispersioni(True)
                    ClGlobal.edificio.CostruisciDizionarioStruttureUsate()
                    CtrDispersioni1.Ig1.Modificato = False
                End If
            End If

            Return True
        End If

        '' tab impianti
        If TABAttuale Is NewTABImpianti Then


            ' Select Case True runs the first Case whose test is True, which is the currently
            ' selected plant sub-tab. Each sub-tab saves its own control and re-clicks the plants
            ' tab if that save fails.
            Select Case True

                Case TabControlImpianti.SelectedTab Is TabH

                    '---------------------------------------------------------------------------------------------------'
                    '                                   Sono su un nodo H
                    '---------------------------------------------------------------------------------------------------'
                    If CtrHOME_ImpiantoH.Modificato Then

                        If Not CtrHOME_ImpiantoH.Registra() Then
                            cambioTABchiamato = True
                            NewTABImpianti.RaiseClick(eEventSource.Code)
                            Return False
                        Else
                            Return True
                        End If

                    Else
                        Return True
                    End If


                Case TabControlImpianti.SelectedTab Is TabW

                    '---------------------------------------------------------------------------------------------------'
                    '                                   Sono su un nodo W
                    '---------------------------------------------------------------------------------------------------'

                    If CtrHOME_ACS1.Modificato Then

                        If Not CtrHOME_ACS1.Registra Then
                            cambioTABchiamato = True
                            NewTABImpianti.RaiseClick(eEventSource.Code)
                            Return False
                        Else
                            Return True
                        End If

                    Else
                        Return True
                    End If


                Case TabControlImpianti.SelectedTab Is TabG

                    '---------------------------------------------------------------------------------------------------'
                    '                                   Sono su un nodo G
                    '---------------------------------------------------------------------------------------------------'

                    If CtrHOME_Centrali1.Modificato Then

                        If Not CtrHOME_Centrali1.Registra Then
                            cambioTABchiamato = True
                            NewTABImpianti.RaiseClick(eEventSource.Code)
                            Return False
                        Else
                            Return True
                        End If

                    Else '' non c'è NULLA IN MEMORIA DA SALVARE
                        Return True
                    End If

                Case TabControlImpianti.SelectedTab Is TabLT
                    '---------------------------------------------------------------------------------------------------'
                    '                                   Sono su un nodo L - T
                    '---------------------------------------------------------------------------------------------------'
                    If CtrHOME_Servizio_T1.Modificato Then

                        If Not CtrHOME_Servizio_T1.Registra Then
                            cambioTABchiamato = True
                            NewTABImpianti.RaiseClick(eEventSource.Code)
                            Return False
                        Else
                            Return True
                        End If

                    Else '' non c'è NULLA IN MEMORIA DA SALVARE
                        Return True
                    End If

                Case TabControlImpianti.SelectedTab Is TabC
                    '---------------------------------------------------------------------------------------------------'
                    '                                   Sono su un nodo C
                    '---------------------------------------------------------------------------------------------------'
                    If CtrHOME_ImpiantoC1.Modificato Then

                        If Not CtrHOME_ImpiantoC1.Registra() Then
                            cambioTABchiamato = True
                            NewTABImpianti.RaiseClick(eEventSource.Code)
                            Return False
                        Else
                            Return True
                        End If

                    Else '' non c'è NULLA IN MEMORIA DA SALVARE
                        Return True
                    End If

                ' A sub-tab not listed above has nothing to save.
                Case Else

                    Return True
            End Select


            Return True
        End If


        '-------------------------------------------------------------------------------------------------------
        'devo controllare il tap calcolo
        If TABAttuale Is NewTABBolletteN Then

            If ctrBollette1 IsNot Nothing Then
                ' The bills are saved, but the result of Registra is not checked, so leaving this
                ' tab is never refused.
                ctrBollette1.Registra()
            End If

            Return True
        End If

        '-------------------------------------------------------------------------------------------------------
        'devo controllare il tap calcolo
        If TABAttuale Is newTabCalcolo Then

            ' The calculation, verification, CAM and print tabs hold nothing to save here and
            ' always allow the change.
            Return True
        End If


        '-------------------------------------------------------------------------------------------------------
        'devo controllare il tap calcolo ex verifiche
        If TABAttuale Is newTabVerifiche Then

            Return True
        End If

        '-------------------------------------------------------------------------------------------------------
        'devo controllare il tap confronto
        If TABAttuale Is newTABCam Then
            Return True
        End If

        '-------------------------------------------------------------------------------------------------------
        'devo controllare il tap confronto
        If TABAttuale Is newTABConfronta Then
            If ctrConfronta1 IsNot Nothing Then
                ' The comparison scenarios are saved. On failure the user is sent back to the
                ' comparison tab. On success, clDatabase.PulisciSolari is called.
                If Not ctrConfronta1.SalvaScenari(True, True) Then
                    cambioTABchiamato = True
                    newTABConfronta.RaiseClick(eEventSource.Code)
                    Return False
                Else
                    clDatabase.PulisciSolari() ' elimino i dati della ctremissione e teutila. molto lento

                End If
            End If
            Return True
        End If

        '-------------------------------------------------------------------------------------------------------
        'devo controllare il tap stampe
        If TABAttuale Is NewTABStampa Then
            Return True
        End If

        Return True


    End Function

    'riprendo serve
    Public Function RegistraAutomatico_CambioNodo_Zone_DatiBase() As Boolean
        On Error Resume Next

        ' Unlike the tab-change path, ZonaChiusa_AggiornaDB runs only when something is modified,
        ' and before its save. A failure just returns False, without re-clicking any tab.
        If CtrHOME_Zone1.CtrLeZone1.ctrZona_Locale_Modificato() Then
            CtrHOME_Zone1.CtrLeZone1.ZonaChiusa_AggiornaDB()

            If Not CtrHOME_Zone1.CtrLeZone1.ctrZona_Locale_Registra(False) Then
                Return False
            Else

                If CtrHOME_Zone1.CtrLeZone1.ctrZona_SonoSuCtrLocale_2013() Then
                    CtrHOME_Zone1.CtrLeZone1.pStatoNuovo = ctrLeZone.E_COSA_STO_FACENDO.E_LOCALE_2013
                Else
                    CtrHOME_Zone1.CtrLeZone1.pStatoNuovo = ctrLeZone.E_COSA_STO_FACENDO.E_ZONA
                End If

                CtrHOME_Zone1.CtrLeZone1.VaiInLock()

                CtrHOME_Zone1_Aggiorna()
                Return True
            End If


        Else

            '' devo aggiornare l'utenza non residenziale?
            If CtrHOME_Zone1.CtrLeZone1.CtrZONENON1 IsNot Nothing Then
                ' Same ordering as on tab change: non-residential use, then dwelling unit, then
                ' building. Only the first modified editor is saved, and pStatoNuovo is set to
                ' match its kind before locking.
                If CtrHOME_Zone1.CtrLeZone1.CtrZONENON1.Modificato() Then
                    CtrHOME_Zone1.CtrLeZone1.ZonaChiusa_AggiornaDB()

                    If CtrHOME_Zone1.CtrLeZone1.CtrZONENON1.Registra = False Then
                        Return False
                    Else
                        CtrHOME_Zone1.CtrLeZone1.pStatoNuovo = ctrLeZone.E_COSA_STO_FACENDO.E_ZONANON
                        CtrHOME_Zone1.CtrLeZone1.VaiInLock()

                        CtrHOME_Zone1_Aggiorna()
                        Return True
                    End If

                End If

            End If

            '' devo aggiornare la U.I?
            If CtrHOME_Zone1.CtrLeZone1.CtrUI1 IsNot Nothing AndAlso CtrHOME_Zone1.CtrLeZone1.CtrUI1.Modificato() Then
                CtrHOME_Zone1.CtrLeZone1.ZonaChiusa_AggiornaDB()
                If CtrHOME_Zone1.CtrLeZone1.CtrUI1.Registra = False Then
                    Return False
                Else

                    ' In this node-change path the dwelling unit save records E_UNITA_IMMOBILIARE
                    ' as the new state.
                    CtrHOME_Zone1.CtrLeZone1.pStatoNuovo = ctrLeZone.E_COSA_STO_FACENDO.E_UNITA_IMMOBILIARE
                    CtrHOME_Zone1.CtrLeZone1.VaiInLock()
                    CtrHOME_Zone1_Aggiorna()
                    Return True

                End If
            End If

            If CtrHOME_Zone1.CtrLeZone1.CtrEdificio1 IsNot Nothing Then
                If CtrHOME_Zone1.CtrLeZone1.CtrEdificio1.Modificato() Then
                    CtrHOME_Zone1.CtrLeZone1.ZonaChiusa_AggiornaDB()
                    If CtrHOME_Zone1.CtrLeZone1.CtrEdificio1.Registra = False Then
                        Return False
                    Else
                        CtrHOME_Zone1.CtrLeZone1.pStatoNuovo = ctrLeZone.E_COSA_STO_FACENDO.E_EDIFICIO
                        CtrHOME_Zone1.CtrLeZone1.VaiInLock()
                        CtrHOME_Zone1_Aggiorna()
                        Return True
                    End If

                End If
            End If


            '' non ho modificfe
            Return True

        End If

    End Function

    ''' <summary>
    ''' Saves the cooling plant editor if modified, then locks its zones panel and refreshes it.
    ''' False means the save failed and the node change should be refused.
    ''' </summary>
    Public Function RegistraAutomatico_CambioNodo_ImpiantoRaffrescamento() As Boolean
        On Error Resume Next

        If CtrHOME_ImpiantoC1.Modificato Then
            If Not CtrHOME_ImpiantoC1.Registra Then
                Return False
            Else
                CtrHOME_ImpiantoC1.CtrLeZone1.VaiInLock(True, True)
                CtrHOME_ImpiantoC1_Aggiorna()
                Return True
            End If
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Same pattern for the heating plant. Here VaiInLock is called without arguments, unlike the
    ''' cooling, hot water and plant room versions, which pass True, True.
    ''' </summary>
    Public Function RegistraAutomatico_CambioNodo_ImpiantoRiscaldamento() As Boolean
        On Error Resume Next

        If CtrHOME_ImpiantoH.Modificato Then

            If Not CtrHOME_ImpiantoH.Registra() Then
                Return False
            Else
                CtrHOME_ImpiantoH.CtrLeZone_Servizio_H.VaiInLock()
                CtrHOME_Impianto1_Aggiorna()
                Return True
            End If

        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Same pattern for the hot water service, locking its W zones panel with True, True before the
    ''' refresh.
    ''' </summary>
    Public Function RegistraAutomatico_CambioNodo_acs() As Boolean
        On Error Resume Next

        If CtrHOME_ACS1.Modificato() Then
            If CtrHOME_ACS1.Registra() = False Then
                Return False
            Else
                CtrHOME_ACS1.CtrLeZone_Servizio_W1.VaiInLock(True, True)
                CtrHOME_ACS1_Aggiorna()
                Return True
            End If
        Else

            Return True
        End If
    End Function


    ''' <summary>
    ''' Same pattern for the T/L service editor, locked through its own zones panel without
    ''' arguments.
    ''' </summary>
    Public Function RegistraAutomatico_CambioNodo_T_L() As Boolean
        On Error Resume Next

        If CtrHOME_Servizio_T1.Modificato Then
            If Not CtrHOME_Servizio_T1.Registra Then
                Return False
            Else
                CtrHOME_Servizio_T1.CtrLeZone_Servizio_T1.VaiInLock()
                CtrHOME_Servizio_T1_Aggiorna()
                Return True
            End If
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Same pattern for plant rooms. When nothing was modified, the save and cancel panel is still
    ''' hidden before returning True.
    ''' </summary>
    Public Function RegistraAutomatico_CambioNodo_Centrali() As Boolean
        On Error Resume Next

        If CtrHOME_Centrali1.Modificato Then

            If Not CtrHOME_Centrali1.Registra Then
                Return False
            Else
                CtrHOME_Centrali1.CtrLeZone1.VaiInLock(True, True)
                CtrHOME_Centrali1_Aggiorna()
                Return True
            End If
        Else
            CtrHOME_Centrali1.CtrLeZone1.Nascondi_Panel_Registra_Annulla()
            'NON sono in modifica
            Return True
        End If
    End Function

#End Region

#Region "Wizard"

    ''' <summary>
    ''' The array is built lazily and cached in pTabOrdered, and rebuilt only when that field is
    ''' Nothing or empty. Its order sets wizard navigation, so comparison comes before verification
    ''' and print is last.
    ''' </summary>
    Private ReadOnly Property TabOrdered As DevComponents.DotNetBar.RibbonTabItem()
        Get
            If pTabOrdered Is Nothing OrElse pTabOrdered.Length = 0 Then
                pTabOrdered = New DevComponents.DotNetBar.RibbonTabItem() _
                    {newTabRelazione, newTabZone, newTabStrutture, newTabInvolucro, NewTABImpianti, NewTABBolletteN,
                    newTabCalcolo, newTABConfronta, newTabVerifiche, newTABCam, NewTABStampa}
            End If
            Return pTabOrdered
        End Get
    End Property

    ''' <summary>
    ''' Scans from the last tab backwards until it meets TABAttuale, then clicks the first visible
    ''' tab before it. For example, from the envelope tab with structures hidden, the zones tab is
    ''' clicked. If TABAttuale is first or not in the list, nothing happens.
    ''' </summary>
    Private Sub PanelWizard_Previous_Click(sender As Object, e As EventArgs) Handles PanelWizard_Previous.Click
        Dim Prec As Boolean = False
        For i As Int16 = TabOrdered.Length - 1 To 0 Step -1
            If Prec Then
                If TabOrdered(i).Visible Then
                    TabOrdered(i).RaiseClick(eEventSource.Code)
                    Exit For
                End If
            Else
                If TabOrdered(i) Is TABAttuale Then Prec = True
            End If
        Next
    End Sub
    ''' <summary>
    ''' Mirror of the previous button: scans forward past TABAttuale and clicks the next visible
    ''' tab. Nothing happens when there is none.
    ''' </summary>
    Private Sub PanelWizard_Next_Click(sender As Object, e As EventArgs) Handles PanelWizard_Next.Click
        Dim Succ As Boolean = False
        For i As Int16 = 0 To TabOrdered.Length - 1
            If Succ Then
                If TabOrdered(i).Visible Then
                    TabOrdered(i).RaiseClick(eEventSource.Code)
                    Exit For
                End If
            Else
                If TabOrdered(i) Is TABAttuale Then Succ = True
            End If
        Next
    End Sub

    Private Sub PanelWizard_Top_MouseUp(sender As Object, e As MouseEventArgs) Handles PanelWizard_Top.MouseUp
        ' The left half of the top panel goes back and the right half goes forward. With Width
        ' 200, X = 99 goes back, while X = 100 fails the strict less-than and goes forward.
        If e.X < PanelWizard_Top.Width / 2 Then
            PanelWizard_Previous_Click(Nothing, Nothing)
        Else
            PanelWizard_Next_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' When a tab is passed in, it becomes TABAttuale before the buttons are set.
    ''' </summary>
    Private Sub Wizard_SistemaPulsanti(Optional ByRef tabitem As DevComponents.DotNetBar.RibbonTabItem = Nothing)
        On Error Resume Next

        If Not tabitem Is Nothing Then
            TABAttuale = tabitem
        End If

        ' All tooltips are cleared first. Tabs with no branch below, such as plants and bills, are
        ' left with none, and comparison gets only a previous-button tooltip.
        pTooltip1.RemoveAll()

        ' Previous is hidden on the first tab of the order and Next on the last, matching the ends
        ' of the TabOrdered scan.
        PanelWizard_Previous.Visible = TABAttuale IsNot newTabRelazione
        PanelWizard_Next.Visible = TABAttuale IsNot NewTABStampa

        If TABAttuale Is newTabRelazione Then
            pTooltip1.SetToolTip(PanelWizard_Previous, My.Resources.Torna_ai_dati_generali)
            ' With pBonusFiscali set, the Relazione tab's next tooltip names structures selection
            ' instead of zones, and the structures tab's previous tooltip names general data.
            If pBonusFiscali Then
                pTooltip1.SetToolTip(PanelWizard_Next, My.Resources.Passa_alla_selezione_delle_str)
            Else
                pTooltip1.SetToolTip(PanelWizard_Next, My.Resources.Passa_alla_definizione_delle_z)
            End If
        End If

        If TABAttuale Is newTabZone Then
            pTooltip1.SetToolTip(PanelWizard_Previous, My.Resources.Torna_ai_dati_generali)
            pTooltip1.SetToolTip(PanelWizard_Next, My.Resources.Passa_alla_selezione_delle_str)
        End If

        If TABAttuale Is newTabStrutture Then
            If pBonusFiscali Then
                pTooltip1.SetToolTip(PanelWizard_Previous, My.Resources.Torna_ai_dati_generali)
            Else
                pTooltip1.SetToolTip(PanelWizard_Previous, My.Resources.Torna_alla_definizione_delle_z)
            End If
            pTooltip1.SetToolTip(PanelWizard_Next, My.Resources.Passa_alla_definizione_dell_in)
        End If

        If TABAttuale Is newTabInvolucro Then
            pTooltip1.SetToolTip(PanelWizard_Previous, My.Resources.Torna_alla_selezione_delle_str)
            If pBonusFiscali Then
                pTooltip1.SetToolTip(PanelWizard_Next, My.Resources.Passa_alla_verifica_degli_indi)
            Else
                pTooltip1.SetToolTip(PanelWizard_Next, My.Resources.Passa_alla_definizione_dell_im)
            End If
        End If

        If TABAttuale Is newTabCalcolo Then
            pTooltip1.SetToolTip(PanelWizard_Previous, My.Resources.Torna_al_calcolo_del_fabbisogn)
            ' For files flagged pFileConEstensione_CerX, the tooltips point from calculation
            ' straight to printing, and comparison's previous tooltip points back to calculation.
            If pFileConEstensione_CerX Then
                pTooltip1.SetToolTip(PanelWizard_Next, My.Resources.Passa_alla_stampa_dei_document)
            Else
                pTooltip1.SetToolTip(PanelWizard_Next, My.Resources.Passa_alla_verifica_degli_indi)
            End If
        End If

        If TABAttuale Is newTabVerifiche Then
            pTooltip1.SetToolTip(PanelWizard_Previous, My.Resources.Torna_al_calcolo_del_fabbisogn)
            pTooltip1.SetToolTip(PanelWizard_Next, My.Resources.Passa_alla_stampa_dei_document)
        End If

        If TABAttuale Is newTABCam Then
            pTooltip1.SetToolTip(PanelWizard_Previous, My.Resources.Torna_alla_verifica_degli_indi)
            pTooltip1.SetToolTip(PanelWizard_Next, My.Resources.Passa_alla_stampa_dei_document)
        End If

        If TABAttuale Is newTABConfronta Then
            If pFileConEstensione_CerX Then
                pTooltip1.SetToolTip(PanelWizard_Previous, My.Resources.Torna_al_calcolo_del_fabbisogn)
            Else
                pTooltip1.SetToolTip(PanelWizard_Previous, My.Resources.Torna_alla_verifica_degli_indi)
            End If
        End If

    End Sub

#End Region


#Region "Import"
    ''' <summary>
    ''' RIBBON PRINCIPALE - IMPORTA DA CAD DXF/DWG
    ''' </summary>
    Private Sub MainBtn_ImportaDaCAD_DXFDWG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuperTAB_ImportaDaCAD_DXFDWG.Click
        On Error Resume Next

        ' Switches to the envelope tab, then presses the drawing button, and finally imports the
        ' first DXF into the envelope grid. Each DoEvents lets the window messages queued by the
        ' preceding click be processed before the next step.
        newTabInvolucro.RaiseClick(eEventSource.Code)
        Application.DoEvents()
        btnInvolucro_Disegno.RaiseClick(eEventSource.Code)
        Application.DoEvents()


        CtrDispersioni1.Ig1.DXF_ImoprtaIlPrimo()
    End Sub

#End Region


End Class
