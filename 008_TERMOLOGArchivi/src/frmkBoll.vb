' Edits the storage parameters held in a cl_Accumulo object in a dialog: New_Load copies its
' values into the controls, and Registra writes them back only when OK is pressed. The combo
' chooses whether the surface Ss is typed in directly or computed by CalcolaSS from diameter Fi
' and height H. Edits to Ss, ds or Lambda_s run CalcolaKboll, which overwrites Kboll only while
' chkRicavaKboll is checked. The accumulo property must be assigned after construction and before
' the form loads.
Imports RensaTra
Imports TERMOLOG.Strumenti

Public Class frmkBoll
    Inherits RensaTra.LogicalForm

#Region " Properties "

    Public Property Modificato As Boolean
    ''' <summary>
    ''' Read by New_Load and written by Registra, with no other copy kept, so Cancel leaves it
    ''' unchanged.
    ''' </summary>
    Public Property accumulo As cl_Accumulo
    ''' <summary>
    ''' Converts between the text of txtKboll and Double in both directions.
    ''' </summary>
    Public Property kboll() As Double
        Get
            On Error Resume Next
            Return txtKboll.Text
        End Get
        Set(ByVal value As Double)
            txtKboll.Text = value
        End Set
    End Property

#End Region

#Region " Constructors "

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Only sets formats and the default combo index here; the data from accumulo arrives
        ' later, at Load.
        InitForm()
    End Sub

#End Region

#Region " Form Events "

    Private Sub frmkBoll_Load(ByVal sender As System.Object, _
                 ByVal e As System.EventArgs) Handles MyBase.Load

        ' Runs at Load rather than in the constructor, so the caller can assign accumulo between
        ' creating and showing the form.
        New_Load()

    End Sub


    'DESCRIZIONE: Calcolo del Kboll

    Private Sub chkRicavaKboll_CheckedChanged(sender As Object, e As EventArgs) Handles chkRicavaKboll.CheckedChanged
        ' Surface first, so that Kboll is computed from the updated Ss.
        CalcolaSS()
        CalcolaKboll()

    End Sub

    Private Sub cmbCosaConosco_SelectedIndexChanged(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles cmbCosaConosco.SelectedIndexChanged

        On Error Resume Next

        CalcolaSS()
        CalcolaKboll()

        ' Index 0 means the dimensions are known: Ss is computed and read-only, while Fi and H are
        ' editable; index 1 is the reverse.
        txtSs.ReadOnly = cmbCosaConosco.SelectedIndex = 0
        txtFi.Enabled = cmbCosaConosco.SelectedIndex = 0
        txtH.Enabled = cmbCosaConosco.SelectedIndex = 0

        If cmbCosaConosco.SelectedIndex = 0 Then
            txtFi.Focus()
        End If

    End Sub


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' Values are copied back before closing, so the caller sees changes only after OK.
        Registra()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtFi_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFi.TextChanged, txtH.TextChanged
        CalcolaSS()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles btnHelp.Click

        ContextMenuStrip1.Show(btnHelp, New Point(0, btnHelp.Height))

    End Sub

    Private Sub txtSs_TextChanged(sender As Object, e As EventArgs) Handles txtSs.TextChanged, txtds.TextChanged, txtLambda_s.TextChanged
        CalcolaKboll()
    End Sub

    Private Sub PoliuretanoEspansopreformatiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PoliuretanoEspansopreformatiToolStripMenuItem.Click

        ' Each help menu entry puts a fixed value into txtLambda_s, whose change handler then
        ' recomputes Kboll.
        txtLambda_s.Value = 0.042

    End Sub

    Private Sub LanaDiRocciaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LanaDiRocciaToolStripMenuItem.Click

        txtLambda_s.Value = 0.06

    End Sub

    Private Sub LanaDiVetroMassaVolumica100KgmToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LanaDiVetroMassaVolumica100KgmToolStripMenuItem.Click

        txtLambda_s.Value = 0.042

    End Sub

    Private Sub LanaDiVetroMassaVolumica50kgmToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LanaDiVetroMassaVolumica50kgmToolStripMenuItem.Click

        txtLambda_s.Value = 0.045

    End Sub

    Private Sub MaterialiEspansiOrganiciACellaChiusaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MaterialiEspansiOrganiciACellaChiusaToolStripMenuItem.Click

        txtLambda_s.Value = 0.04

    End Sub

#End Region

#Region " Methods "

    Private Sub InitForm()

        On Error Resume Next

        'Inizializzo Combo Opzioni
        cmbCosaConosco.SelectedIndex = 1

        HelperUserControl.HelperTextBox.InitNumericTextbox(txtKboll, 10, 2, 0)

        HelperUserControl.HelperTextBox.InitNumericTextbox(txtFi, 100, Formattazione.DecimaliL, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtH, 5, Formattazione.DecimaliL, 0)

        HelperUserControl.HelperTextBox.InitNumericTextbox(txtSs, 1000, Formattazione.DecimaliArea, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtds, 100, Formattazione.DecimaliSpessori, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtLambda_s, 1, 3, 0)


    End Sub

    Public Sub New_Load()

        On Error Resume Next

        ' The combo is set first; its handler recomputes with whatever the boxes hold, and the
        ' values loaded next replace them.
        If accumulo.ConoscoDim Then
            cmbCosaConosco.SelectedIndex = 0
        Else
            cmbCosaConosco.SelectedIndex = 1
        End If

        Me.txtKboll.Value = accumulo.Kboll


        Me.txtFi.Value = accumulo.Fi
        Me.txtH.Value = accumulo.H

        Me.chkRicavaKboll.Checked = accumulo.boolRicavaKboll

        Me.txtSs.Value = accumulo.Ss
        Me.txtds.Value = accumulo.ds
        Me.txtLambda_s.Value = accumulo.Lambda_s

    End Sub

    ''' <summary>
    ''' Writes every control back, including the computed Ss and Kboll, without checking them.
    ''' </summary>
    Private Sub Registra()

        On Error Resume Next

        accumulo.Kboll = txtKboll.Value

        accumulo.boolRicavaKboll = chkRicavaKboll.Checked


        accumulo.Ss = txtSs.Value
        accumulo.ds = txtds.Value
        accumulo.Lambda_s = txtLambda_s.Value

        accumulo.Fi = txtFi.Value
        accumulo.H = txtH.Value

        ' Stores the combo choice as a flag, the reverse of the mapping in New_Load.
        accumulo.ConoscoDim = (cmbCosaConosco.SelectedIndex = 0)

    End Sub

    Private Sub CalcolaSS()

        On Error Resume Next

        If (cmbCosaConosco.SelectedIndex = 0) Then

            Dim Sup As Double

            Dim r As Double
            Dim hc As Double

            r = CDbl(txtFi.Value) / 2
            hc = txtH.Value


            ' Total surface of a closed cylinder, two disks plus the side, e.g. Fi=1, H=2 gives
            ' r=0.5, 1.571+6.283=7.854.
            Sup = (2 * Math.PI * r ^ 2) + (2 * Math.PI * r * hc)

            txtSs.Value = Sup

        End If
    End Sub

    Private Sub CalcolaKboll()

        On Error Resume Next

        Dim kB As Double

        ' ds is divided by 1000 first, e.g. Ss=2, ds=50, Lambda_s=0.04 gives 2/0.05*0.04=1.6; ds=0
        ' gives Infinity or NaN, which the next step turns into 0.
        kB = CDbl(txtSs.Value) / (CDbl(txtds.Value) / 1000) * CDbl(txtLambda_s.Value)

        If Double.IsNaN(kB) OrElse Double.IsInfinity(kB) Then
            kB = 0
        End If

        ' When unchecked, the Kboll typed by the user is kept.
        If chkRicavaKboll.Checked Then txtKboll.Value = kB

    End Sub


#End Region

End Class
