' Stand-in for Syncfusion.Windows.Forms.ScrollBarWrapper: what GridControl.HScrollBar and VScrollBar hand out; its range goes to the grid's own scroll bar, InnerScrollBar.
Namespace Syncfusion.Windows.Forms
    Public Class ScrollBarWrapper
        Public Sub New(inner As System.Windows.Forms.ScrollBar)
            InnerScrollBar = inner
        End Sub

        Public ReadOnly Property InnerScrollBar As System.Windows.Forms.ScrollBar

        Public Property Maximum As Integer
            Get
                Return InnerScrollBar.Maximum
            End Get
            Set(value As Integer)
                InnerScrollBar.Maximum = value
            End Set
        End Property

        ' named by 021 (ctrWizard_OCRColonne, ctrWizard_TabulaStratigrafie): whether the grid's scroll bar is enabled
        Public Property Enabled As Boolean
            Get
                Return InnerScrollBar.Enabled
            End Get
            Set(value As Boolean)
                InnerScrollBar.Enabled = value
            End Set
        End Property

        Public Property Minimum As Integer
            Get
                Return InnerScrollBar.Minimum
            End Get
            Set(value As Integer)
                InnerScrollBar.Minimum = value
            End Set
        End Property
    End Class
End Namespace
