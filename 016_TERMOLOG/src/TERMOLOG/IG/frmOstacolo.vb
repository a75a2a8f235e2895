' A modal dialog edits one Struttura that the caller assigns beforehand: an obstacle, tree,
' pillar, parapet or generator, chosen by the mode passed to the constructor. The caller sets
' Struttura and calls New_Load to fill the combos, which read Struttura.Tipo. Load then runs
' Mostra to copy the object into the controls. OK runs Registra, which writes the controls back,
' rebuilds a rectangle's outline when the shape is rectangular, and stores the chosen months as a
' 12-bit mask read from the one-row month grid. Mouse handlers on that grid paint a dragged range
' of months as selected or cleared.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.ElementiGrafici.Struttura
Imports TERMOLOG.Archivi.ElementiGrafici
Imports System.IO
Imports System.Drawing.Drawing2D
Imports WW.Math

Namespace TERMOLOG.IG
Public Class frmOstacolo

#Region "Proprietà"

    ''' <summary>
    ''' Cell under the mouse when the button went down on the month grid; it is the anchor of the
    ''' painted range.
    ''' </summary>
    Private pRow As Integer             'cella mouse down riga
    Private pCol As Integer             'cella mouse down colonna

    ''' <summary>
    ''' Cell under the mouse at release; with the down cell it bounds the rectangle of months that
    ''' gets painted.
    ''' </summary>
    Private pRowMUp As Integer          'cella mouse up riga
    Private pColMUp As Integer          'cella mouse up colonna


    ''' <summary>
    ''' Fallback cell used when the release point falls outside the grid and PointToRowCol reports
    ''' -1.
    ''' </summary>
    Private pRowMUp_temp As Integer          'cella mouse up riga
    Private pColMUp_temp As Integer          'cella mouse up colonna


    ''' <summary>
    ''' A month counts as selected only when its cell's BackColor equals this colour, in
    ''' dammiConsideraOstacoloInt and decodificaConsideraOstacoloInt as well as when painting, so
    ''' the same value must be used in all three.
    ''' </summary>
    Private Property ColoreSelezionato As Color = Color.FromArgb(129, 199, 132)



    ''' <summary>
    ''' Decides the caption, the visible controls and the preview picture in MostraControlli and
    ''' mostraAnteprima.
    ''' </summary>
    Public Enum E_MODO_FRMOSTACOLO
        OSTACOLO
        ALBERO
        PILASTRO
        PARAPETTO
        CENTRALE_GENERAZIONE
    End Enum

    ''' <summary>
    ''' Values line up with the cmbConsideraOstacolo indexes through the indexConsideraOstacolo
    ''' property.
    ''' </summary>
    Public Enum E_CONSIDERA_OSTACOLO
        TUTTO_ANNO
        MESI_SELEZIONATI
        NESSUNO
    End Enum


    Private pModo As E_MODO_FRMOSTACOLO
    ''' <summary>
    ''' Only read for the parapet mode, where it decides whether the H2 fields are shown.
    ''' </summary>
    Private pSemplice As Boolean


    Public Property Modificato As Boolean

    Public Property Struttura As Struttura
    Private pModifica As Boolean
    ''' <summary>
    ''' Setting it to True shows the shape selector that the constructor hid; setting False does not
    ''' hide it again.
    ''' </summary>
    Public Property Modifica() As Boolean
        Get
            Return pModifica
        End Get
        Set(ByVal Value As Boolean)
            pModifica = Value
            If pModifica Then
                cmbForma.Visible = True
                lblForma.Visible = True
            End If
        End Set
    End Property


    Public Property Colore As System.Drawing.Color
    Public Property Spessore As Single
    Public Property ColoreFill As Color
    Public Property TipoFill As System.Drawing.Drawing2D.HatchStyle


    ''' <summary>
    ''' Passes the combo's SelectedIndex through as the enum value without mapping, so index 0 is
    ''' TUTTO_ANNO and index 1 is MESI_SELEZIONATI. The tree list has four entries, so index 3 has
    ''' no named member.
    ''' </summary>
    Public Property indexConsideraOstacolo As E_CONSIDERA_OSTACOLO
        Get
            Return cmbConsideraOstacolo.SelectedIndex
        End Get
        Set(value As E_CONSIDERA_OSTACOLO)
            cmbConsideraOstacolo.SelectedIndex = value
        End Set
    End Property



#End Region

#Region "Form - Main"

    ''' <summary>
    ''' The month grid is built here, but the combos are filled only by New_Load, because
    ''' inizializzaCombo needs Struttura, which is not yet assigned at construction.
    ''' </summary>
    Public Sub New(ByVal modo As E_MODO_FRMOSTACOLO, Optional semplice As Boolean = False)
        ' Chiamata richiesta da Progettazione Windows Form.

        ' Aggiungere le istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        InitializeComponent()

        On Error Resume Next

        ' ***************************************************************************************************************************************************
        pModo = modo
        pSemplice = semplice

        ' The shape selector starts hidden and becomes visible only through the Modifica setter.
        InitForm()

        cmbForma.Visible = False
        lblForma.Visible = False

    End Sub

    Private Sub frmOstacolo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Mostra()
    End Sub

    ''' <summary>
    ''' Both Shown handlers give focus to the name box, so it receives focus twice on first display.
    ''' </summary>
    Private Sub frmOstacolo_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        txtNome.Focus()
    End Sub


    Private Sub frm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' ASCII 46 and 44 are '.' and ','. Either key is swapped for the program's decimal
        ' separator, so with a ',' separator a typed '.' arrives as ','.
        If (Asc(e.KeyChar) = 46) Or (Asc(e.KeyChar) = 44) Then
            If Not e.KeyChar.ToString.Equals(TERMOLOG.Strumenti.Programma.Sep_Dec) Then e.KeyChar = TERMOLOG.Strumenti.Programma.Sep_Dec()
        End If
    End Sub

    Private Sub frmAggetto_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        txtNome.Focus()
    End Sub

