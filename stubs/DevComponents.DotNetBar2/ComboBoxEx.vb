' Stand-in for DevComponents.DotNetBar.Controls.ComboBoxEx: a Windows Forms ComboBox; with nothing chosen it shows its
' watermark text (grey, inside the box).
Namespace DevComponents.DotNetBar.Controls
    Public Class ComboBoxEx
        Inherits System.Windows.Forms.ComboBox

        Public Property AutoItemHeight As Boolean

        Public ReadOnly Property IsPopupOpen As Boolean
            Get
                Return DroppedDown
            End Get
        End Property
        Public Property DisableInternalDrawing As Boolean

        Public Property Style As eDotNetBarStyle
        Public Property FocusCuesEnabled As Boolean
        Public Property WatermarkEnabled As Boolean = True
        Public Property UseCustomBackColor As Boolean
        Public Property DropDownColumns As String

        ''' <summary>Raised as the list is about to drop down; cancelling keeps it closed.</summary>
        Public Event BeforeMultiColumnPopupOpen As System.ComponentModel.CancelEventHandler

        Protected Overrides Sub OnDropDown(e As EventArgs)
            Dim c As New System.ComponentModel.CancelEventArgs()
            RaiseEvent BeforeMultiColumnPopupOpen(Me, c)
            If c.Cancel Then
                If IsHandleCreated Then BeginInvoke(New Action(Sub() DroppedDown = False))
                Return
            End If
            MyBase.OnDropDown(e)
            RaiseEvent DropDownChange(Me, True)
        End Sub

        Public Property WatermarkBehavior As eWatermarkBehavior
        Public Property WatermarkFont As System.Drawing.Font
        Public Property WatermarkText As String
            Get
                Return _watermarkText
            End Get
            Set(value As String)
                _watermarkText = If(value, "")
                Invalidate()
            End Set
        End Property
        Private _watermarkText As String = ""

        ' The watermark is drawn over the text part of the box (not its button), with no child control: a change
        ' listener that hooks only leaf controls keeps seeing the box.
        Private Function MostraWatermark() As Boolean
            Return WatermarkEnabled AndAlso Not String.IsNullOrEmpty(WatermarkText) AndAlso SelectedIndex < 0 AndAlso (DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList OrElse Text = "")
        End Function

        Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
            MyBase.WndProc(m)
            If m.Msg = &HF AndAlso MostraWatermark() Then
                Dim r As New System.Drawing.Rectangle(2, 2, Math.Max(0, Width - System.Windows.Forms.SystemInformation.VerticalScrollBarWidth - 4), Math.Max(0, Height - 4))
                Using g As System.Drawing.Graphics = CreateGraphics()
                    System.Windows.Forms.TextRenderer.DrawText(g, WatermarkText, If(WatermarkFont, Font), r, System.Drawing.SystemColors.GrayText, System.Windows.Forms.TextFormatFlags.VerticalCenter Or System.Windows.Forms.TextFormatFlags.Left Or System.Windows.Forms.TextFormatFlags.EndEllipsis)
                End Using
            End If
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        ' Owner-drawn like the original: each item is drawn as its text, on one line (Mono's TextRenderer wraps a text
        ' without SingleLine, so a long item showed two clipped half-lines in the box).
        Protected Overrides Sub OnDrawItem(e As System.Windows.Forms.DrawItemEventArgs)
            e.DrawBackground()
            If e.Index >= 0 Then System.Windows.Forms.TextRenderer.DrawText(e.Graphics, GetItemText(Items(e.Index)), e.Font, e.Bounds, e.ForeColor, System.Windows.Forms.TextFormatFlags.VerticalCenter Or System.Windows.Forms.TextFormatFlags.SingleLine)
            MyBase.OnDrawItem(e)
        End Sub
        Public Property MultiColumnDisplayControl As AdvTree.AdvTree
        Public Property DropDownColumnsHeaders As String
        Public Property EnablePopupResize As Boolean = True

        ' named by part 028 (solar): gives the focus back to the form
        Public Sub ReleaseFocus()
            If Focused AndAlso Parent IsNot Nothing Then Parent.SelectNextControl(Me, True, True, True, True)
        End Sub

        ''' <summary>Raised as the list drops down (True) and closes (False).</summary>
        Public Event DropDownChange(sender As Object, Expanded As Boolean)

        Protected Overrides Sub OnDropDownClosed(e As EventArgs)
            MyBase.OnDropDownClosed(e)
            RaiseEvent DropDownChange(Me, False)
        End Sub

        ''' <summary>Raised before the selection moves to another item, while SelectedItem is still the outgoing one; cancelling keeps it.</summary>
        Public Event SelectionChanging(sender As Object, e As AdvTree.AdvTreeNodeCancelEventArgs)
        Private _indicePrecedente As Integer = -1
        Private _inCambio As Boolean

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            If _inCambio Then Return
            If SelectionChangingEvent IsNot Nothing AndAlso _indicePrecedente >= 0 AndAlso _indicePrecedente < Items.Count AndAlso _indicePrecedente <> SelectedIndex Then
                Dim nuovo As Integer = SelectedIndex
                Dim c As New AdvTree.AdvTreeNodeCancelEventArgs(Nothing)
                _inCambio = True
                SelectedIndex = _indicePrecedente
                RaiseEvent SelectionChanging(Me, c)
                If Not c.Cancel Then SelectedIndex = nuovo
                _inCambio = False
                If c.Cancel Then Return
            End If
            _indicePrecedente = SelectedIndex
            MyBase.OnSelectedIndexChanged(e)
            Invalidate()
            ' The text part shows the chosen item from its start (Mono leaves the caret at its end, showing a long item's tail).
            If DropDownStyle <> System.Windows.Forms.ComboBoxStyle.DropDownList AndAlso IsHandleCreated Then [Select](0, 0)
        End Sub

        ' Enter and Escape close the list and leave the choice as it was, as in the real control: Mono's text part forgets the
        ' chosen index on any character it gets, and a list without one looks the character up among its items (matching a
        ' "-" item), so their characters reach neither.
        Protected Overrides Sub OnKeyPress(e As System.Windows.Forms.KeyPressEventArgs)
            Dim tasto As Boolean = e.KeyChar = ChrW(13) OrElse e.KeyChar = ChrW(27)
            If Not tasto OrElse DropDownStyle <> System.Windows.Forms.ComboBoxStyle.DropDownList Then MyBase.OnKeyPress(e)
            If tasto Then e.Handled = True
        End Sub
    End Class
End Namespace
