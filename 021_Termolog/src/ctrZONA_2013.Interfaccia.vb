' Builds parts of the zone editor on demand and copies the current zone's settings to other zones.
' Each interfaccia_Crea_* routine runs its body only once: it creates a panel or child control,
' styles it and docks it inside Panel_ZONA or an existing expandable panel. Whenever a child's
' Aggiornami event fires, the lighting controls get the zone's classification and floor area
' again. Every btnCopia_* handler follows the same order: call Registra_Zona, let the user pick
' zones in frmSI_CopiaSuUI, write the chosen values to each picked zone except the current one,
' then raise AggiornaAlbero. The two VisualizzaInIG events pass the zone or room id to the graphic
' input.
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports WW.Collections.Generic
Imports WW.Math
Imports System.ComponentModel
Imports devDept.Cad
Imports devDept.Graphics
Imports WW
Imports TERMOLOG.LibraryEvidenzia.Logical
Imports TERMOLOG.Strumenti.moduloFunzioniUI
Imports TERMOLOG.Strumenti.Programmi
Imports TERMOLOG.Strumenti.Definizioni.Archivi.Logica.Impianto
Imports TERMOLOG.Archivi.Edificio
Imports RensaTra


Partial Public Class ctrZONA_2013
    Inherits System.Windows.Forms.UserControl

