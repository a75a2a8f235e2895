' Edit dialog for one pipe (clTubazione) of a building and project. The constructor fills the
' combos, the suggestion list and the tooltips, picks which panels are visible from the pipe's
' service and ownership, and loads the pipe with StoCaricando raised before calling CalcolaU once.
' The event handlers set pModificato on edits, call CalcolaU when a geometry, conductivity or
' precalculated field changes, and enable as many insulation layers as the layer count asks for.
' OK checks description, length and U before SalvaTubo, while Cancel asks for confirmation only
' after a change.
Option Explicit On


#Region "imports"

Imports System.Threading.Thread
Imports System.ComponentModel
Imports RensaTra
Imports DevComponents.DotNetBar.Controls
Imports LOGICAL.ControlliBase
Imports DevComponents.DotNetBar
Imports LOGICAL
Imports Syncfusion.Windows.Forms.Tools
Imports TERMOLOG.Strumenti

#End Region

Partial Public Class frm_Tubo
#Region "Dichiarazioni Preesistenti"
    Inherits RensaTra.LogicalForm
#End Region

#Region "dichiarazioni"
    ''' <summary>
    ''' Suggestion list: clicking a row copies its third column into txtLambdaG and hides the list.
    ''' </summary>
    Public WithEvents ListView_Suggerisci As System.Windows.Forms.ListView
    Public WithEvents cmdAiuto As System.Windows.Forms.Button

#End Region

#Region "Proprietà"

    ''' <summary>
    ''' Wraps the tubo field that the constructor assigns, so callers read back the same object the
    ''' dialog worked on unless the setter replaces it.
    ''' </summary>
    Public Property IlTubo() As clTubazione
        Get
            IlTubo = tubo
        End Get
        Set(ByVal value As clTubazione)
            tubo = value
        End Set
    End Property
#End Region

#Region "Style e New"


    Public Sub New(ByVal _Edificio As TERMOLOG.Archivi.Edificio.Edificio, ByVal _tubo As clTubazione, ByVal _progettoCorrente As clProgetto, ByVal _folderTemp As String)

        folderTemp = ""


        ' This call is required by the Windows Form Designer.
        On Error Resume Next

        InitializeComponent()

        Me.Edificio = _Edificio
        tubo = _tubo
        progettoCorrente = _progettoCorrente
        folderTemp = _folderTemp
        ' StoCaricando stays True only while the lists and the pipe are loaded, and is cleared
        ' before the closing CalcolaU call.
        StoCaricando = True


        CaricaCombo()
        CaricaListView_Suggerisci()
        PreparaTooltip()

        ' Both panels are shown first and then hidden only for a pipe with service W and
        ' secondary-user ownership. OK_Button_Click checks PanelPSI.Visible, so the U check is
        ' skipped for such pipes.
        PanelChk.Visible = True
        PanelPSI.Visible = True
        PanelChk.Visible = Not (tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W And tubo.Appartenenza_2013 = clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario)
        PanelPSI.Visible = Not (tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W And tubo.Appartenenza_2013 = clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario)

        CaricaTubo()
        StoCaricando = False
        CalcolaU()

    End Sub
#End Region

#Region "Eventi form"

    ''' <summary>
    ''' Any key except Escape, navigation keys included, marks the form as modified.
    ''' </summary>
    Private Sub frm_Tubo_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode <> Keys.Escape Then
            pModificato = True
        End If
    End Sub

    ''' <summary>
    ''' The point key (46) and the comma key (44) are both turned into Programma.Sep_Dec, so either
    ''' key types the decimal separator. For example, with Sep_Dec = "," a typed "." becomes ",".
    ''' The description box is left out so its punctuation stays literal.
    ''' </summary>
    Private Shadows Sub frm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If txtDescrizione.Focused Then
            Exit Sub
        End If
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then 'punto o virgola
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then
                e.KeyChar = Programma.Sep_Dec
            End If
        End If
    End Sub
    ''' <summary>
    ''' Setting the combos during construction fires handlers that set pModificato, so it is reset
    ''' once the form is on screen.
    ''' </summary>
    Private Sub frm_Tubo_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        pModificato = False
        txtDescrizione.Focus()
    End Sub

    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged
        On Error Resume Next
        pModificato = True
        PreparaPerTipo()
    End Sub

    Private Sub ListView2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ListView_Suggerisci.Click
        ' The sub-item text is converted to Double and back to text. Writing txtLambdaG raises its
        ' TextChanged, which triggers CalcolaU.
        Dim lambda As Double = ListView_Suggerisci.FocusedItem.SubItems.Item(2).Text
        txtLambdaG.Text = lambda

        ListView_Suggerisci.Visible = False
    End Sub

    ''' <summary>
    ''' All twelve layer boxes are disabled first, then the first n pairs are enabled. For example,
    ''' 3 enables layers 1–3 and leaves 4–6 disabled.
    ''' </summary>
    Private Sub cmbNStratiIsolanti_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNStratiIsolanti.SelectedIndexChanged
        On Error Resume Next
        pModificato = True
        txtLambda1.Enabled = False
        txtD1.Enabled = False
        txtLambda2.Enabled = False
        txtD2.Enabled = False
        txtLambda3.Enabled = False
        txtD3.Enabled = False
        txtLambda4.Enabled = False
        txtD4.Enabled = False
        txtLambda5.Enabled = False
        txtD5.Enabled = False
        txtLambda6.Enabled = False
        txtD6.Enabled = False
        If CInt(cmbNStratiIsolanti.Text) >= 1 Then
            txtLambda1.Enabled = True
            txtD1.Enabled = True
        End If
        If CInt(cmbNStratiIsolanti.Text) >= 2 Then
            txtLambda2.Enabled = True
            txtD2.Enabled = True
        End If
        If CInt(cmbNStratiIsolanti.Text) >= 3 Then
            txtLambda3.Enabled = True
            txtD3.Enabled = True
        End If
        If CInt(cmbNStratiIsolanti.Text) >= 4 Then
            txtLambda4.Enabled = True
            txtD4.Enabled = True
        End If
        If CInt(cmbNStratiIsolanti.Text) >= 5 Then
            txtLambda5.Enabled = True
            txtD5.Enabled = True
        End If
        If CInt(cmbNStratiIsolanti.Text) = 6 Then
            txtLambda6.Enabled = True
            txtD6.Enabled = True
        End If


    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next
        Dim L As Single
        Dim U As Single

        If txtDescrizione.Text.Trim = "" Then
            MsgBox(My.Resources.E_necessario_inserire_la_descr0, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            TabControl1.SelectedIndex = 0
            txtDescrizione.Focus()
            Exit Sub
        End If

        ' Non-numeric length leaves L at 0, so it fails the same check as zero or a negative
        ' value.
        If IsNumeric(txtL.Text) Then L = CSng(txtL.Text)
        If L <= 0 Then
            MsgBox(My.Resources.E_necessario_controllare_il_va8, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            TabControl1.SelectedIndex = 1
            txtL.Focus()
            Exit Sub
        End If

        If PanelPSI.Visible Then
            If IsNumeric(txtU.Text) Then U = CSng(txtU.Text)
            ' The literal texts "variabile" and "calcolata" are accepted without a numeric U.
            If txtU.Text <> "variabile" And txtU.Text <> "calcolata" Then
                If U <= 0 Then
                    MsgBox(My.Resources.La_trasmittanza_U_non_può_esse, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    TabControl1.SelectedIndex = 1
                    txtU.Focus()
                    Exit Sub
                End If
            End If
        End If


        ' Saving happens only after every check has passed, and the dialog then closes with OK.
        SalvaTubo()

        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' An unmodified form closes at once. Otherwise answering No keeps the dialog open.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        If pModificato Then
            If MsgBox(Programma.Msgbox_Abbandonare, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub cmbDisposizione_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDisposizione.SelectedIndexChanged
        On Error Resume Next
        pModificato = True
        PanelZonaCompetenza_Enabled()
        ' The opaque-structure panel is enabled only when the chosen placement, converted from its
        ' text, requires a housing structure.
        PanelOpaca.Enabled = clTubazione.E_Disposizione_2013_Richiede_Struttura_di_alloggiamento(clTubazione.E_Disposizione_2013_DaString_aEnum(cmbDisposizione.Text))


    End Sub

    ''' <summary>
    ''' One handler for every thickness, diameter and conductivity box, so any keystroke in them
    ''' calls CalcolaU.
    ''' </summary>
    Private Sub txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtE.TextChanged, txtd.TextChanged, txtz.TextChanged, txtLambda4.TextChanged, txtD4.TextChanged, txtD3.TextChanged, txtLambda3.TextChanged, txtD2.TextChanged, txtLambda2.TextChanged, txtD1.TextChanged, txtLambda1.TextChanged, txtLambdaG.TextChanged, txtD5.TextChanged, txtLambda6.TextChanged, txtD6.TextChanged, txtLambda5.TextChanged
        CalcolaU()
    End Sub


    Private Sub cmbPrecalcolate_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPrecalcolate.SelectedIndexChanged
        CalcolaU()
        pModificato = True
    End Sub

    ''' <summary>
    ''' Automatic U makes txtU read-only, gives it the form's color and recalculates. Manual mode
    ''' gives it back a white, editable box.
    ''' </summary>
    Private Sub chkUAutomatica_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUAutomatica.CheckedChanged
        pModificato = True
        If chkUAutomatica.Checked Then
            txtU.ReadOnly = True
            txtU.BackColor = Me.BackColor
            CalcolaU()
        Else
            txtU.ReadOnly = False
            txtU.BackColor = Color.White
        End If

    End Sub

    ''' <summary>
    ''' Steps cmbTipo forward and wraps round: with 4 items, index 3 goes back to 0.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        On Error Resume Next
        If Me.cmbTipo.SelectedIndex < Me.cmbTipo.Items.Count - 1 Then
            cmbTipo.SelectedIndex = cmbTipo.SelectedIndex + 1
        Else
            cmbTipo.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' These three checkboxes only mark the form as modified.
    ''' </summary>
    Private Sub chkStaffaggiLinea_CheckedChanged(sender As Object, e As EventArgs) Handles chkStaffaggiLinea.CheckedChanged
        pModificato = True
    End Sub

    Private Sub chkValvolaMiscelatrice_CheckedChanged(sender As Object, e As EventArgs) Handles chkValvolaMiscelatrice.CheckedChanged
        pModificato = True
    End Sub

    Private Sub chkPompaCircolazione_CheckedChanged(sender As Object, e As EventArgs) Handles chkPompaCircolazione.CheckedChanged
        pModificato = True
    End Sub

#End Region

End Class
