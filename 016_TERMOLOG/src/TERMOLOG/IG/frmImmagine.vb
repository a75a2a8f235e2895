Namespace TERMOLOG.IG
    ''' <summary>Chooses the image file an image element of the drawing shows (immagine: its path).</summary>
    Public Class frmImmagine
        Inherits Form

        Private ReadOnly txtFile As New TextBox With {.Width = 260}

        Public Sub New()
            Text = "Immagine"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            MaximizeBox = False
            MinimizeBox = False
            Dim p As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoSize = True}
            Dim sfoglia As New Button With {.Text = "...", .Width = 30}
            AddHandler sfoglia.Click, Sub()
                                          Using d As New OpenFileDialog With {.Filter = "Immagini|*.png;*.jpg;*.jpeg;*.bmp;*.gif|Tutti i file|*.*"}
                                              If d.ShowDialog(Me) = DialogResult.OK Then txtFile.Text = d.FileName
                                          End Using
                                      End Sub
            Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
            Dim annulla As New Button With {.Text = "Annulla", .DialogResult = DialogResult.Cancel}
            p.Controls.AddRange({txtFile, sfoglia, ok, annulla})
            AcceptButton = ok
            CancelButton = annulla
            Controls.Add(p)
            AutoSize = True
            AutoSizeMode = AutoSizeMode.GrowAndShrink
        End Sub

        Public Property immagine As String
            Get
                Return txtFile.Text
            End Get
            Set(value As String)
                txtFile.Text = value
            End Set
        End Property
    End Class
End Namespace
