' Event handlers for the form's dispersion table and the setup of its ribbon and file menu. Most
' DISPERSIONI_ routines come in pairs: the instance version shows a wait cursor and passes the
' form's own CtrDispersioni1 to a Shared version, which works on whatever control it is given and
' then calls TabellaDispersioni_Salva. STRUTTURA_Esistente_Mostra opens the editor that matches a
' structure kind and reads back whether anything was saved or deleted. When something was, it
' refreshes the report as a whole. initForm builds the ribbon, the tabs, the general-data panel
' and the recent-files buttons, in that order.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Imports DevComponents.DotNetBar

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "DICHIARAZIONI"

    ''' <summary>
    ''' Created in initForm with a one-minute interval and left stopped. It is declared WithEvents
    ''' so handlers can attach to its Tick through Handles clauses.
    ''' </summary>
    Private WithEvents TimerTicketRapidi As System.Windows.Forms.Timer
#End Region

    ''' <summary>
    ''' Shared so it can work on any dispersion control, not only this form's. It removes the
    ''' zone/room pair and then saves the table, so the saved table no longer holds that room.
    ''' </summary>
    Public Shared Sub DISPERSIONI_EliminaLocaleDaTabella(ByVal oggettoDispersioni As Termolog.ctrDispersioni, ByVal IDzona As Integer, ByVal IDlocale As Integer)

        ' On Error Resume Next skips a failing statement and carries on. If the removal fails, the
        ' save still runs, and the caller is never told.
        On Error Resume Next

        oggettoDispersioni.EliminaZonaLocale(IDzona, IDlocale)
        ' The save comes after the removal so that the stored table matches the grid. The same
        ' remove-then-save order is used in the other Shared removal routines.
        oggettoDispersioni.TabellaDispersioni_Salva(False)
    End Sub
    ''' <summary>
    ''' Rimuove la zona dalla tabella dispersioni 
    ''' </summary>
    Public Sub DISPERSIONI_EliminaZonaDaTabella(ByVal IDzona As Integer)

        On Error Resume Next

        ' The cursor is set before the call and put back after it. Under On Error Resume Next the
        ' restore line still runs if the removal raises an error, so the wait cursor does not get
        ' stuck.
        Me.Cursor = Cursors.WaitCursor

        ' Calls the Shared overload with the form's own dispersion control, so the zone is removed
        ' and the table is saved in one step.
        DISPERSIONI_EliminaZonaDaTabella(Me.CtrDispersioni1, IDzona)

        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Rimuove la zona dalla tabella dispersioni 
    ''' </summary>
    Public Shared Sub DISPERSIONI_EliminaZonaDaTabella(ByVal oggettoDispersioni As Termolog.ctrDispersioni, ByVal IDzona As Integer)

        On Error Resume Next

        ' The whole zone is removed in one call and then saved. There is no check that the zone is
        ' present, so an unknown ID only depends on how EliminaZona handles it.
        oggettoDispersioni.EliminaZona(IDzona)
        oggettoDispersioni.TabellaDispersioni_Salva(False)
    End Sub


    Public Sub DISPERSIONI_EliminaStrutturaDaTabella(ByVal tipoStru As clProprietaProgetto.E_TIPO_STRUTTURA, ByVal IDstru As Integer)

        On Error Resume Next
        ' Same cursor bracketing as the zone routine. The real work is in the Shared overload
        ' below.
        Me.Cursor = Cursors.WaitCursor

        DISPERSIONI_EliminaStrutturaDaTabella(Me.CtrDispersioni1, tipoStru, IDstru)

        Me.Cursor = Cursors.Default
    End Sub

    Public Shared Sub DISPERSIONI_EliminaStrutturaDaTabella(ByVal oggettoDispersioni As Termolog.ctrDispersioni, ByVal tipoStru As clProprietaProgetto.E_TIPO_STRUTTURA, ByVal IDstru As Integer)

        On Error Resume Next

        Dim st As clProprietaProgetto.STRUTTURA_STRUTTURE
        Dim trovato As Boolean

        ' RecuperaStruttura reports through trovato whether the type/ID pair exists in the project
        ' properties. Only a found structure is removed and saved. For an unknown ID, neither the
        ' table nor the saved file is touched.
        st = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(tipoStru, IDstru, trovato)
        If trovato Then
            oggettoDispersioni.EliminaStrutturaDaTabella(st)
            oggettoDispersioni.TabellaDispersioni_Salva(False)
        End If
        st = Nothing
    End Sub

    Public Sub DISPERSIONI_Duplica_ZR(ByVal oggettoDispersioni As ctrDispersioni, ByVal ZonaDuplicata As Archivi.Edificio.clZonaRiscaldata_11300, ByVal ZonaNuova As Archivi.Edificio.clZonaRiscaldata_11300)
        On Error Resume Next

        Me.Cursor = Cursors.WaitCursor

        ' The grid argument is always Me.CtrDispersioni1.GridDispersioni, whatever control is
        ' passed as oggettoDispersioni, while the copy method itself is called on
        ' oggettoDispersioni.
        oggettoDispersioni.TabellaDispersioni_Duplica_ZR(Me.CtrDispersioni1.GridDispersioni, ZonaDuplicata, ZonaNuova)

        Me.Cursor = Cursors.Arrow
    End Sub
    Public Sub DISPERSIONI_Duplica_LocaleSingolo(ByVal IDZona As Integer, ByVal nomeZona As String, ByVal IDLocale_nuovo As Integer, ByVal IDLocale_duplicato As Integer, ByVal nomeLOCALE_nuovo As String)
        On Error Resume Next

        Me.Cursor = Cursors.WaitCursor

        ' Copies the rows of room IDLocale_duplicato into new room IDLocale_nuovo inside zone
        ' IDZona, under the new name. Unlike the removal routines, no save call follows here.
        Me.CtrDispersioni1.TabellaDispersioni_Duplica_LocaleSingolo(Me.CtrDispersioni1.GridDispersioni, IDZona, nomeZona, IDLocale_nuovo, IDLocale_duplicato, nomeLOCALE_nuovo)
        Me.Cursor = Cursors.Arrow
    End Sub

    Public Sub DISPERSIONI_Duplica_ZNR(ByVal oggettoDispersioni As ctrDispersioni, ByVal IDZonaNnegativo_nuova As Integer, ByVal IDZonaNnegativo_duplicata As Integer, ByVal nomeZNR_nuova As String)
        On Error Resume Next

        Me.Cursor = Cursors.WaitCursor

        ' The unheated-zone copy passes IDs for both the new zone and the source zone, plus the
        ' new name. As with the heated-zone copy, the grid comes from CtrDispersioni1.
        oggettoDispersioni.TabellaDispersioni_Duplica_ZNR(Me.CtrDispersioni1.GridDispersioni, IDZonaNnegativo_nuova, IDZonaNnegativo_duplicata, nomeZNR_nuova)

        Me.Cursor = Cursors.Arrow
    End Sub
    Public Sub DISPERSIONI_AggiornaTabellaConStrutturaModificata(ByVal tipoStru As clProprietaProgetto.E_TIPO_STRUTTURA, ByVal IDstru As Integer, Optional ByVal isVetro As Boolean = False)

        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor
        ' Passes the form's control to the Shared overload, which refreshes the structure archive
        ' before it updates the table.
        DISPERSIONI_AggiornaTabellaConStrutturaModificata(CtrDispersioni1, tipoStru, IDstru, isVetro)
        Me.Cursor = Cursors.Default
    End Sub
    Public Shared Sub DISPERSIONI_AggiornaTabellaConStrutturaModificata(ByVal oggettoDispersioni As ctrDispersioni, ByVal tipoStru As clProprietaProgetto.E_TIPO_STRUTTURA, ByVal IDstru As Integer, Optional ByVal isVetro As Boolean = False)

        On Error Resume Next

        ' Structures are reloaded from the temporary folder first, so the lookup below sees the
        ' version just edited and not a stale copy.
        clDati.AggiornaStrutture(ClGlobal.folderTemp, ClGlobal.prog, Nothing)

        Dim st As clProprietaProgetto.STRUTTURA_STRUTTURE
        Dim trovato As Boolean = False
        Dim DIC_IDstrutture As Generic.Dictionary(Of Integer, Archivi.Elementi.Finestra)
        st = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(tipoStru, IDstru, trovato)
        If trovato Then
            ' A glass is not placed in the table directly. It reaches the table through the
            ' windows that use it, so the table is updated once for each window that references
            ' this glass by name.
            If isVetro Then
                ' The lookup is by the glass's name (st.Nome) in the current report database. The
                ' resulting dictionary's keys are window IDs; its values are not used here.
                DIC_IDstrutture = clCollezioneFinestre.ElencoFinestreCheUsaVetro(st.Nome, Strumenti.Programma.Nome_dbRelazioneCorrente(ClGlobal.folderTemp))
                For Each IDfin As Integer In DIC_IDstrutture.Keys
                    ' trovato is reset before each lookup so that a window which is not found
                    ' cannot inherit True from an earlier step. A window missing from the project
                    ' properties is simply skipped.
                    trovato = False
                    st = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, IDfin, trovato)
                    If trovato Then
                        oggettoDispersioni.TabellaDispersioni_AggiornaTabellaConStrutturaModificata(st)
                    End If
                Next
            Else
                ' Any non-glass structure is updated in the table directly, in a single call. None
                ' of the update paths calls TabellaDispersioni_Salva.
                oggettoDispersioni.TabellaDispersioni_AggiornaTabellaConStrutturaModificata(st)
            End If
        End If
        st = Nothing
    End Sub

    Public Sub DISPERSIONI_AggiornaTabellaConNomeLocaleModificato(ByVal IDZona As Integer, ByVal IDLocale As Integer, ByVal nomeLocale As String)
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor

        ' Renames the room in every table row that has this zone/room pair. The lookup uses the
        ' IDs, so the old name is not needed.
        CtrDispersioni1.TabellaDispersioni_AggiornaTabellaConNomeLocaleModificato(IDZona, IDLocale, nomeLocale)
        Me.Cursor = Cursors.Arrow
    End Sub
    Public Sub DISPERSIONI_AggiornaTabellaConNomeZonaNONModificata_ContemplaVERSO(ByVal oggettoDispersioni As ctrDispersioni, IDZonaNnegativo As Integer, ByVal newNomeZonaN As String, ByVal oldNomeZonaN As String)
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor

        ' Both the new and the old name of the unheated zone are passed along with its ID, so the
        ' control can match rows that use the old name.
        oggettoDispersioni.TabellaDispersioni_AggiornaTabellaConNomeZonaNONModificata_ContemplaVERSO(IDZonaNnegativo, newNomeZonaN, oldNomeZonaN)
        Me.Cursor = Cursors.Arrow
    End Sub
    Public Sub DISPERSIONI_AggiornaTabellaConNomeUIModificata(ByVal oggettoDispersioni As ctrDispersioni, ByVal GUID_UI As String, ByVal nomeNuovoUI As String)
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor

        ' The unit is identified by its GUID string, not by an integer ID like the zones and
        ' rooms.
        oggettoDispersioni.TabellaDispersioni_AggiornaTabellaConNomeUIModificata(GUID_UI, nomeNuovoUI)
        Me.Cursor = Cursors.Arrow
    End Sub
    Public Sub DISPERSIONI_AggiornaTabellaConNomeZonaRiscModificata(ByVal IDZona As Integer, ByVal nomeNuovoZona As String, Optional ByVal nomeUI As String = "")
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor

        ' nomeUI defaults to an empty string when the caller does not supply the unit name.
        CtrDispersioni1.TabellaDispersioni_AggiornaTabellaConNomeZonaRiscModificata(IDZona, nomeNuovoZona, nomeUI)
        Me.Cursor = Cursors.Arrow
    End Sub

    Public Function DISPERSIONI_Locale_GiaPresente(ByVal IDzona As Integer, ByVal IDlocale As Integer) As Boolean

        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor

        ' If the call raises an error, the assignment is skipped and the function returns False,
        ' the default for Boolean. An error therefore looks the same as "not present". The third
        ' argument is fixed at 0.
        DISPERSIONI_Locale_GiaPresente = CtrDispersioni1.TabellaDispersioni_ZonaLocaleGiàPresenti(IDzona, IDlocale, 0)

        Me.Cursor = Cursors.Arrow
    End Function

    Public Function DISPERSIONI_ZonaNON_GiaPresente_ContemplaVERSO(ByVal oggettoDispersioni As ctrDispersioni, IDZNR As Integer, ByVal nomeZonaNON As String) As Boolean

        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor

        ' Checks by both ID and name. On error, the result stays False, as in the other presence
        ' checks.
        DISPERSIONI_ZonaNON_GiaPresente_ContemplaVERSO = oggettoDispersioni.TabellaDispersioni_ZonaNONGiàPresente_ContemplaVERSO(IDZNR, nomeZonaNON)

        Me.Cursor = Cursors.Arrow
    End Function

    Public Function DISPERSIONI_UI_GiaPresente(ByVal oggettoDispersioni As ctrDispersioni, ByVal GUID_UI As String) As Boolean

        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor

        ' Returns whether the unit with this GUID already has rows in the table. Errors give
        ' False.
        DISPERSIONI_UI_GiaPresente = oggettoDispersioni.TabellaDispersioni_UIGiàPresente(GUID_UI)

        Me.Cursor = Cursors.Arrow
    End Function

    Public Function DISPERSIONI_ZonaRisc_GiaPresente(ByVal IDzona As Integer) As Boolean

        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor

        ' Always checks the form's own control. There is no Shared overload for this check.
        DISPERSIONI_ZonaRisc_GiaPresente = CtrDispersioni1.TabellaDispersioni_ZonaGiàPresente(IDzona)

        Me.Cursor = Cursors.Arrow
    End Function

    Public Function DISPERSIONI_UtilizzoLaStrutturaNellaTabella(ByVal oggettoDispersioni As ctrDispersioni, ByVal tipoStru As clProprietaProgetto.E_TIPO_STRUTTURA, ByVal IDstru As Integer, Optional ByVal ignoraGrafico As Boolean = False) As Boolean

        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor

        ' ignoraGrafico defaults to False and is passed straight through. On error, the structure
        ' is reported as not in use, which lets the editors treat it as unused.
        DISPERSIONI_UtilizzoLaStrutturaNellaTabella = oggettoDispersioni.TabellaDispersioni_UtilizzoStruttura(tipoStru, IDstru, ignoraGrafico)

        Me.Cursor = Cursors.Arrow
    End Function

    ''' <summary>
    ''' Opens the editor for one structure and returns once it closes. Archivio selects the shared
    ''' archive, where the usage check, the read-back of changes and the recalculation are all
    ''' skipped. Otherwise the current project is used. The Long Id is narrowed with CInt, so it
    ''' must fit in an Integer.
    ''' </summary>
    Public Sub STRUTTURA_Esistente_Mostra(ByVal oggettoDispersioni As ctrDispersioni, ByVal Cosa As E_QUALE_STRUTTURA, ByVal Id As Long, ByVal Archivio As Boolean)

        On Error Resume Next

        Dim nomeDB As String, utilizzataNellaTabella As Boolean = False
        Dim HoRegistrato_Cancellato_Qualcosa As Boolean = False

        ' IIf evaluates both arguments before it picks one, so both database-name functions run on
        ' every call.
        nomeDB = IIf(Archivio, Strumenti.Programma.Nome_db(), Strumenti.Programma.Nome_dbRelazioneCorrente(Me.FolderTemp))

        ' Cosa values with no matching Case do nothing. HoRegistrato_Cancellato_Qualcosa then
        ' stays False and no refresh follows.
        Select Case Cosa
            Case E_QUALE_STRUTTURA.E_FINESTRA
                If Archivio = False Then
                    ' A structure already in the table is passed to the editor as in use, so the
                    ' editor can restrict what the user may change.
                    utilizzataNellaTabella = DISPERSIONI_UtilizzoLaStrutturaNellaTabella(oggettoDispersioni, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, CInt(Id))
                End If
                Using f As New frm_FinestraNew(Archivio, CInt(Id), Me.pEdificio, progettoCorrente, Me, utilizzataNellaTabella, Me.FolderTemp, oggettoDispersioni)
                    f.ShowDialog()
                    If Archivio = False Then
                        HoRegistrato_Cancellato_Qualcosa = f.HoRegistrato_Cancellato_Qualcosa
                        If HoRegistrato_Cancellato_Qualcosa Then
                            ' After a window is saved or deleted, its calculation is started on
                            ' the CENED side for the ID the dialog reports. This can differ from
                            ' Id, for example when a new window was created from Id 0.
                            CENED20.ClCENED_Plus_2_0.CalcolaFinestra_Thread(f.IDStruttura)
                        End If
                    End If
                End Using

            Case E_QUALE_STRUTTURA.E_ELEMENTO_TRASPARENTE
                ' Glass always uses the current report database, even when Archivio is True. It
                ' passes False where the other editors pass the usage flag, and no CENED
                ' recalculation follows.
                Using f As New frm_Progetta(Me.FolderTemp, CInt(Id), "Vetro", Strumenti.Programma.Nome_dbRelazioneCorrente(Me.FolderTemp), progettoCorrente, Me,
                                       False, oggettoDispersioni, True, Nothing, "", "")
                    ' Tag "A" is set on the editor before it is shown. The opaque-structure branch
                    ' does the same.
                    f.Tag = "A"
                    f.ShowDialog()
                    If Archivio = False Then
                        HoRegistrato_Cancellato_Qualcosa = f.HoRegistrato_Cancellato_Qualcosa
                    End If
                End Using

            ' Six opaque kinds share one editor. They are all checked for usage as
            ' STRUTTURA_OPACA, and they differ only in the type name passed when a new structure
            ' is created.
            Case E_QUALE_STRUTTURA.E_PARETE, E_QUALE_STRUTTURA.E_PAVIMENTO, E_QUALE_STRUTTURA.E_COPERTURA, E_QUALE_STRUTTURA.E_PORTA, E_QUALE_STRUTTURA.E_CASSONETTO, E_QUALE_STRUTTURA.E_SOFFITTO
                If Archivio = False Then
                    utilizzataNellaTabella = DISPERSIONI_UtilizzoLaStrutturaNellaTabella(oggettoDispersioni, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, CInt(Id))
                End If

                Dim nomeTipoStru As String = "Parete"
                ' The type name is chosen only for a new structure (Id = 0). For example, Cosa =
                ' E_SOFFITTO with Id = 0 gives "Soffitto", but Id = 7 keeps "Parete" for any of
                ' the six kinds, and E_PARETE always gives "Parete".
                If Id = 0 Then
                    Select Case Cosa
                        Case E_QUALE_STRUTTURA.E_COPERTURA
                            nomeTipoStru = "Copertura"
                        Case E_QUALE_STRUTTURA.E_PAVIMENTO
                            nomeTipoStru = "Pavimento"
                        Case E_QUALE_STRUTTURA.E_PORTA
                            nomeTipoStru = "Porta"
                        Case E_QUALE_STRUTTURA.E_CASSONETTO
                            nomeTipoStru = "Cassonetto"
                        Case E_QUALE_STRUTTURA.E_SOFFITTO
                            nomeTipoStru = "Soffitto"
                    End Select
                End If
                Using f As New frm_Progetta(Me.FolderTemp, CInt(Id), nomeTipoStru, nomeDB, progettoCorrente, Me,
                                   utilizzataNellaTabella, oggettoDispersioni, False, Nothing, "", "")
                    f.Tag = "A"
                    f.ShowDialog()
                    If Archivio = False Then
                        HoRegistrato_Cancellato_Qualcosa = f.HoRegistrato_Cancellato_Qualcosa
                        If HoRegistrato_Cancellato_Qualcosa Then
                            ' Like the window branch, a saved or deleted opaque structure starts
                            ' its CENED calculation using the ID from the dialog.
                            CENED20.ClCENED_Plus_2_0.CalcolaOpaca_Thread(f.IDStruttura)
                        End If
                    End If
                End Using


            Case E_QUALE_STRUTTURA.E_STRU_VS_TERRENO
                If Archivio = False Then
                    utilizzataNellaTabella = DISPERSIONI_UtilizzoLaStrutturaNellaTabella(oggettoDispersioni, clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO, CInt(Id))
                End If
                ' The ground-contact editor gets the Long Id unconverted, and no CENED
                ' recalculation is started for it.
                Using f As New frm_Pavimento(progettoCorrente, Id, Me, utilizzataNellaTabella, Me.FolderTemp, oggettoDispersioni)
                    f.ShowDialog()
                    If Archivio = False Then
                        HoRegistrato_Cancellato_Qualcosa = f.HoRegistrato_Cancellato_Qualcosa
                    End If
                End Using

            Case E_QUALE_STRUTTURA.E_PONTE

                If Archivio = False Then
                    utilizzataNellaTabella = DISPERSIONI_UtilizzoLaStrutturaNellaTabella(oggettoDispersioni, clProprietaProgetto.E_TIPO_STRUTTURA.PONTE, CInt(Id))
                End If

                ' isFromAbaco is checked against nomeDB, so the archive or the project database is
                ' used depending on Archivio.
                If PonteTermico.isFromAbaco(CInt(Id), nomeDB) Then
                    Using f As New frm_Ponte2(progettoCorrente, Id, Archivio, utilizzataNellaTabella, Me.FolderTemp, False)
                        ' This is the only branch that passes the form as the dialog owner.
                        f.ShowDialog(Me)
                        If Archivio = False Then
                            HoRegistrato_Cancellato_Qualcosa = f.HoRegistrato_Cancellato_Qualcosa
                        End If
                    End Using
                Else
                    Using f As New frm_Ponte2(progettoCorrente, Id, Archivio, utilizzataNellaTabella, Me.FolderTemp, False)
                        f.ShowDialog(Me)
                        If Archivio = False Then
                            HoRegistrato_Cancellato_Qualcosa = f.HoRegistrato_Cancellato_Qualcosa
                        End If
                    End Using
                End If

            Case E_QUALE_STRUTTURA.E_PRECALCOLATA
                If Archivio = False Then
                    utilizzataNellaTabella = DISPERSIONI_UtilizzoLaStrutturaNellaTabella(oggettoDispersioni, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, CInt(Id))
                End If
                ' The editor is opened with E_PARETE, -1 and an empty string as its last three
                ' arguments, whatever Cosa is, because this branch only handles precalculated
                ' structures.
                Using f As New frm_Precalcolate(Id, Archivio, Me, utilizzataNellaTabella, oggettoDispersioni, E_QUALE_STRUTTURA.E_PARETE, -1, "")
                    f.ShowDialog()
                    If Archivio = False Then
                        HoRegistrato_Cancellato_Qualcosa = f.HoRegistrato_Cancellato_Qualcosa
                        If HoRegistrato_Cancellato_Qualcosa Then
                            CENED20.ClCENED_Plus_2_0.CalcolaPrecalcolata_Thread(f.IDStruttura)
                        End If
                    End If
                End Using
        End Select
        ' Runs once, after whichever editor was closed, and only if that editor reported a save or
        ' a deletion. Archive edits never trigger it, because the flag is only read when Archivio
        ' is False.
        If HoRegistrato_Cancellato_Qualcosa Then
            Relazione_AggiornamentoGeneraleStrutture()
        End If
    End Sub

