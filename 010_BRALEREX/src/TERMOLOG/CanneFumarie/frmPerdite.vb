' Dialog wrapped around the CtrPerditeCarico1 control: it passes ElencoPerdite to the control when
' shown, and on OK runs the calculation, copies the result into Z and asks the control to save.
Imports RensaTra
Imports TERMOLOG.Archivi.Vettori
Namespace TERMOLOG.CanneFumarie
Public Class frmPerdite
  Inherits LogicalForm

  Public Sub New()
    InitializeComponent()
    init_Form()
  End Sub
  Private Sub init_Form()

  End Sub
  Private Sub Calcola()
    CtrPerditeCarico1.calcola()
    Z = CtrPerditeCarico1.Z
  End Sub

  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
    Calcola()
    CtrPerditeCarico1.Registra()

    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Public Property ElencoPerdite As List(Of Archivi.CanneFumarie.Accidentalita)

  ''' <summary>
  ''' Set only when OK is pressed, from the control's result, so after Cancel it stays at its
  ''' default of zero.
  ''' </summary>
  Public Property Z As Double

  Private Sub frmPerdite_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    On Error Resume Next
    ' This runs on Shown rather than in the constructor, so a caller can set ElencoPerdite after
    ' creating the form.
    CtrPerditeCarico1.ElencoPerdite = Me.ElencoPerdite
    CtrPerditeCarico1.New_Load()
  End Sub

End Class
End Namespace
