' Stand-in for DevComponents.DotNetBar.ComboBoxItem: a bar item hosting a ComboBoxEx.
Namespace DevComponents.DotNetBar
    Public Class ComboBoxItem
        Inherits BaseItem

        Public ReadOnly Property ComboBoxEx As New Controls.ComboBoxEx With {.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList}

        Public Event SelectedIndexChanged As EventHandler

        Public Property ItemHeight As Integer
        Public Property DropDownHeight As Integer

        Public Property ComboWidth As Integer
            Get
                Return ComboBoxEx.Width
            End Get
            Set(value As Integer)
                ComboBoxEx.Width = value
            End Set
        End Property

        Public Sub New()
            AddHandler ComboBoxEx.SelectedIndexChanged, Sub(s, e) RaiseEvent SelectedIndexChanged(Me, e)
        End Sub

        ' An entry of a ComboBoxEx list, shown by its text.
        Public Sub New(name As String, text As String)
            Me.New()
            Me.Name = name
            Me.Text = text
        End Sub

        Public Overrides Function ToString() As String
            Return Text
        End Function

        Public ReadOnly Property Items As System.Windows.Forms.ComboBox.ObjectCollection
            Get
                Return ComboBoxEx.Items
            End Get
        End Property

        Public Property SelectedIndex As Integer
            Get
                Return ComboBoxEx.SelectedIndex
            End Get
            Set(value As Integer)
                ComboBoxEx.SelectedIndex = value
            End Set
        End Property

        ' The hosted list's display member and selection.
        Public Property DisplayMember As String
            Get
                Return ComboBoxEx.DisplayMember
            End Get
            Set(value As String)
                ComboBoxEx.DisplayMember = value
            End Set
        End Property

        Public Property SelectedItem As Object
            Get
                Return ComboBoxEx.SelectedItem
            End Get
            Set(value As Object)
                ComboBoxEx.SelectedItem = value
            End Set
        End Property

        ' The hosted combo's list width and its watermark settings.
        Public Property DropDownWidth As Integer
            Get
                Return ComboBoxEx.DropDownWidth
            End Get
            Set(value As Integer)
                ComboBoxEx.DropDownWidth = value
            End Set
        End Property

        Public Property WatermarkBehavior As eWatermarkBehavior
            Get
                Return ComboBoxEx.WatermarkBehavior
            End Get
            Set(value As eWatermarkBehavior)
                ComboBoxEx.WatermarkBehavior = value
            End Set
        End Property

        Public Property WatermarkFont As System.Drawing.Font
            Get
                Return ComboBoxEx.WatermarkFont
            End Get
            Set(value As System.Drawing.Font)
                ComboBoxEx.WatermarkFont = value
            End Set
        End Property

        ' An entry made by its name alone (021's general-data panel sets its Text after).
        Public Sub New(name As String)
            Me.New()
            Me.Name = name
        End Sub

        ' Where the item sits in its bar (021's surface panel sets it).
        Public Property ItemAlignment As eItemAlignment
    End Class
End Namespace