#End Region

#Region "Private"

    ''' <summary>
    ''' Used for angle and barycentre coordinates, which may be negative, so this uses the validator
    ''' variant that also admits a sign.
    ''' </summary>
    Private Sub KeyPress_NumericTextBox1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAngolo.KeyPress, txtBarX.KeyPress, txtBarY.KeyPress
        e.Handled = Decimali.txtNumbersWithDecimalAndNegative(e.KeyChar, CType(sender, System.Windows.Forms.TextBox).Text, CChar(Trim(TERMOLOG.Strumenti.Programma.Sep_Dec())))
    End Sub

    Private Sub cmbForma_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbForma.SelectedIndexChanged
        MostraControlli()
    End Sub

    ''' <summary>
    ''' A name is required and a rectangle needs numeric width and depth. Other numeric fields are
    ''' not checked here; Registra skips values that fail to convert.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim MSGNOMEOST As String

        If Struttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.ALBERO Then
            MSGNOMEOST = "Specifica un nome per l'albero"
        Else
            MSGNOMEOST = "Specifica un nome per l'ostacolo"
        End If

        If txtNome.Text.Trim = "" Then
            MsgBox(MSGNOMEOST, vbInformation, My.Resources.Resources.Attenzione)
            Exit Sub
        End If

        ' Index 1 of cmbForma means rectangular, the same test Registra uses to rebuild the
        ' outline from txtL and txtP.
        If cmbForma.SelectedIndex = 1 AndAlso Not (IsNumeric(txtL.Text) AndAlso IsNumeric(txtP.Text)) Then
            MsgBox("Specifica dimensioni valide", vbInformation, My.Resources.Resources.Attenzione)
            Exit Sub
        End If

        Registra()


        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sizes and diameter go through the validator without a sign, so only non-negative decimals
    ''' can be typed.
    ''' </summary>
    Private Sub KeyPress_NumericTextBox(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtL.KeyPress, txtP.KeyPress, txtH.KeyPress, txtDiametro.KeyPress
        e.Handled = Decimali.txtNumbersWithDecimalOnly(e.KeyChar, CType(sender, System.Windows.Forms.TextBox).Text, CChar(Trim(TERMOLOG.Strumenti.Programma.Sep_Dec())))
    End Sub

    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, Me.PictureBox1.Width - 1, Me.PictureBox1.Height - 1)
    End Sub

#Region " GRID: OCCUPANCY"

    ''' <summary>
    ''' Paints every month cell between the press cell and this release cell. Example: press on MAR
    ''' (column 3), release on GIU (column 6) with the left button, and columns 3 to 6 of row 1 turn
    ''' ColoreSelezionato; with any other button they turn white.
    ''' </summary>
    Private Sub gridOccupancy_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles gridMesi.MouseUp
        ' LA GRIGLIA HA Sempre 25 pixel D*I ALTEZZA, LE COLONNE possono essere variabili

        On Error Resume Next

        Dim NewPoint As System.Drawing.Point
        NewPoint = New Point(e.X, e.Y)
        ' PointToRowCol returns -1 for a coordinate that is not over a cell, which the next lines
        ' replace with the saved fallback.
        gridMesi.PointToRowCol(NewPoint, pRowMUp, pColMUp)


        'VINCE IL TEMP, PERCHE CI POSSONO SEMPRE STARE PROBLEMI DI PARALLASSE
        'MOUSE MOVE
        If pRowMUp = -1 Then pRowMUp = pRowMUp_temp
        If pColMUp = -1 Then pColMUp = pColMUp_temp

        If pRowMUp = -1 OrElse pColMUp = -1 Then Exit Sub
        ' Press and release both on the header corner expands the range to rows 1–7 and columns
        ' 1–24, larger than the month grid, so every month cell is painted.
        If pRowMUp = 0 AndAlso pRow = 0 AndAlso pColMUp = 0 AndAlso pCol = 0 Then
            pRow = 1 : pCol = 1
            pRowMUp = 7 : pColMUp = 24
        End If


        Dim lastc As System.Drawing.Color

        lastc = Color.White
        ' Only the left button selects; right or middle clears, matching the tooltip set in
        ' inizializzaGrigliaMesi.
        If e.Button = Windows.Forms.MouseButtons.Left Then lastc = Me.ColoreSelezionato

        Dim int_min_righe As Integer = Math.Min(pRow, pRowMUp)
        Dim int_max_righe As Integer = Math.Max(pRow, pRowMUp)
        Dim r As Integer

        ' Header row 0 and header column 0 are skipped in the loops so their labels are never
        ' repainted.
        For r = int_min_righe To int_max_righe
            If r = 0 Then Continue For

            Dim c As Integer
            Dim int_min_colonne As Integer = Math.Min(pCol, pColMUp)
            Dim int_max_colonne As Integer = Math.Max(pCol, pColMUp)

            For c = int_min_colonne To int_max_colonne
                If c = 0 Then Continue For
                Me.gridMesi(r, c).BackColor = lastc
            Next

        Next
    End Sub

    ''' <summary>
    ''' Only records the anchor cell; painting waits for MouseUp so a drag covers a range.
    ''' </summary>
    Private Sub gridOccupancy_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles gridMesi.MouseDown
        On Error Resume Next

        Dim NewPoint As System.Drawing.Point
        NewPoint = New Point(e.X, e.Y)

        gridMesi.PointToRowCol(NewPoint, Me.pRow, Me.pCol)
    End Sub


#End Region

    ' ********************************************
    ' PROCEDURE SUPPLEMENTARI

    Private Sub InitForm()
        inizializzaGrigliaMesi()
    End Sub

    ''' <summary>
    ''' Must run after Struttura is set and before the form loads, since the combo contents depend
    ''' on Struttura.Tipo.
    ''' </summary>
    Public Sub New_Load()
        inizializzaCombo()
    End Sub

    Private Sub inizializzaCombo()
        On Error Resume Next

        cmbGruppo.Items.Clear()

        ' User-saved group names come first; the fixed facade list is used only when none exist.
        TERMOLOG.Archivi.helper.RiempiComboItemsUtente(cmbGruppo)

        If cmbGruppo.Items.Count = 0 Then
            cmbGruppo.Items.Add("(nessuno)")
            cmbGruppo.Items.Add("Facciata N")
            cmbGruppo.Items.Add("Facciata S")
            cmbGruppo.Items.Add("Facciata E")
            cmbGruppo.Items.Add("Facciata W")
            cmbGruppo.Items.Add("Copertura")

        End If

        ' DropDown lets a new group name be typed; Registra saves the combo items back through
        ' SalvaComboItemsUtente.
        cmbGruppo.DropDownStyle = ComboBoxStyle.DropDown

        cmbConsideraOstacolo.Items.Clear()

        cmbConsideraOstacolo.BeginUpdate()

        ' Trees get four options: index 0 evergreen, 1 deciduous, 2 hedge, 3 listed months. Other
        ' objects get two: index 0 all year, 1 listed months.
        If Struttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.ALBERO Then
            cmbConsideraOstacolo.Items.Add("Sempreverde")
            cmbConsideraOstacolo.Items.Add("A foglia caduca")
            cmbConsideraOstacolo.Items.Add("Siepe")
            cmbConsideraOstacolo.Items.Add("Ombreggia solo per i mesi indicati")
        Else
            cmbConsideraOstacolo.Items.Add("Tutto l’anno")
            cmbConsideraOstacolo.Items.Add("Solo per i mesi indicati")
        End If

        cmbConsideraOstacolo.EndUpdate()
        cmbConsideraOstacolo.DropDownStyle = ComboBoxStyle.DropDownList
        ' Setting index 0 raises SelectedIndexChanged, which already rebuilds the model list; the
        ' explicit call below rebuilds it again.
        cmbConsideraOstacolo.SelectedIndex = 0


        initCmbTipoAlbero()

    End Sub

    ''' <summary>
    ''' Fills the tree-model list from the model folder that matches the current shading option.
    ''' </summary>
    Private Sub initCmbTipoAlbero()

        cmbTipoAlbero.Items.Clear()

        cmbTipoAlbero.BeginUpdate()

        Dim str As String

        ' Index 0 uses the evergreen folder and 2 the hedge folder; both 1 and 3 fall to the
        ' deciduous folder.
        Select Case cmbConsideraOstacolo.SelectedIndex
            Case 0
                str = "sempreverde"
            Case 2
                str = "siepe"
            Case Else
                str = "caducifoglie"
        End Select


        ' The folder is scanned each time the option changes, so models added on disk show up
        ' without a restart.
        Dim files As String() = IO.Directory.GetFiles(Programma.Folder_Modelli(str))

        For Each file As String In files

            ' Only .obj files count as models; the extension test is case-insensitive, and the
            ' name without extension is what Registra stores in modelloAlbero.
            If Path.GetExtension(file).ToLower <> ".obj" Then Continue For

            Dim nome As String = Path.GetFileNameWithoutExtension(file)
            cmbTipoAlbero.Items.Add(nome)

        Next

        cmbTipoAlbero.EndUpdate()
        cmbTipoAlbero.DropDownStyle = ComboBoxStyle.DropDownList
        ' Selecting the first model raises SelectedIndexChanged, which refreshes the preview
        ' image.
        cmbTipoAlbero.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Row 0 holds month labels, row 1 the clickable month cells; column 0 is the row header and is
    ''' hidden.
    ''' </summary>
    Private Sub inizializzaGrigliaMesi()

        Dim w As Integer

        Griglia.initGriglia(Me.gridMesi, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))

        gridMesi.AlphaBlendSelectionColor = Color.Gray

        gridMesi.BeginUpdate()

        gridMesi(1, 0).Text = "✔"


        gridMesi(0, 1).Text = "GEN"
        gridMesi(0, 2).Text = "FEB"
        gridMesi(0, 3).Text = "MAR"
        gridMesi(0, 4).Text = "APR"
        gridMesi(0, 5).Text = "MAG"
        gridMesi(0, 6).Text = "GIU"
        gridMesi(0, 7).Text = "LUG"
        gridMesi(0, 8).Text = "AGO"
        gridMesi(0, 9).Text = "SET"
        gridMesi(0, 10).Text = "OTT"
        gridMesi(0, 11).Text = "NOV"
        gridMesi(0, 12).Text = "DIC"

        Dim c As Integer
        ' Static cells stop typing, so month cells change only through their BackColor from the
        ' mouse handlers.
        For c = 0 To 12
            gridMesi.ColStyles(c).CellType = "Static"
            gridMesi.ColStyles(c).CellTipText = "CLIC SINISTRO: Mese selezionato; CLIC DESTRO: Mese NON selezionato"
            gridMesi.ColStyles(c).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            gridMesi.ColStyles(c).VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle

            gridMesi(0, c).Font.Bold = False
            gridMesi(0, c).TextColor = Color.Black
        Next

        gridMesi(0, 1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Standard, Color.Silver)
        gridMesi(1, 0).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Standard, Color.Silver)


        gridMesi.ColStyles(1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Standard, Color.Silver)
        gridMesi.ColStyles(gridMesi.ColCount).Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Standard, Color.Silver)

        gridMesi.NumberedRowHeaders = False
        gridMesi.ListBoxSelectionMode = Windows.Forms.SelectionMode.None

        gridMesi.SetRowHeight(0, 1, 25)

        ' Hiding column 0 lets the 12 month columns take the full width computed below.
        gridMesi.SetColHidden(0, 0, True)

        '***************************************************************
        ' LARGHEZZA DELLE 12 COLONNE
        '***************************************************************
        w = gridMesi.Width
        ' The division gives a Double that is rounded into the Integer w. Example: a width of 605
        ' gives 50.42, so each column is 50 pixels and a few pixels are left over.
        w = w / 12
        gridMesi.SetColWidth(1, 12, w)


        gridMesi.Cursor = Cursors.Hand
        gridMesi.EndUpdate()
    End Sub

    ''' <summary>
    ''' Copies the line and fill values taken from Struttura in Mostra into the colour control,
    ''' which Registra later reads back.
    ''' </summary>
    Private Sub MostraIColori()
        On Error Resume Next

        CtrColore1.Enabled = True

        CtrColore1.ColoreBordo = Colore
        CtrColore1.ColoreRiempiemento = ColoreFill
        CtrColore1.Spessore = Spessore
        CtrColore1.Stile = TipoFill
        ' Hatch style 53 is the marker Mostra assigns for a solid brush, so it turns back into the
        ' Solido flag here.
        If CtrColore1.Stile = 53 Then CtrColore1.Solido = True Else CtrColore1.Solido = False

    End Sub

    ''' <summary>
    ''' Any option after the first shows the month panel. For both object kinds that includes the
    ''' 'listed months' entry, and for trees also deciduous and hedge.
    ''' </summary>
    Private Sub cmbConsideraOstacolo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbConsideraOstacolo.SelectedIndexChanged

        PanelMesi.Visible = sender.selectedIndex >= 1
        lblMesi.Visible = sender.selectedIndex >= 1
        lblMesi2.Visible = sender.selectedIndex >= 1

        ' For a deciduous tree the grid is locked, since the months come from the preset set in
        ' SelectionChangeCommitted.
        gridMesi.Enabled = Not (Struttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.ALBERO AndAlso cmbConsideraOstacolo.SelectedIndex = 1)

        ' The model folder depends on the option, so the model list is rebuilt on every change.
        initCmbTipoAlbero()

    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub

