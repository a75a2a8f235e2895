' Stand-in for DevComponents.DotNetBar.ButtonItem: a button of a bar or menu.
Namespace DevComponents.DotNetBar
    Partial Public Class ButtonItem
        Inherits BaseItem

        Public Property AutoDisposeImages As Boolean
        Public Property AutoExpandOnClick As Boolean
        Public Property ColorTable As eButtonColor
        Public Property ForeColor As System.Drawing.Color
        Public Property ImagePaddingHorizontal As Integer
        Public Property ImagePaddingVertical As Integer
        Public Property PopupAnimation As ePopupAnimation
        Public Property RibbonWordWrap As Boolean = True
        Public Property Stretch As Boolean
        Public Property Style As eDotNetBarStyle
        Public Property HotTrackingStyle As eHotTrackingStyle

        Public Property Image As System.Drawing.Image
        Private _checked As Boolean
        Public Event CheckedChanged As EventHandler
        Public Event PopupShowing As EventHandler
        Public Event ExpandChange As EventHandler

        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(value As Boolean)
                If _checked = value Then Return
                _checked = value
                RaiseEvent CheckedChanged(Me, EventArgs.Empty)
            End Set
        End Property
        Public Property ImageIndex As Integer = -1
        Public Property ImagePosition As eImagePosition
        Public Property ImageFixedSize As System.Drawing.Size
        Public Property ButtonStyle As eButtonStyle
        Public Property Cursor As System.Windows.Forms.Cursor
        Public Property SubItemsExpandWidth As Integer
        Public Property AutoCheckOnClick As Boolean
        Public Property PopupSide As ePopupSide

        Public Event QueryPopupClose As EventHandler(Of Events.CancelableEventSourceArgs)
        Public Event PopupClose As EventHandler
        Private _popup As System.Windows.Forms.ToolStripDropDown
        Private _closingByCode As Boolean

        ''' <summary>Shows the sub-items as a drop-down at the screen point: hosted controls as they are, other items as menu entries.</summary>
        Public Sub PopupMenu(screenPoint As System.Drawing.Point)
            ClosePopup()
            RaiseEvent PopupShowing(Me, EventArgs.Empty)
            ' raised before the entries are made: its handlers give the sub-items their texts
            RaiseEvent ExpandChange(Me, EventArgs.Empty)
            Dim dd As New System.Windows.Forms.ToolStripDropDownMenu()
            For Each item As BaseItem In SubItems
                Dim it As BaseItem = item
                Dim host = TryCast(it, ControlContainerItem)
                If host IsNot Nothing AndAlso host.Control IsNot Nothing Then
                    dd.Items.Add(New System.Windows.Forms.ToolStripControlHost(host.Control))
                ElseIf it.Visible Then
                    ' a text in markup (<br/>, <font>...) shown as its plain words
                    Dim testo = System.Text.RegularExpressions.Regex.Replace(If(it.Text, ""), "<br\s*/?>", " - ", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                    ' a check box item is shown with its check and clicked as the user clicks it (it turns over)
                    Dim casella = TryCast(it, CheckBoxItem)
                    Dim voce = dd.Items.Add(System.Net.WebUtility.HtmlDecode(System.Text.RegularExpressions.Regex.Replace(testo, "<[^>]+>", "")), Nothing, Sub() If casella IsNot Nothing Then casella.CliccatoDallUtente() Else it.RaiseClick())
                    If casella IsNot Nothing Then DirectCast(voce, System.Windows.Forms.ToolStripMenuItem).Checked = casella.Checked
                End If
            Next
            AddHandler dd.Closing, Sub(s, e)
                                       Dim a As New Events.CancelableEventSourceArgs(If(_closingByCode, eEventSource.Code, eEventSource.Mouse))
                                       RaiseEvent QueryPopupClose(Me, a)
                                       e.Cancel = a.Cancel
                                   End Sub
            AddHandler dd.Closed, Sub()
                                      If _popup Is dd Then _popup = Nothing
                                      RaiseEvent PopupClose(Me, EventArgs.Empty)
                                      RaiseEvent ExpandChange(Me, EventArgs.Empty)
                                  End Sub
            _popup = dd
            dd.Show(screenPoint)
        End Sub

        Public Sub ClosePopup()
            If _popup Is Nothing Then Return
            _closingByCode = True
            Try
                _popup.Close()
            Finally
                _closingByCode = False
            End Try
        End Sub

        ' An item with AutoCheckOnClick toggles Checked on each click.
        Protected Overrides Sub OnClick(e As EventArgs)
            If AutoCheckOnClick Then Checked = Not Checked
            MyBase.OnClick(e)
        End Sub

        Public Sub New()
        End Sub

        Public Sub New(name As String, text As String)
            Me.Name = name
            Me.Text = text
        End Sub
        ' named by part 007 (Antincendio)
        Public Property AutoHide As Boolean
        Public Property ShowTabsOnly As Boolean
    End Class
End Namespace
