' Sizes a hot-water storage tank from consumption per person, number of persons and the user type
' chosen in cmbTipoUtenza. The caller sets the four input properties and shows the dialog. Each
' combo selection change recalculates the volume and writes it, rounded, into txtV. Volume
' recalculates once more and returns txtV's text as a number.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports RensaTra

Namespace TERMOLOG.Solare
Public Class frmCalcoloAccumulo
    Inherits LogicalForm

    ''' <summary>
    ''' Inputs read on every recalculation; set them before the form loads, because Load already
    ''' triggers one.
    ''' </summary>
    Public Property ConsumoMedioPersona As Double
    Public Property NPersoneACS As Integer
    Public Property TemperaturaAcqua As Double
    Public Property TemperaturaAcquaSorgente As Double

    Public ReadOnly Property Volume() As Single
        Get
            CalcolaV()

            Return txtV.Text
        End Get
    End Property

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Me.KeyPress
        ' Formats 1.1 under the current culture and takes its second character, the decimal
        ' separator, so a typed period or comma (codes 46 and 44) is replaced by it.
        Dim D As String = Mid(CStr(1.1), 2, 1)

        If (Asc(e.KeyChar) = 46) Or (Asc(e.KeyChar) = 44) Then
            If Not e.KeyChar.ToString.Equals(D) Then e.KeyChar = CChar(D)
        End If
    End Sub

    Private Sub CalcolaV()
        On Error Resume Next

        txtV.Text = Format(CalcolaBollitore(), "N0")

    End Sub

    ''' <summary>
    ''' The temperature difference multiplies and then divides, so it cancels, leaving persons ×
    ''' consumption × Cap / (Cap + Ccm). Example: 50 per person, 4 persons, index 0 (Cap 2, Ccm 1.5)
    ''' gives 200 × 2 / 3.5 ≈ 114.3, returned as 114.
    ''' </summary>
    Public Function CalcolaBollitore() As Integer
        On Error Resume Next

        Dim Cap As Single, Ccm As Single

        ' Only indices 0 to 7 set the coefficients; any other index leaves both at zero.
        Select Case cmbTipoUtenza.SelectedIndex
            Case 0
                Ccm = 1.5
                Cap = 2.0
            Case 1
                Ccm = 1.5
                Cap = 2.0
            Case 2
                Ccm = 2.5
                Cap = 2.0
            Case 3
                Ccm = 2.0
                Cap = 2.0
            Case 4
                Ccm = 4.0
                Cap = 2.0
            Case 5
                Ccm = 2.0
                Cap = 2.0
            Case 6
                Ccm = 0.3
                Cap = 1.5
            Case 7
                Ccm = 0.3
                Cap = 4.0
        End Select

        Dim o_Q As Single = ConsumoMedioPersona * NPersoneACS
        Dim o_QBol As Single = o_Q * (TemperaturaAcqua - TemperaturaAcquaSorgente)
        Dim o_Vpotenz As Single = o_QBol / (Cap + Ccm)
        Dim o_Vutilizz As Single = o_Vpotenz * Cap
        Dim o_Vreale As Double = o_Vutilizz / (TemperaturaAcqua - TemperaturaAcquaSorgente)

        Return o_Vreale

    End Function

    Private Sub cmbTemperaturaAcquaAccumulo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTemperaturaAcquaAccumulo.SelectedIndexChanged
        CalcolaV()
    End Sub

    Private Sub cmbTipoUtenza_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipoUtenza.SelectedIndexChanged
        CalcolaV()
    End Sub

    Private Sub frmCalcoloAccumulo_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Changing the index fires SelectedIndexChanged, which computes the first volume shown.
        cmbTipoUtenza.SelectedIndex = 0
        cmbTemperaturaAcquaAccumulo.SelectedIndex = 0
    End Sub
End Class
End Namespace
