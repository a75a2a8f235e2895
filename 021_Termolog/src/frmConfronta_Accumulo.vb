' Written from its callers (ctrGestioneGeneratori, ctrConfrontaIntervento): the dialog that edits one storage
' tank of the current building, given by its position in Accumuli (idAccumulo), with the plant panel's tank editor
' (ctrIMPIANTO_AccumuloRisc); OK registers the tank and closes with DialogResult.OK.
Imports TERMOLOG.Archivi

Public Class frmConfronta_Accumulo
    Inherits RensaTra.LogicalForm

    Friend WithEvents CtrIMPIANTO_AccumuloRisc1 As ctrIMPIANTO_AccumuloRisc
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button

    ''' <summary>Position of the tank in ClGlobal.edificio.Accumuli.</summary>
    Public Property idAccumulo As Integer = -1

    Public Sub New()
        MyBase.New()
        CtrIMPIANTO_AccumuloRisc1 = New ctrIMPIANTO_AccumuloRisc With {.Dock = DockStyle.Fill, .BackColor = Drawing.Color.White}
        OK_Button = New Button With {.Text = "OK", .Width = 90, .Dock = DockStyle.Right}
        Cancel_Button = New Button With {.Text = "Annulla", .Width = 90, .Dock = DockStyle.Right}
        Dim pnlBottoni As New Panel With {.Dock = DockStyle.Bottom, .Height = 32, .Padding = New Padding(4)}
        pnlBottoni.Controls.Add(OK_Button)
        pnlBottoni.Controls.Add(Cancel_Button)
        Me.Controls.Add(CtrIMPIANTO_AccumuloRisc1)
        Me.Controls.Add(pnlBottoni)
        Me.AcceptButton = OK_Button
        Me.CancelButton = Cancel_Button
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Size = New Drawing.Size(760, 640)
        Me.Text = My.Resources.Sistema_di_accumulo
    End Sub

    Private Sub frmConfronta_Accumulo_Load(sender As Object, e As EventArgs) Handles Me.Load
        If idAccumulo < 0 OrElse idAccumulo >= ClGlobal.edificio.Accumuli.Count Then
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
            Return
        End If
        Dim acc As cl_Accumulo = ClGlobal.edificio.Accumuli(idAccumulo)
        CtrIMPIANTO_AccumuloRisc1.Accumulo = acc
        CtrIMPIANTO_AccumuloRisc1.New_Load(acc.Tipo)
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If Not CtrIMPIANTO_AccumuloRisc1.Registra() Then Exit Sub
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