#Region "INIZIALIZZA"

    ''' <summary>
    ''' ReInizializza quelle Label che durante la progettazione hanno delle dimensioni dovute allo "scalaggio" del form. Ne risultano scalate male.
    ''' </summary>
    Private Sub initForm()

        btnHelp.Cursor = System.Windows.Forms.Cursors.Hand

        ' The quick calculate and IG buttons start hidden.
        btnQuick_Calcola.Visible = False
        btnQuick_IG.Visible = False

        btnVerifica_Compensi.Image = My.Resources.compensi_24
        ' With AutoCheckOnClick off, clicking autosave does not toggle its checked state by
        ' itself. It starts with the "off" image and no text.
        btnQuick2Autosave.AutoCheckOnClick = False
        btnQuick2Autosave.Image = Archivi.My.Resources.off_2
        btnQuick2Autosave.Text = ""

        TimerTicketRapidi = New Timer
        ' 60000 ms is one minute. A new Timer is disabled, so no Tick fires until it is started.
        TimerTicketRapidi.Interval = 60000
        TimerTicketRapidi.Stop()

        btnVerifica_Compensi.Visible = True
        btnSuperTAB_VideoCorso.Visible = True

        btnSuperTAB_ImportaAltro.Visible = False ' questa TAB è usata per importare altri file. IMAGOEDIL docet!

        btnSuperTab_Importa.PopupAnimation = ePopupAnimation.ManagerControlled
        btnSuperTab_Importa.PopupAnimation = ePopupAnimation.ManagerControlled

        '  **************   CENED VARI******************
        Programma.Folder_CENED_2_0_Finale()
        Programma.Folder_CENED_2_0_Calcolo()

        ' Colours are applied to superTabControl1 before SistemaSuperTAB lays out its recent-file
        ' panels, titles, application button and status strip.
        Strumenti.RibbonControl.ImpostaColori(superTabControl1)
        Strumenti.RibbonControl.SistemaSuperTAB(superTabControl1, panelExFileRecenti, panelExFolderRecenti, labelRecentiTitoloFile, labelRecentiTitoloFolder, ApplicationButton1, StatusStrip1)

        Tooltip_InitSuperTooltip(SuperTooltip1)

        Me.RibbonControl1.TabGroupHeight = 24
        Me.RibbonControl1.BackgroundImage = Archivi.My.Resources.top_interfaccia_TRM
        Me.RibbonControl1.BackgroundImagePosition = eBackgroundImagePosition.TopRight
        Me.RibbonControl1.Padding = System.Windows.Forms.Padding.Empty

        ' Subscribes through the ctrUltimiFiles class name, so opening a recent file from any such
        ' list is routed to CtrHome1_ApriFile. Unlike the handlers further down, this subscription
        ' has no RemoveHandler before it.
        AddHandler Archivi.ctrUltimiFiles.ApriFile, AddressOf CtrHome1_ApriFile
        superTabControl1.BringToFront()
        ' The dispersion table and the zones page start hidden. The zones page is set to fill the
        ' form for when it is shown.
        CtrDispersioni1.Visible = False
        CtrHOME_Zone1.Visible = False
        CtrHOME_Zone1.Dock = DockStyle.Fill
        InitFILE_Button()

        ' Il Tag A sul pulsante DISEGNO INVOLUCRO mi serve x il controllo DISEGNO 
        InitBAR_Quick()
        InitBAR_Status()

        InitTAB_Relazione()
        ' Each ribbon tab is initialised in turn, after the file button, the quick bar and the
        ' status bar.
        InitTAB_Zone()
        InitTAB_Strutture()
        InitTAB_Involucro()

        InitTAB_Invernale()
        InitTAB_Estiva()
        InitTAB_ACS()
        InitTAB_Centrali()
        InitTAB_LT()
        InitTAB_Bollette()
        InitTAB_Calcolo()
        InitTAB_Verifiche()
        InitTAB_CAM()
        InitTAB_Stampa()
        InitTAB_Confronta()
        InitTAB_Help()

        InitWizard_Top()


        ' Layout is suspended while the general-data panel is created and added, and resumed after
        ' its handlers are attached.
        Me.SuspendLayout()

        ctrHOME_datiGenerali1 = New ctrHOME_DatiGenerali
        ctrHOME_datiGenerali1.Visible = False
        ' The fixed Location is overridden by the Dock = Fill on the next line, which sizes the
        ' panel to the form.
        ctrHOME_datiGenerali1.Location = New Point(2000, 300)
        ctrHOME_datiGenerali1.Dock = DockStyle.Fill
        StatusStrip1.BringToFront()
        Me.Controls.Add(ctrHOME_datiGenerali1)
        ' RemoveHandler before AddHandler keeps exactly one subscription to each event, even if
        ' this code runs more than once.
        RemoveHandler ctrHOME_datiGenerali1.HoRegistrato, AddressOf ctrHOME_datiGenerali1_HoRegistrato
        AddHandler ctrHOME_datiGenerali1.HoRegistrato, AddressOf ctrHOME_datiGenerali1_HoRegistrato

        RemoveHandler ctrHOME_datiGenerali1.TrasformaInLegge10, AddressOf ctrHOME_datiGenerali1_TrasformaInLegge10
        AddHandler ctrHOME_datiGenerali1.TrasformaInLegge10, AddressOf ctrHOME_datiGenerali1_TrasformaInLegge10

        Me.ResumeLayout()

        ' CreateControl forces the wizard label's handle to exist before its image, position and
        ' size are set. The label is then fixed at 448 by 400, with ellipsis for text that
        ' overflows.
        LabelWizardGrande.CreateControl()
        LabelWizardGrande.Image = My.Resources._023_Tip_16x16_72
        LabelWizardGrande.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        LabelWizardGrande.Top = 20
        LabelWizardGrande.Left = 1
        LabelWizardGrande.Width = 448
        LabelWizardGrande.Height = 400
        LabelWizardGrande.AutoSize = False
        LabelWizardGrande.AutoEllipsis = True
        LabelWizardGrande.Text = ""
        LabelWizardGrande.ForeColor = Color.Black

        ' Puts the general-data panel on top, after the wizard label has been set up.
        ctrHOME_datiGenerali1.BringToFront()

        btnInvolucro_Disegno.Tag = "A"
        btnInvolucro_Disegno_checked = True ' x x far apparire correttamente il vettore delle locali su pinano della NON zona riscaldata
        Ribbons_Sistema()
        ' The Tag is cleared straight after Ribbons_Sistema, so "A" is seen only during this first
        ' layout pass.
        btnInvolucro_Disegno.Tag = ""

    End Sub
    Private Sub InitFILE_Button()
        ' With errors skipped, a missing resource or control setting stops only that one
        ' assignment, not the rest of the menu setup.
        On Error Resume Next

        ApplicationButton1.Cursor = System.Windows.Forms.Cursors.Hand
        ' The plain tooltip is emptied before the super tooltip is attached, so the two do not
        ' both appear.
        ApplicationButton1.Tooltip = String.Empty


        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, ApplicationButton1, ApplicationButton1.Text, "Clicca per visualizzare altri comandi", Nothing)

        ' Adds the padding panel from the ribbon helper to the recent-files panel.
        Me.panelExFileRecenti.Controls.Add(Strumenti.RibbonControl.getPanelRecentPadding)

        ' The CENED 1.2 import entry in the file menu is hidden.
        btnSuperTAB_ImportaCENED1_2.Visible = False
        btnSuperTAB_Chiudi.Tooltip = My.Resources.Chiude_il_progetto_corrente
        btnSuperTAB_Trasforma_L10.Tooltip = My.Resources.Salva_il_progetto_corrente_in_
        btnSuperTAB_Trasforma_APE.Tooltip = My.Resources.Salva_il_progetto_corrente_in_
        btnSuperTAB_CambiaNormativa.Tooltip = My.Resources.Salva_il_progetto_corrente_in_0
        ' The recent-file buttons get both their Text and Tooltip from resources. The open-folder
        ' button uses a different resource for its tooltip than for its text.
        btnRecenti_Aggiorna.Text = My.Resources.Aggiorna_l_elenco_degli_ultimi '"Aggiorna l'elenco degli ultimi file aperti dell'utente"
        btnRecenti_Apri.Text = My.Resources.Apri_la_cartella_dei_progetti '"Apri la cartella dei progetti"
        btnRecenti_Cartella.Text = My.Resources.Cambia_la_cartella_dei_progett '"Cambia la cartella dei progetti"
        btnRecenti_Elimina.Text = My.Resources.Elimina_l_elenco_degli_ultimi_ '"Elimina l'elenco degli ultimi file aperti dell'utente"

        btnRecenti_Aggiorna.Tooltip = My.Resources.Aggiorna_l_elenco_degli_ultimi '"Aggiorna l'elenco degli ultimi file aperti dell'utente"
        btnRecenti_Apri.Tooltip = My.Resources.Apre_la_cartella_dei_progetti ' Apre la cartella dei progetti
        btnRecenti_Cartella.Tooltip = My.Resources.Cambia_la_cartella_dei_progett0 '"Cambia la cartella dei progetti"
        btnRecenti_Elimina.Tooltip = My.Resources.Elimina_l_elenco_degli_ultimi_ '"Elimina l'elenco degli ultimi file aperti dell'utente"

        'DA NON TOGLIERE x cambio il disegno dei piccoli pulsanti presenti a fianco dei files nell'elenco recenti


        btnRecenti_Aggiorna.Image = My.Resources.RefreshArrow_Green_16x16_72
        ' Some images are assigned twice, the refresh and delete ones among them. The last
        ' assignment in this list decides what the button shows.
        btnRecenti_Elimina.Image = Archivi.My.Resources.elimina_16
        btnRecenti_Aggiorna.Image = My.Resources.RefreshArrow_Green_16x16_72
        btnRecenti_Apri.Image = Archivi.My.Resources.modifica_16
        btnRecenti_Cartella.Image = Archivi.My.Resources.FolderOpen_16x16_72
        btnRecenti_Elimina.Image = Archivi.My.Resources.elimina_16


    End Sub
#End Region

End Class
