' Estimates a building envelope's average heat demand after an improvement, and the percentage
' saving against a current value. Two groups of checkboxes (envelope quality CheckBoxX1–X3,
' building type CheckBoxX4–X6) trigger Calcola on every change. Calcola picks a per-zone table to
' set qmedionuovo, then derives percentuale and the "from/to" label. qmedio and zona are public
' fields not assigned here, so they must already hold their values before any checkbox changes.
Imports DevComponents.DotNetBar
Imports RensaTra
Imports TERMOLOG.Archivi

Namespace TERMOLOG.Impianti
Public Class frmScenarioInvolucro

    ''' <summary>
    ''' Table value for the chosen quality and building type, in W/m² as the label shows; it is 0
    ''' when either group has no checked box.
    ''' </summary>
    Public qmedionuovo As Single
    ''' <summary>
    ''' Baseline average for the percentage; when it is 0, percentuale is not recomputed.
    ''' </summary>
    Public qmedio As Single
    ''' <summary>
    ''' Percentage saving, never below 0; it keeps its previous value whenever qmedio is 0.
    ''' </summary>
    Public percentuale As Single
    ''' <summary>
    ''' Selects the table: 0, 1 and 2 use CalcolaZonaC, 3 uses CalcolaZonaD, and any other value,
    ''' negatives included, uses CalcolaZonaE.
    ''' </summary>
    Public zona As Integer

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    ''' <summary>
    ''' Shared by the three building-type boxes; OK is enabled only when at least one box in each of
    ''' the two groups is checked.
    ''' </summary>
    Private Sub CheckBoxX6_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxX4.CheckedChanged, CheckBoxX5.CheckedChanged, CheckBoxX6.CheckedChanged
        Calcola()
        OK_Button.Enabled = (CheckBoxX1.Checked Or CheckBoxX2.Checked Or CheckBoxX3.Checked) And (CheckBoxX4.Checked Or CheckBoxX5.Checked Or CheckBoxX6.Checked)
    End Sub

    ''' <summary>
    ''' Same body as the building-type handler, so either group's changes recalculate and re-check
    ''' the OK condition identically.
    ''' </summary>
    Private Sub CheckBoxX1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxX1.CheckedChanged, CheckBoxX2.CheckedChanged, CheckBoxX3.CheckedChanged
        Calcola()
        OK_Button.Enabled = (CheckBoxX1.Checked Or CheckBoxX2.Checked Or CheckBoxX3.Checked) And (CheckBoxX4.Checked Or CheckBoxX5.Checked Or CheckBoxX6.Checked)
    End Sub

    ''' <summary>
    ''' Example: zona 3 with CheckBoxX2 and CheckBoxX5 gives qmedionuovo 50; with qmedio 80,
    ''' percentuale = 100 * (1 - 50/80) = 37.5, and the label reads "Da 80.00 W/m² a 50.00 W/m²" in
    ''' the current culture's format.
    ''' </summary>
    Private Sub Calcola()
        On Error Resume Next

        Select Case zona
            Case 0, 1, 2 ' dalla A alla C
                CalcolaZonaC()
            Case 3
                CalcolaZonaD()
            Case Else
                CalcolaZonaE()
        End Select


        ' Skipping the division when the baseline is 0 avoids a division by zero.
        If Not qmedio = 0 Then
            percentuale = 100 * (1 - qmedionuovo / qmedio)
        End If

        ' A new value above the baseline would give a negative saving: qmedio 40 and qmedionuovo
        ' 50 give -25, which becomes 0 and hides the label.
        If percentuale < 0 Then percentuale = 0

        ' The text is rewritten only for a non-zero saving, so a hidden label keeps whatever text
        ' it last had.
        If Not percentuale = 0 Then lblRisultato.Text = String.Format("Da {0} W/m² a {1} W/m²", qmedio.ToString("N2"), qmedionuovo.ToString("N2"))
        lblRisultato.Visible = Not percentuale = 0
    End Sub

    ''' <summary>
    ''' Select Case True takes the first checked box in order, so if more than one box in a group is
    ''' checked, the lower-numbered one wins (CheckBoxX1 over CheckBoxX2, CheckBoxX4 over
    ''' CheckBoxX5).
    ''' </summary>
    Private Sub CalcolaZonaC()
        On Error Resume Next

        ' Resetting first means an incomplete selection yields 0 rather than the value from an
        ' earlier selection.
        qmedionuovo = 0

        Select Case True
            Case CheckBoxX1.Checked ' ottima qualità dell'involucro
                Select Case True
                    Case CheckBoxX4.Checked ' Edificio unifamiliare 
                        qmedionuovo = 22.5
                    Case CheckBoxX5.Checked ' Villetta a schiera	
                        qmedionuovo = 15
                    Case CheckBoxX6.Checked ' Appartamento condominiale	
                        qmedionuovo = 16
                End Select
            Case CheckBoxX2.Checked ' media qualità dell'involucro
                Select Case True
                    Case CheckBoxX4.Checked ' Edificio unifamiliare 
                        qmedionuovo = 55
                    Case CheckBoxX5.Checked ' Villetta a schiera	
                        qmedionuovo = 40
                    Case CheckBoxX6.Checked ' Appartamento condominiale	
                        qmedionuovo = 40
                End Select
            Case CheckBoxX3.Checked ' scarsa qualità dell'involucro
                Select Case True
                    Case CheckBoxX4.Checked ' Edificio unifamiliare 
                        qmedionuovo = 85
                    Case CheckBoxX5.Checked ' Villetta a schiera	
                        qmedionuovo = 60
                    Case CheckBoxX6.Checked ' Appartamento condominiale	
                        qmedionuovo = 55
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Same selection rule as CalcolaZonaC; each value here is higher than its counterpart in that
    ''' table.
    ''' </summary>
    Private Sub CalcolaZonaD()
        On Error Resume Next

        qmedionuovo = 0

        Select Case True
            Case CheckBoxX1.Checked ' ottima qualità dell'involucro
                Select Case True
                    Case CheckBoxX4.Checked ' Edificio unifamiliare 
                        qmedionuovo = 32.5
                    Case CheckBoxX5.Checked ' Villetta a schiera	
                        qmedionuovo = 20
                    Case CheckBoxX6.Checked ' Appartamento condominiale	
                        qmedionuovo = 20
                End Select
            Case CheckBoxX2.Checked ' media qualità dell'involucro
                Select Case True
                    Case CheckBoxX4.Checked ' Edificio unifamiliare 
                        qmedionuovo = 75
                    Case CheckBoxX5.Checked ' Villetta a schiera	
                        qmedionuovo = 50
                    Case CheckBoxX6.Checked ' Appartamento condominiale	
                        qmedionuovo = 50
                End Select
            Case CheckBoxX3.Checked ' scarsa qualità dell'involucro
                Select Case True
                    Case CheckBoxX4.Checked ' Edificio unifamiliare 
                        qmedionuovo = 112.5
                    Case CheckBoxX5.Checked ' Villetta a schiera	
                        qmedionuovo = 80
                    Case CheckBoxX6.Checked ' Appartamento condominiale	
                        qmedionuovo = 72.5
                End Select
        End Select


    End Sub

    ''' <summary>
    ''' Same selection rule again; each value here is higher than its counterpart in CalcolaZonaD,
    ''' so this table gives the largest figures of the three.
    ''' </summary>
    Private Sub CalcolaZonaE()
        On Error Resume Next

        qmedionuovo = 0

        Select Case True
            Case CheckBoxX1.Checked ' ottima qualità dell'involucro
                Select Case True
                    Case CheckBoxX4.Checked ' Edificio unifamiliare 
                        qmedionuovo = 40
                    Case CheckBoxX5.Checked ' Villetta a schiera	
                        qmedionuovo = 30
                    Case CheckBoxX6.Checked ' Appartamento condominiale	
                        qmedionuovo = 27.5
                End Select
            Case CheckBoxX2.Checked ' media qualità dell'involucro
                Select Case True
                    Case CheckBoxX4.Checked ' Edificio unifamiliare 
                        qmedionuovo = 95
                    Case CheckBoxX5.Checked ' Villetta a schiera	
                        qmedionuovo = 65
                    Case CheckBoxX6.Checked ' Appartamento condominiale	
                        qmedionuovo = 62.5
                End Select
            Case CheckBoxX3.Checked ' scarsa qualità dell'involucro
                Select Case True
                    Case CheckBoxX4.Checked ' Edificio unifamiliare 
                        qmedionuovo = 140
                    Case CheckBoxX5.Checked ' Villetta a schiera	
                        qmedionuovo = 100
                    Case CheckBoxX6.Checked ' Appartamento condominiale	
                        qmedionuovo = 90
                End Select
        End Select
    End Sub

End Class
End Namespace
