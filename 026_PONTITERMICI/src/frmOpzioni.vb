' Options dialog that loads program settings and per-role default materials into its controls, and
' writes them back when the user confirms. On Load, the ten material combos are filled from
' getListaMateriali, each preselecting the id held in iMaterialiDefault. On Shown, Mostra reads
' the wizard option string and flags from Programma and frmHelp. Two link labels switch between
' the options panel and the materials panel. OK runs Registra before closing; a combo's
' SalvaDefault event and the restore link save at once, so Cancel does not undo them.
Imports RensaTra
Imports TERMOLOG
Imports TERMOLOG.ArchiviUI.MetroForm
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports DevComponents.DotNetBar

Public Class frmOpzioni


    Public Sub New()

        ' This call is required by the designer.
        Call InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.


    End Sub

    ''' <summary>
    ''' Behaves like a pair of tabs: both labels are greyed, then the clicked one turns black and
    ''' only its panel is shown. Layout is suspended so the two visibility changes are laid out in
    ''' one pass.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked, LinkLabel3.LinkClicked
        On Error Resume Next

        PanelMain.SuspendLayout()

        LinkLabel2.LinkColor = Color.Gray
        LinkLabel3.LinkColor = Color.Gray

        Select Case True
            Case sender Is LinkLabel2
                LinkLabel2.LinkColor = Color.Black
                PanelOpzioni.Visible = True
                PanelMateriali.Visible = False

            Case sender Is LinkLabel3
                LinkLabel3.LinkColor = Color.Black
                PanelOpzioni.Visible = False
                PanelMateriali.Visible = True
        End Select

        PanelMain.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Registra runs before the dialog result is set, so settings are stored before the caller sees
    ''' OK.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Registra()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The chosen id is read through late binding on sender, so this works only with Option Strict
    ''' Off. Each control is mapped to one field of iMaterialiDefault. Under On Error Resume Next, a
    ''' sender without idMateriale leaves idMat at 0, and that 0 is still stored and saved.
    ''' </summary>
    Private Sub CtrComboMateriale1_SalvaDefault(sender As Object, e As EventArgs) Handles CtrComboMateriale1.SalvaDefault, CtrComboMateriale2.SalvaDefault, CtrComboMateriale3.SalvaDefault, CtrComboMateriale4.SalvaDefault, CtrComboMateriale5.SalvaDefault, CtrComboMateriale6.SalvaDefault, CtrComboMateriale7.SalvaDefault, CtrComboMateriale8.SalvaDefault, CtrComboMateriale9.SalvaDefault
        On Error Resume Next

        Dim idMat As Integer = sender.idMateriale

        Select Case True
            Case sender Is CtrComboMateriale1
                iMaterialiDefault.DefaultCls = idMat
            Case sender Is CtrComboMateriale2
                iMaterialiDefault.DefaultClsMagro = idMat
            Case sender Is CtrComboMateriale3
                iMaterialiDefault.DefaultIsolante = idMat
            Case sender Is CtrComboMateriale4
                iMaterialiDefault.DefaultIntonacoInterno = idMat
            Case sender Is CtrComboMateriale5
                iMaterialiDefault.DefaultIntonacoEsterno = idMat
            Case sender Is CtrComboMateriale6
                iMaterialiDefault.DefaultLegno = idMat
            Case sender Is CtrComboMateriale7
                iMaterialiDefault.DefaultAriaVespaio = idMat
            Case sender Is CtrComboMateriale8
                iMaterialiDefault.DefaultTerreno = idMat
            Case sender Is CtrComboMateriale9
                iMaterialiDefault.DefaultMarmo = idMat
            Case sender Is CtrComboMateriale10
                iMaterialiDefault.DefaultAria = idMat
        End Select

        ' Persists the whole defaults object on every call, so Registra triggers this save once
        ' per combo.
        frmMain.SalvaDefaultMateriali()

    End Sub

    Private Sub FlowLayoutPanelTitolo_Paint(sender As Object, e As PaintEventArgs) Handles FlowLayoutPanelTitolo.Paint
        ' Height - 1 and Width - 1 are the last visible pixel row and column, so a silver rule is
        ' drawn along the bottom edge of the title strip.
        e.Graphics.DrawLine(Pens.Silver, 0, FlowLayoutPanelTitolo.Height - 1, FlowLayoutPanelTitolo.Width - 1, FlowLayoutPanelTitolo.Height - 1)
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next

        ' Answering No leaves the current defaults untouched.
        If MsgBox("Ripristino i materiali di default?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub

        Dim tmp As New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_DefaultMateriali
        ' A freshly constructed defaults object replaces the current one. It is saved at once and
        ' then redisplayed, so the combos show the restored ids.
        iMaterialiDefault = New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_DefaultMateriali
        frmMain.SalvaDefaultMateriali()

        MsgBox("Default ripristinati", MsgBoxStyle.Information, My.Resources.Attenzione)

        MostraDefaultMateriali()

    End Sub

    Private Sub Mostra()
        On Error Resume Next

        ' The option string holds four "|"-separated fields. For example, "1|0.5|0|50|" splits
        ' into five items, and the last, empty one is ignored. If a field is missing, that
        ' indexing fails and Resume Next skips the assignment, leaving the control unchanged.
        Dim qq As String() = Programma.Get_WizardPonteOpzioniFEM.Split("|")

        chkWizardStratiSottili.Checked = qq(0) = "1"
        txtSMinStratiSottili.Value = qq(1)
        chkWizardMetallo.Checked = qq(2) = "1"
        txtLambdaMetallo.Value = qq(3)

        chkWizard.Checked = Programma.Get_WizardPonteFEM
        ' The checkbox shows the inverse of the stored Word flag, and Registra inverts it back.
        chkWPInterno.Checked = Not Programma.UsaWpSistema_WORD
        chkHelp.Checked = frmHelp.Mostra

    End Sub

    Private Sub Registra()
        On Error Resume Next

        Dim s As String

        ' Builds the string in the same field order Mostra reads, with a trailing "|".
        s = IIf(chkWizardStratiSottili.Checked, "1", "0") & "|"
        s &= txtSMinStratiSottili.Value.ToString & "|"
        s &= IIf(chkWizardMetallo.Checked, "1", "0") & "|"
        s &= txtLambdaMetallo.Value.ToString & "|"
        Programma.Set_WizardPonteOpzioniFEM(s)


        Programma.Set_WizardPonteFEM(chkWizard.Checked)
        Programma.Set_UsaWPSistema_WORD(Not chkWPInterno.Checked)
        frmHelp.Mostrare(chkHelp.Checked)

        ' Routes all ten combos through the SalvaDefault handler, so every default is rewritten
        ' from the current combo selections, not only those whose event fired.
        CtrComboMateriale1_SalvaDefault(CtrComboMateriale1, New EventArgs)
        CtrComboMateriale1_SalvaDefault(CtrComboMateriale2, New EventArgs)
        CtrComboMateriale1_SalvaDefault(CtrComboMateriale3, New EventArgs)
        CtrComboMateriale1_SalvaDefault(CtrComboMateriale4, New EventArgs)
        CtrComboMateriale1_SalvaDefault(CtrComboMateriale5, New EventArgs)
        CtrComboMateriale1_SalvaDefault(CtrComboMateriale6, New EventArgs)
        CtrComboMateriale1_SalvaDefault(CtrComboMateriale7, New EventArgs)
        CtrComboMateriale1_SalvaDefault(CtrComboMateriale8, New EventArgs)
        CtrComboMateriale1_SalvaDefault(CtrComboMateriale9, New EventArgs)
        CtrComboMateriale1_SalvaDefault(CtrComboMateriale10, New EventArgs)


    End Sub

    Private Sub frmOpzioni_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Runs on Shown rather than Load, so the option controls are filled after the form is
        ' displayed.
        Mostra()
    End Sub

    Private Sub frmOpzioni_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        MostraDefaultMateriali()
    End Sub

    Private Sub MostraDefaultMateriali()
        On Error Resume Next

        ' One material list is shared by all ten combos.
        Dim lM As TERMOLOG.Archivi.Elementi.clCollezioneMateriali = getListaMateriali()

        ' Each combo gets the current default id to preselect and its own fixed list of integer
        ' codes. How those codes filter the list is decided by frmWizard.MostraMaterialiInCombo.
        frmWizard.MostraMaterialiInCombo(CtrComboMateriale1.Combo, lM, iMaterialiDefault.DefaultCls, New List(Of Integer)({3, 4, 8, 9, 99}))
        frmWizard.MostraMaterialiInCombo(CtrComboMateriale2.Combo, lM, iMaterialiDefault.DefaultClsMagro, New List(Of Integer)({3, 4, 8, 9}))
        frmWizard.MostraMaterialiInCombo(CtrComboMateriale3.Combo, lM, iMaterialiDefault.DefaultIsolante, New List(Of Integer)({5, 6, 7, 12, 15, 17, 23, 35}))
        frmWizard.MostraMaterialiInCombo(CtrComboMateriale4.Combo, lM, iMaterialiDefault.DefaultIntonacoInterno, New List(Of Integer)({1, 3, 30}))
        frmWizard.MostraMaterialiInCombo(CtrComboMateriale5.Combo, lM, iMaterialiDefault.DefaultIntonacoEsterno, New List(Of Integer)({1, 3, 30}))
        frmWizard.MostraMaterialiInCombo(CtrComboMateriale6.Combo, lM, iMaterialiDefault.DefaultLegno, New List(Of Integer)({2, 4, 7, 17, 31, 99}))
        frmWizard.MostraMaterialiInCombo(CtrComboMateriale7.Combo, lM, iMaterialiDefault.DefaultAriaVespaio, New List(Of Integer)({24, 102, 27, 28, 29}))
        frmWizard.MostraMaterialiInCombo(CtrComboMateriale8.Combo, lM, iMaterialiDefault.DefaultTerreno, New List(Of Integer)({3}))
        frmWizard.MostraMaterialiInCombo(CtrComboMateriale9.Combo, lM, iMaterialiDefault.DefaultMarmo, New List(Of Integer)({3, 8, 9, 99}))
        frmWizard.MostraMaterialiInCombo(CtrComboMateriale10.Combo, lM, iMaterialiDefault.DefaultAria, New List(Of Integer)({10, 24, 27, 28, 29, 102}))

    End Sub

End Class
