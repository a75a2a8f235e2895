''' <summary>
''' Wizard page: which junction of the window is studied (Tipo, an E_TIPO_SERRAMENTO value): sill, jamb or lintel.
''' </summary>
Public Class ctrWizard_TipoSerramento
    Inherits System.Windows.Forms.UserControl

    Private ReadOnly opzioni As New List(Of System.Windows.Forms.RadioButton)

    Public Sub New()
        Dim p As New System.Windows.Forms.FlowLayoutPanel With {.Dock = System.Windows.Forms.DockStyle.Fill, .FlowDirection = System.Windows.Forms.FlowDirection.TopDown, .Padding = New System.Windows.Forms.Padding(20)}
        For Each t In {"Davanzale (nodo inferiore del serramento)", "Spalla (nodo laterale del serramento)", "Architrave (nodo superiore del serramento)"}
            Dim r As New System.Windows.Forms.RadioButton With {.Text = t, .AutoSize = True}
            opzioni.Add(r)
            p.Controls.Add(r)
        Next
        opzioni(0).Checked = True
        Controls.Add(p)
    End Sub

    Public Property Tipo As Integer
        Get
            Return opzioni.FindIndex(Function(r) r.Checked)
        End Get
        Set(value As Integer)
            If value >= 0 AndAlso value < opzioni.Count Then opzioni(value).Checked = True
        End Set
    End Property
End Class
