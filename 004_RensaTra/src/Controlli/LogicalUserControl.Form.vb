Namespace Controlli

    ''' <summary>
    ''' A panel shown alone in a dialog (MostraInForm): OK checks (Controlla) and stores (Registra) the panel and closes
    ''' the dialog with OK; the panel itself may press OK with RaisePerformOk.
    ''' </summary>
    Partial Public Class LogicalUserControl

        Public Event PerformOk As EventHandler

        Public Overridable ReadOnly Property ButtonOK_Text As String
            Get
                Return "OK"
            End Get
        End Property

        Protected Sub RaisePerformOk()
            RaiseEvent PerformOk(Me, EventArgs.Empty)
        End Sub

        Public Shared Function MostraInForm(ByVal ctr As LogicalUserControl, ByVal titolo As String, ByVal ridimensionabile As Boolean) As DialogResult
            Using f As New Form With {.Text = titolo, .StartPosition = FormStartPosition.CenterParent, .ShowInTaskbar = False,
                                      .MinimizeBox = False, .MaximizeBox = ridimensionabile,
                                      .FormBorderStyle = If(ridimensionabile, FormBorderStyle.Sizable, FormBorderStyle.FixedDialog)}
                Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 34}
                Dim ok As New Button With {.Text = ctr.ButtonOK_Text, .AutoSize = True}
                Dim annulla As New Button With {.Text = "Annulla", .DialogResult = DialogResult.Cancel}
                pnl.Controls.Add(annulla)
                pnl.Controls.Add(ok)
                f.CancelButton = annulla
                f.ClientSize = New Size(ctr.Width, ctr.Height + pnl.Height)
                ctr.Dock = DockStyle.Fill
                f.Controls.Add(ctr)
                f.Controls.Add(pnl)
                Dim conferma As EventHandler = Sub()
                                                   If Not ctr.Controlla() Then Exit Sub
                                                   ctr.Registra()
                                                   f.DialogResult = DialogResult.OK
                                               End Sub
                AddHandler ok.Click, conferma
                AddHandler ctr.PerformOk, conferma
                ctr.New_Load()
                Dim r As DialogResult = f.ShowDialog()
                RemoveHandler ctr.PerformOk, conferma
                f.Controls.Remove(ctr)
                Return r
            End Using
        End Function

    End Class

End Namespace
