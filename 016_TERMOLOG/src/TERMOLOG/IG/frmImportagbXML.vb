Namespace TERMOLOG.IG
    ''' <summary>
    ''' Asks to confirm the import of the gbXML file nomeFile into the current project, which replaces its buildings
    ''' and zones: OK goes on, Annulla stops the import.
    ''' </summary>
    Public Class frmImportagbXML
        Inherits Form

        Private ReadOnly lblFile As New Label With {.AutoSize = True}

        Public Sub New()
            Text = "Importa gbXML"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            MaximizeBox = False
            MinimizeBox = False
            Dim p As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoSize = True}
            Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
            Dim annulla As New Button With {.Text = "Annulla", .DialogResult = DialogResult.Cancel}
            p.Controls.AddRange({lblFile, ok, annulla})
            AcceptButton = ok
            CancelButton = annulla
            Controls.Add(p)
            AutoSize = True
            AutoSizeMode = AutoSizeMode.GrowAndShrink
        End Sub

        Public Property nomeFile As String
            Get
                Return lblFile.Text
            End Get
            Set(value As String)
                lblFile.Text = value
            End Set
        End Property
    End Class
End Namespace
