' Sizes and styles the dialog and fills the hosted CtrCamino from shared data once the form loads.
' It closes with OK when that control raises Finish.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi

Namespace LogicalTool.Camino
Public Class frmPotenzaCamino

    Public Sub New()
        InitializeComponent()

        Me.Text = "CALCOLO DELLA POTENZA DEL CAMINO APERTO"
        Me.Icon = My.Resources.Resources.TRM_epix_logo
        Me.BackColor = CostantiColori.NERO_INTERFACCIA
        Me.Size = New Size(1040, 654)
        Me.InnerBorderVisibility = False
        Me.BorderThickness = 1
    End Sub

    Protected Overrides Sub OnLoad(e As System.EventArgs)
        MyBase.OnLoad(e)

        ' Runs after MyBase.OnLoad, so any Load handlers have already run.
        CtrCamino.New_Load()
    End Sub

    Private Sub CtrCamino_Finish(sender As Object, e As System.EventArgs) Handles CtrCamino.Finish
        MyClass.DialogResult = Windows.Forms.DialogResult.OK
        MyClass.Close()
    End Sub
End Class
End Namespace
