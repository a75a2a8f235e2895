' This user control edits one energy carrier (VettoreEnergetico): Mostra copies the carrier's
' fields and its per-service demands and coefficients into the controls and a four-row grid, and
' Registra validates them, writes them back and raises Registrato. The DataChangeListener is
' suspended while the code fills controls and reset after loading or saving, so Modificato reports
' only later user edits, plus any keypress in the grid. When chkKAuto is checked, CalcolaK derives
' the coefficients from the demands and only the demand column is editable; otherwise the
' coefficient column is typed by hand. SettaGriglia sets pColonnaValida, which the draw and
' activation handlers use to frame cells and keep the cursor in that column. Vettore is expected
' to be assigned before Load or New_Load, since Mostra reads it.
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Contabilizzazione
Public Class ctrContabilizzazione_Vettore
  ''' <summary>
  ''' Raised only at the end of a successful Registra, carrying the saved carrier's GUID.
  ''' </summary>
  Public Event Registrato(guid As String)

  ''' <summary>
  ''' Set by any keypress in the grid and cleared at the end of Mostra and Registra; Modificato ORs
  ''' it with the listener's own change flag.
  ''' </summary>
  Private pModificato As Boolean
  Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener
  ''' <summary>
  ''' Stays 0 until SettaGriglia runs, and while it is 0 the draw and activation handlers do
  ''' nothing. After that it is 2 (demand column) in automatic mode or 3 (coefficient column) in
  ''' manual mode.
  ''' </summary>
  Private pColonnaValida As Integer
  Private pVettore As Archivi.Contabilizzazione.VettoreEnergetico
  Public ReadOnly Property Modificato As Boolean
    Get
      If dataListener Is Nothing Then Return False
      Return dataListener.IsDataChanged OrElse pModificato
    End Get
  End Property
  Public Property Vettore As Archivi.Contabilizzazione.VettoreEnergetico
    Get
      Return pVettore
    End Get
    Set(ByVal value As Archivi.Contabilizzazione.VettoreEnergetico)
      pVettore = value
    End Set
  End Property
  Public Sub New()
    InitializeComponent()
    dataListener = New RensaTra.Controlli.DataChangeListener()
    ' The control is registered before initForm, so the suspend and activate calls inside initForm
    ' already apply to it.
    dataListener.RegistraControllo(Me)
    initForm()
  End Sub
  Private Sub ctrCondominio_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    Mostra()
  End Sub
  ''' <summary>
  ''' Draws a 2-pixel green frame inside each data cell of the editable column and cancels the
  ''' default frame. For bounds (0,0,100,20), inflating by -1 gives (1,1,98,18), so the bars are
  ''' (1,1,98,2), (1,1,2,18), (97,1,2,18) and (1,17,98,2).
  ''' </summary>
  Private Sub gridK_DrawCellFrameAppearance(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridDrawCellBackgroundEventArgs) Handles gridK.DrawCellFrameAppearance
    On Error Resume Next
    If pColonnaValida = 0 Then Exit Sub

    Dim ii, kk As Integer
    ii = e.Style.CellIdentity.RowIndex
    kk = e.Style.CellIdentity.ColIndex
    If kk <> pColonnaValida Then Return


    If ii > 0 AndAlso kk > 0 Then
      Dim g As System.Drawing.Graphics
      g = e.Graphics
      Dim b As Drawing.Brush = New System.Drawing.SolidBrush(Color.Green)
      Dim rect As Rectangle
      rect = e.TargetBounds
      rect.Inflate(-1, -1)
      Dim rectangles() As Rectangle = {New Rectangle(rect.X, rect.Y, rect.Width, 2), New Rectangle(rect.X, rect.Y, 2, rect.Height), New Rectangle(rect.Right - 2, rect.Y, 2, rect.Height), New Rectangle(rect.X, rect.Bottom - 2, rect.Width, 2)}
      g.FillRectangles(b, rectangles)
      b.Dispose()
      e.Cancel = True
    End If
  End Sub
  Private Sub gridK_CurrentCellActivating(ByVal sender As System.Object, e As Syncfusion.Windows.Forms.Grid.GridCurrentCellActivatingEventArgs) Handles gridK.CurrentCellActivating
    If pColonnaValida = 0 Then Exit Sub
    ' Redirects activation to the editable column, so in automatic mode a click on a column 3 cell
    ' makes the column 2 cell of that row current.
    If e.ColIndex <> pColonnaValida Then e.ColIndex = pColonnaValida
  End Sub
  Private Sub chkKAuto_CheckedChanged(sender As Object, e As EventArgs) Handles chkKAuto.CheckedChanged
    ' SettaGriglia runs first so that cell types and pColonnaValida match the new mode. CalcolaK
    ' then recomputes the coefficients, but only when automatic mode is on.
    SettaGriglia()
    SettaHGriglia(gridK, True, -1)
    CalcolaK()
  End Sub
  Private Sub cmbCombustibile_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCombustibile.SelectedIndexChanged
    ' Skipped while the listener is suspended, so when initForm or Mostra sets SelectedIndex, the
    ' stored name, cost and PCI are not replaced by the defaults of that type.
    If dataListener.IsSospeso Then Exit Sub
    ' A fresh carrier of the selected type is built only to read its default values.
    Dim v As New Archivi.Contabilizzazione.VettoreEnergetico(cmbCombustibile.SelectedIndex)

    txtCostoUnitario.Value = v.c_ve
    lblUM.Text = v.UM
    txtNome.Text = v.Nome
    txtPCI.Text = v.PCI
    Label7.Text = "€/" & v.GetUM
    ' The PCI field and its unit are hidden for the GPL_SOLIDO and CIPPATO types.
    Dim Visibile As Boolean = v.Tipo <> Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.GPL_SOLIDO AndAlso v.Tipo <> Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.CIPPATO
    txtPCI.Visible = Visibile
    lblPCI.Visible = Visibile
    lblUM.Visible = Visibile
  End Sub
  Private Sub gridK_CurrentCellEditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridK.CurrentCellEditingComplete
    CalcolaK()
  End Sub
  Private Sub gridK_CurrentCellKeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridK.CurrentCellKeyPress
    ' If '.' or ',' is typed and it differs from the decimal separator Sep_Dec, the key is
    ' swallowed and Sep_Dec is appended to the end of the text instead, so either key yields a
    ' decimal the current culture can parse.
    If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
      If Asc(e.KeyChar.ToString) <> Asc(Trim(Sep_Dec)) Then
        e.Handled = True
        Dim c As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer = gridK.CurrentCell.Renderer
        c.ControlText = c.ControlText & Sep_Dec()
        c.TextBox.SelectionStart = c.TextBox.TextLength
        c.TextBox.SelectionLength = 1
      End If
    End If
    ' Every keypress marks the control modified, even if the text does not change.
    pModificato = True
  End Sub
  Private Sub initForm()
    dataListener.SospendiListener()
    Me.BackColor = System.Drawing.Color.White

    PictureBox2.Image = Archivi.My.Resources.Resources.idronico_caldo_16
    PictureBox3.Image = Archivi.My.Resources.Resources.acs_16
    PictureBox4.Image = Archivi.My.Resources.Resources.raffrescamento16
    PictureBox5.Image = Archivi.My.Resources.Resources.aeraulico_ventilazione

    RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtCostoUnitario, 100000, 3, 0)
    initExpandable(ExpandablePanelDati, True, False, True)
    initExpandable(ExpandablePanelServizi, True, False, True)

    Archivi.Contabilizzazione.VettoreEnergetico.RiempiCombo_TIPO(cmbCombustibile)
    ' This runs while the listener is suspended, so the SelectedIndexChanged handler exits without
    ' filling the fields.
    cmbCombustibile.SelectedIndex = 0

    initGriglia(gridK, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Drawing.Color.WhiteSmoke))
    gridK.Properties.RowHeaders = False

    ' Row 0 holds the headers and column 1 the labels; rows 1 to 4 are the services H, W, C and V,
    ' the same order that Mostra, Registra, SettaGriglia and CalcolaK use.
    gridK.Item(0, 1).Text = "Servizio"
    gridK.Item(0, 2).Text = "QX,ve [kWh]"
    gridK.Item(0, 3).Text = "fX,k"
    gridK.Item(1, 1).Text = "Servizio H"
    gridK.Item(2, 1).Text = "Servizio W"
    gridK.Item(3, 1).Text = "Servizio C"
    gridK.Item(4, 1).Text = "Servizio V"

    gridK.RowCount = 4
    gridK.ColCount = 3

    gridK.ColStyles(1).CellTipText = "Nome del servizio"
    gridK.ColStyles(2).CellTipText = "Fabbisogno del vettore energetico"
    gridK.ColStyles(3).CellTipText = "Coefficiente di ripartizione del servizio"


    gridK.ColWidths.Item(1) = 100
    gridK.ColWidths.Item(2) = 130
    gridK.ColWidths.Item(3) = 70

    gridK.ListBoxSelectionMode = SelectionMode.None
    gridK.DefaultRowHeight = 20
    gridK.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Down

    gridK.Model.Options.WrapCellBehavior = CType(2, Syncfusion.Windows.Forms.Grid.GridWrapCellBehavior)
    dataListener.AttivaListener()
  End Sub
  ''' <summary>
  ''' Expands both panels and then fills the control again from Vettore; unlike Load, it can be
  ''' called again at any time.
  ''' </summary>
  Public Sub New_Load()
    ExpandablePanelDati.Expanded = True
    ExpandablePanelServizi.Expanded = True
    Mostra()
  End Sub
  Private Sub Mostra()
    On Error Resume Next
    dataListener.SospendiListener()


    ' Only the services enabled in the building's general data get a visible checkbox and icon.
    chkServizio_H.Visible = Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioH
    chkServizio_W.Visible = Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioW
    chkServizio_C.Visible = Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioC
    chkServizio_V.Visible = Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioV


    PictureBox2.Visible = Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioH 'Riscaldamento 
    PictureBox3.Visible = Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioW 'ACS
    PictureBox4.Visible = Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioC 'Raffrescamento
    PictureBox5.Visible = Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioV 'Ventilazione 

    With Vettore
      cmbCombustibile.SelectedIndex = .Tipo
      txtNome.Text = .Nome
      lblUM.Text = .UM
      txtPCI.Text = .PCI
      txtCostoUnitario.Value = .c_ve
      chkServizio_H.Checked = .ServizioH
      chkServizio_W.Checked = .ServizioW
      chkServizio_C.Checked = .ServizioC
      chkServizio_V.Checked = .ServizioV

      Label7.Text = "€/" & .GetUM

      Dim Visibile As Boolean = .Tipo <> Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.GPL_SOLIDO AndAlso .Tipo <> Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.CIPPATO
      txtPCI.Visible = Visibile
      lblPCI.Visible = Visibile
      lblUM.Visible = Visibile
    End With

    ' Demands are shown with two decimals and coefficients with three, as the text later read back
    ' by CalcolaK and Registra.
    gridK.Item(1, 2).Text = Vettore.Qve_cli.ToString("N2")
    gridK.Item(2, 2).Text = Vettore.Qve_acs.ToString("N2")
    gridK.Item(3, 2).Text = Vettore.Qve_cle.ToString("N2")
    gridK.Item(4, 2).Text = Vettore.Qve_v.ToString("N2")
    gridK.Item(1, 3).Text = Vettore.k_cli.ToString("N3")
    gridK.Item(2, 3).Text = Vettore.k_acs.ToString("N3")
    gridK.Item(3, 3).Text = Vettore.k_cle.ToString("N3")
    gridK.Item(4, 3).Text = Vettore.k_v.ToString("N3")

    gridK.ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
    gridK.ColStyles(3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right


    ' If this changes the check state, its handler already runs SettaGriglia and CalcolaK. The
    ' explicit CalcolaK covers the case where the value is unchanged.
    chkKAuto.Checked = Vettore.KAuto
    CalcolaK()
    Strumenti.Griglia.SettaHGriglia(gridK, True, -1)
    Strumenti.Griglia.SettaLGriglia(gridK, -1)

    WarningBox1.Text = ""
    ' The warning box shows only when the carrier reports it is not OK.
    WarningBox1.Visible = Not Vettore.isOK

    WarningBox1.Text = Vettore.Warning

    SettaGriglia()
    ' Activating and then resetting makes the values just shown the baseline for later change
    ' detection.
    dataListener.AttivaListener()
    dataListener.ResetListener()
    SettaHGriglia(gridK, True, -1)
    pModificato = False
  End Sub
  ''' <summary>
  ''' Returns False and writes nothing if the name is empty or a checked service has non-numeric
  ''' grid text; otherwise it copies every field into Vettore and raises Registrato.
  ''' </summary>
  Public Function Registra() As Boolean
    On Error Resume Next
    If Not Controlla() Then Return False

    ' Rows of checked services must hold numeric values in both columns before anything is copied.
    Dim serv() As Boolean = {False, chkServizio_H.Checked, chkServizio_W.Checked, chkServizio_C.Checked, chkServizio_V.Checked}
    For r As Integer = 1 To 4
      ' Rows of unchecked services are not checked. For example, with H checked and "abc" in its
      ' coefficient cell, the message appears and Vettore stays unchanged.
      If serv(r) AndAlso Not (IsNumeric(gridK.Item(r, 2).Text) AndAlso IsNumeric(gridK.Item(r, 3).Text)) Then
        MsgBox("Valore non numerico nella griglia", MsgBoxStyle.Information, "Attenzione")
        Return False
      End If
    Next

    With Vettore
      .Tipo = cmbCombustibile.SelectedIndex
      .c_ve = txtCostoUnitario.Value
      .Nome = txtNome.Text
      .UM = lblUM.Text
      .PCI = txtPCI.Text
      .ServizioH = chkServizio_H.Checked
      .ServizioW = chkServizio_W.Checked
      .ServizioC = chkServizio_C.Checked
      .ServizioV = chkServizio_V.Checked
    End With

    ' Unchecked services are stored as 0. For checked ones, the cell text is converted implicitly
    ' to the property's numeric type.
    Vettore.Qve_cli = IIf(chkServizio_H.Checked, gridK.Item(1, 2).Text, 0)
    Vettore.Qve_acs = IIf(chkServizio_W.Checked, gridK.Item(2, 2).Text, 0)
    Vettore.Qve_cle = IIf(chkServizio_C.Checked, gridK.Item(3, 2).Text, 0)
    Vettore.Qve_v = IIf(chkServizio_V.Checked, gridK.Item(4, 2).Text, 0)

    Vettore.k_cli = IIf(chkServizio_H.Checked, gridK.Item(1, 3).Text, 0)
    Vettore.k_acs = IIf(chkServizio_W.Checked, gridK.Item(2, 3).Text, 0)
    Vettore.k_cle = IIf(chkServizio_C.Checked, gridK.Item(3, 3).Text, 0)
    Vettore.k_v = IIf(chkServizio_V.Checked, gridK.Item(4, 3).Text, 0)

    Vettore.KAuto = chkKAuto.Checked

    ' Saved values become the new baseline, so Modificato is False right after saving.
    dataListener.ResetListener()
    pModificato = False
    RaiseEvent Registrato(Vettore.GUID)
    Return True
  End Function
  ''' <summary>
  ''' Makes all columns static and then, row by row, shows checked services in black and others in
  ''' gray. The demand cell is editable only for a checked service in automatic mode, the
  ''' coefficient cell only in manual mode, and rows of unchecked services are hidden.
  ''' </summary>
  Private Sub SettaGriglia()
    On Error Resume Next

    gridK.ColStyles(1).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
    gridK.ColStyles(2).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
    gridK.ColStyles(3).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static

    gridK.RowStyles(1).TextColor = IIf(chkServizio_H.Checked, System.Drawing.Color.Black, System.Drawing.Color.Gray)
    gridK.RowStyles(2).TextColor = IIf(chkServizio_W.Checked, System.Drawing.Color.Black, System.Drawing.Color.Gray)
    gridK.RowStyles(3).TextColor = IIf(chkServizio_C.Checked, System.Drawing.Color.Black, System.Drawing.Color.Gray)
    gridK.RowStyles(4).TextColor = IIf(chkServizio_V.Checked, System.Drawing.Color.Black, System.Drawing.Color.Gray)

    gridK.Item(1, 2).CellType = IIf(chkServizio_H.Checked And chkKAuto.Checked, "TextBox", "Static")
    gridK.Item(2, 2).CellType = IIf(chkServizio_W.Checked And chkKAuto.Checked, "TextBox", "Static")
    gridK.Item(3, 2).CellType = IIf(chkServizio_C.Checked And chkKAuto.Checked, "TextBox", "Static")
    gridK.Item(4, 2).CellType = IIf(chkServizio_V.Checked And chkKAuto.Checked, "TextBox", "Static")

    gridK.Item(1, 3).CellType = IIf(chkServizio_H.Checked And chkKAuto.Checked = False, "TextBox", "Static")
    gridK.Item(2, 3).CellType = IIf(chkServizio_W.Checked And chkKAuto.Checked = False, "TextBox", "Static")
    gridK.Item(3, 3).CellType = IIf(chkServizio_C.Checked And chkKAuto.Checked = False, "TextBox", "Static")
    gridK.Item(4, 3).CellType = IIf(chkServizio_V.Checked And chkKAuto.Checked = False, "TextBox", "Static")


    If chkKAuto.Checked = True Then
      pColonnaValida = 2
    Else
      pColonnaValida = 3
    End If

    gridK.HideRows.Item(1) = Not chkServizio_H.Checked
    gridK.HideRows.Item(2) = Not chkServizio_W.Checked
    gridK.HideRows.Item(3) = Not chkServizio_C.Checked
    gridK.HideRows.Item(4) = Not chkServizio_V.Checked

  End Sub
  ''' <summary>
  ''' Returns True unless the trimmed name is empty; in that case it warns the user and focuses the
  ''' name field.
  ''' </summary>
  Private Function Controlla()
    On Error Resume Next
    If txtNome.Text.Trim = "" Then
      MsgBox("Il nome è obbligatorio", MsgBoxStyle.Information, "Attenzione")
      txtNome.Focus()
      Return False
    End If

    Return True
  End Function
  ''' <summary>
  ''' In automatic mode, each checked service's coefficient becomes its demand divided by the sum
  ''' over checked services. For example, H 300 and W 100 give a sum of 400, so fH = 0.750 and fW =
  ''' 0.250. Non-numeric text leaves that term at 0, because the conversion error is skipped.
  ''' </summary>
  Private Sub CalcolaK()
    On Error Resume Next
    If chkKAuto.Checked = False Then Exit Sub
    Dim s_h, s_c, s_w, s_v, s_t As Double

    If chkServizio_H.Checked = True Then
      s_h = gridK.Item(1, 2).Text
    End If
    If chkServizio_W.Checked = True Then
      s_w = gridK.Item(2, 2).Text
    End If
    If chkServizio_C.Checked = True Then
      s_c = gridK.Item(3, 2).Text
    End If
    If chkServizio_V.Checked = True Then
      s_v = gridK.Item(4, 2).Text
    End If
    s_t = s_h + s_w + s_c + s_v
    ' A sum of zero or less leaves the coefficients unchanged and avoids dividing by zero.
    If s_t <= 0 Then Exit Sub
    If chkServizio_H.Checked = True Then
      gridK.Item(1, 3).Text = (s_h / s_t).ToString("N3")
    End If
    If chkServizio_W.Checked = True Then
      gridK.Item(2, 3).Text = (s_w / s_t).ToString("N3")
    End If
    If chkServizio_C.Checked = True Then
      gridK.Item(3, 3).Text = (s_c / s_t).ToString("N3")
    End If
    If chkServizio_V.Checked = True Then
      gridK.Item(4, 3).Text = (s_v / s_t).ToString("N3")
    End If
  End Sub

End Class
End Namespace
