Namespace Controlli

    ''' <summary>
    ''' A panel whose background may be transparent (the parent shows through where it has no colour of its own),
    ''' made by the designers with their components container. Written from its callers (021's structure form):
    ''' the class was not in the sources.
    ''' </summary>
    Public Class PanelTrasparente
        Inherits System.Windows.Forms.Panel

        Public Sub New()
            MyBase.New()
            SetStyle(System.Windows.Forms.ControlStyles.SupportsTransparentBackColor, True)
        End Sub

        Public Sub New(container As System.ComponentModel.IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Protected Overrides ReadOnly Property CreateParams As System.Windows.Forms.CreateParams
            Get
                Dim cp = MyBase.CreateParams
                ' WS_EX_TRANSPARENT: the windows below are painted first
                cp.ExStyle = cp.ExStyle Or &H20
                Return cp
            End Get
        End Property

    End Class

End Namespace
