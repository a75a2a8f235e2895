Namespace TERMOLOG.IG
    ''' <summary>
    ''' The levels wizard: adds to the building (ClGlobal.edificio) the number of levels asked, each with the net height and
    ''' slab given, one over the other; Sfondo tells whether a drawing is to be imported under them next.
    ''' </summary>
    Public Class frmEdificio_Livelli
        Inherits Form

        Private ReadOnly numLivelli As New NumericUpDown With {.Minimum = 1, .Maximum = 100, .Value = 1}
        Private ReadOnly numHNetta As New NumericUpDown With {.DecimalPlaces = 2, .Maximum = 100, .Increment = 0.05D, .Value = 2.7D}
        Private ReadOnly numHSof As New NumericUpDown With {.DecimalPlaces = 2, .Maximum = 10, .Increment = 0.05D, .Value = 0.3D}
        Private ReadOnly chkSfondo As New CheckBox With {.Text = "Importa un disegno di sfondo", .AutoSize = True}

        Public Sub New()
            Text = "Livelli dell'edificio"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            MaximizeBox = False
            MinimizeBox = False
            Dim p As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .AutoSize = True}
            p.Controls.Add(New Label With {.Text = "Numero di livelli", .AutoSize = True})
            p.Controls.Add(numLivelli)
            p.Controls.Add(New Label With {.Text = "Altezza netta [m]", .AutoSize = True})
            p.Controls.Add(numHNetta)
            p.Controls.Add(New Label With {.Text = "Spessore solaio [m]", .AutoSize = True})
            p.Controls.Add(numHSof)
            p.Controls.Add(chkSfondo)
            p.SetColumnSpan(chkSfondo, 2)
            Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
            Dim annulla As New Button With {.Text = "Annulla", .DialogResult = DialogResult.Cancel}
            p.Controls.Add(ok)
            p.Controls.Add(annulla)
            AcceptButton = ok
            CancelButton = annulla
            Controls.Add(p)
            AutoSize = True
            AutoSizeMode = AutoSizeMode.GrowAndShrink
            AddHandler ok.Click, Sub() CreaLivelli()
        End Sub

        Public ReadOnly Property Sfondo As Boolean
            Get
                Return chkSfondo.Checked
            End Get
        End Property

        Private Sub CreaLivelli()
            Dim ed = ClGlobal.edificio
            For i As Integer = 1 To CInt(numLivelli.Value)
                Dim l As New Archivi.Edificio.Livello
                l.Nome = ed.Livelli.GetNomeNuovo("")
                l.hNetta = numHNetta.Value
                l.hSof = numHSof.Value
                If ed.Livelli.Count > 0 Then
                    Dim sotto = ed.Livelli(ed.Livelli.Count - 1)
                    l.Quota = sotto.Quota + sotto.hNetta + sotto.hSof
                End If
                ed.Livelli.Add(l)
                ed.SettaQuotaZero(l)
            Next
            ed.RicalcolaQuote()
        End Sub
    End Class
End Namespace
