' Hosts an editor for the hourly shading schedules of one window and for that window's glass and
' heat-transfer values, working on a shared schedule collection and on the window in
' istanzaFinestra. New_Load stores the collection, clears the form and calls Schedule_MostraTutti,
' which lists the schedules that belong to the window or to no window, with each list item's Tag
' holding its index in pSchedTot. Selecting an item calls Schedule_Salva, which writes the form
' back into the previously shown schedule through pLastSelection, and then Schedule_Mostra, which
' loads the new one. Registra saves the collection to scheduling.xml in folderTemp and writes the
' window to the database only when its values differ.
Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Imports Syncfusion.Windows.Forms.Grid


Public Class ctrScheduleSerramento

    'EVENTI
    Public Event Chiudi(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Raised by Registra with a Boolean as the sender: True when the list holds at least one
    ''' schedule, False when it is empty, and Nothing as the event data.
    ''' </summary>
    Public Event FlippaIconaSelezione(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ModificaSerramento(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Collection shared with the caller and set by New_Load. List item Tags and pLastSelection are
    ''' indexes into it, so they must be rebuilt, through Schedule_MostraTutti, after every Add or
    ''' RemoveAt.
    ''' </summary>
    Private Property pSchedTot As clSchedulings

    ''' <summary>
    ''' Window whose Id decides which schedules are listed and whose fields are shown and written
    ''' back by Registra.
    ''' </summary>
    Public Property istanzaFinestra As Finestra    'ISTANZA GLOBALE

    ''' <summary>
    ''' Marker text for a lowered shade in a grid cell. Schedule_Salva treats a cell as lowered only
    ''' when its text equals this exactly. Su_Giu2 and Schedule_Mostra switch cells between this
    ''' text and colour pair and the raised pair below.
    ''' </summary>
    Private Property TESTO_Abbassata As String = "ü"
    Private Property COLORE_Abbassata As Color = System.Drawing.Color.WhiteSmoke
    Private Property TESTO_Alzata As String = ""
    Private Property COLORE_Alzata As Color = System.Drawing.Color.White

    ''' <summary>
    ''' Change flag. Some handlers set it directly and others through Modificato; both give the same
    ''' result, because the setter only stores the value.
    ''' </summary>
    Private pModificato As Boolean

    Public Property Modificato() As Boolean
        Get
            Return pModificato
        End Get
        Set(value As Boolean)
            pModificato = value

        End Set
    End Property

    'FUNZIONI DI LIBRERIA PER LE SCHERMATURE NEL SERRAMENTO----------------------------------------------------------------------------------
    Private pLastSelection As Integer = -1

#Region "COSTRUTTORE                                                                                                                             "
    '**************************************************************************************************************************************
    'COSTRUTTORE
    '**************************************************************************************************************************************

    Public Sub New()

        ' Any statement that fails in the constructor is skipped and loading continues, so a
        ' missing resource leaves its button without an image.
        On Error Resume Next

        '' This call is required by the Windows Form Designer.
        InitializeComponent()
        btnScheduleNew.Image = My.Resources.nuovo_
        btnScheduleDuplica.Image = My.Resources.duplica_16
        btnScheduleElimina.Image = My.Resources.elimina_16

        'CARICO LE VOCi DEI COMBOBOX
        cmbRivestimentoVertro.BeginUpdate()
        ' The position of each item is what gets stored. Registra saves
        ' cmbRivestimentoVertro.SelectedIndex into indiceRivestimentoVetro, and
        ' Schedule_MostraTutti restores it by index, so reordering these lines changes the meaning
        ' of saved values.
        cmbRivestimentoVertro.Items.Add(Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Finestra.E_TIPO_RIVESTIMENTO_VETRO.ABSORBING_ELECTROCHROMIC))
        cmbRivestimentoVertro.Items.Add(Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Finestra.E_TIPO_RIVESTIMENTO_VETRO.DOUBLE_SILVER))
        cmbRivestimentoVertro.Items.Add(Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Finestra.E_TIPO_RIVESTIMENTO_VETRO.ABSORBING_GRAY_OR_GREEN))
        cmbRivestimentoVertro.Items.Add(Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Finestra.E_TIPO_RIVESTIMENTO_VETRO.SINGLE_SILVER))
        cmbRivestimentoVertro.Items.Add(Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Finestra.E_TIPO_RIVESTIMENTO_VETRO.SNO2))
        cmbRivestimentoVertro.Items.Add(Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Finestra.E_TIPO_RIVESTIMENTO_VETRO.ANTIREFLECTION))
        cmbRivestimentoVertro.Items.Add(Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Finestra.E_TIPO_RIVESTIMENTO_VETRO.CLEAR_GLASS))
        cmbRivestimentoVertro.Items.Add(Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Finestra.E_TIPO_RIVESTIMENTO_VETRO.A_SI_SIO2))
        cmbRivestimentoVertro.Items.Add(Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Finestra.E_TIPO_RIVESTIMENTO_VETRO.TITANIUM_OXIDE))
        cmbRivestimentoVertro.Items.Add(Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Finestra.E_TIPO_RIVESTIMENTO_VETRO.TITANIUM_NITRIDE))
        cmbRivestimentoVertro.Items.Add(Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Finestra.E_TIPO_RIVESTIMENTO_VETRO.STAINLESS_STEEL))
        cmbRivestimentoVertro.Items.Add(Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Finestra.E_TIPO_RIVESTIMENTO_VETRO.TIN_SS))
        cmbRivestimentoVertro.Items.Add(Finestra.E_TIPO_RIVESTIMENTO_VETRO_TOString(Finestra.E_TIPO_RIVESTIMENTO_VETRO.A_SI))
        cmbRivestimentoVertro.EndUpdate()

        ' Applies the shared flat renderer without a border to the toolbar.
        ToolStrip2.Renderer = New Strumenti.MyRendererToolbarPiattaSenzaRiquadro

    End Sub
