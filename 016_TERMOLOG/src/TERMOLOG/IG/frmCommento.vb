Namespace TERMOLOG.IG
    ''' <summary>A comment written on the drawing: its text, font (FontDialog1), line colour and thickness.</summary>
    Public Class frmCommento
        Inherits Form

        Public ReadOnly FontDialog1 As New FontDialog
        Private ReadOnly txtCommento As New TextBox With {.Multiline = True, .Width = 260, .Height = 80}
        Private ReadOnly numSpessore As New NumericUpDown With {.DecimalPlaces = 1, .Minimum = 0, .Maximum = 50, .Value = 1}
        Private ReadOnly btnColore As New Button With {.Text = "Colore", .BackColor = Color.Black}

        Public Sub New()
            Text = "Commento"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            MaximizeBox = False
            MinimizeBox = False
            Dim p As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoSize = True, .FlowDirection = FlowDirection.TopDown}
            Dim btnFont As New Button With {.Text = "Carattere"}
            AddHandler btnFont.Click, Sub() FontDialog1.ShowDialog(Me)
            AddHandler btnColore.Click, Sub()
                                            Using d As New ColorDialog With {.Color = btnColore.BackColor}
                                                If d.ShowDialog(Me) = DialogResult.OK Then btnColore.BackColor = d.Color
                                            End Using
                                        End Sub
            Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
            Dim annulla As New Button With {.Text = "Annulla", .DialogResult = DialogResult.Cancel}
            p.Controls.AddRange({txtCommento, btnFont, btnColore, numSpessore, ok, annulla})
            AcceptButton = ok
            CancelButton = annulla
            Controls.Add(p)
            AutoSize = True
            AutoSizeMode = AutoSizeMode.GrowAndShrink
        End Sub

        Public Property Commento As String
            Get
                Return txtCommento.Text
            End Get
            Set(value As String)
                txtCommento.Text = value
            End Set
        End Property

        Public Property Colore As Color
            Get
                Return btnColore.BackColor
            End Get
            Set(value As Color)
                btnColore.BackColor = value
            End Set
        End Property

        Public Property Spessore As Single
            Get
                Return CSng(numSpessore.Value)
            End Get
            Set(value As Single)
                numSpessore.Value = CDec(Math.Max(0, Math.Min(50, value)))
            End Set
        End Property
    End Class
End Namespace