#Region "Panello Illuminazione v"
    ''' <summary>
    ''' Builds the zone lighting panel the first time it is needed; because of On Error Resume Next,
    ''' any failing statement is skipped and the rest of the setup still runs.
    ''' </summary>
    Private Sub interfaccia_Crea_IlluminazioneZona()
        'Crea la struttura dell'Illuminazione di zona
        On Error Resume Next
        ' Reads as "panel already exists", so the panel and its lighting control are never built
        ' twice.
        If ExpandablePanelZonaIlluminazione Is Nothing = False Then Exit Sub

        ExpandablePanelZonaIlluminazione = New DevComponents.DotNetBar.ExpandablePanel()
        ExpandablePanelZonaIlluminazione.AutoSize = True
        ExpandablePanelZonaIlluminazione.CanvasColor = System.Drawing.SystemColors.Control
        ExpandablePanelZonaIlluminazione.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        ExpandablePanelZonaIlluminazione.DisabledBackColor = System.Drawing.Color.Empty
        ExpandablePanelZonaIlluminazione.Dock = System.Windows.Forms.DockStyle.Top
        ExpandablePanelZonaIlluminazione.Expanded = False
        ExpandablePanelZonaIlluminazione.ExpandedBounds = New System.Drawing.Rectangle(0, 0, 916, 500)
        ExpandablePanelZonaIlluminazione.HideControlsWhenCollapsed = True
        ExpandablePanelZonaIlluminazione.Name = "ExpandablePanelZona_Illuminazione"
        ExpandablePanelZonaIlluminazione.Style.Alignment = System.Drawing.StringAlignment.Center
        ExpandablePanelZonaIlluminazione.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        ExpandablePanelZonaIlluminazione.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        ExpandablePanelZonaIlluminazione.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        ExpandablePanelZonaIlluminazione.Style.GradientAngle = 90
        ExpandablePanelZonaIlluminazione.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        ExpandablePanelZonaIlluminazione.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        ExpandablePanelZonaIlluminazione.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        ExpandablePanelZonaIlluminazione.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        ExpandablePanelZonaIlluminazione.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        ExpandablePanelZonaIlluminazione.TitleStyle.GradientAngle = 90
        ' The panel title reuses the label's text, so both always show the same wording.
        ExpandablePanelZonaIlluminazione.TitleText = lblPresenteIlluminazione.Text
        Strumenti.RibbonControl.initExpandable(ExpandablePanelZonaIlluminazione, False, False, True)
        ExpandablePanelZonaIlluminazione.Font = Strumenti.Programma.fontNuovo
        Panel_ZONA.Controls.Add(ExpandablePanelZonaIlluminazione)
        ' Index 0 puts the panel at the front of the z-order. With Dock Top, WinForms docks from
        ' the back of the z-order, so this panel is docked after its Top-docked siblings.
        Panel_ZONA.Controls.SetChildIndex(ExpandablePanelZonaIlluminazione, 0)

        If LaZonaR Is Nothing = False Then
            ' Creates an empty lighting record when the zone has none, so the control below is
            ' bound to an object and not to Nothing.
            If LaZonaR.Illuminazione Is Nothing Then LaZonaR.Illuminazione = New Archivi.cl_INPUT_Illuminazione
        End If

        'Illuminazione
        CtrIlluminazioneZona1 = New ctrIlluminazioneLocale
        CtrIlluminazioneZona1.BackColor = Color.White
        ' The control receives the classification as the combo's SelectedIndex and the floor area
        ' as the textbox's raw text; Aggiornami sends both again later.
        CtrIlluminazioneZona1.Classificazione = cmbClassificazione.SelectedIndex
        CtrIlluminazioneZona1.SupLocale = txtSupUtile_Zona.Text
        If LaZonaR Is Nothing = False Then CtrIlluminazioneZona1.Locale = LaZonaR.Illuminazione
        CtrIlluminazioneZona1.Name = "CtrIlluminazioneZona1"
        CtrIlluminazioneZona1.Dock = System.Windows.Forms.DockStyle.Top
        CtrIlluminazioneZona1.Font = Me.Font
        CtrIlluminazioneZona1.Location = New System.Drawing.Point(0, 27)
        CtrIlluminazioneZona1.Size = New System.Drawing.Size(810, 290)
        Dim res As New System.ComponentModel.ComponentResourceManager(GetType(ctrZONA_2013))
        res.ApplyResources(CtrIlluminazioneZona1, "CtrIlluminazioneZona1")
        ' The font is set again after ApplyResources, so a font stored in the resources cannot
        ' replace fontNuovo.
        CtrIlluminazioneZona1.Font = Strumenti.Programma.fontNuovo

        ' The copy bar is added before the lighting control, and both belong to the expandable
        ' panel, so they are shown and hidden together.
        ExpandablePanelZonaIlluminazione.Controls.Add(PanelZonaCopiaIlluminazione)
        ExpandablePanelZonaIlluminazione.Controls.Add(CtrIlluminazioneZona1)

        PanelZonaCopiaIlluminazione.Visible = True
        ' Mostra runs only after the control is bound to the record and placed in the panel.
        CtrIlluminazioneZona1.Mostra()
        CtrIlluminazioneZona1.txtIll_PotenzaTotaleIlluminazioneArtificiale.Highlighted = True
        Exit Sub
    End Sub

    ''' <summary>
    ''' Runs when the zone lighting control raises Aggiornami, so its classification and area always
    ''' match the current values of the zone fields.
    ''' </summary>
    Private Sub CtrIlluminazioneZona1_Aggiornami() Handles CtrIlluminazioneZona1.Aggiornami
        On Error Resume Next
        CtrIlluminazioneZona1.Classificazione = cmbClassificazione.SelectedIndex
        CtrIlluminazioneZona1.SupLocale = txtSupUtile_Zona.Text
    End Sub

    ''' <summary>
    ''' The room-level version of the refresh above. It reads the area from the room textbox's
    ''' numeric Value, not from the zone's text.
    ''' </summary>
    Private Sub CtrIlluminazioneLocale1_Aggiornami() Handles CtrIlluminazioneLocale1.Aggiornami
        On Error Resume Next
        CtrIlluminazioneLocale1.Classificazione = cmbClassificazione.SelectedIndex
        CtrIlluminazioneLocale1.SupLocale = txtSupUtile_Locale.TextBox.Value
    End Sub

