Imports System.Data.SqlServerCe

''' <summary>
''' Sets the drawing style (fill type, symbol, fill and line colours) of every material of one
''' category in the archive database pathDBSuCuiLavorare.
''' </summary>
Public Class frmMaterialiStili
    Inherits RensaTra.LogicalForm

    Public Property pathDBSuCuiLavorare As String
    Public Property categoria As String

    Private numTipoFill As New NumericUpDown With {.Maximum = 100}
    Private numSimbolo As New NumericUpDown With {.Maximum = 100}
    Private WithEvents btnColoreFill As New Button With {.Text = "Colore riempimento", .BackColor = Color.White}
    Private WithEvents btnColoreLinea As New Button With {.Text = "Colore linea", .BackColor = Color.Black, .ForeColor = Color.White}
    Private WithEvents btnOK As New Button With {.Text = "OK"}

    Public Sub New()
        Text = "Stile dei materiali"
        Dim pannello As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown}
        pannello.Controls.AddRange(New Control() {New Label With {.Text = "Riempimento"}, numTipoFill, New Label With {.Text = "Simbolo"}, numSimbolo, btnColoreFill, btnColoreLinea, btnOK})
        Controls.Add(pannello)
    End Sub

    Private Sub btnColore_Click(sender As Object, e As EventArgs) Handles btnColoreFill.Click, btnColoreLinea.Click
        Using dlg As New ColorDialog With {.Color = CType(sender, Button).BackColor}
            If dlg.ShowDialog() = DialogResult.OK Then CType(sender, Button).BackColor = dlg.Color
        End Using
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Using cn As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(pathDBSuCuiLavorare), cmd As New SqlCeCommand("UPDATE [Materiali] SET TipoFill=@tipo, Simbolo=@simbolo, ColoreFill=@fill, ColoreLinea=@linea WHERE Categoria=@categoria", cn)
            cmd.Parameters.AddWithValue("@tipo", CInt(numTipoFill.Value))
            cmd.Parameters.AddWithValue("@simbolo", CInt(numSimbolo.Value))
            cmd.Parameters.AddWithValue("@fill", btnColoreFill.BackColor.ToArgb)
            cmd.Parameters.AddWithValue("@linea", btnColoreLinea.BackColor.ToArgb)
            cmd.Parameters.AddWithValue("@categoria", categoria)
            cmd.ExecuteNonQuery()
        End Using
        DialogResult = DialogResult.OK
    End Sub

End Class
