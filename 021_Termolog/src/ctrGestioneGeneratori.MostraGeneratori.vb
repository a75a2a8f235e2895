' Sets up the generator-management panel for one heating central and fills its lists. The
' constructor prepares controls and icons. MostraUI lists the property units that have at least
' one zone using a heating, hot-water or cooling system linked to the current central (Centrale);
' it does this through the testaCentrali helpers, which rebuild each zone and read its branches
' through GetRam_di_SI_H_corrente and GetRam_di_SI_C_corrente. CaricaeMostra_GeneratoriEsistenti
' rebuilds the generator tree, keeps the selected generator and sets the column widths. Shared
' state includes Centrale, the building data (ClGlobal.edificio and pEdificio), the pStoCaricando
' flag and the lists of per-node combo boxes.
Imports System.Linq
Imports TERMOLOG.Strumenti.Enumerazioni
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports RensaTra
Imports TERMOLOG.Archivi.clProgetto

Imports Syncfusion.GridConverter
Imports Syncfusion.GridHelperClasses
Imports Syncfusion.Grid
Imports Syncfusion.Drawing
Imports System.Drawing.Printing

Partial Public Class ctrGestioneGeneratori
    Inherits UserControl

    Dim pGUIDCentraleTermica As String = "" ' si utilizza quando voglio inserire una centrale termica in una UI sprovvista (progetto condiviso)
    Dim pFolderTemp As String = ""
    Dim pStatoGeneratori As String = ""

    ''' <summary>
    ''' All setup runs only outside design mode, so the designer can open the control without
    ''' loading resources, tooltip files or listeners.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If Me.DesignMode = False Then


            ToolStrip_Confronta.Renderer = New Strumenti.MyRendererToolbarPiatta

            helper.advTree_SistemaColori(AdvTree1, True, False, 3)
            pStileSenzabold = New DevComponents.DotNetBar.ElementStyle
            pStileSenzabold.Font = Strumenti.Programma.fontNuovo


            ' The change listener watches three panels and is suspended while the constructor
            ' fills their controls; it is switched back on only as the last step of setup.
            dataListener = New RensaTra.Controlli.DataChangeListener
            dataListener.RegistraControllo(ExpandablePanelServizioSI)
            dataListener.RegistraControllo(ExpandablePanelGeneratori)
            dataListener.RegistraControllo(ExpandablePanelComputo)
            dataListener.SospendiListener()


            ' Item order sets the indexes: 0 is direct, 1 is with storage.
            cmb2014_PrioritaAcs.Items.Clear()
            cmb2014_PrioritaAcs.Items.Add("Diretto")
            cmb2014_PrioritaAcs.Items.Add("Con accumulo")

            Strumenti.RibbonControl.initExpandable(ExpandablePanelUI, False, False, True)
            Strumenti.RibbonControl.initExpandable(ExpandablePanelServizioSI, True, False, True)
            Strumenti.RibbonControl.initExpandable(ExpandablePanelGeneratori, True, False, True)
            Strumenti.RibbonControl.initExpandable(ExpandablePanelComputo, True, False, True)

            ' tooltip
            tipCollegamentoCentrale.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000104_Generatori_CollegamentoCentrale", Strumenti.Programma.Folder_ImmaginiHelp())
            tipGeneratori.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000078_Generatori_ContemporaneoAlternato", Strumenti.Programma.Folder_ImmaginiHelp())
            tipGeneratori2.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000078_Generatori_ContemporaneoAlternato", Strumenti.Programma.Folder_ImmaginiHelp())

            butElimina.Image = My.Resources.elimina_16
            butModifica.Image = My.Resources.modifica_16
            butNuovo.Image = My.Resources.nuovo_

            btnDown.Image = My.Resources.dopo_16
            btnUp.Image = My.Resources.prima_16
            btnDuplica.Image = My.Resources.duplica_16

            butAccumuloElimina.Image = My.Resources.elimina_16
            butAccumuloModifica.Image = My.Resources.modifica_16
            butAccumuloNuovo.Image = My.Resources.accumulo_16

            cmbRipartizionePotenze.Items.Clear()
            ' The ripartition combo is filled from the enum type of
            ' Ripartizione_percentuale_imposta, so its items follow that enum's members.
            Globale.FillComboWithEnum(cmbRipartizionePotenze, clProgetto.E_RIPARTIZIONE_IMPIANTO.Ripartizione_percentuale_imposta)

            ' 2015.04
            RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtValoreRipartizionePotenze, 1000000, 2, 0)
            ' The three cost boxes accept up to Single.MaxValue with two decimals and a minimum of
            ' 0, while the ripartition value box stops at 1000000.
            RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtCostoMite, Single.MaxValue, 2, 0)
            RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtCostoNonMite, Single.MaxValue, 2, 0)
            RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtCostoIVA, Single.MaxValue, 2, 0)


            ' From here to the end of the constructor, any failing assignment is skipped and the
            ' rest of the setup still runs, including the final reactivation of the listener.
            On Error Resume Next
            btnComeSF.ToolTipText = My.Resources.Crea_una_copia_del_sistema_di_
            btnComeSF.Image = My.Resources.generatori_16
            btnComeSF.Visible = False
            ToolStripSeparatorSF.Visible = False


            cmbPriorità.BeginUpdate()
            cmbPriorità.Items.Clear()
            ' Index 0 is cascade (with priority) and index 1 is parallel (without priority); the
            ' central-level combo below uses the same order.
            cmbPriorità.Items.Add("Con priorità: in cascata")

            cmbPriorità.Items.Add("Senza priorità: in parallelo")
            cmbPriorità.EndUpdate()

            cmbPrioritàCT.BeginUpdate()
            cmbPrioritàCT.Items.Clear()
            cmbPrioritàCT.Items.Add("Con priorità: in cascata")

            cmbPrioritàCT.Items.Add("Senza priorità: in parallelo")
            cmbPrioritàCT.EndUpdate()

            ' Items bound to cmbMite must expose Text and Id properties, because these are its
            ' display and value members.
            cmbMite.DisplayMember = "Text"
            cmbMite.ValueMember = "Id"
            cmbMite.MaxDropDownItems = 10
            cmbMite.DropDownWidth = 750

            AdvTree1.BackgroundStyle.BackColor = Color.White
            AdvTree1.BackgroundStyle.BackColor2 = Color.White

            AdvTree1.BeginUpdate()
            AdvTree1.Columns.Clear()
            AdvTree1.Columns.Add(New DevComponents.AdvTree.ColumnHeader("Nome"))
            AdvTree1.Columns.Add(New DevComponents.AdvTree.ColumnHeader("Tipo"))
            AdvTree1.Columns.Add(New DevComponents.AdvTree.ColumnHeader("Servizio"))
            AdvTree1.Columns.Add(New DevComponents.AdvTree.ColumnHeader("Funzionamento"))
            ' Column sorting is off, so nodes stay in the order in which the load routine adds
            ' them.
            AdvTree1.Columns(0).SortingEnabled = False
            AdvTree1.Columns(1).SortingEnabled = False
            AdvTree1.Columns(2).SortingEnabled = False
            AdvTree1.Columns(3).SortingEnabled = False
            ' Only the Funzionamento column carries a header image, right-aligned; it matches the
            ' tooltip attached to the generator operating mode.
            AdvTree1.Columns(3).Image = My.Resources._023_Tip_16x16_72
            AdvTree1.Columns(3).ImageAlignment = DevComponents.AdvTree.eColumnImageAlignment.Right
            AdvTree1.EndUpdate()

            NuovoToolStripMenuItem.Image = My.Resources.nuovo_
            NuovoGeneratoreToolStripMenuItem.Image = My.Resources.nuovo_
            EliminaToolStripMenuItem.Image = My.Resources.elimina_16
            DuplicaToolStripMenuItem.Image = My.Resources.duplica_16
            PrimaToolStripMenuItem.Image = My.Resources.prima_16
            DopoToolStripMenuItem.Image = My.Resources.dopo_16

            dataListener.AttivaListener()

        End If

    End Sub

    ''' <summary>
    ''' Returns True when any zone of unit ui uses the heating system linked to the central. Each
    ''' zone is rebuilt from the project data and its branches are loaded before the check.
    ''' </summary>
    Private Function testaCentraliH(ui As String) As Boolean

        On Error Resume Next

        Dim z As clZonaRiscaldata_11300

        ' Only active heating systems in the STATODIFATTO state are tested.
        Dim listaSIH As cl_Collezione_SistemaImpiantistico_H = ClGlobal.edificio.Get_SistemiImpiantistici_H_Attivi("STATODIFATTO")

        Dim rH As cl_Ramificazione_H

        ' Zones are numbered from 1 to gb_numZone, and zones of other units are skipped.
        For iz = 1 To prog.IstanzaProprieta.gb_numZone
            Dim Zona As clProprietaProgetto.TIPO_ZONE = prog.IstanzaProprieta.gb_Zone(iz)
            If Zona.GUIDUI_ZR <> ui Then Continue For
            ' A new zone object is built for each matching zone; Get_Utilizza_Un_SI_H and
            ' GetRam_di_SI_H_corrente both depend on the branches loaded by
            ' Recupera_Ramificazioni_2013.
            z = New clZonaRiscaldata_11300(prog, ClGlobal.folderTemp)
            z.Id = Zona.id
            z.Recupera_Ramificazioni_2013()

            Dim listaSIh_ordinato As New SortedList(Of Integer, cl_SistemaImpiantistico_H)

            For i = 0 To listaSIH.Count - 1
                rH = Me.GetRam_di_SI_H_corrente(listaSIH(i).GUID, z, True, False)
                ' The key is the branch priority minus one when the zone works with priority, and
                ' the list position otherwise. For example, priority 2 gives key 1; with no
                ' priority, the third system gets key 2.
                listaSIh_ordinato.Add(IIf(z.boolSI_H_ConPriorita, rH.NPriorita_SI_utilizzato - 1, i), listaSIH(i))
            Next
            ' Values is read by position, so this loop reaches every entry in key order even when
            ' the keys have gaps.
            For i = 0 To listaSIh_ordinato.Count - 1
                If z.Get_Utilizza_Un_SI_H(listaSIh_ordinato.Values(i).GUID, "STATODIFATTO") Then
                    ' The search ends at the first zone that uses the central's heating system;
                    ' False comes back only after every zone of the unit has been checked.
                    If Centrale.GUID_SI_H = listaSIh_ordinato.Values(i).GUID Then
                        Return True
                    End If
                End If
            Next
            Zona = Nothing
        Next
        Return False

    End Function
    ''' <summary>
    ''' Works like the heating test for hot-water systems, but without ordering by priority, and it
    ''' skips zones marked as having no hot water.
    ''' </summary>
    Private Function testaCentraliW(ui As String) As Boolean

        On Error Resume Next

        Dim z As clZonaRiscaldata_11300

        Dim listaSIH As cl_Collezione_SistemaImpiantistico_W = ClGlobal.edificio.Get_SistemiImpiantistici_W_Attivi("STATODIFATTO")

        For iz = 1 To prog.IstanzaProprieta.gb_numZone
            Dim Zona As clProprietaProgetto.TIPO_ZONE = prog.IstanzaProprieta.gb_Zone(iz)
            If Zona.GUIDUI_ZR <> ui Then Continue For
            If Zona.ACSassente Then Continue For

            z = New clZonaRiscaldata_11300(prog, ClGlobal.folderTemp)
            z.Id = Zona.id
            z.Recupera_Ramificazioni_2013()

            For i = 0 To listaSIH.Count - 1
                If z.Get_Utilizza_Un_SI_W(listaSIH(i).GUID, "STATODIFATTO") Then
                    If Centrale.GUID_SI_W = listaSIH(i).GUID Then
                        Return True
                    End If
                End If
            Next
            Zona = Nothing
        Next
        Return False

    End Function

    ''' <summary>
    ''' Works like the heating test for cooling systems and skips zones marked as having no cooling.
    ''' </summary>
    Private Function testaCentraliC(ui As String) As Boolean

        On Error Resume Next

        Dim z As clZonaRiscaldata_11300

        Dim listaSIC As cl_Collezione_SistemaImpiantistico_C = ClGlobal.edificio.Get_SistemiImpiantistici_C_Attivi("STATODIFATTO")

        Dim rC As cl_Ramificazione_C

        For iz = 1 To prog.IstanzaProprieta.gb_numZone
            Dim Zona As clProprietaProgetto.TIPO_ZONE = prog.IstanzaProprieta.gb_Zone(iz)
            If Zona.GUIDUI_ZR <> ui Then Continue For
            If Zona.RAFFassente Then Continue For
            z = New clZonaRiscaldata_11300(prog, ClGlobal.folderTemp)
            z.Id = Zona.id
            z.Recupera_Ramificazioni_2013()

            Dim listaSIC_ordinato As New SortedList(Of Integer, cl_SistemaImpiantistico_C)

            For i = 0 To listaSIC.Count - 1
                rC = Me.GetRam_di_SI_C_corrente(listaSIC(i).GUID, z, True, False)
                ' Keys are built as for heating: priority minus one, or the position in the list.
                listaSIC_ordinato.Add(IIf(z.boolSI_C_ConPriorita, rC.NPriorita_SI_utilizzato - 1, i), listaSIC(i))
            Next
            ' As for heating, Values is read by position, so gaps in the keys do not matter.
            For i = 0 To listaSIC_ordinato.Count - 1
                If z.Get_Utilizza_Un_SI_C(listaSIC_ordinato.Values(i).GUID, "STATODIFATTO") Then

                    If Centrale.GUID_SI_C = listaSIC_ordinato.Values(i).GUID Then
                        Return True
                    End If
                End If
            Next
            Zona = Nothing
        Next
        Return False

    End Function

    ''' <summary>
    ''' Looks up the zone's branches that use system guidSIF. With prima True it returns the first
    ''' one (Nothing if none); otherwise it returns the second one, or a new branch when
    ''' creaSeNonEsiste is set.
    ''' </summary>
    Private Function GetRam_di_SI_H_corrente(guidSIF As String, Zona As clZonaRiscaldata_11300, prima As Boolean, creaSeNonEsiste As Boolean) As cl_Ramificazione_H

        ' prima = false -> restituisce la seconda ramificazione se il sif è usato due volte. 

        On Error Resume Next

        Dim ritorna As cl_Ramificazione_H = Nothing
        Dim index = 1

        ' The first loop records the position of the first branch that uses the system, so the
        ' second loop can skip it.
        For i = 0 To Zona.Ramificazioni_H.Count - 1
            If Zona.Ramificazioni_H(i).GUID_SI = guidSIF Then
                index = i
                ritorna = Zona.Ramificazioni_H(i)
                Exit For
            End If
        Next

        Dim r2 As cl_Ramificazione_H = Nothing
        ' This loop finds the next branch with the same system at a different position. With
        ' branches for systems A, B, A and guidSIF A, the first match is at 0 and the second at 2.
        For i = 0 To Zona.Ramificazioni_H.Count - 1

            If Zona.Ramificazioni_H(i).GUID_SI = guidSIF And index <> i Then
                r2 = Zona.Ramificazioni_H(i)
                Exit For
            End If
        Next

        If prima Then
            Return ritorna
        Else
            ' When creaSeNonEsiste is True, a branch is built from the system found by GUID, given
            ' the default name number 1 for its service, appended to the zone and returned in
            ' place of any second match.
            If creaSeNonEsiste Then
                r2 = New cl_Ramificazione_H(ClGlobal.edificio.SistemiImpiantistici_H.Find(guidSIF).GUID)
                r2.Nome = cl_Ramificazione.CreaNome_Default(1, clDati.E_SINGOLO_SERVIZIO.H)
                Zona.Ramificazioni_H.Add(r2)
            End If

            Return r2
        End If

    End Function
    ''' <summary>
    ''' The cooling counterpart of GetRam_di_SI_H_corrente, with the same first and second match
    ''' rules over Ramificazioni_C.
    ''' </summary>
    Private Function GetRam_di_SI_C_corrente(guidSIF As String, Zona As clZonaRiscaldata_11300, prima As Boolean, creaSeNonEsiste As Boolean) As cl_Ramificazione_C

        ' prima = false -> restituisce la seconda ramificazione se il sif è usato due volte. 

        On Error Resume Next

        Dim ritorna As cl_Ramificazione_C = Nothing
        Dim index = 1

        For i = 0 To Zona.Ramificazioni_C.Count - 1
            If Zona.Ramificazioni_C(i).GUID_SI = guidSIF Then
                index = i
                ritorna = Zona.Ramificazioni_C(i)
                Exit For
            End If
        Next

        Dim r2 As cl_Ramificazione_C = Nothing
        For i = 0 To Zona.Ramificazioni_C.Count - 1

            If Zona.Ramificazioni_C(i).GUID_SI = guidSIF And index <> i Then
                r2 = Zona.Ramificazioni_C(i)
                Exit For
            End If
        Next

        If prima Then
            Return ritorna
        Else
            ' A created cooling branch is added to the zone's list, so later lookups on the same
            ' zone object will find it.
            If creaSeNonEsiste Then
                r2 = New cl_Ramificazione_C(ClGlobal.edificio.SistemiImpiantistici_C.Find(guidSIF).GUID)
                r2.Nome = cl_Ramificazione.CreaNome_Default(1, clDati.E_SINGOLO_SERVIZIO.C)
                Zona.Ramificazioni_C.Add(r2)
            End If

            Return r2
        End If

    End Function

#Region "UI collegate"
    ''' <summary>
    ''' Fills lstUI with one row per property unit linked to the central. The columns hold the codes
    ''' of the heating, hot-water and cooling systems, or "-" when the central has no system for
    ''' that service.
    ''' </summary>
    Public Sub MostraUI()

        ' qui devo mostrare soltanto le unità immobiliari che hanno zone collegate
        On Error Resume Next

        lstUI.BeginUpdate()
        lstUI.Items.Clear()
        ' devo controllare soltanto UI collegate se dico che qui serve la centrale
        ' quelle che sono escluse (MITE di lotto saturo) non interessano
        On Error Resume Next
        Dim bOk As Boolean

        For i = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1


            bOk = False
            ' Services are tested in the order cooling, heating, hot water, and each later test
            ' runs only if the earlier ones found nothing, so one match is enough to list the
            ' unit.
            If Centrale.Serve_C Then bOk = Me.testaCentraliC(ClGlobal.edificio.UnitàImmobiliari(i).GUID)

            If bOk = False Then
                If Centrale.Serve_H Then

                    bOk = Me.testaCentraliH(ClGlobal.edificio.UnitàImmobiliari(i).GUID)

                End If
            End If

            If bOk = False Then
                If Centrale.Serve_W Then
                    bOk = testaCentraliW(ClGlobal.edificio.UnitàImmobiliari(i).GUID)

                End If
            End If


            If bOk Then

                Dim li As New ListViewItem(ClGlobal.edificio.UnitàImmobiliari(i).Nome & "     ") ' con 5 spazi qui mi proteggo anche con frame passato a true di dircoltrosx
                lstUI.Items.Add(li)

                ' Subitem 1 holds the heating code, subitem 2 the hot-water code and subitem 3 the
                ' cooling code; the hybrid branch below writes to these same indexes.
                If Centrale.Serve_H AndAlso String.IsNullOrEmpty(Centrale.GUID_SI_H) = False Then
                    li.SubItems.Add(DirectCast(pEdificio.SistemiImpiantistici_H.Find(Centrale.GUID_SI_H), cl_SistemaImpiantistico).Codice)
                Else
                    li.SubItems.Add("-")
                End If

                If Centrale.Serve_W AndAlso String.IsNullOrEmpty(Centrale.GUID_SI_W) = False Then
                    li.SubItems.Add(DirectCast(pEdificio.SistemiImpiantistici_W.Find(Centrale.GUID_SI_W), cl_SistemaImpiantistico).Codice)
                Else
                    li.SubItems.Add("-")
                End If


                If Centrale.Serve_C AndAlso String.IsNullOrEmpty(Centrale.GUID_SI_C) = False Then
                    li.SubItems.Add(DirectCast(pEdificio.SistemiImpiantistici_C.Find(Centrale.GUID_SI_C), cl_SistemaImpiantistico).Codice)
                Else
                    li.SubItems.Add("-")
                End If

                ' questo copre il caso di centrale centrale ibrida dove potrei aver collegato un sif per riscaldamento e uno per acs
                If Centrale.Ibrida Then
                    ' anziché vedere soltanto  i SIF collegati devo prendere quelli collegati alla della centrale madre/bollitore
                    Dim cm As cl_CentraleTermica = pEdificio.CentraliTermiche.Find(Centrale.GuidIbrida)
                    ' For a hybrid central, codes from the central referenced by GuidIbrida
                    ' replace the ones just written, but only for the services that central serves
                    ' and has a system GUID for.
                    If cm.Serve_H AndAlso String.IsNullOrEmpty(cm.GUID_SI_H) = False Then
                        li.SubItems(1).Text = DirectCast(pEdificio.SistemiImpiantistici_H.Find(cm.GUID_SI_H), cl_SistemaImpiantistico).Codice
                    End If

                    If cm.Serve_W AndAlso String.IsNullOrEmpty(cm.GUID_SI_W) = False Then
                        li.SubItems(2).Text = DirectCast(pEdificio.SistemiImpiantistici_W.Find(cm.GUID_SI_W), cl_SistemaImpiantistico).Codice
                    End If


                    If cm.Serve_C AndAlso String.IsNullOrEmpty(cm.GUID_SI_C) = False Then
                        li.SubItems(3).Text = DirectCast(pEdificio.SistemiImpiantistici_C.Find(cm.GUID_SI_C), cl_SistemaImpiantistico).Codice
                    End If

                End If

            End If
        Next

        ' The three system columns get a fixed 150-pixel width, and the name column is sized to
        ' its content.
        ColumnHeader2.Width = 150
        ColumnHeader3.Width = 150
        ColumnHeader4.Width = 150
        ColumnHeader1.AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)

        ColumnHeader2.TextAlign = HorizontalAlignment.Center
        ColumnHeader3.TextAlign = HorizontalAlignment.Center
        ColumnHeader4.TextAlign = HorizontalAlignment.Center

        lstUI.EndUpdate()

    End Sub


