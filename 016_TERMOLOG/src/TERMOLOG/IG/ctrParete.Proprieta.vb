' A user control for editing a Struttura's properties, where nearly every edit ends in a call to
' Registra. Some handlers first change other controls: they enable or show related fields, fill
' defaults, or rebuild the cmbDisperdeVerso list from the global zone table. The constructor runs
' InitForm after InitializeComponent. InitForm sets the button image, the spin steps, the column
' widths of the top-level table panels and the nine alignment choices. The public properties hold
' the edited Struttura and related settings for the containing code. Only the chkMisuraManuale
' handler reads Struttura in this file.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Newtonsoft.Json
Imports TERMOLOG.Archivi.ElementiGrafici
Imports System.ComponentModel


Namespace TERMOLOG.IG
Partial Public Class ctrParete
    Inherits System.Windows.Forms.UserControl



    Public Property Modificato As Boolean
    ''' <summary>
    ''' The height checkbox handler reads this to choose which height fields to show; while it is
    ''' Nothing, that handler returns before layout changes and before Registra.
    ''' </summary>
    Public Property Struttura As Archivi.ElementiGrafici.Struttura
    Public Property Strutture As List(Of Archivi.ElementiGrafici.Struttura)
    Public Property Livello As Integer
    Public Property MultiSelezione As Boolean
    Public Property hMuro As Double
    Public Property hNetta As Double

    Private pEsci As Boolean = True



    ''' <summary>
    ''' InitForm must follow InitializeComponent because it sets properties on the designer-created
    ''' controls and panels.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitForm()

    End Sub


    Private Sub cmbZonaLocale_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cmbZonaLocale.SelectionChangeCommitted
        Registra()
    End Sub
    ''' <summary>
    ''' Draws a silver separator along the top edge of each section panel, except panels placed
    ''' within 10 pixels of the control's top. For a panel 300 wide the line runs from x 15 to x
    ''' 270. Members of sender are resolved late, so On Error Resume Next swallows any failure here.
    ''' </summary>
    Private Sub TableLayoutPanelFinestra_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles TableLayoutPanelStruttura.Paint, TableLayoutPanelFinestra.Paint, TableLayoutPanelGrafica.Paint, TableLayoutPanelParetePavimento.Paint, TableLayoutPanelParete.Paint
        On Error Resume Next
        If sender.top < 10 Then Exit Sub
        e.Graphics.DrawLine(System.Drawing.Pens.Silver, 15, 0, sender.width - 30, 0)
    End Sub

    Private Sub chkRilfettiX_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkRilfettiX.CheckedChanged, chkRilfettiY.CheckedChanged
        Registra()
    End Sub

    Private Sub txtLocaleNome_LostFocus(sender As Object, e As System.EventArgs) Handles txtGruppo.LostFocus, txtLocaleNome.LostFocus, txtLocaleAsopp.LostFocus, txtLocaleHp.LostFocus, txtLocaleHc.LostFocus
        Registra()
    End Sub

    Private Sub txtS_LostFocus(sender As Object, e As System.EventArgs) Handles txtS.LostFocus, txtHP2.LostFocus, txtHPav.LostFocus, txtHp.LostFocus, txtLfin.LostFocus, txtHfin.LostFocus
        Registra()
    End Sub

    Private Sub CtrColore1_Modificato(sender As System.Object, e As System.EventArgs) Handles CtrColore1.Modificato
        Registra()
    End Sub

    ''' <summary>
    ''' The screen combo and its labels are usable only while RadioIncludi is checked. Ticking
    ''' chkAggettiAuto also runs this handler, which reapplies those states before recording.
    ''' </summary>
    Private Sub RadioIncludi_CheckedChanged(sender As Object, e As System.EventArgs) Handles RadioIncludi.CheckedChanged, chkAggettiAuto.CheckedChanged
        On Error Resume Next
        cmbSchermo_11300.Enabled = RadioIncludi.Checked
        lblSchermo.Enabled = RadioIncludi.Checked
        Label31.Enabled = RadioIncludi.Checked
        chkAggettiAuto.Enabled = RadioIncludi.Checked
        Registra()
    End Sub

    Private Sub cmbDisperdeVerso_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs) Handles cmbDisperdeVerso.SelectionChangeCommitted
        Btrg()
        Registra()
    End Sub

    Private Sub txtLL_LostFocus(sender As Object, e As System.EventArgs) Handles txtLL.LostFocus, txtLn.LostFocus, txtH1L.LostFocus, txtH1n.LostFocus, txtH2L.LostFocus, txtH2n.LostFocus, txtBtrg_11300.LostFocus
        Registra()
    End Sub

    ''' <summary>
    ''' Rebuilds the direction list from the selected item's uppercased DisperdeVersoAbbreviato.
    ''' Each fixed direction gives one entry with id 0 and leaves the combo disabled. The two zone
    ''' directions list entries from gb_ZoneNon and enable the combo. An unknown value or no
    ''' selection leaves the list empty and disabled.
    ''' </summary>
    Private Sub cmbStruttura_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbStruttura.SelectedIndexChanged
        On Error Resume Next
        Dim nomeVerso As String = String.Empty
        If cmbStruttura.SelectedItem IsNot Nothing Then
            nomeVerso = DirectCast(cmbStruttura.SelectedItem, clElementoComboOpaca).DisperdeVersoAbbreviato.ToUpper
        End If
        Dim lEle As New List(Of clElementoComboZona)
        cmbDisperdeVerso.Enabled = False
        Select Case nomeVerso
            Case "VS EST"
                lEle.Add(New clElementoComboZona(0, My.Resources.disp_esterno))
            Case "VS TER"
                lEle.Add(New clElementoComboZona(0, My.Resources.disp_terreno))
            Case "ZNR VS EST"
                lEle.Add(New clElementoComboZona(0, My.Resources.disp_znr))
            Case "VS INTERNO"
                lEle.Add(New clElementoComboZona(0, My.Resources.disp_interno))
            Case "VS ZNR"
                ' The loop starts at 1, so element 0 of gb_ZoneNon is never offered. Only zones
                ' with TipoZNR 0 or 1 qualify for this direction.
                For l_i As Int16 = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZoneNon
                    With ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(l_i)
                        If .TipoZNR = 0 Or .TipoZNR = 1 Then
                            lEle.Add(New clElementoComboZona(CInt(.id), .Nome))
                        End If
                    End With
                Next
                cmbDisperdeVerso.Enabled = True
            Case "VS ED CONF"
                nomeVerso = "Verso EDIFICIO CONFINANTE"
                For l_i As Int16 = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZoneNon
                    With ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(l_i)
                        ' This direction takes only zones with TipoZNR 2, so no zone ever appears
                        ' under both directions.
                        If .TipoZNR = 2 Then
                            lEle.Add(New clElementoComboZona(CInt(.id), .Nome))
                        End If
                    End With
                Next
                cmbDisperdeVerso.Enabled = True
            Case Else
                'do nothing
        End Select

        ' BeginUpdate and EndUpdate keep the combo from repainting while its items are replaced.
        cmbDisperdeVerso.BeginUpdate()
        cmbDisperdeVerso.Items.Clear()
        cmbDisperdeVerso.Items.AddRange(lEle.ToArray)
        cmbDisperdeVerso.DisplayMember = "Text"
        ' The first entry is preselected whenever one exists. Red marks a combo that is enabled
        ' yet empty. For example, "VS ZNR" with no zone of TipoZNR 0 or 1 leaves SelectedIndex at
        ' -1 with Enabled true, so it turns red. The empty, disabled Case Else stays white.
        If cmbDisperdeVerso.Items.Count > 0 Then cmbDisperdeVerso.SelectedIndex = 0
        If cmbDisperdeVerso.SelectedIndex = -1 AndAlso cmbDisperdeVerso.Enabled Then
            cmbDisperdeVerso.BackColor = System.Drawing.Color.Red
        Else
            cmbDisperdeVerso.BackColor = System.Drawing.Color.White
        End If
        cmbDisperdeVerso.EndUpdate()

        Registra()
    End Sub

    ''' <summary>
    ''' Keeps the label's enabled state the same as the combo's, whichever code changes it.
    ''' </summary>
    Private Sub cmbDisperdeVerso_EnabledChanged(sender As Object, e As System.EventArgs) Handles cmbDisperdeVerso.EnabledChanged
        lblDisperdeVerso.Enabled = cmbDisperdeVerso.Enabled
    End Sub

    ''' <summary>
    ''' Select Case True picks the branch that matches the sender. Any other combo raising the event
    ''' goes straight to Registra.
    ''' </summary>
    Private Sub cmbStruttura_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cmbStruttura.SelectionChangeCommitted, cmbAllineamento.SelectionChangeCommitted, cmbColorazioneInterna.SelectionChangeCommitted, cmbbtrgAmbienteConfinante_11300.SelectionChangeCommitted, cmbAllinea.SelectionChangeCommitted, cmbSchermo_11300.SelectionChangeCommitted, cmbAllineaCodice.SelectionChangeCommitted
        On Error Resume Next
        Select Case True
            Case sender Is cmbStruttura
                ToolTip1.SetToolTip(cmbStruttura, cmbStruttura.Text)
            Case sender Is cmbbtrgAmbienteConfinante_11300
                ' Puts a default into txtBtrg_11300 before Registra runs, so the default is
                ' recorded. Indices 0 and 1 give 0.45 and index 2 gives 0.80, both with two
                ' decimals in the current culture. Any other index leaves the typed value as it
                ' is.
                Select Case cmbbtrgAmbienteConfinante_11300.SelectedIndex
                    Case 0
                        txtBtrg_11300.Text = Format(0.45, "#,##0.00")
                    Case 1
                        txtBtrg_11300.Text = Format(0.45, "#,##0.00")
                    Case 2
                        txtBtrg_11300.Text = Format(0.8, "#,##0.00")
                End Select
        End Select
        Registra()
    End Sub

    ''' <summary>
    ''' Recomputes field states from all three checkboxes, whichever of them changed. The manual
    ''' measure box enables the length field. A checked chkAltezza disables both height rows, and
    ''' the start-height box enables the two start-height fields.
    ''' </summary>
    Private Sub chkMisuraManuale_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkAltezza.CheckedChanged, chkAltezzaPartenza.CheckedChanged, chkMisuraManuale.CheckedChanged
        On Error Resume Next
        If Struttura Is Nothing Then Exit Sub
        Dim lAltezze As Boolean
        ' lAltezze is False for door, window, skylight and CHIOSTRINA types, which keeps their
        ' txtH1n and txtH2n rows hidden even when lbb holds.
        Select Case Struttura.Tipo
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PORTEFINESTRE, Struttura.E_TIPO_OGGETTO_DISPERSIONI.NUOVAPORTA, Struttura.E_TIPO_OGGETTO_DISPERSIONI.NUOVAFINESTRA, Struttura.E_TIPO_OGGETTO_DISPERSIONI.PORTONE
                lAltezze = False
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.LUCERNARIO, Struttura.E_TIPO_OGGETTO_DISPERSIONI.CHIOSTRINA
                lAltezze = False
            Case Else
                lAltezze = True
        End Select
        ' Layout is suspended so the many Enabled and Visible changes cause only one relayout, on
        ' ResumeLayout.
        Me.TableLayoutPanelStruttura.SuspendLayout()
        ' lbb is True only when IsLombardia holds and FiloFisso equals 2. The txtLn, txtH1n and
        ' txtH2n rows can appear only in that case.
        Dim lbb As Boolean = ClGlobal.prog.IsLombardia And ClGlobal.prog.FiloFisso = 2
        Label8.Enabled = chkMisuraManuale.Checked
        Label10.Enabled = chkMisuraManuale.Checked
        txtLL.Enabled = chkMisuraManuale.Checked
        Label9.Visible = chkMisuraManuale.Checked And lbb
        Label11.Visible = chkMisuraManuale.Checked And lbb
        txtLn.Visible = chkMisuraManuale.Checked And lbb
        Label5.Enabled = Not chkAltezza.Checked
        Label16.Enabled = Not chkAltezza.Checked
        txtH1L.Enabled = Not chkAltezza.Checked
        Label7.Visible = Not chkAltezza.Checked And lbb And lAltezze
        Label17.Visible = Not chkAltezza.Checked And lbb And lAltezze
        txtH1n.Visible = Not chkAltezza.Checked And lbb And lAltezze
        Label14.Enabled = Not chkAltezza.Checked
        Label18.Enabled = Not chkAltezza.Checked
        txtH2L.Enabled = Not chkAltezza.Checked
        Label15.Visible = Not chkAltezza.Checked And lbb And lAltezze
        Label19.Visible = Not chkAltezza.Checked And lbb And lAltezze
        txtH2n.Visible = Not chkAltezza.Checked And lbb And lAltezze
        Label12.Enabled = chkAltezzaPartenza.Checked
        Label13.Enabled = chkAltezzaPartenza.Checked
        txtHp.Enabled = chkAltezzaPartenza.Checked
        txtHP2.Enabled = chkAltezzaPartenza.Checked
        Me.TableLayoutPanelStruttura.ResumeLayout()
        Registra()
    End Sub

    Private Sub InitForm()
        ' With On Error Resume Next, a failing statement is skipped and the setup continues. For
        ' example, a panel with fewer column styles than the code indexes still gets its other
        ' settings.
        On Error Resume Next
        Me.Button1.Image = Archivi.My.Resources.Resources.salva_16
        Me.Button1.ImageAlign = ContentAlignment.MiddleCenter

        ' These fields step by 0.1 per spin click.
        Me.txtS.Increment = 0.1
        Me.txtHPav.Increment = 0.1
        Me.txtLfin.Increment = 0.1
        Me.txtHfin.Increment = 0.1

        ' Only direct children of the control are visited, so a table panel nested inside another
        ' container is not restyled.
        For Each c In Me.Controls
            Select Case True
                Case TypeOf c Is TableLayoutPanel
                    With DirectCast(c, TableLayoutPanel)
                        .CellBorderStyle = TableLayoutPanelCellBorderStyle.None
                        .Padding = New Padding(0, 4, 0, 4)
                        .Padding = New Padding(0, 4, 0, 4)
                        ' Every top-level table panel gets a 100-pixel first column and a 30-pixel
                        ' second column. TableLayoutPanelFinestra then has a 60-pixel third column
                        ' and a fourth that takes the remaining width. The other panels let their
                        ' third column take the remaining width.
                        .ColumnStyles(0).SizeType = SizeType.Absolute
                        .ColumnStyles(0).Width = 100
                        .ColumnStyles(1).SizeType = SizeType.Absolute
                        .ColumnStyles(1).Width = 30
                        If c Is TableLayoutPanelFinestra Then
                            .ColumnStyles(2).SizeType = SizeType.Absolute
                            .ColumnStyles(2).Width = 60
                            .ColumnStyles(3).SizeType = SizeType.Percent
                            .ColumnStyles(3).Width = 100
                        Else
                            .ColumnStyles(2).SizeType = SizeType.Percent
                            .ColumnStyles(2).Width = 100
                        End If
                    End With
            End Select
        Next

        ' The list is filled only when empty, so items that already exist are not duplicated. The
        ' order runs bottom, middle, then top, each from left to right, so index row*3+column
        ' names a position: 4 is middle centre and 8 is top right.
        If cmbAllineaCodice.Items.Count = 0 Then
            cmbAllineaCodice.Items.Add("Sotto a sinistra")
            cmbAllineaCodice.Items.Add("Sotto al centro")
            cmbAllineaCodice.Items.Add("Sotto a destra")
            cmbAllineaCodice.Items.Add("In mezzo a sinistra")
            cmbAllineaCodice.Items.Add("In mezzo al centro")
            cmbAllineaCodice.Items.Add("In mezzo a destra")
            cmbAllineaCodice.Items.Add("Sopra a sinistra")
            cmbAllineaCodice.Items.Add("Sopra al centro")
            cmbAllineaCodice.Items.Add("Sopra a destra")
        End If

    End Sub

End Class

End Namespace