#End Region

#Region "FUNZIONI                                                                                                                                 "
    '******************************************************************************************************************************************
    '******************************************************************************************************************************************
    '                                                                     FUNZIONI
    '******************************************************************************************************************************************
    '******************************************************************************************************************************************

    Public Sub Registra()

        ' Every statement below runs even if an earlier one fails.
        On Error Resume Next

        'CALCOLO 
        Dim pathXmlSchedulingOrigin As String = IO.Path.Combine(folderTemp, "scheduling.xml")
        ' Schedules not yet tied to a window (IdSerramento -1, given by Schedule_Nuovo when the
        ' window Id is 0) are assigned the current window's Id before saving.
        For i = 0 To pSchedTot.Count - 1
            If pSchedTot(i).IdSerramento = -1 Then
                pSchedTot(i).IdSerramento = istanzaFinestra.Id
            End If
        Next
        ' Flushes the form into the selected schedule first, so that the XML written next holds
        ' the latest edits.
        Schedule_Salva()
        pSchedTot.Save(pathXmlSchedulingOrigin)

        If istanzaFinestra IsNot Nothing Then
            ' Adds the absolute differences between the eight stored window values and the form.
            ' For example, if only hre moves from 4.14 to 4.2 the sum is 0.06, which passes the
            ' 0.0001 test, so all eight fields are copied and the window is written once.
            Dim diversita As Single = Math.Abs(istanzaFinestra.hre - CSng(txthre.Text))
            diversita += Math.Abs(istanzaFinestra.hri - CSng(txthri.Text))
            diversita += Math.Abs(istanzaFinestra.hce - CSng(txthce.Text))
            diversita += Math.Abs(istanzaFinestra.hci - CSng(txthci.Text))
            diversita += Math.Abs(istanzaFinestra.Uso_OreGiornoApertura - txtUso_Ore.Value)
            diversita += Math.Abs(istanzaFinestra.Uso_AltezzaAreaApribile - txtUso_hApribile.Value)
            ' Compares the stored coating index with the combo position as numbers. A cleared
            ' combo gives -1.
            diversita += Math.Abs(istanzaFinestra.indiceRivestimentoVetro - cmbRivestimentoVertro.SelectedIndex)
            diversita += Math.Abs(istanzaFinestra.P_Vetro - nudLastreVetro.Value)
            If Math.Abs(diversita) > 0.0001 Then
                istanzaFinestra.hre = txthre.Text
                istanzaFinestra.hri = txthri.Text
                istanzaFinestra.hce = txthce.Text
                istanzaFinestra.hci = txthci.Text
                istanzaFinestra.Uso_OreGiornoApertura = txtUso_Ore.Value
                istanzaFinestra.Uso_AltezzaAreaApribile = txtUso_hApribile.Value
                istanzaFinestra.indiceRivestimentoVetro = cmbRivestimentoVertro.SelectedIndex
                istanzaFinestra.P_Vetro = nudLastreVetro.Value
                ' The database write happens only inside the difference test, so an unchanged
                ' window causes no database access.
                istanzaFinestra.writeOnDB(Programma.Nome_dbRelazioneCorrente(folderTemp), False, False, False, Nothing)

            End If

        End If

        'ICONA SELEZIONE
        If lstSchedule.Visible Then
            ' Tells the host whether this window now has any schedules shown.
            If lstSchedule.Items.Count = 0 Then
                RaiseEvent FlippaIconaSelezione(False, Nothing)
            Else
                RaiseEvent FlippaIconaSelezione(True, Nothing)
            End If
        End If

        ' Cleared last, because the assignments above can fire handlers that set the flag.
        Modificato = False

    End Sub
    ''' <summary>
    ''' Returns the editor to a blank state with no schedule selected. pLastSelection goes to -1
    ''' first, so handlers fired by the resets below, such as chkTau calling CalcolaTau and then
    ''' Schedule_Salva, cannot write into a schedule.
    ''' </summary>
    Public Sub Reset()
        On Error Resume Next

        pLastSelection = -1

        txtSchedule_Nome.Text = ""
        txtSchedule_TauON.Text = ""
        txtSchedule_TauOFF.Text = ""
        chkTau.Checked = True
        ' The combo is filled only by New_Load, so the first call from New_Load finds it empty and
        ' skips this line.
        If cmbSchedule_ControlloSchermature.Items.Count > 0 Then cmbSchedule_ControlloSchermature.SelectedIndex = 0
        txtISoglia_min.Text = 0
        txtISoglia_max.Text = 0
        txtTimeShift.Text = 0

        txtSchedule_Nome.Text = ""

        cmbRivestimentoVertro.SelectedIndex = -1
        ' Runs the first preset of heat-transfer coefficients, so the four h boxes get those
        ' values rather than staying blank.
        ButtonItem1.RaiseClick()
        lstSchedule.Items.Clear()
    End Sub
    ''' <summary>
    ''' Entry point for loading. The order matters: store the collection, reset the form, fill the
    ''' control combo once, then show the list and the window fields. Later loads find the combo
    ''' already filled.
    ''' </summary>
    Public Sub New_Load(ByRef loscheduling As clSchedulings)
        On Error Resume Next

        pSchedTot = loscheduling
        Reset()

        ' Fills the control-type combo from clSchedulingCalcolo.E_TIPO_CONTROLLO. Later code casts
        ' SelectedIndex straight to that enum, so the combo order is relied on to match the enum
        ' values.
        If cmbSchedule_ControlloSchermature.Items.Count = 0 Then Globale.FillComboWithEnum(cmbSchedule_ControlloSchermature, clSchedulingCalcolo.E_TIPO_CONTROLLO.Orario)

        Schedule_MostraTutti()
        ' Loading fires many change handlers that set the flag, so it is cleared once loading
        ' ends.
        Modificato = False

    End Sub
    ''' <summary>
    ''' Creates a default schedule named "Scheduling automatico" only when no schedule in the
    ''' collection is unassigned or belongs to this window.
    ''' </summary>
    Private Sub Schedule_Automatico()

        If pSchedTot Is Nothing Then Exit Sub
        ' Uses the same filter as the list built in Schedule_MostraTutti.
        Dim oApertTotal = From x As clScheduling In pSchedTot Where x.IdSerramento = -1 OrElse x.IdSerramento = istanzaFinestra.Id
        If oApertTotal.Count = 0 Then
            Schedule_Nuovo("Scheduling automatico")
        End If


    End Sub
    ''' <summary>
    ''' Builds a schedule for the year 2010 with a single calculation entry, adds it to the
    ''' collection, rebuilds the list and selects it. The selection fires
    ''' lstSchedule_ItemSelectionChanged, which loads it into the form.
    ''' </summary>
    Private Sub Schedule_Nuovo(nome As String)
        On Error Resume Next

        Dim lapertura As New clScheduling(clSchedulingCalcolo.E_DESTINAZIONE_USO_NEW.Residenziale)
        lapertura.Name = nome
        lapertura.Dal = New Date(2010, 1, 1)
        lapertura.Al = New Date(2010, 12, 31)
        lapertura.ListaCalcolo = New List(Of clSchedulingCalcolo)()
        lapertura.IdSerramento = istanzaFinestra.Id
        ' A window Id of 0 is stored as -1, the unassigned marker that Registra later replaces
        ' with the real Id.
        If lapertura.IdSerramento = 0 Then lapertura.IdSerramento = -1

        Dim lScheduleEst = New clSchedulingCalcolo(clSchedulingCalcolo.E_TIPO_CALCOLO.SchermatureMobiliOscuranti, clSchedulingCalcolo.E_CADENZA.Giorno, clSchedulingCalcolo.E_DESTINAZIONE_USO_NEW.Residenziale)
        lScheduleEst.Name = "Scheduling"
        lScheduleEst.TauOFF = 0.67
        lScheduleEst.TauON = 0.201
        ' Hours run from 1 to 24 to match grid columns 1 to 24 and the Presenza(1, h) lookups in
        ' Schedule_Salva and Schedule_Mostra. Only day 1 is created.
        For h As Integer = 1 To 24 'gg start at 1!!!!!!!!!!!!!

            Dim pres As New clSchedulingPresenza()
            pres.Giorno = 1
            pres.Ora = h
            pres.Tau = lScheduleEst.TauOFF
            ' Shading is lowered for hours 7 to 15 with TauON, and every other hour keeps TauOFF.
            ' For example, h = 12 gives a lowered shade with Tau 0.201, while h = 18 gives Tau
            ' 0.67.
            If h > 6 AndAlso h < 16 Then
                pres.Schermo = True
                pres.Tau = lScheduleEst.TauON
            End If
            ' Darkening closures are shut for hours 1 to 9 and 21 to 24. For example, h = 8 has
            ' both the shade and the closure down, and h = 12 has only the shade down.
            If h < 10 OrElse h > 20 Then
                pres.ChiusuraOscurante = True
            End If
            lScheduleEst.Presenze.Add(pres)
        Next
        lapertura.ListaCalcolo.Add(lScheduleEst)
        pSchedTot.Add(lapertura)

        Schedule_MostraTutti()

        ' Finds the new item by its GUID, because Schedule_MostraTutti has just rebuilt every list
        ' item and its Tags.
        lstSchedule.Items.Find(lapertura.GUID, True)(0).Selected = True

        pModificato = True

    End Sub
    ''' <summary>
    ''' Copies the form into the schedule at index pLastSelection. It writes only the first
    ''' calculation entry and only day 1 of its presences, so any further entries or days are left
    ''' untouched.
    ''' </summary>
    Private Sub Schedule_Salva()

        On Error Resume Next
        ' Set to -1 while no schedule is selected or while Schedule_Mostra is filling the form, so
        ' that half-loaded fields are not written back.
        If pLastSelection = -1 Then Exit Sub


        Dim kk = pLastSelection
        pSchedTot(kk).Dal = dataStart.Value
        pSchedTot(kk).Al = dataEnd.Value
        pSchedTot(kk).Name = txtSchedule_Nome.Text
        For h As Integer = 1 To 24
            ' A cell counts as lowered only when its text equals TESTO_Abbassata. The hourly Tau
            ' is then taken from the ON or OFF text box.
            pSchedTot(kk).ListaCalcolo(0).Presenza(1, h).Schermo = (gridSchedule(1, h).Text = TESTO_Abbassata)
            pSchedTot(kk).ListaCalcolo(0).Presenza(1, h).ChiusuraOscurante = (gridSchedule(2, h).Text = TESTO_Abbassata)
            If pSchedTot(kk).ListaCalcolo(0).Presenza(1, h).Schermo Then
                pSchedTot(kk).ListaCalcolo(0).Presenza(1, h).Tau = txtSchedule_TauON.Text
            Else
                pSchedTot(kk).ListaCalcolo(0).Presenza(1, h).Tau = txtSchedule_TauOFF.Text
            End If
        Next
        ' Stores the combo position as the control type. The numeric text boxes below are
        ' converted implicitly from their text.
        pSchedTot(kk).ListaCalcolo(0).Controllo = cmbSchedule_ControlloSchermature.SelectedIndex
        pSchedTot(kk).ListaCalcolo(0).IControlloMin = txtISoglia_min.Text
        pSchedTot(kk).ListaCalcolo(0).IControlloMax = txtISoglia_max.Text
        pSchedTot(kk).ListaCalcolo(0).IControlloH = txtTimeShift.Text
        pSchedTot(kk).ListaCalcolo(0).TauON = txtSchedule_TauON.Text
        pSchedTot(kk).ListaCalcolo(0).TauOFF = txtSchedule_TauOFF.Text
        pSchedTot(kk).ListaCalcolo(0).CalcoloAutomaticoTau = chkTau.Checked

    End Sub
    ''' <summary>
    ''' Rebuilds the grid layout and the schedule list from scratch, then loads the window's own
    ''' fields into the form. The grid has three rows, 0 for the hour labels, 1 for shading and 2
    ''' for closures, and columns 1 to 24 for the hours.
    ''' </summary>
    Private Sub Schedule_MostraTutti()

        On Error Resume Next

        gridSchedule.BeginUpdate()

        Griglia.initGriglia(gridSchedule, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Griglia.PulisciGriglia(gridSchedule)
        gridSchedule(1, 0).Text = "Schermature"
        gridSchedule(2, 0).Text = "Chiusure oscuranti"
        gridSchedule.ColCount = 24
        gridSchedule.RowHeights(0) = 20
        gridSchedule.ColWidths(0) = 110
        gridSchedule.RowStyles(1).CellType = "Static"
        gridSchedule.RowStyles(2).CellType = "Static"
        ' The cell markers are drawn in the Wingdings font, so the marker texts show as symbols.
        gridSchedule.Font = New System.Drawing.Font("Wingdings", 8, FontStyle.Regular)
        gridSchedule.ListBoxSelectionMode = SelectionMode.None
        gridSchedule(0, 0).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(GridBorderStyle.Dotted, Color.Silver)
        gridSchedule(1, 0).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(GridBorderStyle.Dotted, Color.Silver)
        gridSchedule(2, 0).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(GridBorderStyle.Dotted, Color.Silver)
        gridSchedule(1, 24).Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(GridBorderStyle.Dotted, Color.Silver)
        gridSchedule(2, 24).Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(GridBorderStyle.Dotted, Color.Silver)

        ' The header labels start at midnight, so column 1 shows "00" and column 24 shows "23",
        ' while the data behind column j is hour j.
        Dim dd As Date = New Date(2010, 1, 1, 0, 0, 0)
        For j As Integer = 1 To 24
            gridSchedule(0, j).Text = dd.ToString("HH")
            dd = dd.AddHours(1)
        Next

        gridSchedule.EndUpdate()


        ''' SCHEDULING MOSTRA---
        'CARICO SOLO QUELLI ESTERNI ALL'ELEMENTO

        lstSchedule.Items.Clear()
        ' Lists the schedules that are unassigned (-1) or belong to this window. Name holds the
        ' GUID used by Items.Find, and Tag holds the index in pSchedTot, which need not match the
        ' list position.
        If Not pSchedTot Is Nothing AndAlso Not istanzaFinestra Is Nothing Then
            For i = 0 To pSchedTot.Count - 1
                If pSchedTot(i).IdSerramento = -1 OrElse pSchedTot(i).IdSerramento = istanzaFinestra.Id Then
                    Dim it As New ListViewItem
                    it.Text = pSchedTot(i).Name
                    it.SubItems.Add(pSchedTot(i).Dal.ToString("dd/MM"))
                    it.SubItems.Add(pSchedTot(i).Al.ToString("dd/MM"))
                    it.Name = pSchedTot(i).GUID
                    it.Tag = i
                    lstSchedule.Items.Add(it)
                End If
            Next
        End If
        lstSchedule.Columns(0).Text = "Nome"
        lstSchedule.Columns(1).Text = "Dal"
        lstSchedule.Columns(2).Text = "Al"
        lstSchedule.Columns(1).Width = 80
        lstSchedule.Columns(2).Width = 80
        ' The name column takes whatever width remains after the two 80-pixel date columns, the
        ' scrollbar and a 5-pixel margin.
        lstSchedule.Columns(0).Width = lstSchedule.Width - 2 * lstSchedule.Columns(1).Width - SystemInformation.VerticalScrollBarWidth - 5

        ' The list has just been rebuilt with nothing selected, so no schedule is active and its
        ' editor panel is hidden.
        pLastSelection = -1
        PanelSchedule_SchermatureBottom.Visible = False

        If istanzaFinestra IsNot Nothing Then
            txtUso_Ore.Value = istanzaFinestra.Uso_OreGiornoApertura
            txtUso_hApribile.Value = istanzaFinestra.Uso_AltezzaAreaApribile
            cmbRivestimentoVertro.SelectedIndex = istanzaFinestra.indiceRivestimentoVetro
            nudLastreVetro.Value = istanzaFinestra.P_Vetro

            txthre.Text = istanzaFinestra.hre
            txthri.Text = istanzaFinestra.hri
            txthce.Text = istanzaFinestra.hce
            txthci.Text = istanzaFinestra.hci

            chkSenzaSchermatureMobili.Checked = istanzaFinestra.boolNessunaSchermaturaMobile
            ' A window with DR equal to 0 is shown as having no darkening closures.
            chkSenzaChiusureOscuranti.Checked = istanzaFinestra.DR = 0
        End If

        ' The schedule panel stays visible unless the window has neither movable shading nor
        ' darkening closures.
        PanelSchedule_Schermature.Visible = Not chkSenzaSchermatureMobili.Checked OrElse Not chkSenzaChiusureOscuranti.Checked

    End Sub
    ''' <summary>
    ''' Loads the schedule at collection index id into the form and grid. Like Schedule_Salva, it
    ''' reads only the first calculation entry and day 1.
    ''' </summary>
    Private Sub Schedule_Mostra(id As Integer)

        On Error Resume Next

        ' Recomputes the window's transmittances so that the read-only Uw boxes show current
        ' values for the open and closed states.
        istanzaFinestra.Calcola_UprimoW()
        txtSchedule_UwOFF.Text = istanzaFinestra.Uw.ToString("#,##0.000")
        txtSchedule_UwON.Text = istanzaFinestra.UprimoW.ToString("#,##0.000")

        ' Keeps Schedule_Salva inactive while the fields below are set. Setting chkTau can call
        ' CalcolaTau, which calls Schedule_Salva.
        pLastSelection = -1
        dataStart.Value = pSchedTot(id).Dal
        dataEnd.Value = pSchedTot(id).Al
        txtSchedule_Nome.Text = pSchedTot(id).Name
        txtSchedule_TauON.Text = pSchedTot(id).ListaCalcolo(0).TauON
        txtSchedule_TauOFF.Text = pSchedTot(id).ListaCalcolo(0).TauOFF
        chkTau.Checked = pSchedTot(id).ListaCalcolo(0).CalcoloAutomaticoTau
        cmbSchedule_ControlloSchermature.SelectedIndex = pSchedTot(id).ListaCalcolo(0).Controllo
        txtISoglia_min.Text = pSchedTot(id).ListaCalcolo(0).IControlloMin
        txtISoglia_max.Text = pSchedTot(id).ListaCalcolo(0).IControlloMax
        txtTimeShift.Text = pSchedTot(id).ListaCalcolo(0).IControlloH
        For h As Integer = 1 To 24
            If Not pSchedTot(id).ListaCalcolo(0).Presenza(1, h).Schermo Then
                gridSchedule(1, h).Text = TESTO_Alzata
                gridSchedule(1, h).BackColor = COLORE_Alzata
            Else
                gridSchedule(1, h).Text = TESTO_Abbassata
                gridSchedule(1, h).BackColor = COLORE_Abbassata
            End If
            If Not pSchedTot(id).ListaCalcolo(0).Presenza(1, h).ChiusuraOscurante Then
                gridSchedule(2, h).Text = TESTO_Alzata
                gridSchedule(2, h).BackColor = COLORE_Alzata
            Else
                gridSchedule(2, h).Text = TESTO_Abbassata
                gridSchedule(2, h).BackColor = COLORE_Abbassata
            End If

            gridSchedule(1, h).HorizontalAlignment = GridHorizontalAlignment.Center
            gridSchedule(1, h).VerticalAlignment = GridVerticalAlignment.Middle
            gridSchedule(2, h).HorizontalAlignment = GridHorizontalAlignment.Center
            gridSchedule(2, h).VerticalAlignment = GridVerticalAlignment.Middle
        Next
        ' Both rows are shown first and then hidden selectively. The shading row is hidden when
        ' the window has no movable shading or the control type is not Orario, and the closure row
        ' is hidden when there are no closures.
        gridSchedule.HideRows.SetRange(1, 2, False)
        If chkSenzaSchermatureMobili.Checked OrElse pSchedTot(id).ListaCalcolo(0).Controllo <> clSchedulingCalcolo.E_TIPO_CONTROLLO.Orario Then gridSchedule.HideRows.SetRange(1, 1, True)
        If chkSenzaChiusureOscuranti.Checked Then gridSchedule.HideRows.SetRange(2, 2, True)

        ' Set only after every field is filled, so that later saves target this schedule.
        pLastSelection = id

        Griglia.SettaHGriglia(gridSchedule, True, -1)

    End Sub
    ''' <summary>
    ''' Switches one grid cell between lowered and raised. Clicks on the header row or column are
    ''' ignored, and each call marks the form as changed.
    ''' </summary>
    Private Sub Su_Giu2(nrow As Integer, nCol As Integer)
        On Error Resume Next

        If nrow = 0 OrElse nCol = 0 Then Exit Sub
        pModificato = True
        gridSchedule(nrow, nCol).HorizontalAlignment = GridHorizontalAlignment.Center
        gridSchedule(nrow, nCol).VerticalAlignment = GridVerticalAlignment.Middle
        If gridSchedule(nrow, nCol).Text = TESTO_Abbassata Then
            gridSchedule(nrow, nCol).Text = TESTO_Alzata
            gridSchedule(nrow, nCol).BackColor = COLORE_Alzata
        Else
            gridSchedule(nrow, nCol).Text = TESTO_Abbassata
            gridSchedule(nrow, nCol).BackColor = COLORE_Abbassata
        End If

    End Sub
    ''' <summary>
    ''' Works out the shade-on and shade-off transmittances from the window. For shading type 0, the
    ''' on value is ggl_sh_su_ggl times g_gl_n; for any other type it is ggl_sh_b. If there is no
    ''' window, both stay 0 and are shown as "0.00". The result is then saved into the selected
    ''' schedule, if there is one.
    ''' </summary>
    Private Sub CalcolaTau()

        Dim tauon, tauoff As Double
        If Not istanzaFinestra Is Nothing Then
            If istanzaFinestra.cmbTipoSchermaturaSolare = 0 Then
                tauon = istanzaFinestra.ggl_sh_su_ggl * istanzaFinestra.primoCoeffTrasmSolare.g_gl_n
            Else
                tauon = istanzaFinestra.ggl_sh_b
            End If
            tauoff = istanzaFinestra.primoCoeffTrasmSolare.g_gl_n
        End If


        txtSchedule_TauON.Text = Format(tauon, "#,##0.00")
        txtSchedule_TauOFF.Text = Format(tauoff, "#,##0.00")
        Schedule_Salva()

    End Sub

