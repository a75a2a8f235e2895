' Stand-in for DevComponents.DotNetBar.LabelX: a Windows Forms Label.
Namespace DevComponents.DotNetBar
    Public Class LabelX
        Inherits System.Windows.Forms.Label

        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public Property WordWrap As Boolean

        Private _textAlignment As System.Drawing.StringAlignment

        Public Property TextAlignment As System.Drawing.StringAlignment
            Get
                Return _textAlignment
            End Get
            Set(value As System.Drawing.StringAlignment)
                _textAlignment = value
                TextAlign = {System.Drawing.ContentAlignment.MiddleLeft, System.Drawing.ContentAlignment.MiddleCenter, System.Drawing.ContentAlignment.MiddleRight}(value)
            End Set
        End Property

        Public Property PaddingLeft As Integer
            Get
                Return Padding.Left
            End Get
            Set(value As Integer)
                Padding = New System.Windows.Forms.Padding(value, Padding.Top, Padding.Right, Padding.Bottom)
            End Set
        End Property

        Public Property PaddingTop As Integer
            Get
                Return Padding.Top
            End Get
            Set(value As Integer)
                Padding = New System.Windows.Forms.Padding(Padding.Left, value, Padding.Right, Padding.Bottom)
            End Set
        End Property

        Public Property PaddingRight As Integer
            Get
                Return Padding.Right
            End Get
            Set(value As Integer)
                Padding = New System.Windows.Forms.Padding(Padding.Left, Padding.Top, value, Padding.Bottom)
            End Set
        End Property

        Public Property PaddingBottom As Integer
            Get
                Return Padding.Bottom
            End Get
            Set(value As Integer)
                Padding = New System.Windows.Forms.Padding(Padding.Left, Padding.Top, Padding.Right, value)
            End Set
        End Property
    End Class
End Namespace
