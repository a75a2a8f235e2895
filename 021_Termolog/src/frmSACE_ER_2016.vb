' Collects the Emilia-Romagna SACE 2016 certificate input for one building unit or the whole
' building, shows it for editing, and exports it. The constructor fills the fixed combos and the
' unit list. Choosing a unit in cmbUI builds a new SACECertificato2016, loads its saved XML, and
' copies it into the combos and the structure grid through Mostra_istanzaSACE_2016 and
' MostraStrutture. Finish runs ControlliCampi, then Esporta, which writes the form back with
' Salva_istanzaSACE_2016, runs the pre-export check and exports. In batch mode (salta) the form
' stays invisible, and Shown exports the instance already selected, normally through
' preselezionaUI, then closes.
Imports DevComponents.DotNetBar.Controls
Imports System.IO
Imports System.Data.SqlServerCe
Imports Termolog.Archivi.Edificio
Imports Termolog.Strumenti
Imports Termolog.Archivi

Public Class frmSACE_ER_2016
    ''' <summary>
    ''' Current certificate. It is replaced on every accepted cmbUI change, and it is Nothing until
    ''' the first selection. Loading, saving and exporting all act on whichever instance is current.
    ''' </summary>
    Private istanzaSACE_2016 As SACECertificato2016
    ''' <summary>
    ''' Dirty flag. The combo handlers set it. Mostra_istanzaSACE_2016 and Salva_istanzaSACE_2016
    ''' clear it, and Controllo_NonAbbandonareModifiche reads it.
    ''' </summary>
    Private pModificato As Boolean
    ''' <summary>
    ''' True only while the constructor runs, so a selection change raised there does not open the
    ''' abandon-changes prompt.
    ''' </summary>
    Private pEsci As Boolean
    ''' <summary>
    ''' Last cmbUI index the user accepted. It is put back when they choose to keep their edits.
    ''' </summary>
    Private ultimoIndex_cmbEI As Integer = -1
    ''' <summary>
    ''' Set just before cmbUI is reverted in code. The handler call raised by that revert then
    ''' clears it and returns without doing anything.
    ''' </summary>
    Private selezioneFasulla_cmbEI As Boolean
    Private guidSelezionato As String = ""
    ''' <summary>
    ''' Batch mode. It hides the form, and Esporta skips the save and the pre-export check.
    ''' </summary>
    Private salta As Boolean

    ''' <param name="salta">Se True lavora in modalità batch e si chiude; altrimenti normale dialog</param>
    Public Sub New(Optional ByVal salta As Boolean = False)
        MyBase.New()

        ' Each failing step here is skipped and the next one runs. A combo that fails to fill does
        ' not stop the form from being built.
        On Error Resume Next
        'Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        Me.salta = salta

        ' With zero opacity the batch form never appears on screen while Shown runs the export.
        If salta Then Me.Opacity = 0

        Wizard1.HeaderImage = My.Resources.Resources.wizard_24
        Wizard1.HelpButtonVisible = False

        ' The order of items in these combos matters. Save and load convert SelectedIndex to
        ' stored ids, mostly by adding or subtracting 1.
        clXMLSACEDatiInput_ER_2015.RiempiComboOrigineDati(cmbOrigineDati)
        clXMLSACEDatiInput_ER_2015.RiempiComboTipologieEdilizie(cmbTipologiaEdilizia)
        clXMLSACEDatiInput_ER_2015.RiempiComboChiusureVerticaliOpache(cmbChiusureVerticaliOpache)
        clXMLSACEDatiInput_ER_2015.RiempiComboChiusureCopertureOpache(cmbChiusureCoperturaOpache)
        clXMLSACEDatiInput_ER_2015.RiempiComboChiusureBasamento(cmbChiusureBasamento)
        clXMLSACEDatiInput_ER_2015.RiempiComboChiusureTrasparenti(cmbChiusureTrasparenti)
        clXMLSACEDatiInput_ER_2015.RiempiComboCaratteristicheEdilizie(cmbCaratteristicheCostruttive)
        clXMLSACEDatiInput_ER_2015.RiempiComboDistribuzione2016(cmbSistemaDistribuzione)

        clXMLSACEDatiInput_ER_2015.RiempiComboInterventoEdilizio(cmbTipoIntervento)

        ' Index 0 is saved as methodology id 3 and index 1 as id 4. Only index 1 enables the
        ' subtype combo.
        cmbMetodologia.Items.Add("Procedura e metodo di calcolo di progetto o di calcolo standardizzato (all. A-3 punto 3.1, 4.1)")
        cmbMetodologia.Items.Add("Procedura e metodi di calcolo da rilievo sull'edificio (all. A-3 punto 3.2, 4.2)")

        ' Index 0 is saved as subtype id 12 and index 1 as id 11.
        cmbSottoTipoMetodologiaCalcolo.Items.Add("Metodo semplificato (all. A-3 punto 4.2.b)")
        cmbSottoTipoMetodologiaCalcolo.Items.Add("Rilievo in sito, metodo analitico e per analogia costruttiva (all. A-3 punto 4.2.a)")

        pEsci = True

        Dim el As clElementoComboInfoAggiuntiva
        ' One entry is added per unit, with the unit GUID kept in InfoAggiuntiva. The
        ' whole-building entry always goes last and carries the building GUID. With 3 units,
        ' indexes 0 to 2 are units and index 3 is the whole building.
        For i As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
            el = New clElementoComboInfoAggiuntiva
            el.InfoAggiuntiva = ClGlobal.edificio.UnitàImmobiliari(i).GUID
            el.Text = ClGlobal.edificio.UnitàImmobiliari(i).Nome
            Me.cmbUI.Items.Add(el)
        Next
        el = New clElementoComboInfoAggiuntiva
        el.InfoAggiuntiva = ClGlobal.edificio.GUID
        el.Text = "Intero edificio"
        Me.cmbUI.Items.Add(el)

        ' The grid columns must exist before MostraStrutture adds rows to them.
        initForm()

        ' From here on, a cmbUI change can ask whether to abandon edits.
        pEsci = False

    End Sub
    Private Sub Wizard1_FinishButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.FinishButtonClick
        Finito()
    End Sub

    Private Sub Wizard1_CancelButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.CancelButtonClick
        Annulla()
    End Sub

    ''' <summary>
    ''' Runs on every cmbUI change, whether the user made it or code did (Shown, preselezionaUI, the
    ''' revert below). It either undoes the change or replaces the current certificate and reloads
    ''' the screen from it.
    ''' </summary>
    Private Sub cmbUI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUI.SelectedIndexChanged
        On Error Resume Next

        If selezioneFasulla_cmbEI Then
            selezioneFasulla_cmbEI = False
            Exit Sub
        End If

        ' If the user answers that edits must not be abandoned, the previous index is restored and
        ' nothing is reloaded.
        If Not pEsci Then
            If Controllo_NonAbbandonareModifiche() Then
                selezioneFasulla_cmbEI = True
                ' Setting SelectedIndex raises this handler again. The flag set above makes that
                ' nested call return at once.
                cmbUI.SelectedIndex = ultimoIndex_cmbEI
                Exit Sub
            End If
        End If
        ultimoIndex_cmbEI = cmbUI.SelectedIndex

        ' The GUID picks which certificate is built. It is either a unit GUID or the building
        ' GUID.
        guidSelezionato = CType(cmbUI.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva
        ' With centralised heating and exactly one unit, every choice, "Intero edificio" included,
        ' is mapped to that single unit's GUID.
        If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento AndAlso ClGlobal.edificio.UnitàImmobiliari.Count = 1 Then
            guidSelezionato = ClGlobal.edificio.UnitàImmobiliari(0).GUID
        End If

        ' The last constructor argument is True only when the final GUID is the building's own. It
        ' stays False in the single-unit centralised case above.
        If guidSelezionato = ClGlobal.edificio.GUID Then
            istanzaSACE_2016 = New SACECertificato2016(ClGlobal.edificio, guidSelezionato, ClGlobal.folderTemp, ClGlobal.prog, True)
        Else
            istanzaSACE_2016 = New SACECertificato2016(ClGlobal.edificio, guidSelezionato, ClGlobal.folderTemp, ClGlobal.prog, False)
        End If

        ' Any selected entry, in normal or batch mode, reloads the saved XML and refreshes the
        ' fields and the grid for the new instance.
        If cmbUI.SelectedIndex >= 0 OrElse salta Then
            istanzaSACE_2016.CaricaDaXML()
            Mostra_istanzaSACE_2016()
        End If

    End Sub

    ''' <summary>
    ''' Returns False unless every check passes. A VB function returns False when it ends before
    ''' anything is assigned to it. Each failed check shows its message, focuses the combo and
    ''' exits, so only the first missing choice is reported.
    ''' </summary>
    Private Function ControlliCampi() As Boolean
        On Error Resume Next
        Dim bOK As Boolean = False
        Dim msg As String = ""

        msg = My.Resources.E_necessario_selezionare_tutte
        If cmbOrigineDati.SelectedIndex = -1 Then
            MsgBox(msg, MsgBoxStyle.Information, "TERMOLOG")
            cmbOrigineDati.Focus()
            Exit Function
        End If

        msg = My.Resources.E_necessario_selezionare_tutte0
        If cmbCaratteristicheCostruttive.SelectedIndex = -1 Then
            MsgBox(msg, MsgBoxStyle.Information, "TERMOLOG")
            cmbCaratteristicheCostruttive.Focus()
            Exit Function
        End If


        ' The subtype is required only while it is enabled, which happens when methodology index 1
        ' is selected.
        If cmbSottoTipoMetodologiaCalcolo.Enabled And cmbSottoTipoMetodologiaCalcolo.SelectedIndex = -1 Then
            MsgBox(My.Resources.Imposta_il_sotto_tipo_della_me, MsgBoxStyle.Information, "TERMOLOG")
            cmbSottoTipoMetodologiaCalcolo.Focus()
            Exit Function
        End If


        msg = My.Resources.E_necessario_selezionare_tutte2
        If cmbSistemaDistribuzione.SelectedIndex = -1 Then
            MsgBox(msg, MsgBoxStyle.Information, "TERMOLOG")
            cmbSistemaDistribuzione.Focus()
            Exit Function
        End If

        msg = My.Resources.E_necessario_selezionare_tutte1
        If cmbTipoIntervento.SelectedIndex = -1 Then
            MsgBox(msg, MsgBoxStyle.Information, "TERMOLOG")
            cmbTipoIntervento.Focus()
            Exit Function
        End If

        ' Building type and the enclosure combos are not checked here. Salva turns an empty
        ' selection into id 0 (-1 + 1).
        ControlliCampi = True

    End Function
    ''' <summary>
    ''' The first entry of this combo and of the four enclosure combos below shows the matching
    ''' free-text box. Salva stores the box's text whether it is visible or not.
    ''' </summary>
    Private Sub cmbCaratteristicheCostruttive_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCaratteristicheCostruttive.SelectedIndexChanged
        pModificato = True

        Txtaltro_carat.Visible = cmbCaratteristicheCostruttive.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Mostra_istanzaSACE_2016 sets these combos itself and clears the flag at its end, so loading
    ''' a unit does not leave the form marked as modified.
    ''' </summary>
    Private Sub cmbTipologiaEdilizia_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipologiaEdilizia.SelectedIndexChanged
        pModificato = True
    End Sub

    Private Sub cmbChiusureVerticaliOpache_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbChiusureVerticaliOpache.SelectedIndexChanged
        pModificato = True

        txtAltro_Opache.Visible = cmbChiusureVerticaliOpache.SelectedIndex = 0

    End Sub
    Private Sub cmbChiusureCoperturaOpache_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbChiusureCoperturaOpache.SelectedIndexChanged
        pModificato = True

        txtAltro_Coperture.Visible = cmbChiusureCoperturaOpache.SelectedIndex = 0

    End Sub
    Private Sub cmbChiusureBasamento_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbChiusureBasamento.SelectedIndexChanged
        pModificato = True

        txtAltro_Basamento.Visible = cmbChiusureBasamento.SelectedIndex = 0

    End Sub
    Private Sub cmbChiusureTrasparenti_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbChiusureTrasparenti.SelectedIndexChanged
        pModificato = True

        txtAltro_Traspa.Visible = cmbChiusureTrasparenti.SelectedIndex = 0

    End Sub
    Private Sub cmbSistemaDistribuzione_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSistemaDistribuzione.SelectedIndexChanged
        pModificato = True
    End Sub

    Private Sub cmbOrigineDati_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbOrigineDati.SelectedIndexChanged
        pModificato = True
    End Sub

    Private Sub cmbSottoTipoMetodologiaCalcolo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSottoTipoMetodologiaCalcolo.SelectedIndexChanged
        pModificato = True
    End Sub
    Private Sub cmbTipoIntervento_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipoIntervento.SelectedIndexChanged
        pModificato = True
    End Sub
    Private Sub CmbW_HW_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        pModificato = True
    End Sub
    Private Sub CmbH_HW_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        pModificato = True
    End Sub

    ''' <summary>
    ''' Only index 1 enables the subtype. ControlliCampi relies on this Enabled state to decide
    ''' whether a subtype is required.
    ''' </summary>
    Private Sub cmbMetodologia_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMetodologia.SelectedIndexChanged

        Label7.Enabled = cmbMetodologia.SelectedIndex = 1
        cmbSottoTipoMetodologiaCalcolo.Enabled = Label7.Enabled

    End Sub

    Private Sub Wizard1_HelpButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.HelpButtonClick

        ' The help PDF is opened only if it exists in the help folder, and any error starting it
        ' is ignored.
        On Error Resume Next
        Dim nomeFilePDF As String
        nomeFilePDF = System.IO.Path.Combine(Programma.Folder_Help(), "Help_Importazione_XMLSACE_Emilia_Romagna.pdf")
        If File.Exists(nomeFilePDF) Then Process.Start(nomeFilePDF)
    End Sub
    ''' <summary>
    ''' Runs when a type dropdown in column 2 closes. Choosing "Altro" opens column 3 for free text.
    ''' Any other choice is copied to other rows of the same category (column 1 Tag), and column 3
    ''' is cleared. For example, with row tags 1, 2, 1 and row 3 empty, picking a value in row 1
    ''' with no selection fills row 3 but leaves row 2 alone.
    ''' </summary>
    Private Sub gridStrutture_CurrentCellCloseDropDown(sender As Object, e As Syncfusion.Windows.Forms.PopupClosedEventArgs) Handles gridStrutture.CurrentCellCloseDropDown
        On Error Resume Next

        Dim cur As Syncfusion.Windows.Forms.Grid.GridCurrentCell = gridStrutture.CurrentCell
        Dim c As Integer = cur.ColIndex

        ' Commits the dropdown value so that the column 2 text read below is the new choice.
        cur.ConfirmChanges(True)

        If cur.Renderer.ControlText = "Altro" Then
            ' Column 3 becomes editable. The current cell moves right into it and starts editing,
            ' so the free text can be typed at once.
            gridStrutture.Item(cur.RowIndex, 3).CellType = "TextBox"
            gridStrutture.CurrentCell.InternalMove(Syncfusion.Windows.Forms.Grid.GridDirectionType.Right, 1, CType(8, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions))
            gridStrutture.CurrentCell.BeginEdit()
        Else
            Dim i As Integer
            ' With no selection, only rows whose type is still empty are filled, so choices
            ' already made are kept.
            If gridStrutture.Selections.Ranges.Count = 0 Then
                For i = 1 To gridStrutture.RowCount
                    If i = cur.RowIndex Then Continue For
                    If gridStrutture.Item(i, 2).Text = "" AndAlso gridStrutture.Item(i, 1).Tag = gridStrutture.Item(cur.RowIndex, 1).Tag Then
                        gridStrutture.Item(i, 2).Text = gridStrutture.Item(cur.RowIndex, 2).Text
                    End If
                Next
            Else
                ' With a selection, every row of the same category in the first selected range is
                ' overwritten, even if it already has a type. Any further ranges are ignored.
                Dim top As Integer = gridStrutture.Selections.Ranges(0).Top
                Dim bottom As Integer = gridStrutture.Selections.Ranges(0).Bottom
                For i = top To bottom
                    If i = cur.RowIndex Then Continue For
                    If gridStrutture.Item(i, 1).Tag = gridStrutture.Item(cur.RowIndex, 1).Tag Then
                        gridStrutture.Item(i, 2).Text = gridStrutture.Item(cur.RowIndex, 2).Text
                    End If
                Next
            End If

            ' A non-"Altro" type has no free text, so column 3 goes back to a cleared read-only
            ' cell.
            gridStrutture.Item(cur.RowIndex, 3).CellType = "Static"
            gridStrutture.Item(cur.RowIndex, 3).Text = ""
            gridStrutture.CurrentCell.InternalMove(Syncfusion.Windows.Forms.Grid.GridDirectionType.Left, 1, CType(8, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions))
        End If

    End Sub
    ''' <summary>
    ''' Sets up the three-column layout: structure name (read-only), type (dropdown) and the free
    ''' "Altro" text. Rows are added only by MostraStrutture.
    ''' </summary>
    Sub initForm()
        On Error Resume Next

        Griglia.initGriglia(gridStrutture, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))

        ' The ComboBox cell type is registered before column 2 is given that type.
        Syncfusion.GridHelperClasses.RegisterCellModel.GridCellType(gridStrutture, Syncfusion.GridHelperClasses.CustomCellTypes.ComboBox)

        gridStrutture.ColCount = 3
        gridStrutture.RowCount = 0
        gridStrutture.Properties.RowHeaders = False

        gridStrutture.Item(0, 1).Text = "Struttura"
        gridStrutture.Item(0, 2).Text = "Tipo"
        gridStrutture.Item(0, 3).Text = "Altro"

        gridStrutture.ColWidths(2) = 270
        gridStrutture.ColWidths(3) = 170
        ' Column 1 takes the width left over. A grid 800 wide gives 800 - 270 - 170 - 5 = 355.
        gridStrutture.ColWidths(1) = gridStrutture.GridBounds.Width - gridStrutture.ColWidths(2) - gridStrutture.ColWidths(3) - 5

        gridStrutture.ColStyles(1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        gridStrutture.ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        gridStrutture.ColStyles(1).CellType = "Static"
        gridStrutture.ColStyles(2).CellType = "ComboBox"
        gridStrutture.ColStyles(2).CellValueType = GetType(System.String)

        ' Enter moves to the right, from the type cell to the "Altro" cell.
        gridStrutture.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        gridStrutture.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        gridStrutture.Visible = True
        gridStrutture.ListBoxSelectionMode = SelectionMode.None

        gridStrutture.Font = New Font("Segoe ui", 9, FontStyle.Regular)
        gridStrutture.DefaultRowHeight = 20


    End Sub
    ''' <summary>
    ''' Rebuilds the grid for the current certificate. Windows are added first, then a second pass
    ''' adds opaque, precalculated and ground-facing structures. Column 1 gets the name and a
    ''' category Tag (1 window, 2 wall, 3 floor/roof, 4 basement). Column 2 gets the map key as its
    ''' Tag, the option list and the saved type. Column 3 gets the saved "Altro" text.
    ''' </summary>
    Private Sub MostraStrutture()
        On Error Resume Next

        ' Each list begins with "Altro". Picking that value is what makes column 3 editable.
        Dim cmbIDComboSerramenti As Specialized.StringCollection = New Specialized.StringCollection
        Dim cmbIDComboOpacheVerticali As Specialized.StringCollection = New Specialized.StringCollection
        Dim cmbIDComboOpacheCoperture As Specialized.StringCollection = New Specialized.StringCollection
        Dim cmbIDComboOpacheBasamento As Specialized.StringCollection = New Specialized.StringCollection

        cmbIDComboSerramenti.Add("Altro")
        cmbIDComboSerramenti.Add("Metallo + vetrosingolo")
        cmbIDComboSerramenti.Add("Metallo + vetrocamera")
        cmbIDComboSerramenti.Add("Metallo Taglio Termico + vetrocamera")
        cmbIDComboSerramenti.Add("Metallo Taglio Termico + vetrobassoemissivo")
        cmbIDComboSerramenti.Add("Legno + vetrosingolo")
        cmbIDComboSerramenti.Add("Legno + vetrocamera")
        cmbIDComboSerramenti.Add("Legno + vetrobassoemissivo")
        cmbIDComboSerramenti.Add("PVC + vetrosingolo")
        cmbIDComboSerramenti.Add("PVC + vetrocamera")
        cmbIDComboSerramenti.Add("PVC + vetrobassoemissivo")

        cmbIDComboOpacheVerticali.Add("Altro")
        cmbIDComboOpacheVerticali.Add("Struttura prefabbricata ")
        cmbIDComboOpacheVerticali.Add("Pannelli sandwich")
        cmbIDComboOpacheVerticali.Add("Muratura in mattoni pieni")
        cmbIDComboOpacheVerticali.Add("Muratura in mattoni semipieni o tufo")
        cmbIDComboOpacheVerticali.Add("Muratura in blocchi forati")
        cmbIDComboOpacheVerticali.Add("Muratura con intercapedine d'aria non ventilata")
        cmbIDComboOpacheVerticali.Add("Muratura con isolamento termico")

        cmbIDComboOpacheCoperture.Add("Altro")
        cmbIDComboOpacheCoperture.Add("Solaio in laterocemento")
        cmbIDComboOpacheCoperture.Add("Tetto in legno")
        cmbIDComboOpacheCoperture.Add("Tetto ventilato")
        cmbIDComboOpacheCoperture.Add("Struttura prefabbricata")
        cmbIDComboOpacheCoperture.Add("Verso ambiente riscaldato")

        cmbIDComboOpacheBasamento.Add("Altro")
        cmbIDComboOpacheBasamento.Add("Solaio in laterocemento")
        cmbIDComboOpacheBasamento.Add("Struttura prefabbricata")
        cmbIDComboOpacheBasamento.Add("Verso ambiente riscaldato")
        cmbIDComboOpacheBasamento.Add("Solaio in cemento")

        ' This runs on every unit change, so old rows are removed first.
        gridStrutture.RowCount = 0

        'carico direttamente le dispersioni così posso controllare..
        Dim conn As SqlCeConnection = clHelperDBSqlCE.getConnection(Programma.Nome_dbRelazioneCorrente(ClGlobal.folderTemp))
        Dim collezioneDispersioni As clCollezioneDispersioni_11300 = New clCollezioneDispersioni_11300(ClGlobal.prog, ClGlobal.folderTemp)
        collezioneDispersioni.RetrieveFromDB_TutteLeDispersioni(conn)

        Dim collezioneDispersioniNon As clCollezioneDispersioni_11300 = New clCollezioneDispersioni_11300(ClGlobal.prog, ClGlobal.folderTemp)
        collezioneDispersioniNon.RetrieveFromDB_TutteLeDispersioniNon(conn)
        conn.Close()

        Dim i As Integer
        Dim idstruttura As Integer
        ' The structure array is indexed from 1. i is the structure id, and it is the key used in
        ' the instance's maps.
        For idstruttura = 1 To ClGlobal.prog.IstanzaProprieta.gb_numStrutture
            i = ClGlobal.prog.IstanzaProprieta.gb_Strutture(idstruttura).id

            Select Case ClGlobal.prog.IstanzaProprieta.gb_Strutture(idstruttura).Tipo
                Case clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA

                    ' A window with no dispersion in either collection gets no row, so it is never
                    ' saved either.
                    If collezioneDispersioni.GetDispersioniStruttura(i, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA).Count = 0 AndAlso _
                        collezioneDispersioniNon.GetDispersioniStruttura(i, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA).Count = 0 Then
                        Continue For
                    End If

                    gridStrutture.RowCount += 1
                    Dim j As Integer = gridStrutture.RowCount
                    gridStrutture.Item(j, 1).Tag = 1 '1=finestra

                    gridStrutture.Item(j, 1).Text = ClGlobal.prog.IstanzaProprieta.gb_Strutture(idstruttura).Nome
                    ' Salva_istanzaSACE_2016 uses this Tag as the key when it writes the row back.
                    gridStrutture.Item(j, 2).Tag = i 'Questo Tag è usato per registrare i cambiamenti
                    gridStrutture.Item(j, 2).ChoiceList = cmbIDComboSerramenti

                    gridStrutture.Item(j, 2).Text = istanzaSACE_2016.IDComboSerramenti(i)
                    If istanzaSACE_2016.IDComboSerramentiAltro.ContainsKey(i) Then
                        gridStrutture.Item(j, 3).Text = istanzaSACE_2016.IDComboSerramentiAltro(i)
                    Else
                        gridStrutture.Item(j, 3).Text = ""
                    End If

            End Select
        Next

        ' The second pass has no window case, so windows added above are not added again. The
        ' dispersion check uses each structure's own type.
        For idstruttura = 1 To ClGlobal.prog.IstanzaProprieta.gb_numStrutture
            i = ClGlobal.prog.IstanzaProprieta.gb_Strutture(idstruttura).id

            '******************************************************************
            If collezioneDispersioni.GetDispersioniStruttura(i, ClGlobal.prog.IstanzaProprieta.gb_Strutture(idstruttura).Tipo).Count = 0 AndAlso _
                        collezioneDispersioniNon.GetDispersioniStruttura(i, ClGlobal.prog.IstanzaProprieta.gb_Strutture(idstruttura).Tipo).Count = 0 Then
                Continue For
            End If


            Select Case ClGlobal.prog.IstanzaProprieta.gb_Strutture(idstruttura).Tipo
                ' Box structures and opaque structures share one branch and are split by their
                ' opaque subtype. Walls, doors and ceilings use the wall list with category 2.
                ' Roofs and boxes use category 3. Floors use category 4.
                Case clProprietaProgetto.E_TIPO_STRUTTURA.CASSONETTO, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                    Select Case ClGlobal.prog.IstanzaProprieta.gb_Strutture(idstruttura).TipoOpaca
                        Case clProprietaProgetto.E_TIPO_OPACA.E_PARETE

                            gridStrutture.RowCount += 1
                            Dim j As Integer = gridStrutture.RowCount
                            gridStrutture.Item(j, 1).Tag = 2 '2=muro
                            gridStrutture.Item(j, 1).Text = ClGlobal.prog.IstanzaProprieta.gb_Strutture(idstruttura).Nome
                            gridStrutture.Item(j, 2).Tag = i
                            gridStrutture.Item(j, 2).ChoiceList = cmbIDComboOpacheVerticali
                            gridStrutture.Item(j, 2).Text = istanzaSACE_2016.IDComboOpacheVerticali(i)

                            If istanzaSACE_2016.IDComboOpacheVerticaliAltro.ContainsKey(i) Then
                                gridStrutture.Item(j, 3).Text = istanzaSACE_2016.IDComboOpacheVerticaliAltro(i)
                            Else
                                gridStrutture.Item(j, 3).Text = ""
                            End If

                        Case clProprietaProgetto.E_TIPO_OPACA.E_COPERTURA, clProprietaProgetto.E_TIPO_OPACA.E_CASSONETTO
                            gridStrutture.RowCount += 1
                            Dim j As Integer = gridStrutture.RowCount
                            gridStrutture.Item(j, 1).Tag = 3 '3=pavimenti e coperture
                            gridStrutture.Item(j, 1).Text = ClGlobal.prog.IstanzaProprieta.gb_Strutture(idstruttura).Nome
                            gridStrutture.Item(j, 2).Tag = i
                            gridStrutture.Item(j, 2).ChoiceList = cmbIDComboOpacheCoperture
                            gridStrutture.Item(j, 2).Text = istanzaSACE_2016.IDComboOpacheCoperture(i)

                            If istanzaSACE_2016.IDComboOpacheCopertureAltro.ContainsKey(i) Then
                                gridStrutture.Item(j, 3).Text = istanzaSACE_2016.IDComboOpacheCopertureAltro(i)
                            Else
                                gridStrutture.Item(j, 3).Text = ""
                            End If

                        Case clProprietaProgetto.E_TIPO_OPACA.E_PORTE
                            gridStrutture.RowCount += 1
                            Dim j As Integer = gridStrutture.RowCount
                            gridStrutture.Item(j, 1).Tag = 2 '2=muro
                            gridStrutture.Item(j, 1).Text = ClGlobal.prog.IstanzaProprieta.gb_Strutture(idstruttura).Nome
                            gridStrutture.Item(j, 2).Tag = i
                            gridStrutture.Item(j, 2).ChoiceList = cmbIDComboOpacheVerticali
                            gridStrutture.Item(j, 2).Text = istanzaSACE_2016.IDComboOpacheVerticali(i)

                            If istanzaSACE_2016.IDComboOpacheVerticaliAltro.ContainsKey(i) Then
                                gridStrutture.Item(j, 3).Text = istanzaSACE_2016.IDComboOpacheVerticaliAltro(i)
                            Else
                                gridStrutture.Item(j, 3).Text = ""
                            End If

                        Case clProprietaProgetto.E_TIPO_OPACA.E_PAVIMENTO
                            gridStrutture.RowCount += 1
                            Dim j As Integer = gridStrutture.RowCount
                            gridStrutture.Item(j, 1).Tag = 4 '4=basamento
                            gridStrutture.Item(j, 1).Text = ClGlobal.prog.IstanzaProprieta.gb_Strutture(idstruttura).Nome
                            gridStrutture.Item(j, 2).Tag = i
                            gridStrutture.Item(j, 2).ChoiceList = cmbIDComboOpacheBasamento

                            gridStrutture.Item(j, 2).Text = istanzaSACE_2016.IDComboOpacheBasamento(i)

                            If istanzaSACE_2016.IDComboOpacheBasamentoAltro.ContainsKey(i) Then
                                gridStrutture.Item(j, 3).Text = istanzaSACE_2016.IDComboOpacheBasamentoAltro(i)
                            Else
                                gridStrutture.Item(j, 3).Text = ""
                            End If

                        Case clProprietaProgetto.E_TIPO_OPACA.E_SOFFITTO
                            gridStrutture.RowCount += 1
                            Dim j As Integer = gridStrutture.RowCount
                            gridStrutture.Item(j, 1).Tag = 2
                            gridStrutture.Item(j, 2).Tag = i
                            gridStrutture.Item(j, 2).ChoiceList = cmbIDComboOpacheVerticali

                            gridStrutture.Item(j, 1).Text = ClGlobal.prog.IstanzaProprieta.gb_Strutture(idstruttura).Nome
                            gridStrutture.Item(j, 2).Text = istanzaSACE_2016.IDComboOpacheVerticali(i)

                            If istanzaSACE_2016.IDComboOpacheVerticaliAltro.ContainsKey(i) Then
                                gridStrutture.Item(j, 3).Text = istanzaSACE_2016.IDComboOpacheVerticaliAltro(i)
                            Else
                                gridStrutture.Item(j, 3).Text = ""
                            End If

                    End Select

                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                    Select Case ClGlobal.prog.IstanzaProprieta.gb_Strutture(idstruttura).TipoPrecalcolata
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PARETE
                            gridStrutture.RowCount += 1
                            Dim j As Integer = gridStrutture.RowCount
                            gridStrutture.Item(j, 1).Tag = 2
                            ' Precalculated structures use key id + 100000, so id 7 becomes
                            ' 100007. This keeps them apart from an ordinary structure with the
                            ' same id while ids stay below the offset.
                            gridStrutture.Item(j, 2).Tag = i + 100000
                            gridStrutture.Item(j, 1).Text = ClGlobal.prog.IstanzaProprieta.gb_Strutture(idstruttura).Nome
                            gridStrutture.Item(j, 2).ChoiceList = cmbIDComboOpacheVerticali

                            gridStrutture.Item(j, 2).Text = istanzaSACE_2016.IDComboOpacheVerticali(i + 100000)

                            If gridStrutture.Item(j, 3).Text = istanzaSACE_2016.IDComboOpacheVerticaliAltro.ContainsKey(i + 100000) Then
                                gridStrutture.Item(j, 3).Text = istanzaSACE_2016.IDComboOpacheVerticaliAltro(i + 100000)
                            Else
                                gridStrutture.Item(j, 3).Text = ""
                            End If


                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_COPERTURA, clProprietaProgetto.E_TIPO_PRECALCOLATA.E_SOFFITTO
                            gridStrutture.RowCount += 1
                            Dim j As Integer = gridStrutture.RowCount
                            gridStrutture.Item(j, 1).Tag = 3
                            gridStrutture.Item(j, 2).Tag = i + 100000
                            gridStrutture.Item(j, 1).Text = ClGlobal.prog.IstanzaProprieta.gb_Strutture(idstruttura).Nome
                            gridStrutture.Item(j, 2).ChoiceList = cmbIDComboOpacheCoperture

                            gridStrutture.Item(j, 2).Text = istanzaSACE_2016.IDComboOpacheCoperture(i + 100000)

                            If gridStrutture.Item(j, 3).Text = istanzaSACE_2016.IDComboOpacheCopertureAltro.ContainsKey(i + 100000) Then
                                gridStrutture.Item(j, 3).Text = istanzaSACE_2016.IDComboOpacheCopertureAltro(i + 100000)
                            Else
                                gridStrutture.Item(j, 3).Text = ""
                            End If


                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PARETE
                            gridStrutture.RowCount += 1
                            Dim j As Integer = gridStrutture.RowCount
                            gridStrutture.Item(j, 1).Tag = 2
                            gridStrutture.Item(j, 2).Tag = i + 100000
                            gridStrutture.Item(j, 1).Text = ClGlobal.prog.IstanzaProprieta.gb_Strutture(idstruttura).Nome
                            gridStrutture.Item(j, 2).ChoiceList = cmbIDComboOpacheVerticali

                            gridStrutture.Item(j, 2).Text = istanzaSACE_2016.IDComboOpacheVerticali(i + 100000)

                            If gridStrutture.Item(j, 3).Text = istanzaSACE_2016.IDComboOpacheVerticaliAltro.ContainsKey(i + 100000) Then
                                gridStrutture.Item(j, 3).Text = istanzaSACE_2016.IDComboOpacheVerticaliAltro(i + 100000)
                            Else
                                gridStrutture.Item(j, 3).Text = ""
                            End If


                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PAVIMENTO 'vale solo per terra
                            gridStrutture.RowCount += 1
                            Dim j As Integer = gridStrutture.RowCount
                            gridStrutture.Item(j, 1).Tag = 4
                            gridStrutture.Item(j, 2).Tag = i + 100000
                            gridStrutture.Item(j, 1).Text = ClGlobal.prog.IstanzaProprieta.gb_Strutture(idstruttura).Nome
                            gridStrutture.Item(j, 2).ChoiceList = cmbIDComboOpacheBasamento

                            gridStrutture.Item(j, 2).Text = istanzaSACE_2016.IDComboOpacheBasamento(i + 100000)

                            If gridStrutture.Item(j, 3).Text = istanzaSACE_2016.IDComboOpacheBasamentoAltro.ContainsKey(i + 100000) Then
                                gridStrutture.Item(j, 3).Text = istanzaSACE_2016.IDComboOpacheBasamentoAltro(i + 100000)
                            Else
                                gridStrutture.Item(j, 3).Text = ""
                            End If


                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_CASSONETTO
                            gridStrutture.RowCount += 1
                            Dim j As Integer = gridStrutture.RowCount
                            gridStrutture.Item(j, 1).Tag = 2
                            gridStrutture.Item(j, 2).Tag = i + 100000
                            gridStrutture.Item(j, 1).Text = ClGlobal.prog.IstanzaProprieta.gb_Strutture(idstruttura).Nome
                            gridStrutture.Item(j, 2).ChoiceList = cmbIDComboOpacheVerticali

                            gridStrutture.Item(j, 2).Text = istanzaSACE_2016.IDComboOpacheVerticali(i + 100000)
                            If gridStrutture.Item(j, 3).Text = istanzaSACE_2016.IDComboOpacheVerticaliAltro.ContainsKey(i + 100000) Then
                                gridStrutture.Item(j, 3).Text = istanzaSACE_2016.IDComboOpacheVerticaliAltro(i + 100000)
                            Else
                                gridStrutture.Item(j, 3).Text = ""
                            End If

                    End Select

                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO
                    'solo terra
                    gridStrutture.RowCount += 1
                    Dim j As Integer = gridStrutture.RowCount
                    gridStrutture.Item(j, 1).Tag = 4
                    ' Ground-facing structures use key id + 500000 (id 7 becomes 500007) and
                    ' always go to the basement category and list.
                    gridStrutture.Item(j, 2).Tag = i + 500000
                    gridStrutture.Item(j, 1).Text = ClGlobal.prog.IstanzaProprieta.gb_Strutture(idstruttura).Nome
                    gridStrutture.Item(j, 2).ChoiceList = cmbIDComboOpacheBasamento

                    gridStrutture.Item(j, 2).Text = istanzaSACE_2016.IDComboOpacheBasamento(i + 500000)
                    If gridStrutture.Item(j, 3).Text = istanzaSACE_2016.IDComboOpacheBasamentoAltro.ContainsKey(i + 500000) Then
                        gridStrutture.Item(j, 3).Text = istanzaSACE_2016.IDComboOpacheBasamentoAltro(i + 500000)
                    Else
                        gridStrutture.Item(j, 3).Text = ""
                    End If

            End Select

        Next

        ' The thick silver border is on the left of column 1 in the header and in every row.
        Dim eStyle As Syncfusion.Windows.Forms.Grid.GridBorder = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Thick, Color.Silver)
        gridStrutture.Item(0, 1).Borders.Left = eStyle

        ' Dropdowns become exclusive, so only listed values can be chosen. Column 3 is editable
        ' only where the loaded type is "Altro"; anywhere else it is cleared.
        For i = 1 To gridStrutture.RowCount
            gridStrutture.Item(i, 1).Borders.Left = eStyle
            If gridStrutture.Item(i, 2).CellType = "ComboBox" Then
                gridStrutture.Item(i, 2).DropDownStyle = Syncfusion.Windows.Forms.Grid.GridDropDownStyle.Exclusive
                gridStrutture.Item(i, 2).ExclusiveChoiceList = True

                If gridStrutture.Item(i, 2).Text = "Altro" Then
                    gridStrutture.Item(i, 3).CellType = "TextBox"
                Else
                    gridStrutture.Item(i, 3).CellType = "Static"
                    gridStrutture.Item(i, 3).Text = ""
                End If
            End If
        Next

    End Sub

    Private Sub Annulla()

        ' Closes without checking the dirty flag, so unsaved edits are discarded without a prompt.
        Me.Close()

    End Sub
    ''' <summary>
    ''' Validation comes first. A failure at either step leaves the dialog open, and Esporta closes
    ''' it when it succeeds.
    ''' </summary>
    Private Sub Finito()

        On Error Resume Next

        Dim b As Boolean

        b = ControlliCampi()
        If Not b Then Exit Sub

        b = Esporta()
        If Not b Then Exit Sub

    End Sub
    ''' <summary>
    ''' Copies the form into the current certificate and writes its XML. It returns False, without
    ''' calling SalvaXML, as soon as a grid row has no type. The eight maps have already been
    ''' cleared by then.
    ''' </summary>
    Private Function Salva_istanzaSACE_2016() As Boolean
        On Error Resume Next


        ' The maps are cleared first, so structures that no longer have rows do not keep stale
        ' entries.
        istanzaSACE_2016.IDComboSerramenti.Clear()
        istanzaSACE_2016.IDComboOpacheVerticali.Clear()
        istanzaSACE_2016.IDComboOpacheCoperture.Clear()
        istanzaSACE_2016.IDComboOpacheBasamento.Clear()

        istanzaSACE_2016.IDComboSerramentiAltro.Clear()
        istanzaSACE_2016.IDComboOpacheVerticaliAltro.Clear()
        istanzaSACE_2016.IDComboOpacheCopertureAltro.Clear()
        istanzaSACE_2016.IDComboOpacheBasamentoAltro.Clear()

        For i = 1 To gridStrutture.RowCount

            If gridStrutture.Item(i, 2).Text = "" Then
                MsgBox(My.Resources.Devi_selezionare_il_tipo_di_st, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Return False
            End If

            ' The column 1 category picks the map pair. The column 2 Tag (for example 100007 for a
            ' precalculated structure) is the key, and the column 3 text is stored even when it is
            ' empty.
            Select Case gridStrutture.Item(i, 1).Tag
                Case 1 '1=finestra

                    istanzaSACE_2016.IDComboSerramenti.Add(gridStrutture.Item(i, 2).Tag, gridStrutture.Item(i, 2).Text)
                    istanzaSACE_2016.IDComboSerramentiAltro.Add(gridStrutture.Item(i, 2).Tag, gridStrutture.Item(i, 3).Text)


                Case 2 '2=muro
                    istanzaSACE_2016.IDComboOpacheVerticali.Add(gridStrutture.Item(i, 2).Tag, gridStrutture.Item(i, 2).Text)
                    istanzaSACE_2016.IDComboOpacheVerticaliAltro.Add(gridStrutture.Item(i, 2).Tag, gridStrutture.Item(i, 3).Text)


                Case 3 '3=pavimenti e coperture
                    istanzaSACE_2016.IDComboOpacheCoperture.Add(gridStrutture.Item(i, 2).Tag, gridStrutture.Item(i, 2).Text)
                    istanzaSACE_2016.IDComboOpacheCopertureAltro.Add(gridStrutture.Item(i, 2).Tag, gridStrutture.Item(i, 3).Text)

                Case 4 '4=basamento
                    istanzaSACE_2016.IDComboOpacheBasamento.Add(gridStrutture.Item(i, 2).Tag, gridStrutture.Item(i, 2).Text)
                    istanzaSACE_2016.IDComboOpacheBasamentoAltro.Add(gridStrutture.Item(i, 2).Tag, gridStrutture.Item(i, 3).Text)

            End Select
        Next

        ' Any index other than 0, including -1, is saved as 4.
        If cmbMetodologia.SelectedIndex = 0 Then
            istanzaSACE_2016.IDTipoMetodologiaCalcolo = 3 'valore secondo schema xml SACE
        Else
            istanzaSACE_2016.IDTipoMetodologiaCalcolo = 4 'valore secondo schema xml SACE
        End If

        ' With no subtype selected, the value the instance already holds is kept.
        Select Case cmbSottoTipoMetodologiaCalcolo.SelectedIndex
            Case 0 'All. A-3 punto 4.2.b
                istanzaSACE_2016.IDSottoTipoMetodologiaCalcolo = 12
            Case 1 'All. A-3 punto 4.2.a
                istanzaSACE_2016.IDSottoTipoMetodologiaCalcolo = 11
        End Select

        ' The stored id is the index plus 1. Index 0 gives 1, and no selection gives 0.
        istanzaSACE_2016.IDOrigineDati = cmbOrigineDati.SelectedIndex + 1
        istanzaSACE_2016.IDTipologiaEdilizia = cmbTipologiaEdilizia.SelectedIndex + 1

        ' The first entry maps to 1 and entries 1 to 7 map to 8 to 14. Index 3, for example, gives
        ' 10. With no selection the instance keeps its previous value.
        Select Case cmbChiusureVerticaliOpache.SelectedIndex
            Case 0
                istanzaSACE_2016.IDChiusureVerticaliOpache = 1
            Case 1
                istanzaSACE_2016.IDChiusureVerticaliOpache = 8
            Case 2
                istanzaSACE_2016.IDChiusureVerticaliOpache = 9
            Case 3
                istanzaSACE_2016.IDChiusureVerticaliOpache = 10
            Case 4
                istanzaSACE_2016.IDChiusureVerticaliOpache = 11
            Case 5
                istanzaSACE_2016.IDChiusureVerticaliOpache = 12
            Case 6
                istanzaSACE_2016.IDChiusureVerticaliOpache = 13
            Case 7
                istanzaSACE_2016.IDChiusureVerticaliOpache = 14
        End Select


        istanzaSACE_2016.IDChiusureCoperturaOpache = cmbChiusureCoperturaOpache.SelectedIndex + 1
        istanzaSACE_2016.IDChiusureBasamento = cmbChiusureBasamento.SelectedIndex + 1
        istanzaSACE_2016.IDChiusureTrasparenti = cmbChiusureTrasparenti.SelectedIndex + 1

        istanzaSACE_2016.IDCaratteristicheEdilizie = cmbCaratteristicheCostruttive.SelectedIndex + 1
        istanzaSACE_2016.IDInterventoEdilizio = cmbTipoIntervento.SelectedIndex + 1

        istanzaSACE_2016.AltroChiusureVerticaliOpache = txtAltro_Opache.Text
        istanzaSACE_2016.AltroChiusureCoperturaOpache = txtAltro_Coperture.Text
        istanzaSACE_2016.AltroChiusureBasamento = txtAltro_Basamento.Text
        istanzaSACE_2016.AltroChiusureTrasparenti = txtAltro_Traspa.Text
        istanzaSACE_2016.AltroCaratteristicheEdilizie = Txtaltro_carat.Text

        ' Index 0 gives 1 and indexes 1 to 4 give 16 to 19. Mostra_istanzaSACE_2016 reverses
        ' exactly this table.
        Select Case cmbSistemaDistribuzione.SelectedIndex
            Case 0
                istanzaSACE_2016.IDSistemaDiDistribuzioneInvernale = 1 'Radiatori a termosifone
            Case 1
                istanzaSACE_2016.IDSistemaDiDistribuzioneInvernale = 16 ' Impianto radiante a pavimento
            Case 2
                istanzaSACE_2016.IDSistemaDiDistribuzioneInvernale = 17 ' Impianti tradizionali a ventilconvettori/termoconvettori
            Case 3
                istanzaSACE_2016.IDSistemaDiDistribuzioneInvernale = 18 ' Impianto ad aria calda
            Case 4
                istanzaSACE_2016.IDSistemaDiDistribuzioneInvernale = 19 ' Sistemi/impianti ibridi
        End Select

        istanzaSACE_2016.SalvaXML()


        ' The flag is cleared only after the XML has been written.
        pModificato = False
        Return True

    End Function
    ''' <summary>
    ''' In normal mode the form is saved first, and a non-empty message from the pre-export check
    ''' stops the export and lists the problems. In batch mode both are skipped and the instance as
    ''' loaded from XML is exported. On success the dialog closes.
    ''' </summary>
    Private Function Esporta() As Boolean

        On Error Resume Next

        If Not salta Then
            If Not Salva_istanzaSACE_2016() Then
                Return False
            End If

            Dim messErrore As String = istanzaSACE_2016.EsportaCertificatoXML_Controllo

            If Not messErrore = "" Then
                MsgBox(My.Resources.Prima_di_esportare_devi_correg & vbCrLf & vbCrLf & messErrore, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Exit Function
            End If

        End If

        Me.Cursor = Cursors.WaitCursor

        ' The Using block disposes the status form even though it has already been closed.
        Using frmS As frmStatus = New frmStatus
            frmS.Text = My.Resources.Compilazione_XML
            frmS.AnnullaAbilitato = False
            frmS.StatoVisibile = True
            frmS.Value = 0
            frmS.Show()
            ' Lets the status form paint before the long export call blocks the UI thread.
            Application.DoEvents()

            ' The export receives the checkbox state together with the status form's progress bar
            ' and label, which it updates.
            istanzaSACE_2016.EsportaSACE2016(chkAccediSITO.Checked, frmS.GetProgressBar, frmS.GetLabelStato)

            frmS.Close()
            frmS.Hide()
        End Using

        Me.Cursor = Cursors.Default

        'espello dal dialog con buon esito (Me.Close spegne tutto lasciando partire l'app che ha aperto il dialog)
        Me.Close()

    End Function

    ''' <summary>
    ''' Copies the current certificate into the controls using the inverse of the save mappings,
    ''' then rebuilds the grid. The combo assignments raise handlers that set the dirty flag, so the
    ''' flag is cleared at the end.
    ''' </summary>
    Private Sub Mostra_istanzaSACE_2016()

        On Error Resume Next

        ' Any methodology id other than 3 shows index 1, which also enables the subtype combo
        ' through its handler.
        If istanzaSACE_2016.IDTipoMetodologiaCalcolo = 3 Then
            cmbMetodologia.SelectedIndex = 0 'All. A-3 punto 3.1
        Else
            cmbMetodologia.SelectedIndex = 1 'All. A-3 punto 3.2
        End If

        ' A subtype id other than 11 or 12 leaves the combo as it was.
        Select Case istanzaSACE_2016.IDSottoTipoMetodologiaCalcolo
            Case 11 'All. A-3 punto 4.2.a
                cmbSottoTipoMetodologiaCalcolo.SelectedIndex = 1
            Case 12 'All. A-3 punto 4.2.b
                cmbSottoTipoMetodologiaCalcolo.SelectedIndex = 0
        End Select

        ' Subtracting 1 undoes the save mapping. A stored 0 gives -1, which means no selection.
        cmbOrigineDati.SelectedIndex = istanzaSACE_2016.IDOrigineDati() - 1
        cmbTipologiaEdilizia.SelectedIndex = istanzaSACE_2016.IDTipologiaEdilizia() - 1

        ' This is the reverse of the save table: 1 gives index 0, and 8 to 14 give indexes 1 to 7,
        ' so 10 gives 3. Any other id leaves the previous selection.
        Select Case istanzaSACE_2016.IDChiusureVerticaliOpache()
            Case 1
                cmbChiusureVerticaliOpache.SelectedIndex = 0
            Case 8
                cmbChiusureVerticaliOpache.SelectedIndex = 1
            Case 9
                cmbChiusureVerticaliOpache.SelectedIndex = 2
            Case 10
                cmbChiusureVerticaliOpache.SelectedIndex = 3
            Case 11
                cmbChiusureVerticaliOpache.SelectedIndex = 4
            Case 12
                cmbChiusureVerticaliOpache.SelectedIndex = 5
            Case 13
                cmbChiusureVerticaliOpache.SelectedIndex = 6
            Case 14
                cmbChiusureVerticaliOpache.SelectedIndex = 7
        End Select

        cmbChiusureCoperturaOpache.SelectedIndex = istanzaSACE_2016.IDChiusureCoperturaOpache - 1
        cmbChiusureBasamento.SelectedIndex = istanzaSACE_2016.IDChiusureBasamento - 1
        cmbChiusureTrasparenti.SelectedIndex = istanzaSACE_2016.IDChiusureTrasparenti - 1
        cmbCaratteristicheCostruttive.SelectedIndex = istanzaSACE_2016.IDCaratteristicheEdilizie - 1

        Select Case istanzaSACE_2016.IDSistemaDiDistribuzioneInvernale
            Case 1
                cmbSistemaDistribuzione.SelectedIndex = 0
            Case 16
                cmbSistemaDistribuzione.SelectedIndex = 1
            Case 17
                cmbSistemaDistribuzione.SelectedIndex = 2
            Case 18
                cmbSistemaDistribuzione.SelectedIndex = 3
            Case 19
                cmbSistemaDistribuzione.SelectedIndex = 4
            ' An unknown distribution id clears the selection, so ControlliCampi will ask for it.
            Case Else
                cmbSistemaDistribuzione.SelectedIndex = -1
        End Select

        cmbTipoIntervento.SelectedIndex = istanzaSACE_2016.IDInterventoEdilizio - 1

        txtAltro_Opache.Text = istanzaSACE_2016.AltroChiusureVerticaliOpache
        Txtaltro_carat.Text = istanzaSACE_2016.AltroCaratteristicheEdilizie
        txtAltro_Coperture.Text = istanzaSACE_2016.AltroChiusureCoperturaOpache
        txtAltro_Basamento.Text = istanzaSACE_2016.AltroChiusureBasamento
        txtAltro_Traspa.Text = istanzaSACE_2016.AltroChiusureTrasparenti

        ' Called after the fields because it reads the same current instance.
        MostraStrutture()

        pModificato = False

    End Sub

    ''' <summary>
    ''' Returns True when there are edits and the user chooses to keep them, which tells the caller
    ''' to cancel its action. Answering Yes discards the edits and clears the flag, and with no
    ''' edits it returns False without asking.
    ''' </summary>
    Private Function Controllo_NonAbbandonareModifiche() As Boolean

        On Error Resume Next

        Dim bAnnulla As Boolean = False
        If pModificato Then
            If MsgBox(Programma.Msgbox_Abbandonare, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then
                bAnnulla = True
            Else
                pModificato = False
            End If
        End If
        Controllo_NonAbbandonareModifiche = bAnnulla

    End Function

    ''' <summary>
    ''' Compares each entry's GUID. With no match the selection is unchanged. A match raises the
    ''' cmbUI handler, which builds the instance and loads it.
    ''' </summary>
    Public Sub preselezionaUI(ByVal Guid As String)
        Dim i As Integer
        ' Compares the GUIDs in order and selects the first match. In batch mode this must run
        ' before Shown, since Esporta uses whatever instance the selection created.
        For i = 0 To cmbUI.Items.Count - 1
            If CType(cmbUI.Items(i), clElementoComboInfoAggiuntiva).InfoAggiuntiva = Guid Then
                cmbUI.SelectedIndex = i
                Exit For
            End If
        Next
    End Sub

    Private Sub frmSACE_ER_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        On Error Resume Next
        ' In batch mode the form exports straight away and closes without any cmbUI selection of
        ' its own.
        If salta Then
            Esporta()
            Me.Close()
            Exit Sub
        End If

        Application.DoEvents()

        ' Selecting the first entry raises the cmbUI handler, which builds the instance and loads
        ' it. The dirty flag is then cleared.
        cmbUI.SelectedIndex = 0
        pModificato = False
    End Sub

    ''' <summary>
    ''' Double-clicking the label fills every empty combo with its first entry and sets every grid
    ''' row's type to "Altro".
    ''' </summary>
    Private Sub lblUI_DoubleClick(sender As Object, e As EventArgs) Handles lblUI.DoubleClick
        On Error Resume Next
        If Me.cmbUI.SelectedIndex = -1 Then Me.cmbUI.SelectedIndex = 0
        If Me.cmbMetodologia.SelectedIndex = -1 Then Me.cmbMetodologia.SelectedIndex = 0
        If Me.cmbSottoTipoMetodologiaCalcolo.SelectedIndex = -1 Then Me.cmbSottoTipoMetodologiaCalcolo.SelectedIndex = 0
        If Me.cmbOrigineDati.SelectedIndex = -1 Then Me.cmbOrigineDati.SelectedIndex = 0
        If Me.cmbTipoIntervento.SelectedIndex = -1 Then Me.cmbTipoIntervento.SelectedIndex = 0
        If Me.cmbCaratteristicheCostruttive.SelectedIndex = -1 Then Me.cmbCaratteristicheCostruttive.SelectedIndex = 0
        If Me.cmbChiusureVerticaliOpache.SelectedIndex = -1 Then Me.cmbChiusureVerticaliOpache.SelectedIndex = 0
        If Me.cmbChiusureCoperturaOpache.SelectedIndex = -1 Then Me.cmbChiusureCoperturaOpache.SelectedIndex = 0
        If Me.cmbChiusureBasamento.SelectedIndex = -1 Then Me.cmbChiusureBasamento.SelectedIndex = 0
        If Me.cmbChiusureTrasparenti.SelectedIndex = -1 Then Me.cmbChiusureTrasparenti.SelectedIndex = 0
        If Me.cmbTipologiaEdilizia.SelectedIndex = -1 Then Me.cmbTipologiaEdilizia.SelectedIndex = 0
        If Me.cmbSistemaDistribuzione.SelectedIndex = -1 Then Me.cmbSistemaDistribuzione.SelectedIndex = 0

        ' Only the type text changes here. The column 3 cell types keep whatever state
        ' MostraStrutture or the dropdown handler gave them.
        For j As Integer = 1 To Me.gridStrutture.RowCount
            Me.gridStrutture.Item(j, 2).Text = "Altro"
        Next
    End Sub
End Class
