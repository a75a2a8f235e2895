' Edits the ground and insulation settings kept in ClGlobal.prog, in a dialog. The constructor
' builds the fixed choices, and Shown then copies the stored values into the controls through
' Mostra. OK runs Registra, which checks the ground lambda and writes every field back; the dialog
' closes with OK only if that succeeds. Cancel closes without writing anything. A popup list of
' soil types fills the ground lambda box when a row is clicked.
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Strumenti.Decimali
Imports TERMOLOG.Archivi

Public Class frmSetupTerreno
    Inherits RensaTra.LogicalForm

    Dim _Modificato As Boolean

    Public Property Modificato() As Boolean
        Get
            Return _Modificato
        End Get
        Set(ByVal Value As Boolean)
            _Modificato = Value
        End Set
    End Property


    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
        ' InitForm must run after InitializeComponent because it fills controls created there. Its
        ' default indices are later replaced by Mostra when the form is shown.
        Me.InitForm()

    End Sub
    Private Sub frmSetupTerreno_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        ' Loading happens on Shown rather than in the constructor, so each showing reflects the
        ' current values in ClGlobal.prog.
        Mostra()
        txtLambda_Terreno.Focus()
    End Sub
    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Codes 46 and 44 are the period and the comma. Either key is replaced by the Sep_Dec
        ' separator, so both keys type the local decimal separator.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not (e.KeyChar.ToString.Equals(Sep_Dec())) Then e.KeyChar = Sep_Dec()
        End If
    End Sub
    Private Sub txtLambda_Terreno_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLambda_Terreno.KeyPress, txtdn.KeyPress, txtLambda_Isol.KeyPress, txtD.KeyPress
        ' The returned value decides whether the key is discarded. It gets the box's current text
        ' so the check can consider what is already typed.
        e.Handled = txtNumbersWithDecimalOnly(e.KeyChar, CType(sender, TextBox).Text, Trim(Sep_Dec()))
    End Sub
    Private Sub cmbTipoIsol_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipoIsol.SelectedIndexChanged
        On Error Resume Next
        ' Index 0 is the uninsulated or uniformly insulated floor, and it disables Panel1. The
        ' horizontal and vertical perimeter options enable it.
        If cmbTipoIsol.SelectedIndex = 0 Then
            Panel1.Enabled = False
        Else
            Panel1.Enabled = True
        End If
    End Sub

    Private Sub frmSetupTerreno_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        ListViewLambda.Visible = False
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' A failed Registra leaves the dialog open with DialogResult unset.
        If Not Registra() Then Exit Sub

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdAiuto_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAiuto.Click
        On Error Resume Next
        ' Aligns the popup's right edge with the button's right edge, just below it. For example,
        ' a Left of 300, a button Width of 30 and a list Width of 230 give X = 100, so both right
        ' edges sit at 330.
        ListViewLambda.Location = New Point(CType(cmdAiuto.Left - ListViewLambda.Width + cmdAiuto.Width, Integer), cmdAiuto.Bottom)
        ' The same button toggles the popup. Form clicks and focus loss also hide it.
        ListViewLambda.Visible = Not ListViewLambda.Visible
        ListViewLambda.Focus()
    End Sub

    Private Sub ListView2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ListViewLambda.Click
        Dim IDX As Double
        ' The table text uses a comma separator. Double back to text uses the current culture,
        ' so the box shows the table value with the local separator.
        IDX = Double.Parse(ListViewLambda.FocusedItem.SubItems(2).Text.Replace(",", "."), System.Globalization.CultureInfo.InvariantCulture)
        txtLambda_Terreno.Text = IDX
        txtLambda_Terreno.Focus()
    End Sub
    Private Sub ListView2_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewLambda.LostFocus
        ListViewLambda.Visible = False
    End Sub

    Private Sub InitForm()

        On Error Resume Next

        tipProfonditaFalda.SetMsgTip(File_Tooltip(), "000057_Strutture_TerrenoProfonditaFalda", Folder_ImmaginiHelp)
        tipLarghezzaIsolamento.SetMsgTip(File_Tooltip(), "000058_Strutture_TerrenoLarghezzaIsolamento", Folder_ImmaginiHelp)


        InitListLambda()

        cmbGw.Items.Clear()
        cmbGw.Items.Add(">= 1 metro")
        cmbGw.Items.Add("< 1 metro")
        cmbGw.SelectedIndex = 0

        cmbTipoIsol.Items.Clear()
        cmbTipoIsol.Items.Add("Pavimento non isolato o uniformemente isolato")
        cmbTipoIsol.Items.Add("Pavimento con isolamento perimetrale orizzontale")
        cmbTipoIsol.Items.Add("Pavimento con isolamento perimetrale verticale")
        cmbTipoIsol.SelectedIndex = 0

        cmbProtezioneVento.Items.Clear()
        cmbProtezioneVento.Items.Add("Protetta (centro città)")
        cmbProtezioneVento.Items.Add("Media (periferia)")
        cmbProtezioneVento.Items.Add("Esposta (zone rurali)")
        cmbProtezioneVento.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Builds the hidden popup table of soil categories and their lambda values, stored as
    ''' comma-decimal text.
    ''' </summary>
    Private Sub InitListLambda()
        On Error Resume Next
        Dim lstItems As ListViewItem

        With ListViewLambda

            .Columns.Add("", "Categoria", 70)
            .Columns.Add("", "Terreno", 100)
            .Columns.Add("", "Lambda", 60)
            .Width = 230
            .GridLines = True
            .View = System.Windows.Forms.View.Details
            .FullRowSelect = True
            .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            .GridLines = True
            .Visible = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
        End With
        ' Items.Add returns an item whose only subitem is its text. Each check therefore falls
        ' through to Insert, but it would overwrite the text if the subitems already existed.
        lstItems = ListViewLambda.Items.Add("1")
        If lstItems.SubItems.Count > 1 Then
            lstItems.SubItems.Item(1).Text = "Argilla o limo"
        Else
            lstItems.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Argilla o limo"))
        End If
        If lstItems.SubItems.Count > 2 Then
            lstItems.SubItems.Item(2).Text = "1,5"
        Else
            lstItems.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, "1,5"))
        End If

        lstItems = ListViewLambda.Items.Add("2")
        If lstItems.SubItems.Count > 1 Then
            lstItems.SubItems.Item(1).Text = "Sabbia o ghiaia"
        Else
            lstItems.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Sabbia o ghiaia"))
        End If
        If lstItems.SubItems.Count > 2 Then
            lstItems.SubItems.Item(2).Text = "2,0"
        Else
            lstItems.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, "2,0"))
        End If

        lstItems = ListViewLambda.Items.Add("3")
        If lstItems.SubItems.Count > 1 Then
            lstItems.SubItems.Item(1).Text = "Roccia omogenea"
        Else
            lstItems.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Roccia omogenea"))
        End If
        If lstItems.SubItems.Count > 2 Then
            lstItems.SubItems.Item(2).Text = "3,5"
        Else
            lstItems.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, "3,5"))
        End If
        ' Allows one 20-pixel row per item plus the header: (3 + 1) * 20 = 80.
        ListViewLambda.Height = (ListViewLambda.Items.Count + 1) * 20
    End Sub
    Public Sub New_Load()
    End Sub
    Private Sub Mostra()

        txtLambda_Terreno.Text = ClGlobal.prog.lambdaterreno
        ' The combo indices are stored as plain integers. The item order set in InitForm must
        ' match the stored codes.
        cmbGw.SelectedIndex = ClGlobal.prog.falda

        cmbTipoIsol.SelectedIndex = ClGlobal.prog.TipoIsolamento
        cmbProtezioneVento.SelectedIndex = ClGlobal.prog.protezionevento
        txtD.Text = ClGlobal.prog.Isolamento_D
        txtdn.Text = ClGlobal.prog.Isolamento_dn
        txtLambda_Isol.Text = ClGlobal.prog.Isolamento_lambda

    End Sub
    Private Function Registra() As Boolean
        ' With errors ignored, a failed CDbl skips its assignment. A non-numeric lambda therefore
        ' leaves lTerr at 0 and is rejected below. A bad txtD, txtdn or txtLambda_Isol leaves that
        ' property holding its previous value.
        On Error Resume Next
        Dim lTerr As Double


        lTerr = CDbl(txtLambda_Terreno.Text)
        ' Zero and negative conductivities are refused, and focus returns to the box so it can be
        ' corrected.
        If lTerr <= 0 Then
            MsgBox("Valore di lambda non accettabile", MsgBoxStyle.Information, My.Resources.attendere)
            txtLambda_Terreno.Focus()
            Return False
        End If
        ' Writing starts only after the lambda check has passed, so a rejected entry changes
        ' nothing in ClGlobal.prog.
        ClGlobal.prog.lambdaterreno = lTerr
        ClGlobal.prog.falda = cmbGw.SelectedIndex
        ClGlobal.prog.TipoIsolamento = cmbTipoIsol.SelectedIndex
        ClGlobal.prog.protezionevento = cmbProtezioneVento.SelectedIndex
        ClGlobal.prog.Isolamento_D = CDbl(txtD.Text)
        ClGlobal.prog.Isolamento_dn = CDbl(txtdn.Text)
        ClGlobal.prog.Isolamento_lambda = CDbl(txtLambda_Isol.Text)
        Return True
    End Function
End Class
