' Stand-in for Syncfusion.Windows.Forms.Tools.ToolStripCheckBox: a tool strip item hosting a Windows Forms CheckBox.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class ToolStripCheckBox
        Inherits System.Windows.Forms.ToolStripControlHost

        Public Event CheckedChanged As EventHandler

        Public Sub New()
            MyBase.New(New System.Windows.Forms.CheckBox With {.BackColor = System.Drawing.Color.Transparent})
            AddHandler CheckBox.CheckedChanged, Sub(s, e) RaiseEvent CheckedChanged(Me, e)
        End Sub

        Public ReadOnly Property CheckBox As System.Windows.Forms.CheckBox
            Get
                Return CType(Control, System.Windows.Forms.CheckBox)
            End Get
        End Property

        Public Property Checked As Boolean
            Get
                Return CheckBox.Checked
            End Get
            Set(value As Boolean)
                CheckBox.Checked = value
            End Set
        End Property
    End Class
End Namespace