#End Region

#Region "caricamento combo Fluido,Potenze nominali,condensazione, generatore tradievlarix"
    ''' <summary>
    ''' Rebuilds the generator tree for the current system. It keeps the selected generator, or
    ''' selects id_Generatore when it is greater than 0, and resets the column widths.
    ''' </summary>
    Private Sub CaricaeMostra_GeneratoriEsistenti(Optional id_Generatore As Integer = 0)
        'questa routine carica e mostra i generatori di quel sistema IF selezionato


        On Error Resume Next

        ' pStoCaricando stays True for the whole reload and is cleared at the end. Because errors
        ' are passed over, the reset still runs after a failure.
        pStoCaricando = True


        Dim selezionato As Integer
        ' Node Tags hold generator ids, so the id of the selected node is remembered before the
        ' tree is cleared; a positive id_Generatore takes its place.
        If Not (AdvTree1.SelectedNode Is Nothing) Then selezionato = AdvTree1.SelectedNode.Tag

        If id_Generatore > 0 Then selezionato = id_Generatore

        If pComboFunzionamento Is Nothing Then

            pComboFunzionamento = New List(Of DevComponents.DotNetBar.Controls.ComboBoxEx)

        Else
            ' Old combo boxes are detached from their SelectedIndexChanged handlers and the lists
            ' are emptied before the rebuild, so combos from the previous tree do not keep firing
            ' into this control.
            Dim en = pComboFunzionamento.GetEnumerator
            While en.MoveNext
                RemoveHandler en.Current.SelectedIndexChanged, AddressOf cmbFunzionamento_SelectedIndexChanged

            End While
            en.Dispose()
            pComboFunzionamento.Clear()

        End If

        If pComboServizio Is Nothing Then

            pComboServizio = New List(Of DevComponents.DotNetBar.Controls.ComboBoxEx)

        Else
            Dim en = pComboServizio.GetEnumerator
            While en.MoveNext
                RemoveHandler en.Current.SelectedIndexChanged, AddressOf cmbServizio_SelectedIndexChanged

            End While
            en.Dispose()
            pComboServizio.Clear()

        End If


        AdvTree1.BeginUpdate()
        AdvTree1.Nodes.Clear()


        ' The nodes are built by the 2014 routine; this method only wraps it with the handler
        ' cleanup, layout and selection.
        Me.CaricaeMostra_GeneratoriEsistenti_2014(id_Generatore)
        If AdvTree1.Nodes.Count > 0 Then
            AdvTree1.ExpandAll()
        End If

        AdvTree1.Columns(1).Width.Absolute = 300
        AdvTree1.Columns(2).Width.Absolute = 250
        AdvTree1.Columns(3).Width.Absolute = 120

        ' The name column gets the width left after the scrollbar, the other three columns and 3
        ' pixels. For example, a tree 1000 wide with a 17-pixel scrollbar leaves
        ' 1000-17-300-250-120-3 = 310; when nothing is left, it falls back to 200.
        Dim larghezzaResidua = AdvTree1.Width - SystemInformation.VerticalScrollBarWidth - AdvTree1.Columns(1).Width.Absolute - AdvTree1.Columns(2).Width.Absolute - AdvTree1.Columns(3).Width.Absolute - 3

        If larghezzaResidua > 0 Then
            AdvTree1.Columns(0).Width.Absolute = AdvTree1.Width - SystemInformation.VerticalScrollBarWidth - AdvTree1.Columns(1).Width.Absolute - AdvTree1.Columns(2).Width.Absolute - AdvTree1.Columns(3).Width.Absolute - 3
        Else
            AdvTree1.Columns(0).Width.Absolute = 200
        End If

        If selezionato > 0 Then
            ' The saved id is searched only among the children of the first root node, by
            ' comparing each Tag.
            For i = 0 To AdvTree1.Nodes(0).Nodes.Count - 1
                If AdvTree1.Nodes(0).Nodes(i).Tag = selezionato Then
                    AdvTree1.SelectedNode = AdvTree1.Nodes(0).Nodes(i)
                    Exit For
                End If
            Next
            If Not (AdvTree1.SelectedNode Is Nothing) Then
                AdvTree1.SelectedNode.EnsureVisible()
            End If
        End If

        ' Runs after the selection is restored and while the tree update is still open.
        Me.AggiornaTipologiaGenerazione_VisualizzaComboPriorita_AggiornaFunzionamentoNodi()

        AdvTree1.EndUpdate()

        pStoCaricando = False

    End Sub



#End Region


End Class