#End Region
#Region "Panello Ventilazione v"
    ''' <summary>
    ''' Builds the zone ventilation panel only once. It holds the copy bar, the ventilation control
    ''' and a strip with the option to share airflow by percentage.
    ''' </summary>
    Private Sub interfaccia_Crea_VentilazioneZona()
        On Error Resume Next
        If ExpandablePanelZona_Ventilazione Is Nothing = False Then Exit Sub

        ExpandablePanelZona_Ventilazione = New DevComponents.DotNetBar.ExpandablePanel()
        ExpandablePanelZona_Ventilazione.CanvasColor = System.Drawing.SystemColors.Control
        ExpandablePanelZona_Ventilazione.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        ExpandablePanelZona_Ventilazione.DisabledBackColor = System.Drawing.Color.Empty
        ExpandablePanelZona_Ventilazione.Dock = System.Windows.Forms.DockStyle.Top
        ExpandablePanelZona_Ventilazione.Expanded = False
        ' These bounds only fix the size the panel takes when expanded; with Dock Top, the docking
        ' decides where it is placed.
        ExpandablePanelZona_Ventilazione.ExpandedBounds = New System.Drawing.Rectangle(0, 439, 916, 300)
        ExpandablePanelZona_Ventilazione.HideControlsWhenCollapsed = True
        ExpandablePanelZona_Ventilazione.Name = "ExpandablePanelZona_Ventilazione"
        ExpandablePanelZona_Ventilazione.Style.Alignment = System.Drawing.StringAlignment.Center
        ExpandablePanelZona_Ventilazione.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        ExpandablePanelZona_Ventilazione.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        ExpandablePanelZona_Ventilazione.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        ExpandablePanelZona_Ventilazione.Style.GradientAngle = 90
        ExpandablePanelZona_Ventilazione.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        ExpandablePanelZona_Ventilazione.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        ExpandablePanelZona_Ventilazione.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        ExpandablePanelZona_Ventilazione.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        ExpandablePanelZona_Ventilazione.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        ExpandablePanelZona_Ventilazione.TitleStyle.GradientAngle = 90
        ExpandablePanelZona_Ventilazione.TitleText = "Ventilazione"
        ExpandablePanelZona_Ventilazione.AutoSize = True    'Per interfaccia 2

        Strumenti.RibbonControl.initExpandable(ExpandablePanelZona_Ventilazione, True, False, True)
        Panel_ZONA.Controls.Add(ExpandablePanelZona_Ventilazione)
        Dim ok As Boolean
        ' Looks among Panel_ZONA's children for one named exactly
        ' "ExpandablePanel_ZONA_Ventilazione" and puts the new panel at the next z-order index
        ' after it.
        For i As Integer = 0 To Panel_ZONA.Controls.Count - 1
            If Panel_ZONA.Controls(i).Name = "ExpandablePanel_ZONA_Ventilazione" Then
                Panel_ZONA.Controls.SetChildIndex(ExpandablePanelZona_Ventilazione, i + 1)
                ok = True : Exit For
            End If
        Next
        ' When no child has that name, the panel goes to z-order index 2.
        If ok = False Then Panel_ZONA.Controls.SetChildIndex(ExpandablePanelZona_Ventilazione, 2)

        CtrVentilazioneZona1 = New ctrVentilazione
        CtrVentilazioneZona1.BackColor = Color.White
        CtrVentilazioneZona1.Name = "CtrVentilazioneLocale1"
        CtrVentilazioneZona1.Dock = System.Windows.Forms.DockStyle.Top
        CtrVentilazioneZona1.Font = Me.Font
        CtrVentilazioneZona1.Location = New System.Drawing.Point(0, 27)
        CtrVentilazioneZona1.Size = New System.Drawing.Size(8810, 260)
        ' Semplificato and DiZonaVent (set below) switch the shared ventilation control to its
        ' simplified, zone-level mode.
        CtrVentilazioneZona1.Semplificato = True    'SEMPLIFICAZIONE Dic 2022
        Dim res As New System.ComponentModel.ComponentResourceManager(GetType(ctrZONA_2013))
        res.ApplyResources(CtrVentilazioneZona1, "CtrVentilazioneLocale1")
        ExpandablePanelZona_Ventilazione.Controls.Add(PanelZonaCopiaVentilazioneDiZona)
        ExpandablePanelZona_Ventilazione.Controls.Add(CtrVentilazioneZona1)

        PanelZonaCopiaVentilazioneDiZona.Dock = System.Windows.Forms.DockStyle.Top
        PanelZonaCopiaVentilazioneDiZona.Visible = True
        CtrVentilazioneZona1.DiZonaVent = True

        'Gestione VMC % zona
        chkZona_VentilazionePercentuale = New DevComponents.DotNetBar.Controls.CheckBoxX
        ' CreateControl together with AutoSize lets the checkbox get its final width now, which
        ' the tip position below relies on.
        chkZona_VentilazionePercentuale.CreateControl()
        chkZona_VentilazionePercentuale.AutoSize = True
        chkZona_VentilazionePercentuale.Location = New Point(15, 10)
        chkZona_VentilazionePercentuale.Text = "Attribuisci la portata ai locali in funzione di una % imposta"

        Me.ventilazioneZona_PannelloQuota = New Panel
        ventilazioneZona_PannelloQuota.CreateControl()
        ventilazioneZona_PannelloQuota.AutoSize = True
        ventilazioneZona_PannelloQuota.BackColor = Color.White
        ventilazioneZona_PannelloQuota.Dock = System.Windows.Forms.DockStyle.Top
        ventilazioneZona_PannelloQuota.Controls.Add(chkZona_VentilazionePercentuale)

        Me.tipWarningVent = New RensaTra.Controlli.LogicalTipBox
        tipWarningVent.CreateControl()
        tipWarningVent.AutoSize = True
        ' The tip sits 15 pixels to the right of the checkbox on the same row. For example, with
        ' the checkbox at Left 15 and a width of 300, the tip goes to x 330, y 10.
        tipWarningVent.Location = New Point(chkZona_VentilazionePercentuale.Left + chkZona_VentilazionePercentuale.Width + 15, chkZona_VentilazionePercentuale.Top)
        tipWarningVent.Text = "Attribuisci la portata ai locali in funzione di una percentuale imposta"
        ' The tip text is loaded by the key "000117_Zona_VmcPercentuale" from the program's
        ' tooltip file, with images from the help folder.
        tipWarningVent.SetMsgTip(Strumenti.Programma.File_Tooltip, "000117_Zona_VmcPercentuale", Strumenti.Programma.Folder_ImmaginiHelp)
        ventilazioneZona_PannelloQuota.Controls.Add(tipWarningVent)

        ' The percentage strip is added last, so it joins the copy bar and the ventilation control
        ' already in the panel.
        ExpandablePanelZona_Ventilazione.Controls.Add(ventilazioneZona_PannelloQuota)

        Exit Sub
    End Sub

    ''' <summary>
    ''' Creates the summer load control on first use and docks it in the existing summer design
    ''' panel, which then sizes itself to fit it.
    ''' </summary>
    Private Sub interfaccia_Crea_CaricoEstivo()
        On Error Resume Next
        If CtrLOCALE_CARICOESTIVO1 Is Nothing = False Then Exit Sub

        Dim res As New System.ComponentModel.ComponentResourceManager(GetType(ctrZONA_2013))
        CtrLOCALE_CARICOESTIVO1 = New ctrLOCALE_CARICOESTIVO
        res.ApplyResources(CtrLOCALE_CARICOESTIVO1, "CtrLOCALE_CARICOESTIVO1")
        CtrLOCALE_CARICOESTIVO1.BackColor = Color.White
        ' The summer control starts with Modificato set to False.
        CtrLOCALE_CARICOESTIVO1.Modificato = False
        CtrLOCALE_CARICOESTIVO1.Name = "CtrLOCALE_CARICOESTIVO1"
        CtrLOCALE_CARICOESTIVO1.Dock = System.Windows.Forms.DockStyle.Top

        Me.ExpandablePanel_LOCALE_ProgettoEstivo.Controls.Add(CtrLOCALE_CARICOESTIVO1)
        ExpandablePanel_LOCALE_ProgettoEstivo.AutoSize = True
    End Sub
    ''' <summary>
    ''' The winter version of the routine above. Its control starts with Modificato set to True.
    ''' </summary>
    Private Sub interfaccia_Crea_CaricoInvernale()
        On Error Resume Next
        If CtrLOCALE_CARICOINVERNALE1 Is Nothing = False Then Exit Sub

        Dim res As New System.ComponentModel.ComponentResourceManager(GetType(ctrZONA_2013))
        CtrLOCALE_CARICOINVERNALE1 = New ctrLOCALE_CARICOINVERNALE
        res.ApplyResources(CtrLOCALE_CARICOINVERNALE1, "CtrLOCALE_CARICOINVERNALE1")
        CtrLOCALE_CARICOINVERNALE1.BackColor = Color.White
        CtrLOCALE_CARICOINVERNALE1.Modificato = True
        CtrLOCALE_CARICOINVERNALE1.Name = "CtrLOCALE_CARICOINVERNALE1"
        CtrLOCALE_CARICOINVERNALE1.Dock = System.Windows.Forms.DockStyle.Top

        Me.ExpandablePanel_LOCALE_ProgettoInvernale.Controls.Add(CtrLOCALE_CARICOINVERNALE1)
        ExpandablePanel_LOCALE_ProgettoInvernale.AutoSize = True
    End Sub
#End Region
#Region "GESTIONE DEI TASTI DI VISUALIZZAZIONE IN iG v"
    ''' <summary>
    ''' Shows or hides the room schedule control only if it exists, but marks the form as modified
    ''' either way.
    ''' </summary>
    Private Sub chkMostraProfili_CheckedChanged(sender As Object, e As EventArgs) Handles chkSchedulingDiLocale.CheckedChanged
        If IsNothing(ctrScheduleLocale) = False Then ctrScheduleLocale.Visible = chkSchedulingDiLocale.Checked
        FlipModificato(True)
    End Sub

    ''' <summary>
    ''' An idZona of 0 is taken to mean the zone has not been used in graphic input yet, so the user
    ''' gets a message and no event is raised.
    ''' </summary>
    Private Sub ButtonX2_Click(sender As Object, e As EventArgs) Handles ButtonX2.Click
        On Error Resume Next
        If idZona = 0 Then
            MsgBox("Questa zona non è ancora stata usata in input grafico", vbInformation, My.Resources.Attenzione)
        Else
            RaiseEvent VisualizzaInIG(idZona, New System.EventArgs)
        End If
    End Sub


    ''' <summary>
    ''' The same check for the room: only a non-zero idLocale is sent to the graphic input.
    ''' </summary>
    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click
        On Error Resume Next
        If idLocale = 0 Then
            MsgBox("Questo locale non è ancora stata usato in input grafico", vbInformation, My.Resources.Attenzione)
        Else
            RaiseEvent VisualizzaInIGLocale(idLocale, New System.EventArgs)
        End If
    End Sub