#End Region


    ''' <summary>
    ''' Errors are skipped line by line, so a missing value leaves that control unchanged and
    ''' loading continues.
    ''' </summary>
    Private Sub Mostra()

        On Error Resume Next

        cmbPuntoInserimento.SelectedIndex = Struttura.PuntoInserimento
        txtNome.Text = Struttura.Nome
        txtAngolo.Text = Struttura.Angolo
        txtH.Text = Struttura.Altezza
        txtL.Text = Struttura.Larghezza
        txtP.Text = Struttura.Profondita
        txtH2.Text = Struttura.H2

        Dim p As Primitiva = Struttura.Grafica

        ' When the graphic yields a non-empty polygon, its centroid fills the barycentre boxes
        ' with two decimals; Registra uses these as the rectangle's centre.
        If p.GetPoligono(0, 0, , False, False) IsNot Nothing AndAlso Struttura.Grafica.GetPoligono(0, 0, , False, False).Count > 0 Then
            txtBarX.Text = Struttura.Grafica.GetPoligono(0, 0, , False, False).GetCentroid().Value.X.ToString("0.00")
            txtBarY.Text = Struttura.Grafica.GetPoligono(0, 0, , False, False).GetCentroid().Value.Y.ToString("0.00")
        End If

        ' A rectangular object selects index 1, and MostraControlli then shows the size, angle and
        ' insertion-point fields.
        cmbForma.SelectedIndex = IIf(Struttura.Rettangolare, 1, 0)
        MostraControlli()

        Colore = Struttura.Grafica.Linea.Color
        Spessore = Struttura.Grafica.Linea.Width

        '****************************************************************************************************************************************************************************************
        If TypeOf Struttura.Grafica.BrushInterno Is SolidBrush Then
            ' A solid brush carries no hatch style, so 53 is stored as the solid marker; any other
            ' brush is read as a HatchBrush.
            ColoreFill = CType(Struttura.Grafica.BrushInterno, SolidBrush).Color
            TipoFill = CType(53, HatchStyle)
        Else
            ColoreFill = CType(Struttura.Grafica.BrushInterno, HatchBrush).ForegroundColor
            TipoFill = CType(Struttura.Grafica.BrushInterno, HatchBrush).HatchStyle
        End If


        cmbGruppo.Text = Struttura.Grafica.Gruppo
        txtNote.Text = Struttura.Note

        ' Setting the index raises SelectedIndexChanged, which rebuilds the tree-model list. It
        ' must come before the model name is restored below, or the rebuild would clear it.
        indexConsideraOstacolo = Struttura.indexConsideraOstacolo

        txtDiametro.Text = Struttura.diametroAlbero


        ' Runs after the option index is restored. SelectionChangeCommitted fires only on user
        ' choices, so the stored months are not overwritten by the tree presets.
        decodificaConsideraOstacoloInt(Struttura.ConsideraOstacolo)

        If pModo = E_MODO_FRMOSTACOLO.ALBERO Then
            ' Setting Text only matches if that model exists in the list just rebuilt for the
            ' current option.
            If Struttura.modelloAlbero <> "" Then cmbTipoAlbero.Text = Struttura.modelloAlbero
        End If

        MostraIColori()

        mostraAnteprima()
    End Sub

    ''' <summary>
    ''' Shape-dependent controls are set first, then each mode overrides some of them; the later
    ''' assignment in a case wins.
    ''' </summary>
    Private Sub MostraControlli()
        Dim ChPoligono As Boolean

        On Error Resume Next

        ' Index 1 means rectangular: size, angle, insertion point and barycentre fields appear
        ' only then, unless a mode case overrides them.
        ChPoligono = (cmbForma.SelectedIndex = 1)

        TableLayoutPanel2.SuspendLayout()

        lblAngolo.Visible = ChPoligono
        txtAngolo.Visible = ChPoligono
        Label1.Visible = ChPoligono

        lblL.Visible = ChPoligono
        txtL.Visible = ChPoligono
        lbllUM.Visible = ChPoligono

        lblP.Visible = ChPoligono
        txtP.Visible = ChPoligono
        lblPUM.Visible = ChPoligono

        lblPuntoIns.Visible = ChPoligono
        cmbPuntoInserimento.Visible = ChPoligono

        Label5.Visible = ChPoligono
        Label7.Visible = ChPoligono

        Label12.Visible = ChPoligono
        Label13.Visible = ChPoligono

        txtBarX.Visible = ChPoligono
        txtBarY.Visible = ChPoligono

        Select Case pModo
            Case E_MODO_FRMOSTACOLO.CENTRALE_GENERAZIONE
                Me.Text = "Generatore"

                lblDiametro.Visible = False
                txtDiametro.Visible = False

                lblUMDiametro.Visible = False
                lblH2.Visible = False
                txtH2.Visible = False
                cmbTipoAlbero.Visible = False
                cmbConsideraOstacolo.Visible = False


                PanelMesi.Visible = False
                lblMesi.Visible = False
                lblMesi2.Visible = False


            Case E_MODO_FRMOSTACOLO.OSTACOLO
                Me.Text = "Ostacolo"

                lblDiametro.Visible = False
                txtDiametro.Visible = False
                lblUMDiametro.Visible = False
                lblH2.Visible = False
                txtH2.Visible = False
                cmbTipoAlbero.Visible = False
                cmbConsideraOstacolo.Visible = False

                PanelMesi.Visible = False
                lblMesi.Visible = False
                lblMesi2.Visible = False

            Case E_MODO_FRMOSTACOLO.PARAPETTO
                Me.Text = "Parapetto"

                lblDiametro.Visible = False
                txtDiametro.Visible = False
                lblUMDiametro.Visible = False

                lblH2.Visible = True
                txtH2.Visible = True

                lblForma.Visible = False
                cmbForma.Visible = False

                lblL.Visible = False
                txtL.Visible = False
                lbllUM.Visible = False

                lblPuntoIns.Visible = False
                cmbPuntoInserimento.Visible = False

                Label5.Visible = False
                txtBarX.Visible = False
                Label12.Visible = False

                Label7.Visible = False
                txtBarY.Visible = False
                Label13.Visible = False

                Label8.Visible = False
                cmbGruppo.Visible = False

                cmbTipoAlbero.Visible = False

                cmbConsideraOstacolo.Visible = False

                PanelMesi.Visible = False
                lblMesi.Visible = False
                lblMesi2.Visible = False

                CtrColore1.Visible = False

                ' These overwrite the True set earlier in this case, so in parapet mode H2 is
                ' visible only when the form was built as semplice.
                lblH2.Visible = pSemplice
                txtH2.Visible = pSemplice
                lblH2UM.Visible = pSemplice

                lblForma.Visible = False
                cmbForma.Visible = False

                ' Depth stays visible for a parapet even when the shape is not rectangular;
                ' mostraAnteprima relabels it as thickness.
                lblP.Visible = True
                txtP.Visible = True
                lblPUM.Visible = True

            Case E_MODO_FRMOSTACOLO.PILASTRO
                Me.Text = "PILASTRO"

                lblDiametro.Visible = False
                txtDiametro.Visible = False
                lblUMDiametro.Visible = False

                lblH2.Visible = False
                txtH2.Visible = False

                cmbTipoAlbero.Visible = False

                cmbConsideraOstacolo.Visible = False

                lblForma.Visible = False
                cmbForma.Visible = False

                CtrColore1.Visible = False

                PanelMesi.Visible = False
                lblMesi.Visible = False
                lblMesi2.Visible = False


            Case E_MODO_FRMOSTACOLO.ALBERO
                Me.Text = "Albero"

                lblDiametro.Visible = True
                txtDiametro.Visible = True
                lblUMDiametro.Visible = True

                lblH2.Visible = False
                txtH2.Visible = False

                lblForma.Visible = False
                cmbForma.Visible = False

                ' A tree shows its angle whatever the shape, since rotation applies to its
                ' graphic.
                lblAngolo.Visible = True
                txtAngolo.Visible = True
                Label1.Visible = True

                CtrColore1.Visible = False

        End Select

        TableLayoutPanel2.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Copies every control back into Struttura. For a rectangle it also rebuilds the outline from
    ''' size, centre, insertion point and angle.
    ''' </summary>
    Private Sub Registra()

        Dim ricalcolaCentro As Boolean

        ' If a text box does not convert to a number, that assignment is skipped and the previous
        ' value is kept. Saving still goes on and the dialog closes with OK; only a rectangle's
        ' sizes are checked first, in OK_Button_Click.
        On Error Resume Next

        ' Compared before PuntoInserimento is overwritten on the next line, so the centre is
        ' shifted only when the user changed the insertion point.
        ricalcolaCentro = (Struttura.PuntoInserimento <> cmbPuntoInserimento.SelectedIndex)

        Struttura.PuntoInserimento = cmbPuntoInserimento.SelectedIndex
        Struttura.Nome = txtNome.Text
        Struttura.Angolo = txtAngolo.Text
        Struttura.Altezza = txtH.Text
        Struttura.Larghezza = txtL.Text
        Struttura.Profondita = txtP.Text

        Struttura.Rettangolare = (cmbForma.SelectedIndex = 1)

        Struttura.H1 = txtH.Text
        Struttura.H2 = txtH2.Text

        ' Struttura.Rettangolare was just set from cmbForma index 1, so the outline is rebuilt
        ' only when the shape combo is on rectangle.
        If Struttura.Rettangolare And (cmbForma.SelectedIndex = 1 Or Not cmbForma.Visible) Then


            Dim lx As Single
            Dim ly As Single
            Dim cx As Single
            Dim cy As Single

            lx = txtL.Text
            ly = txtP.Text
            cx = txtBarX.Text
            cy = txtBarY.Text


            ' Moves the centre by half the sizes according to the new insertion point. Example:
            ' lx=4, ly=2, centre (10,5) with point 1 gives (12,4); point 4 gives (8,6). Other
            ' values leave it unchanged.
            If ricalcolaCentro Then

                Select Case Struttura.PuntoInserimento
                    Case 1
                        cx = cx + (lx / 2)
                        cy = cy + (-ly / 2)
                    Case 2
                        cx = cx + (-lx / 2)
                        cy = cy + (-ly / 2)
                    Case 3
                        cx = cx + (lx / 2)
                        cy = cy + (ly / 2)
                    Case 4
                        cx = cx + (-lx / 2)
                        cy = cy + (ly / 2)
                End Select

            End If

            Struttura.Grafica.Punti.Clear()
            Dim p As PointF


            ' Four corners around the centre, then the first corner again so the outline is
            ' closed.
            p = New PointF(cx - (lx / 2), cy - (ly / 2))
            Struttura.Grafica.Punti.Add(p)

            p = New PointF(cx + (lx / 2), cy - (ly / 2))
            Struttura.Grafica.Punti.Add(p)

            p = New PointF(cx + (lx / 2), cy + (ly / 2))
            Struttura.Grafica.Punti.Add(p)

            p = New PointF(cx - (lx / 2), cy + (ly / 2))
            Struttura.Grafica.Punti.Add(p)

            '2 giro aggiunto
            p = New PointF(cx - (lx / 2), cy - (ly / 2))
            Struttura.Grafica.Punti.Add(p)

            ' CALCOLO LE COORDINATE RUOTATE

            Dim cp As Point2D = Struttura.Grafica.GetPoligono(0, 0, , False, False).GetCentroid().Value
            ' The centroid is taken from the unrotated rectangle, so the rotation below turns the
            ' shape about its own centre.
            Dim pol As Geometry.Polygon2D = Struttura.Grafica.GetPoligono(0, 0, , False, False)


            Dim nx As Double
            Dim ny As Double
            Dim rad As Double

            ' Angolo is in degrees. Example: 90 gives rad = π/2.
            rad = Struttura.Angolo / 180 * Math.PI

            Struttura.Grafica.Punti.Clear()

            Dim i As Integer
            For i = 0 To pol.Count - 1

                ' Each vertex rotates about the centroid. Example: at 90°, a vertex 2 right and 1
                ' below the centre (dx=2, dy=-1) lands at cx-1, cy-2.
                nx = cp.X + ((pol(i).X - cp.X) * Math.Cos(rad) + (pol(i).Y - cp.Y) * Math.Sin(rad))
                ny = cp.Y + (-(pol(i).X - cp.X) * Math.Sin(rad) + (pol(i).Y - cp.Y) * Math.Cos(rad))

                p = New PointF(nx, ny)
                Struttura.Grafica.Punti.Add(p)

            Next

        End If

        ' The "(nessuno)" placeholder is stored as an empty group name.
        Struttura.Grafica.Gruppo = IIf(cmbGruppo.Text = "(nessuno)", "", cmbGruppo.Text)
        Struttura.Note = txtNote.Text
        Struttura.Grafica.Linea = New Pen(CtrColore1.ColoreBordo, CtrColore1.Spessore)

        ' The Solido flag picks the brush type; Mostra reads it back by testing for SolidBrush.
        If CtrColore1.Solido Then
            Struttura.Grafica.CreaBrushSolido(CtrColore1.ColoreRiempiemento)
        Else
            Struttura.Grafica.CreaBrushHatch(CtrColore1.ColoreRiempiemento, CtrColore1.Stile)
        End If

        Struttura.indexConsideraOstacolo = indexConsideraOstacolo

        ' Saves the month mask alongside the raw option index, so the two stay in step.
        Struttura.ConsideraOstacolo = dammiConsideraOstacoloInt()

        Struttura.diametroAlbero = txtDiametro.Text

        ' The tree model is saved only when its combo is visible, so non-tree modes keep whatever
        ' modelloAlbero already held.
        If cmbTipoAlbero.Visible Then
            Struttura.modelloAlbero = cmbTipoAlbero.Text
        End If


        ' Persists the group list, including a name typed into the editable combo.
        TERMOLOG.Archivi.helper.SalvaComboItemsUtente(cmbGruppo)

    End Sub

    ''' <summary>
    ''' Builds a 12-bit month mask where January is bit 0 (value 1) and December bit 11 (value
    ''' 2048).
    ''' </summary>
    Private Function dammiConsideraOstacoloInt() As Integer

        ' The first option means every month, so all 12 bits are set (4095) whatever the grid
        ' shows.
        If cmbConsideraOstacolo.SelectedIndex = 0 Then Return 4095

        Dim res As Integer = 0                  '000000000000

        For i As Integer = 0 To gridMesi.ColCount - 1

            ' Column i+1 maps to bit i. Example: April to November selected sets bits 3 to 10, so
            ' the mask is 2040.
            If gridMesi(1, i + 1).BackColor = ColoreSelezionato Then

                res += Math.Pow(2, i)

            End If

        Next

        Return res

    End Function

    Private Sub cmbTipoAlbero_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoAlbero.SelectedIndexChanged
        mostraAnteprima()
    End Sub

    ''' <summary>
    ''' Reverses dammiConsideraOstacoloInt: bit i colours month column i+1.
    ''' </summary>
    Private Sub decodificaConsideraOstacoloInt(valore As Integer)

        ' The binary string has the high bit first; reversing puts January's bit at index 0.
        Dim bin As String = Convert.ToString(valore, 2)
        bin = StrReverse(bin)

        Dim carr As Char() = bin.ToCharArray

        For i As Integer = 0 To 11
            ' Bits beyond the string's length are zero. Example: 2040 is 11 digits, so December
            ' (index 11) is cleared and April to November are selected.
            If carr.Length - 1 < i OrElse carr(i) = "0" Then
                gridMesi(1, i + 1).BackColor = Color.White
            Else
                gridMesi(1, i + 1).BackColor = Me.ColoreSelezionato
            End If
        Next

    End Sub

    ''' <summary>
    ''' Fires only on a user choice, not when Mostra sets the index, so loading keeps the stored
    ''' months and sizes.
    ''' </summary>
    Private Sub cmbConsideraOstacolo_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbConsideraOstacolo.SelectionChangeCommitted

        If Struttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.ALBERO Then

            Dim i As Object = sender.selectedindex

            ' Deciduous preset: April to November selected (mask 2040), height 10 and diameter 5.
            If i = 1 Then 'solo per i mesi inserirti chiude tutto anno
                gridMesi(1, 1).BackColor = Color.White
                gridMesi(1, 2).BackColor = Color.White
                gridMesi(1, 3).BackColor = Color.White
                For idx As Integer = 4 To 11
                    gridMesi(1, idx).BackColor = Me.ColoreSelezionato
                Next
                gridMesi(1, 12).BackColor = Color.White


                txtH.Text = "10"
                txtDiametro.Text = "5"

            ElseIf i = 2 Then 'Siepe sempre ombreggiato e minor dimensioni
                For idx As Integer = 1 To 12
                    gridMesi(1, idx).BackColor = Color.White
                Next
                ' The program's decimal separator keeps the 1.5 value parseable.
                txtH.Text = "1" & TERMOLOG.Strumenti.Programma.Sep_Dec() & "5"
                txtDiametro.Text = "1"
            Else
                txtH.Text = "10"
                txtDiametro.Text = "5"
            End If

        End If
    End Sub

    ''' <summary>
    ''' Picks the preview picture and help text for the current mode, resetting the message and
    ''' depth label first.
    ''' </summary>
    Private Sub mostraAnteprima()
        Dim c As String

        lblMessaggio.Text = ""
        ' Reset on each call because the parapet case renames this label to thickness.
        lblP.Text = "Profondità"

        Select Case pModo

            Case E_MODO_FRMOSTACOLO.CENTRALE_GENERAZIONE
                PictureBox1.Image = Nothing

            Case E_MODO_FRMOSTACOLO.OSTACOLO
                PictureBox1.Image = My.Resources.Resources.aggetti_ostacolo

            Case E_MODO_FRMOSTACOLO.PARAPETTO
                PictureBox1.Image = My.Resources.Resources.Parapetto
                lblMessaggio.Text = "Il parapetto è un elemento grafico che arricchisce il disegno. Nel calcolo non viene individuato alcun ombreggiamento prodotto da questa tipologia di elementi"
                lblP.Text = "Spessore"

            Case E_MODO_FRMOSTACOLO.PILASTRO
                PictureBox1.Image = My.Resources.Resources.Pilastro
                lblMessaggio.Text = "Il pilastro è un elemento grafico che arricchisce il disegno. Nel calcolo non viene individuato alcun ombreggiamento prodotto da questa tipologia di elementi"

            Case E_MODO_FRMOSTACOLO.ALBERO
                ' Same index-to-folder mapping as initCmbTipoAlbero, so the image is looked up in
                ' the folder the model list came from.
                Select Case cmbConsideraOstacolo.SelectedIndex
                    Case 0
                        c = "sempreverde"
                    Case 2
                        c = "siepe"
                    Case Else
                        c = "caducifoglie"
                End Select

                Dim files As String() = IO.Directory.GetFiles(Programma.Folder_Modelli(c))

                ' The preview is a .png with the same base name as the selected .obj model;
                ' without one, no picture is shown.
                Dim fileImg As String = IO.Path.Combine(Programma.Folder_Modelli(c), cmbTipoAlbero.Text & ".png")
                If IO.File.Exists(fileImg) Then
                    PictureBox1.Image = Immagini.CaricaImmagine(fileImg)
                Else
                    PictureBox1.Image = Nothing
                End If
                lblMessaggio.Text = "L’albero è un elemento grafico che produce un angolo di ombreggiamento sulle strutture, calcolato dal baricentro al vertice di altezza H e alla circonferenza di diametro D. La rotazione dell’albero riguarda il solo aspetto grafico dell’oggetto"
        End Select

    End Sub

End Class
End Namespace
