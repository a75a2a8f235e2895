' Dialog that edits one set point for heating, cooling or humidity. The caller sets Heating,
' Moisture and V before showing it, and after an OK result reads V and Replica back. On load the
' combo switches to index 0 when the value already sits at the numeric control's extreme (Minimum
' for heating, Maximum otherwise). Index 1 enables the box and resets it to a default, and OK with
' index 0 pins the value to that extreme.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Namespace Global.TERMOLOG.Archivi
Public Class frmSchedule_ThetaHC

#Region "Variabili e Oggetti Privati"

#End Region

    ''' <summary>
    ''' Selecting index 1 raises SelectedIndexChanged before any caller has set Heating, so the box
    ''' starts enabled at 26; a later V assignment replaces that value.
    ''' </summary>
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        cmbImposta.SelectedIndex = 1

    End Sub

#Region "Proprietà"
    Public Property Heating As Boolean
    Public Property Moisture As Boolean
    Public Property SetPoint As Boolean
    ''' <summary>
    ''' Valore inserito nella casella numerica
    ''' </summary>
    ''' <remarks>sia il set per attribuirli il value sia la get da restituire</remarks>
    Public Property V As Double
        Get
            Return Convert.ToDouble(Me.txtTetaHSetPoint.Value)
        End Get
        Set(ByVal value As Double)
            Me.txtTetaHSetPoint.Value = value
        End Set
    End Property

    Public Property Replica As Boolean
        Get
            Return Me.CheckBoxX1.Checked
        End Get
        Set(ByVal value As Boolean)
            Me.CheckBoxX1.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' Only shows or hides the checkbox; Replica still returns its checked state while it is
    ''' hidden.
    ''' </summary>
    Public Property PermettiReplica As Boolean
        Get
            Return Me.CheckBoxX1.Visible
        End Get
        Set(ByVal value As Boolean)
            Me.CheckBoxX1.Visible = value
        End Set
    End Property
#End Region

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If cmbImposta.SelectedIndex = 0 Then
            ' Index 0 means the extreme setting, so any typed value is discarded before the dialog
            ' closes.
            If Me.Heating Then txtTetaHSetPoint.Value = txtTetaHSetPoint.Minimum Else txtTetaHSetPoint.Value = txtTetaHSetPoint.Maximum
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmSchedule_ThetaHC_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Errors in the following steps are skipped, so a failing String.Format leaves the title
        ' unchanged and loading continues.
        On Error Resume Next
        Dim sTesto As String

        If Me.Heating Then
            sTesto = "Riscaldamento"
        Else
            sTesto = "Raffrescamento"
        End If
        ' Moisture overrides the heating or cooling wording. The label's own text is the format
        ' string, with this text as {0} and "set point" as {1}.
        If Me.Moisture Then
            sTesto = "Umidità"
        End If
        Dim sSet As String = "set point"
        lblTitolo.Text = String.Format(lblTitolo.Text, sTesto, sSet)

        txtTetaHSetPoint.Left = lblTitolo.Left + lblTitolo.Width + 5
        ' A Moisture dialog with Heating false is tested against Maximum.
        If Me.Heating Then
            If txtTetaHSetPoint.Value = txtTetaHSetPoint.Minimum Then
                cmbImposta.SelectedIndex = 0
            End If
        Else
            If txtTetaHSetPoint.Value = txtTetaHSetPoint.Maximum Then
                cmbImposta.SelectedIndex = 0
            End If
        End If
    End Sub

    Private Sub frm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        ' Codes 46 and 44 are '.' and ','. Either key becomes Programma.Sep_Dec, so both enter the
        ' configured decimal separator.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then
                e.KeyChar = Programma.Sep_Dec
            End If
        End If
    End Sub

    Private Sub frmSchedule_ThetaHC_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        txtTetaHSetPoint.Focus()
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        If Me.Heating Then
            txtTetaHSetPoint.Value = txtTetaHSetPoint.Minimum
        Else

            txtTetaHSetPoint.Value = txtTetaHSetPoint.Maximum
        End If
    End Sub

    Private Sub cmbImposta_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbImposta.SelectedIndexChanged
        ' Index 1 enables manual entry and overwrites the value with 20 for heating or 26
        ' otherwise. Index 0 only disables the box.
        Dim VAbilita As Boolean = (cmbImposta.SelectedIndex = 1)
        txtTetaHSetPoint.Enabled = VAbilita
        If VAbilita Then
            If Me.Heating Then
                txtTetaHSetPoint.Value = 20
            Else
                txtTetaHSetPoint.Value = 26
            End If
        End If
    End Sub
End Class
End Namespace
