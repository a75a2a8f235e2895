' Hosts the material-association control CtrAssociaMateriali1 in a dialog and drives it. When the
' form is shown it asks the control to load. OK has the control save, then closes with an OK
' result. Cancel closes with a Cancel result without saving.
Imports TERMOLOG.GENERALE
Imports Bralerex.XCAD2D
Imports TERMOLOG.Archivi

Namespace TERMOLOG.IG
Public Class frmImportaIFC_AssociaMateriali
    Inherits RensaTra.LogicalForm

#Enable Warning BC42105 ' Funzione senza valori restituiti possibilità di un'espressione senza effetto 
#Enable Warning BC42106 ' Funzione senza valori restituiti possibilità di un'espressione senza effetto

    Public Property Modificato As Boolean

    Public Sub New()
        InitializeComponent()
        InitForm()
    End Sub

    ''' <summary>
    ''' Loading runs on Shown rather than in the constructor, so it happens after the form is first
    ''' displayed.
    ''' </summary>
    Private Sub frmImportaIFC_AssociaMateriali_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        CtrAssociaMateriali1.New_Load()
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The control saves before DialogResult is set. If Registra throws, the next two lines are
        ' skipped and the dialog neither closes nor reports OK.
        CtrAssociaMateriali1.Registra()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub InitForm()
    End Sub
    Public Sub New_Load()

    End Sub
    Private Sub Mostra()

    End Sub
    Private Sub Registra()

    End Sub


End Class
End Namespace