#End Region

#Region "EVENTI                                                                                                                                  "
    '******************************************************************************************************************************************
    '******************************************************************************************************************************************
    '                                                                     EVENTI
    '******************************************************************************************************************************************
    '******************************************************************************************************************************************


    'SCHEDULING---------------------------------------------------------------------------------
    Private Sub gridSchedule_CellClick(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles gridSchedule.CellClick

        On Error Resume Next

        ' Header clicks are cancelled so that the hour and row labels cannot be toggled.
        If e.RowIndex = 0 OrElse e.ColIndex = 0 Then
            e.Cancel = True
            Exit Sub
        End If
        If gridSchedule.RowStyles(e.RowIndex).Enabled = False Then Exit Sub
        ' Toggles the grid's current cell rather than the clicked indices in e.
        Su_Giu2(gridSchedule.CurrentCell.RowIndex, gridSchedule.CurrentCell.ColIndex)

        pModificato = True

    End Sub
    Private Sub gridschedule_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles gridSchedule.MouseUp

        On Error Resume Next

        'CICLO SULL'AREA SELEZIONATA
        If gridSchedule.Selections.Ranges.Count > 0 Then
            Dim par As Syncfusion.Windows.Forms.Grid.GridRangeInfo = gridSchedule.Selections.Ranges(0)
            Dim rigaInizio As Integer = par.Top
            Dim rigaFine As Integer = par.Bottom
            For i As Integer = rigaInizio To rigaFine
                Dim colInizio As Integer = par.Left
                Dim colFine As Integer = par.Right
                For j As Integer = colInizio To colFine
                    Su_Giu2(i, j)
                Next
            Next
        End If

    End Sub
    Private Sub lstSchedule_ItemSelectionChanged(sender As Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lstSchedule.ItemSelectionChanged

        On Error Resume Next
        ' pLastSelection still points to the schedule shown before this change, so the form is
        ' saved there before the item's schedule is loaded through its Tag.
        Schedule_Salva()
        Dim i As Integer = e.Item.Tag
        Schedule_Mostra(i)

    End Sub
    Private Sub btnScheduleNew_Click(sender As System.Object, e As System.EventArgs) Handles btnScheduleNew.Click

        On Error Resume Next
        ' Saves the current schedule before Schedule_Nuovo rebuilds the list and changes the
        ' selection.
        Schedule_Salva()
        Schedule_Nuovo("Nuovo scheduling")
        txtSchedule_Nome.Focus()

    End Sub
    Private Sub btnScheduleElimina_Click(sender As System.Object, e As System.EventArgs) Handles btnScheduleElimina.Click

        On Error Resume Next
        If lstSchedule.SelectedItems.Count = 0 Then
            MsgBox("Seleziona il profilo d'uso da eliminare", MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If
        ' The Tag is a collection index. After RemoveAt the list is rebuilt so that every Tag
        ' matches the shifted indexes, and then the first remaining item is selected.
        Dim i As Integer = lstSchedule.SelectedItems(0).Tag
        pSchedTot.RemoveAt(i)
        Schedule_MostraTutti()
        If lstSchedule.Items.Count > 0 Then
            lstSchedule.Items(0).Selected = True
        End If
        pModificato = True

    End Sub
    Private Sub btnScheduleDuplica_Click(sender As System.Object, e As System.EventArgs) Handles btnScheduleDuplica.Click

        On Error Resume Next

        If lstSchedule.SelectedItems.Count = 0 Then
            MsgBox("Seleziona il profilo d'uso da duplicare", MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If
        Schedule_Salva()
        Dim i As Integer = lstSchedule.SelectedItems(0).Tag
        ' The copy gets a new GUID so that Items.Find selects the duplicate rather than the
        ' original.
        Dim row As clScheduling = pSchedTot(i).Clone()
        row.GUID = Guid.NewGuid().ToString()
        pSchedTot.Add(row)
        Schedule_MostraTutti()

        lstSchedule.Items.Find(row.GUID, True)(0).Selected = True
        pModificato = True

    End Sub
    Private Sub txtSchedule_Nome_TextChanged(sender As Object, e As System.EventArgs) Handles txtSchedule_Nome.TextChanged

        On Error Resume Next

        If lstSchedule.SelectedItems.Count > 0 Then
            ' Keeps the list text in step with the name while typing. The schedule itself is
            ' updated by the next Schedule_Salva.
            lstSchedule.SelectedItems(0).Text = txtSchedule_Nome.Text
            Modificato = True
        End If

    End Sub
    Private Sub lstSchedule_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles lstSchedule.SelectedIndexChanged

        On Error Resume Next
        ' The editor panel is shown and enabled only while a schedule is selected.
        PanelSchedule_SchermatureBottom.Visible = (lstSchedule.SelectedItems.Count > 0)
        PanelSchedule_SchermatureBottom.Enabled = (lstSchedule.SelectedItems.Count > 0)
        Modificato = True

    End Sub
    Private Sub chkTau_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkTau.CheckedChanged

        On Error Resume Next

        ' When automatic Tau is on, the two Tau boxes are locked and refilled by CalcolaTau.
        txtSchedule_TauON.Enabled = Not chkTau.Checked
        txtSchedule_TauOFF.Enabled = Not chkTau.Checked
        If chkTau.Checked Then CalcolaTau()
        Modificato = True
    End Sub
    Private Sub cmbSchedule_ControlloSchermature_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbSchedule_ControlloSchermature.SelectedIndexChanged

        On Error Resume Next

        ' Casts the combo position directly to the control-type enum.
        Dim i As clSchedulingCalcolo.E_TIPO_CONTROLLO = cmbSchedule_ControlloSchermature.SelectedIndex

        ' The threshold fields can be edited only for the Utente control type.
        PanelSchedule_Soglia.Enabled = i = clSchedulingCalcolo.E_TIPO_CONTROLLO.Utente

        ' The hourly shading row is meaningful only for the Orario control type, so it is hidden
        ' for every other type.
        gridSchedule.HideRows.SetRange(1, 1, i <> clSchedulingCalcolo.E_TIPO_CONTROLLO.Orario)

        ' Presets thresholds by combo position. Positions 1 and 2 give 200, 300 and a shift of 1;
        ' positions 3 and 4 give 200, 200 and a shift of 2. Other positions keep the current
        ' values.
        Select Case i
            Case 1, 2
                txtISoglia_min.Text = 200
                txtISoglia_max.Text = 300
                txtTimeShift.Text = 1
            Case 3, 4
                txtISoglia_min.Text = 200
                txtISoglia_max.Text = 200
                txtTimeShift.Text = 2
        End Select

        Griglia.SettaHGriglia(gridSchedule, True, -1)
        Modificato = True

    End Sub
    Private Sub dataStart_ValueChanged(sender As System.Object, e As System.EventArgs) Handles dataStart.ValueChanged

        On Error Resume Next

        If lstSchedule.SelectedItems.Count > 0 Then
            ' Both date columns are refreshed from the pickers' displayed text, not from the dd/MM
            ' format used by Schedule_MostraTutti.
            lstSchedule.SelectedItems(0).SubItems(1).Text = dataStart.Text
            lstSchedule.SelectedItems(0).SubItems(2).Text = dataEnd.Text
            Modificato = True
        End If

    End Sub
    Private Sub dataEnd_ValueChanged(sender As System.Object, e As System.EventArgs) Handles dataEnd.ValueChanged

        On Error Resume Next
        If lstSchedule.SelectedItems.Count > 0 Then
            lstSchedule.SelectedItems(0).SubItems(1).Text = dataStart.Text
            lstSchedule.SelectedItems(0).SubItems(2).Text = dataEnd.Text
            Modificato = True
        End If

    End Sub
    Private Sub ButtonItem1_Click(sender As Object, e As EventArgs) Handles ButtonItem1.Click

        ' First fixed preset for the four heat-transfer coefficients, also applied by Reset.
        txthre.Text = 4.14
        txthri.Text = 5.13
        txthce.Text = 20.0
        txthci.Text = 2.5

        Modificato = True
    End Sub
    Private Sub ButtonItem2_Click(sender As Object, e As EventArgs) Handles ButtonItem2.Click

        ' Second preset. It differs from the first only in hci, 5.0 instead of 2.5.
        txthre.Text = 4.14
        txthri.Text = 5.13
        txthce.Text = 20.0
        txthci.Text = 5.0

        Modificato = True
    End Sub
    Private Sub cmbRivestimentoVertro_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbRivestimentoVertro.SelectionChangeCommitted
        Modificato = True
    End Sub
    ''' <summary>
    ''' One handler serves all three numeric controls.
    ''' </summary>
    Private Sub nudLastreVetro_ValueChanged(sender As Object, e As EventArgs) Handles nudLastreVetro.ValueChanged, txtUso_hApribile.ValueChanged, txtUso_Ore.ValueChanged
        Modificato = True

    End Sub
    ''' <summary>
    ''' Any edit in these text boxes marks the form as changed.
    ''' </summary>
    Private Sub txtISoglia_min_TextChanged(sender As Object, e As EventArgs) Handles txtISoglia_min.TextChanged, txtISoglia_max.TextChanged, txtTimeShift.TextChanged, txtSchedule_TauOFF.TextChanged, txtSchedule_TauON.TextChanged, txthre.TextChanged, txthri.TextChanged, txthce.TextChanged, txthci.TextChanged, txtSchedule_UwOFF.TextChanged, txtSchedule_UwON.TextChanged
        Modificato = True
    End Sub

    'EVENTO KEYPRESS SULLE CASELLE NUMERICHE----------------------------------------------
    Private Sub ctrScheduleSerramento_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles txtISoglia_min.KeyPress, txtISoglia_max.KeyPress, txtTimeShift.KeyPress, txtSchedule_TauOFF.KeyPress, txtSchedule_TauON.KeyPress, txthre.KeyPress, txthri.KeyPress, txthce.KeyPress, txthci.KeyPress, txtSchedule_UwOFF.KeyPress, txtSchedule_UwON.KeyPress

        ' The handler exits while the name box has focus.
        If txtSchedule_Nome.Focused Then Exit Sub
        ' Character codes 46 and 44 are the period and the comma. Either key is replaced with
        ' Programma.Sep_Dec, so typing "." when Sep_Dec is "," inserts ",".
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then e.KeyChar = Programma.Sep_Dec
        End If

    End Sub

    ''' <summary>
    ''' Saves everything, then asks the host to close the editor.
    ''' </summary>
    Private Sub btnRegistra_Click(sender As Object, e As EventArgs) Handles btnRegistra.Click

        On Error Resume Next

        Registra()
        RaiseEvent Chiudi(Me, New System.EventArgs())

    End Sub

#End Region


End Class
