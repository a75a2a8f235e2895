' Stand-in for DevComponents.DotNetBar.CheckBoxItem: a check box of a bar, with an image per state.
Namespace DevComponents.DotNetBar
    Public Class CheckBoxItem
        Inherits BaseItem

        Private _checked As Boolean

        Public Event CheckedChanged As EventHandler(Of CheckBoxChangeEventArgs)

        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(value As Boolean)
                If value = _checked Then Return
                _checked = value
                SpegniGliAltri()
                RaiseEvent CheckedChanged(Me, New CheckBoxChangeEventArgs(Me, eEventSource.Code))
            End Set
        End Property
        Public Property CheckBoxImageChecked As System.Drawing.Image
        Public Property CheckBoxImageUnChecked As System.Drawing.Image
        ' named by part 007 (Antincendio)
        Public Property CheckSignSize As System.Drawing.Size
        Public Property Stretch As Boolean

        Public Sub SetChecked(ByVal valore As Boolean, ByVal origine As eEventSource)
            Checked = valore
        End Sub

        ''' <summary>A click on the box that shows the item: it checks (a radio-style item) or toggles it, as the mouse
        ''' does, and raises Click.</summary>
        Friend Sub CliccatoDallUtente()
            If AutoCheck Then
                Dim nuovo = If(CheckBoxStyle = eCheckBoxStyle.RadioButton, True, Not _checked)
                If nuovo <> _checked Then
                    _checked = nuovo
                    SpegniGliAltri()
                    RaiseEvent CheckedChanged(Me, New CheckBoxChangeEventArgs(Me, eEventSource.Mouse))
                End If
            End If
            RaiseClick()
        End Sub

        ''' <summary>A radio-style item checked unchecks the other radio-style items of the item that holds it.</summary>
        Private Sub SpegniGliAltri()
            If Not _checked OrElse CheckBoxStyle <> eCheckBoxStyle.RadioButton OrElse Parent Is Nothing Then Return
            For Each altro In Parent.SubItems.OfType(Of CheckBoxItem)()
                If altro IsNot Me AndAlso altro.CheckBoxStyle = eCheckBoxStyle.RadioButton Then altro.Checked = False
            Next
        End Sub

        Public Property CheckBoxStyle As eCheckBoxStyle = eCheckBoxStyle.CheckBox
        Public Property CheckBoxPosition As eCheckBoxPosition = eCheckBoxPosition.Left
        Public Property TextVisible As Boolean = True
        Public Property AutoCheck As Boolean = True
        Public Property Cursor As System.Windows.Forms.Cursor

        Public Property CheckState As System.Windows.Forms.CheckState
            Get
                Return If(Checked, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
            End Get
            Set(value As System.Windows.Forms.CheckState)
                Checked = value <> System.Windows.Forms.CheckState.Unchecked
            End Set
        End Property
    End Class
End Namespace