#End Region
#Region "PANNELLO COPIA DA ZONA v"
#Region "ZONA CAPACITA"
    ''' <summary>
    ''' Copies the thermal capacity settings of the current zone to the zones the user picks.
    ''' </summary>
    Private Sub btnCopia_ZonaCapacita_Click(sender As Object, e As EventArgs) Handles btnCopia_ZonaCapacita.Click
        On Error Resume Next
        ' Nothing is copied unless Registra_Zona returns True.
        If Registra_Zona(False) = False Then Exit Sub
        Dim fcopiaSU As New frmSI_CopiaSuUI
        fcopiaSU.noSI = True
        ' noSI is set before the dialog opens. Only OK starts the copy; any other result leaves
        ' the other zones as they are.
        Dim scelta = fcopiaSU.ShowDialog()
        If scelta = Windows.Forms.DialogResult.OK Then
            Dim listaInt As New List(Of Integer)
            Dim listaTuple As New List(Of Tuple(Of Integer, Integer, Integer, Integer, Integer, Double))
            For Each V In fcopiaSU.listaZone
                ' The current zone is skipped so it is never written over with its own values.
                If V.Key = idZona Then Continue For
                listaInt.Add(V.Key)
                ' One tuple is added for each target zone, in the same order as listaInt. Every
                ' tuple holds the same values: the five combo indices (plaster, insulation, outer
                ' walls, floors, number of storeys) and the thermal capacity. For example, picking
                ' three zones that include the current one gives two ids and two identical tuples.
                listaTuple.Add(New Tuple(Of Integer, Integer, Integer, Integer, Integer, Double)(cmbIntonaco_11300.SelectedIndex, cmbIsolamento_11300.SelectedIndex, cmbParetiEsterne_11300.SelectedIndex, cmbPavimenti_11300.SelectedIndex, cmbNPiani_11300.ComboBox.SelectedIndex, txtCapacitaTermica_11300.Value))
            Next
            ' Both lists are passed together, and each id is paired with the tuple at the same
            ' position.
            Archivi.Edificio.clZonaRiscaldata_11300.CopiaCapacita(listaInt, listaTuple, Archivi.ClGlobal.folderTemp)
            RaiseEvent AggiornaAlbero()
        End If
    End Sub
#End Region
#Region "ZONA SERVIZI"
    ''' <summary>
    ''' Copies which services the current zone has (the seven "present" checkboxes) to the picked
    ''' zones.
    ''' </summary>
    Private Sub btnCopia_ZonaServizi_Click(sender As Object, e As EventArgs) Handles btnCopia_ZonaServizi.Click
        On Error Resume Next
        If Registra_Zona(False) = False Then Exit Sub
        Dim fcopiaSU As New frmSI_CopiaSuUI
        fcopiaSU.noSI = True
        Dim scelta = fcopiaSU.ShowDialog()
        If scelta = Windows.Forms.DialogResult.OK Then
            Dim listaInt As New List(Of Integer)
            Dim listaBool As New List(Of Boolean)

            ' The flags carry no names, so only their order identifies them: DHW, cooling,
            ' lighting, zone lighting, humidification, dehumidification, zone ventilation.
            ' CopiaServizi receives one list that applies to every target zone.
            listaBool.Add(chkPresenteACS.Checked)
            listaBool.Add(chkPresenteRAFFRESCAMENTO.Checked)
            listaBool.Add(chkPresenteILLUMINAZIONE.Checked)
            listaBool.Add(chkPresenteILLUMINAZIONE_Zona.Checked)
            listaBool.Add(chkPresenteUmidificazione.Checked)
            listaBool.Add(chkPresenteDeumidificazione.Checked)
            listaBool.Add(chkPresenteVENTILAZIONE_Zona.Checked)

            For Each V In fcopiaSU.listaZone
                If V.Key = idZona Then Continue For
                listaInt.Add(V.Key)
            Next
            Archivi.Edificio.clZonaRiscaldata_11300.CopiaServizi(listaInt, listaBool, Archivi.ClGlobal.folderTemp)
            RaiseEvent AggiornaAlbero()
        End If
    End Sub
#End Region
#Region "ZONA ILLUMINAZIONE/ILLUMINAZIONE PER INVERNO O PER ESTATE"
    ''' <summary>
    ''' Copies the zone lighting data shown in CtrIlluminazioneZona1 to the picked zones. One
    ''' connection is used to read and write every target.
    ''' </summary>
    Private Sub btnCopia_ZonaIlluminazione_Click(sender As Object, e As EventArgs) Handles btnCopia_ZonaIlluminazione.Click
        On Error Resume Next
        If Registra_Zona(False) = False Then Exit Sub
        Dim fcopiaSU As New frmSI_CopiaSuUI
        fcopiaSU.noSI = True
        Dim scelta = fcopiaSU.ShowDialog()
        If scelta = Windows.Forms.DialogResult.OK Then
            Dim conn As SqlServerCe.SqlCeConnection
            conn = Archivi.ClGlobal.ApriConnessioneDB(True)
            For Each V In fcopiaSU.listaZone
                If V.Key = idZona Then Continue For
                Dim zonaEst As New Archivi.Edificio.clZonaRiscaldata_11300(Archivi.ClGlobal.prog, Archivi.ClGlobal.folderTemp)
                ' Each target is loaded by its id before the change, so the write keeps its other
                ' fields.
                zonaEst.readFromDB(conn, V.Key, False, False)
                ' The value written is the lighting control's Locale.
                zonaEst.Illuminazione = CtrIlluminazioneZona1.Locale
                zonaEst.writeOnDB(conn, "")
            Next
            ' The connection is closed only after the loop, once every target has been written.
            conn.Close()

            RaiseEvent AggiornaAlbero()
        End If
    End Sub

#End Region
#Region "ZONA_PROGETTOINVENRALE"
    ''' <summary>
    ''' Copies the winter design settings to the picked zones: shielding class, construction type,
    ''' building mass, setback temperature drop, recovery time, fRH and the tailored-data flag.
    ''' </summary>
    Private Sub btnCopia_ZonaProgettoInvernale_Click(sender As Object, e As EventArgs) Handles btnCopia_ZonaProgettoInvernale.Click
        On Error Resume Next
        If Registra_Zona(False) = False Then Exit Sub
        Dim fcopiaSU As New frmSI_CopiaSuUI
        fcopiaSU.noSI = True
        Dim scelta = fcopiaSU.ShowDialog()
        If scelta = Windows.Forms.DialogResult.OK Then
            Dim conn As SqlServerCe.SqlCeConnection
            conn = Archivi.ClGlobal.ApriConnessioneDB(True)
            For Each V In fcopiaSU.listaZone

                If V.Key = idZona Then Continue For
                Dim zonaEst As New Archivi.Edificio.clZonaRiscaldata_11300(Archivi.ClGlobal.prog, Archivi.ClGlobal.folderTemp)
                zonaEst.readFromDB(conn, V.Key, False, False)
                ' Indices are copied as they are, so the combos must list their items in the same
                ' order in every zone.
                zonaEst.cmbClasseSchermatura = cmbClasseSchermatura_ProgettoInvernale.SelectedIndex
                zonaEst.cmbTipoCostruzione = cmbTipoCostruzione_ProgettoInvernale.SelectedIndex
                zonaEst.cmbMassaEdificio = cmbMassaEdificio.SelectedIndex
                zonaEst.cmbCadutaTempAttenuazione = cmbCadutaTempAttenuazione.SelectedIndex
                zonaEst.cmbTempoRipresa = cmbTempoRipresa.SelectedIndex
                zonaEst.fRH = txtfRH.Value
                zonaEst.inEN_ISO_DIS_52016.boolDatiTailored = chkboolTailored.Checked
                zonaEst.writeOnDB(conn, "")
            Next
            conn.Close()

            RaiseEvent AggiornaAlbero()
        End If
    End Sub
#End Region

    ''' <summary>
    ''' One handler paints the top border of eight panels: a silver line at y 0 across the sender's
    ''' width. The sender's width is read late-bound, at run time.
    ''' </summary>
    Private Sub Panel7_Paint(sender As Object, e As PaintEventArgs) Handles Panel7.Paint, Panel3.Paint, Panel4.Paint, PanelZonaCopiaIlluminazione.Paint, Panel6.Paint, Panel5.Paint, Panel8.Paint, PanelZonaCopiaVentilazioneDiZona.Paint
        e.Graphics.DrawLine(Pens.Silver, 0, 0, sender.width, 0)
    End Sub

#End Region
#Region "PANNELLO COPIA DA LOCALE"
#Region "ZONA INFILTRAZIONE"
    ''' <summary>
    ''' Copies the infiltration inputs to the picked zones: envelope permeability, exposure,
    ''' shielding class, construction type and n50.
    ''' </summary>
    Private Sub btnCopia_Infiltrazioni_Click(sender As Object, e As EventArgs) Handles btnCopia_Infiltrazioni.Click
        On Error Resume Next
        If Registra_Zona(False) = False Then Exit Sub
        Dim fcopiaSU As New frmSI_CopiaSuUI
        fcopiaSU.noSI = True
        Dim scelta = fcopiaSU.ShowDialog()
        If scelta = Windows.Forms.DialogResult.OK Then
            Dim conn As SqlServerCe.SqlCeConnection
            conn = Archivi.ClGlobal.ApriConnessioneDB(True)
            For Each V In fcopiaSU.listaZone

                If V.Key = idZona Then Continue For
                Dim zonaEst As New Archivi.Edificio.clZonaRiscaldata_11300(Archivi.ClGlobal.prog, Archivi.ClGlobal.folderTemp)
                zonaEst.readFromDB(conn, V.Key, False, False)
                zonaEst.cmbPermeabilitaInvolucro_2013 = cmbPermeabilitaInvolucro.SelectedIndex
                zonaEst.cmbEsposizione_2013 = cmbEsposizione.SelectedIndex
                ' This handler copies the shielding class and construction type from the combos on
                ' the ventilation tab, while the winter design copy uses its own combos for the
                ' same fields.
                zonaEst.cmbClasseSchermatura = cmbClasseSchermatura_Ventilazione.SelectedIndex
                zonaEst.cmbTipoCostruzione = cmbTipoCostruzione_Ventilazione.SelectedIndex
                zonaEst.n50 = txtN50.Value
                zonaEst.writeOnDB(conn, "")
            Next
            conn.Close()

            RaiseEvent AggiornaAlbero()
        End If
    End Sub
    ''' <summary>
    ''' Copies the humidification and dehumidification settings. AggiornaIstanzaZonaR_UmDeum_2013
    ''' fills them into each loaded target zone before it is written back.
    ''' </summary>
    Private Sub btnCopiaUmDeum_Click(sender As Object, e As EventArgs) Handles btnCopiaUmDeum.Click
        On Error Resume Next
        If Registra_Zona(False) = False Then Exit Sub
        Dim fcopiaSU As New frmSI_CopiaSuUI
        fcopiaSU.noSI = True
        Dim scelta = fcopiaSU.ShowDialog()
        If scelta = Windows.Forms.DialogResult.OK Then
            Dim conn As SqlServerCe.SqlCeConnection
            conn = Archivi.ClGlobal.ApriConnessioneDB(True)
            For Each V In fcopiaSU.listaZone

                If V.Key = idZona Then Continue For
                Dim zonaEst As New Archivi.Edificio.clZonaRiscaldata_11300(Archivi.ClGlobal.prog, Archivi.ClGlobal.folderTemp)
                zonaEst.readFromDB(conn, V.Key, False, False)
                AggiornaIstanzaZonaR_UmDeum_2013(zonaEst)
                zonaEst.writeOnDB(conn, "")
            Next
            conn.Close()

            RaiseEvent AggiornaAlbero()
        End If
    End Sub
#End Region
#End Region

End Class
