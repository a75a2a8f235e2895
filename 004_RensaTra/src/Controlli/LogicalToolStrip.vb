' Tool strip that turns its expand, collapse and search controls into events for the host form. It
' also stretches the search box to fill the width that the other visible items leave. Resizing, or
' setting either Abilita property, recomputes that width. The separator shows only when both
' groups are enabled.
Imports System.ComponentModel

Namespace Controlli
<ToolboxItem(True)> _
Public Class LogicalToolStrip

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)
        Me.FillTxtRicerca()

    End Sub

    Private Sub FillTxtRicerca()
        ' Any failing statement is skipped and the next one runs, so a layout error never reaches
        ' the caller.
        On Error Resume Next
        ' Example: a display width of 400 with a box margin of 4 gives 396. If the other visible
        ' items take 150 plus 10 of margins, the box gets 236.
        Dim w As Integer = Me.DisplayRectangle.Width - Me.txtRicerca.Margin.Horizontal

        For Each i As ToolStripItem In Me.Items
            If i.Visible AndAlso i IsNot Me.txtRicerca Then
                w -= (i.Width + i.Margin.Horizontal)
            End If
        Next
        ' When the other items fill or overflow the strip, w is zero or less and the box keeps its
        ' previous width.
        If w > 0 Then
            Me.txtRicerca.Width = w
        End If
        Me.PerformLayout()
    End Sub

    Public Event ComprimiTutto As EventHandler
    Public Event EspandiTutto As EventHandler
    Public Event EspandiComprimiSelezione As EventHandler

    ''' <summary>
    ''' The event carries the query text; an empty string signals that the search was cleared.
    ''' </summary>
    Public Event Ricerca(ByVal testoRicerca As String)

    Private _abilitaEspandiComprimi As Boolean = True
    <System.ComponentModel.Category("Aspetto")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(True)> _
    <System.ComponentModel.Description("Abilita i bottoni per espandere e comprimere.")> _
        Public Property AbilitaEspandiComprimi() As Boolean
        Get
            AbilitaEspandiComprimi = _abilitaEspandiComprimi
        End Get
        Set(ByVal Value As Boolean)
            _abilitaEspandiComprimi = Value
            btnEspandi.Visible = Value
            btnComprimi.Visible = Value
            btnEspandiComprimi.Visible = Value

            ' Both setters apply the same rule, so the separator is right whichever property
            ' changes last.
            Separator.Visible = (_abilitaEspandiComprimi AndAlso _abilitaRicerca)
            ' Hiding the buttons frees space, so the box width is recomputed, but only while the
            ' box is visible.
            If _abilitaRicerca Then
                FillTxtRicerca()
            End If
        End Set
    End Property

    Private _abilitaRicerca As Boolean = True
    <System.ComponentModel.Category("Aspetto")>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DefaultValue(True)>
    <System.ComponentModel.Description("Abilita il campo di ricerca.")>
        Public Property AbilitaRicerca() As Boolean
        Get
            AbilitaRicerca = _abilitaRicerca
        End Get
        Set(ByVal Value As Boolean)
            _abilitaRicerca = Value
            txtRicerca.Visible = Value
            btnCancellaRicerca.Visible = Value

            Separator.Visible = (_abilitaEspandiComprimi AndAlso _abilitaRicerca)
            If _abilitaRicerca Then
                FillTxtRicerca()
            End If
        End Set
    End Property

    Private Sub btnComprimi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComprimi.Click
        RaiseEvent ComprimiTutto(Me, EventArgs.Empty)
    End Sub

    Private Sub btnEspandi_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEspandi.Click
        RaiseEvent EspandiTutto(Me, EventArgs.Empty)
    End Sub
    Private Sub btnEspandiComprimi_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEspandiComprimi.Click
        RaiseEvent EspandiComprimiSelezione(Me, EventArgs.Empty)
    End Sub

    Private Sub btnCancellaRicerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancellaRicerca.Click
        On Error Resume Next
        Me.txtRicerca.Text = String.Empty
        ' The event is raised with empty text so that listeners can reset their filter.
        RaiseEvent Ricerca(String.Empty)
    End Sub

    Private Sub txtRicerca_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRicerca.KeyDown
        On Error Resume Next
        ' A search fires only on Enter, not on each keystroke.
        If (e.KeyCode = Keys.Enter) Then
            RaiseEvent Ricerca(Me.txtRicerca.Text)
        End If
    End Sub

    Private Sub txtRicerca_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRicerca.Enter
        On Error Resume Next
        ' Selecting the old query on focus lets new typing replace it.
        If (Not String.IsNullOrEmpty(Me.txtRicerca.Text)) Then
            Me.txtRicerca.SelectAll()
        End If
    End Sub

End Class
End Namespace
