' The drawing's edit dialogs (callout, measuring segment, dimension, construction line) share this form: the element's
' properties in a property grid, as the model classes mark them (Browsable, DisplayName, Category), with OK and Annulla.
' The grid edits the element itself; Annulla leaves the caller to undo (its Undo_KillLast).
Public Class frmProprieta
    Inherits RensaTra.LogicalForm

    Protected ReadOnly Griglia As New PropertyGrid With {.Dock = DockStyle.Fill, .ToolbarVisible = False, .HelpVisible = True}
    Protected ReadOnly PanelPulsanti As New Panel With {.Dock = DockStyle.Bottom, .Height = 40}
    Friend WithEvents OK_Button As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Size = New Size(90, 28)}
    Friend WithEvents Cancel_Button As New Button With {.Text = "Annulla", .DialogResult = DialogResult.Cancel, .Size = New Size(90, 28)}

    Public Sub New()
        Me.Size = New Size(420, 460)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ShowInTaskbar = False
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Cancel_Button.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        OK_Button.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Cancel_Button.Location = New Point(PanelPulsanti.Width - 100, 6)
        OK_Button.Location = New Point(PanelPulsanti.Width - 196, 6)
        PanelPulsanti.Controls.Add(OK_Button)
        PanelPulsanti.Controls.Add(Cancel_Button)
        Controls.Add(Griglia)
        Controls.Add(PanelPulsanti)
        AcceptButton = OK_Button
        CancelButton = Cancel_Button
    End Sub

    ' The element shown; set by the typed property of each dialog.
    Protected Property Elemento As Object
        Get
            Return Griglia.SelectedObject
        End Get
        Set(value As Object)
            Griglia.SelectedObject = value
        End Set
    End Property
End Class
