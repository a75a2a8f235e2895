' Stand-in for DevComponents.DotNetBar.Controls.CheckBoxX: a Windows Forms CheckBox that can show an image per state and hide its text.
Namespace DevComponents.DotNetBar.Controls
    Partial Public Class CheckBoxX
        Inherits System.Windows.Forms.CheckBox

        Public Property CheckBoxStyle As eCheckBoxStyle
        Public Property CheckSignSize As System.Drawing.Size
        Public Property FocusCuesEnabled As Boolean
        Public Property EnableMarkup As Boolean

        Private _imageChecked As System.Drawing.Image
        Private _imageUnChecked As System.Drawing.Image
        Private _text As String
        Private _textVisible As Boolean = True

        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public Property Style As eDotNetBarStyle

        Public Property CheckBoxImageChecked As System.Drawing.Image
            Get
                Return _imageChecked
            End Get
            Set(value As System.Drawing.Image)
                _imageChecked = value
                ShowState()
            End Set
        End Property

        Public Property CheckBoxImageUnChecked As System.Drawing.Image
            Get
                Return _imageUnChecked
            End Get
            Set(value As System.Drawing.Image)
                _imageUnChecked = value
                ShowState()
            End Set
        End Property

        Public Property CheckValue As Object
            Get
                Return If(Checked, CheckValueChecked, CheckValueUnchecked)
            End Get
            Set(value As Object)
                Checked = Object.Equals(value, CheckValueChecked) OrElse (TypeOf value Is String AndAlso String.Equals(CStr(value), CStr(CheckValueChecked), StringComparison.OrdinalIgnoreCase))
            End Set
        End Property
        Public Property CheckValueChecked As Object = "Y"
        Public Property CheckValueUnchecked As Object = "N"

        Public Property TextColor As System.Drawing.Color
            Get
                Return ForeColor
            End Get
            Set(value As System.Drawing.Color)
                ForeColor = value
            End Set
        End Property

        Public Property TextVisible As Boolean
            Get
                Return _textVisible
            End Get
            Set(value As Boolean)
                If value = _textVisible Then Return
                If Not value Then _text = Text : Text = "" Else Text = _text
                _textVisible = value
            End Set
        End Property

        Protected Overrides Sub OnCheckedChanged(e As EventArgs)
            ShowState()
            ' In the radio-button style, checking one box unchecks the other radio boxes of the same container.
            If Checked AndAlso CheckBoxStyle = eCheckBoxStyle.RadioButton AndAlso Parent IsNot Nothing Then
                For Each c As System.Windows.Forms.Control In Parent.Controls
                    Dim altro = TryCast(c, CheckBoxX)
                    If altro IsNot Nothing AndAlso altro IsNot Me AndAlso altro.CheckBoxStyle = eCheckBoxStyle.RadioButton Then altro.Checked = False
                Next
            End If
            MyBase.OnCheckedChanged(e)
        End Sub

        Private Sub ShowState()
            Image = If(Checked, _imageChecked, _imageUnChecked)
        End Sub

        ' Which side of its text the box stands on (right-to-left text puts it on the right).
        Public Property CheckBoxPosition As eCheckBoxPosition
            Get
                Return If(CheckAlign = System.Drawing.ContentAlignment.MiddleRight, eCheckBoxPosition.Right, eCheckBoxPosition.Left)
            End Get
            Set(value As eCheckBoxPosition)
                CheckAlign = If(value = eCheckBoxPosition.Right, System.Drawing.ContentAlignment.MiddleRight, System.Drawing.ContentAlignment.MiddleLeft)
            End Set
        End Property
    End Class
End Namespace
