''' <summary>
''' Pulsante sotto il disegno con la struttura in inserimento; il suo menu elenca le strutture inseribili (lista di ig1,
''' "testo|nome") e la scelta passa a ig1.
''' </summary>
Public Class ctrPannelloComandi_PulsanteConMenu
    Inherits System.Windows.Forms.UserControl

    Public ig1 As TERMOLOG.IG.IG
    Public tipo As String
    Public altro As TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA
    Public lista As New List(Of String)

    Private WithEvents btnStruttura As New DevComponents.DotNetBar.ButtonX With {.Dock = DockStyle.Fill}
    Private ReadOnly lblCappotto As New Label With {.Text = "Cappotto", .Dock = DockStyle.Right, .AutoSize = True, .Visible = False}
    Private WithEvents mnuStrutture As New ContextMenuStrip

    Public Sub New()
        Me.Controls.Add(btnStruttura)
        Me.Controls.Add(lblCappotto)
        Me.Size = New Size(400, 30)
    End Sub

    Public Sub New_Load()
        On Error Resume Next
        mnuStrutture.Items.Clear()
        For Each s As String In lista
            mnuStrutture.Items.Add(s.Split("|"c)(0))
        Next
        ' the structure that ig1 holds in insertion stays the one shown
        If lista.Count > 0 AndAlso (btnStruttura.Text = "" OrElse Not mnuStrutture.Items.Cast(Of ToolStripItem).Any(Function(x) x.Text = btnStruttura.Text)) Then
            Seleziona(lista(0).Split("|"c)(0), True)
        ElseIf lista.Count = 0 Then
            btnStruttura.Text = ""
        End If
    End Sub

    Public Sub Seleziona(ByVal nome As String, ByVal passaAlDisegno As Boolean)
        On Error Resume Next
        btnStruttura.Text = nome
        If passaAlDisegno Then ig1.Inserimento_SelezionaStruttura(nome)
    End Sub

    Public Sub MostraCappotto(ByVal mostra As Boolean)
        lblCappotto.Visible = mostra
    End Sub

    Private Sub btnStruttura_Click(sender As Object, e As EventArgs) Handles btnStruttura.Click
        mnuStrutture.Show(btnStruttura, New Point(0, 0), ToolStripDropDownDirection.AboveRight)
    End Sub

    Private Sub mnuStrutture_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnuStrutture.ItemClicked
        Seleziona(e.ClickedItem.Text, True)
    End Sub
End Class
