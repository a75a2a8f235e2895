' Stand-in for TXTextControl.StatusBar: shows page, section, line and column of the caret of the TextControl it is given.
Namespace TXTextControl
    Public Class StatusBar
        Inherits System.Windows.Forms.StatusStrip

        Private ReadOnly label As New System.Windows.Forms.ToolStripStatusLabel()
        Private _tc As TextControl
        Public Property BorderStyle As StatusBarBorderStyle

        Public Sub New()
            Items.Add(label)
        End Sub

        Public Property PageText As String = "Page "
        Public Property PageCounterText As String = " of "
        Public Property SectionText As String = "Section "
        Public Property SectionCounterText As String = " of "
        Public Property LineText As String = "Line "
        Public Property ColumnText As String = "Column "

        Public Property TextControl As TextControl
            Get
                Return _tc
            End Get
            Set(value As TextControl)
                If _tc IsNot Nothing Then RemoveHandler _tc.InputPositionChanged, AddressOf UpdateText
                _tc = value
                If _tc IsNot Nothing Then AddHandler _tc.InputPositionChanged, AddressOf UpdateText
                UpdateText(Me, EventArgs.Empty)
            End Set
        End Property

        Private Sub UpdateText(sender As Object, e As EventArgs)
            If _tc Is Nothing Then Return
            Dim p = _tc.SelectionStart
            Dim line = _tc.GetLineFromCharIndex(p)
            Dim col = p - _tc.GetFirstCharIndexFromLine(line)
            Dim page = _tc.Text.Substring(0, System.Math.Min(p, _tc.TextLength)).Count(Function(c) c = ChrW(12)) + 1
            label.Text = PageText & page & PageCounterText & _tc.Pages & "   " & SectionText & _tc.Sections.GetItem().Number & SectionCounterText & _tc.Sections.Count & "   " & LineText & (line + 1) & "   " & ColumnText & (col + 1)
        End Sub
    End Class
End Namespace
