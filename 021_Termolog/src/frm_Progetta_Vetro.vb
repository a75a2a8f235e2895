' Dialog that collects glazing design inputs: number of panes, cavity gas, outer and inner
' emissivity, glass thickness and cavity thickness. Groups of toggle buttons mirror the two combo
' boxes: btn1–btn3 drive cmbNumVetri, and the five gas buttons drive cmbGas through their Tag. A
' change of pane count shows or hides the cavity panels. Preset link labels fill both thicknesses
' at once. OK checks the inputs in a fixed order and closes with DialogResult.OK only when every
' check passes, and Cancel closes with DialogResult.Cancel.
Imports TERMOLOG.Strumenti

Public Class frm_Progetta_Vetro
    ''' <summary>
    ''' The checks run in sequence and the first failure shows its message, focuses the offending
    ''' control where there is one, and exits without setting DialogResult, so the dialog stays open
    ''' for correction.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        On Error Resume Next

        If cmbGas.SelectedIndex = -1 Then
            MsgBox(My.Resources.Resources.Seleziona_un_gas_per_l_interca, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
            Exit Sub
        End If
        ' Emissivity must lie in (0, 1]: 0 and 1.2 are rejected, 0.89 and 1 pass. The `Or`
        ' operator evaluates both conversions either way.
        If CDbl(txtEpsilonEsterno.Text) <= 0 Or CDbl(txtEpsilonEsterno.Text) > 1 Then
            MsgBox(My.Resources.Resources.Epsilon_esterna_non_accettabil, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
            txtEpsilonEsterno.Focus()
            Exit Sub
        End If
        If CDbl(txtEpsiloninterno.Text) <= 0 Or CDbl(txtEpsiloninterno.Text) > 1 Then
            MsgBox(My.Resources.Resources.Epsilon_interna_non_accettabil, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
            txtEpsiloninterno.Focus()
            Exit Sub
        End If
        If Convert.ToDouble(txtsVetro.Value) <= 0 Then
            MsgBox(My.Resources.Resources.Spessore_del_vetro_non_accetta, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
            txtsVetro.Focus()
            Exit Sub
        End If
        ' Panel1 is visible only when more than one pane is chosen, so a single pane skips the
        ' cavity-thickness check entirely.
        If Panel1.Visible = True Then
            If Convert.ToDouble(txtSInter.Value) <= 0 Then
                MsgBox(My.Resources.Resources.Spessore_intercapedine_non_acc, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
                txtSInter.Focus()
                Exit Sub
            End If
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Any count above one shows the cavity label and panels. The pane buttons are re-synced from
    ''' the index, so the combo and the buttons agree whichever one the user changed.
    ''' </summary>
    Private Sub cmbNumVetri_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbNumVetri.SelectedIndexChanged
        On Error Resume Next
        Label15.Visible = CInt(cmbNumVetri.Text) > 1
        Panel1.Visible = CInt(cmbNumVetri.Text) > 1
        Panel4.Visible = CInt(cmbNumVetri.Text) > 1
        btn1.Checked = cmbNumVetri.SelectedIndex = 0
        btn2.Checked = cmbNumVetri.SelectedIndex = 1
        btn3.Checked = cmbNumVetri.SelectedIndex = 2
    End Sub

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Items are added in order, so each index is the pane count minus one; the pane buttons
        ' and preset handlers depend on this mapping.
        cmbNumVetri.Items.Add("1")
        cmbNumVetri.Items.Add("2")
        cmbNumVetri.Items.Add("3")
        ' The default emissivity is 0.89, formatted to three decimals with the current decimal
        ' separator, and the inner field starts as a copy of it.
        txtEpsilonEsterno.Text = Format(0.89, "0.000")
        txtEpsiloninterno.Text = txtEpsilonEsterno.Text
        txtsVetro.Value = 4
        txtSInter.Value = 12
        ' Choosing item "1" raises SelectedIndexChanged, which hides the cavity panels and checks
        ' btn1 before the form is shown.
        cmbNumVetri.Text = 1
        Panel2.BackgroundImage = Global.Termolog.My.Resources.Resources.vetro_16
        Panel3.BackgroundImage = Global.Termolog.My.Resources.Resources.ristrutturazione_16
        Panel4.BackgroundImage = Global.Termolog.My.Resources.Resources.misura_16
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

    Private Sub frm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If Asc(e.KeyChar) = Asc(".") Or Asc(e.KeyChar) = Asc(",") Then
            If Not e.KeyChar.ToString().Equals(Programma.Sep_Dec) Then e.KeyChar = Programma.Sep_Dec() ' Decimal separator can be "." or ",", check and change it into current/regional settings separator.
        End If
    End Sub

    ''' <summary>
    ''' The inner emissivity is editable only while the box is checked. On checking, a value above
    ''' 0.1 is capped, for example 0.890 becomes 0.100, while 0.050 is kept. Unchecking disables the
    ''' field but leaves its value, which OK still validates.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        On Error Resume Next
        Label3.Enabled = CheckBox1.Checked
        Label6.Enabled = CheckBox1.Checked
        txtEpsiloninterno.Enabled = CheckBox1.Checked
        If CheckBox1.Checked = True Then
            If CDbl(txtEpsiloninterno.Text) > 0.1 Then
                txtEpsiloninterno.Text = Format(0.1, "0.000")
            End If
            txtEpsiloninterno.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Setting Handled to True discards the keystroke, so both emissivity boxes share the filtering
    ''' decided by Decimali.
    ''' </summary>
    Private Sub KeyPress_NumericTextBox(sender As Object, e As KeyPressEventArgs) Handles txtEpsiloninterno.KeyPress, txtEpsilonEsterno.KeyPress
        e.Handled = Decimali.txtNumbersWithDecimalOnly(e.KeyChar, CType(sender, TextBox).Text, Trim(Programma.Sep_Dec))
    End Sub

    ''' <summary>
    ''' ButtonX3 and ButtonX4 act as an exclusive pair, and CheckBox1 always follows ButtonX4, so
    ''' checking ButtonX3 clears both ButtonX4 and the checkbox.
    ''' </summary>
    Private Sub ButtonX4_Click(sender As Object, e As EventArgs) Handles ButtonX4.Click
        If ButtonX4.Checked = True Then ButtonX3.Checked = False
        CheckBox1.Checked = ButtonX4.Checked
    End Sub

    Private Sub ButtonX3_Click(sender As Object, e As EventArgs) Handles ButtonX3.Click
        If ButtonX3.Checked = True Then ButtonX4.Checked = False
        CheckBox1.Checked = ButtonX4.Checked
    End Sub

    ''' <summary>
    ''' The pane buttons uncheck each other and then select the matching combo index, which in turn
    ''' updates the panel visibility.
    ''' </summary>
    Private Sub btnProgetto_Riqualificazione_Click(sender As Object, e As EventArgs) Handles btn1.Click
        If btn1.Checked = True Then
            btn2.Checked = False : btn3.Checked = False
        End If
        cmbNumVetri.SelectedIndex = 0
    End Sub

    Private Sub btn2_Click(sender As Object, e As EventArgs) Handles btn2.Click
        If btn2.Checked = True Then
            btn1.Checked = False : btn3.Checked = False
        End If
        cmbNumVetri.SelectedIndex = 1
    End Sub

    Private Sub btn3_Click(sender As Object, e As EventArgs) Handles btn3.Click
        If btn3.Checked = True Then
            btn1.Checked = False : btn2.Checked = False
        End If
        cmbNumVetri.SelectedIndex = 2
    End Sub

    ''' <summary>
    ''' The sender's Tag is read late-bound and used as the index into cmbGas. The five gas buttons
    ''' uncheck one another so that only one stays checked.
    ''' </summary>
    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click
        If ButtonX1.Checked = True Then
            ButtonX2.Checked = False : ButtonX5.Checked = False : ButtonX6.Checked = False : ButtonX7.Checked = False
        End If
        cmbGas.SelectedIndex = sender.tag
    End Sub

    Private Sub ButtonX2_Click(sender As Object, e As EventArgs) Handles ButtonX2.Click
        If ButtonX2.Checked = True Then
            ButtonX1.Checked = False : ButtonX5.Checked = False : ButtonX6.Checked = False : ButtonX7.Checked = False
        End If
        cmbGas.SelectedIndex = sender.tag
    End Sub

    Private Sub ButtonX5_Click(sender As Object, e As EventArgs) Handles ButtonX5.Click
        If ButtonX5.Checked = True Then
            ButtonX1.Checked = False : ButtonX2.Checked = False : ButtonX6.Checked = False : ButtonX7.Checked = False
        End If
        cmbGas.SelectedIndex = sender.tag
    End Sub

    Private Sub ButtonX6_Click(sender As Object, e As EventArgs) Handles ButtonX6.Click
        If ButtonX6.Checked = True Then
            ButtonX1.Checked = False : ButtonX2.Checked = False : ButtonX5.Checked = False : ButtonX7.Checked = False
        End If
        cmbGas.SelectedIndex = sender.tag
    End Sub

    Private Sub ButtonX7_Click(sender As Object, e As EventArgs) Handles ButtonX7.Click
        If ButtonX7.Checked = True Then
            ButtonX1.Checked = False : ButtonX2.Checked = False : ButtonX5.Checked = False : ButtonX6.Checked = False
        End If
        cmbGas.SelectedIndex = sender.tag
    End Sub

    ''' <summary>
    ''' The captions of the gas buttons are copied from the first five cmbGas items, read through a
    ''' late-bound Text property. If an item is missing or has no such property, On Error Resume
    ''' Next skips that line and the button keeps its existing caption.
    ''' </summary>
    Private Sub frm_Progetta_Vetro_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        ButtonX1.Text = cmbGas.Items(0).text
        ButtonX2.Text = cmbGas.Items(1).text
        ButtonX5.Text = cmbGas.Items(2).text
        ButtonX6.Text = cmbGas.Items(3).text
        ButtonX7.Text = cmbGas.Items(4).text

    End Sub

    ''' <summary>
    ''' Closes the preset panel without changing any value.
    ''' </summary>
    Private Sub LinkLabel10_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel10.LinkClicked
        FlowLayoutPanel1.Visible = False
    End Sub

    ''' <summary>
    ''' Each two-pane preset's text has the form "glass-cavity", so "4-16" sets a glass thickness of
    ''' 4 and a cavity of 16. The pane count is set first so that the cavity panel is visible. If
    ''' the text has no hyphen, the second index fails and the cavity value is left unchanged.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked, LinkLabel3.LinkClicked, LinkLabel4.LinkClicked, LinkLabel5.LinkClicked, LinkLabel6.LinkClicked
        On Error Resume Next
        cmbNumVetri.SelectedIndex = 1
        txtsVetro.Value = sender.text.split("-")(0)
        txtSInter.Value = sender.text.split("-")(1)
        FlowLayoutPanel1.Visible = False
    End Sub

    ''' <summary>
    ''' These are the three-pane presets, which parse the same "glass-cavity" text.
    ''' </summary>
    Private Sub LinkLabel7_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel7.LinkClicked, LinkLabel8.LinkClicked, LinkLabel9.LinkClicked
        On Error Resume Next
        cmbNumVetri.SelectedIndex = 2
        txtsVetro.Value = sender.text.split("-")(0)
        txtSInter.Value = sender.text.split("-")(1)
        FlowLayoutPanel1.Visible = False
    End Sub

    ''' <summary>
    ''' Opens the preset panel, which any preset link or LinkLabel10 hides again.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        FlowLayoutPanel1.Visible = True
    End Sub

    Private Sub SymbolBox1_Click(sender As Object, e As EventArgs)

    End Sub
End Class
