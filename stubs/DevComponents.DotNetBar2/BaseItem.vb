' Stand-in for DevComponents.DotNetBar.BaseItem: the item of bars and menus, a component with text, image, sub-items and a Click event.
Namespace DevComponents.DotNetBar
    Public Class BaseItem
        Inherits System.ComponentModel.Component

        ' The control that shows the item, and where in it; a bare item is shown by none.
        Public Property ContainerControl As Object
        Public Property DisplayRectangle As System.Drawing.Rectangle
        Public Property Size As System.Drawing.Size

        Public Property Name As String
        Public Property Tooltip As String

        ' the control that shows the item redraws it when its text, visibility or enabled state is set later
        Friend Event Cambiato As EventHandler
        Private _text As String
        Private _visible As Boolean = True
        Private _enabled As Boolean = True

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
                RaiseEvent Cambiato(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                RaiseEvent Cambiato(Me, EventArgs.Empty)
            End Set
        End Property
        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                RaiseEvent Cambiato(Me, EventArgs.Empty)
            End Set
        End Property
        Public Property GlobalItem As Boolean
        Public Property Tag As Object
        Public ReadOnly Property SubItems As New SubItemsCollection()

        Public Event Click As EventHandler

        ''' <summary>What the bars show on the item's button: its text, or, for an item shown by its image alone (the images
        ''' are blank), its tooltip's header, else the last word of its name (cmdRegistra, btn_Registra: Registra).</summary>
        Friend Function Didascalia() As String
            If Not String.IsNullOrEmpty(Text) Then Return Text
            Dim info As SuperTooltipInfo = Nothing
            If SuperTooltip.DiOgniElemento.TryGetValue(Me, info) AndAlso Not String.IsNullOrEmpty(info.HeaderText) Then Return info.HeaderText
            If Not String.IsNullOrEmpty(Tooltip) Then Return Tooltip
            If String.IsNullOrEmpty(Name) Then Return ""
            If Not Name.Contains("_") Then Return System.Text.RegularExpressions.Regex.Replace(Name, "^[a-z]+(?=[A-Z])", "")
            Return Name.Substring(Name.LastIndexOf("_"c) + 1)
        End Function

        Public Overridable Sub RaiseClick()
            OnClick(EventArgs.Empty)
        End Sub

        Public Sub RaiseClick(source As eEventSource)
            RaiseClick()
        End Sub

        Protected Overridable Sub OnClick(e As EventArgs)
            RaiseEvent Click(Me, e)
        End Sub
    End Class
End Namespace
