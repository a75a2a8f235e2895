' Stand-in for TXTextControl.Selection: the selected text of the control (or the insertion point of a header/footer): position, text, font and loading at the caret.
Namespace TXTextControl
    Partial Public Class Selection
        Private ReadOnly tc As TextControl
        Private ReadOnly hf As HeaderFooter

        Friend Sub New(owner As TextControl)
            tc = owner
            ParagraphFormat = New ParagraphFormat(Me)
        End Sub

        Friend Sub New(owner As HeaderFooter)
            hf = owner
            ParagraphFormat = New ParagraphFormat(Me)
        End Sub

        ''' <summary>A range (start, length) to give to TextControl.Selection, which selects it.</summary>
        Public Sub New(start As Integer, length As Integer)
            RichiestoStart = start
            RichiestoLength = length
            ParagraphFormat = New ParagraphFormat(Me)
        End Sub
        Friend ReadOnly RichiestoStart As Integer
        Friend ReadOnly RichiestoLength As Integer

        Public ReadOnly Property ParagraphFormat As ParagraphFormat

        ''' <summary>0-based caret position; setting it empties the selection.</summary>
        Public Property Start As Integer
            Get
                If tc Is Nothing Then Return hf.GetText().Length
                Return tc.SelectionStart
            End Get
            Set(value As Integer)
                If tc Is Nothing Then Return
                tc.Select(System.Math.Max(0, System.Math.Min(value, tc.TextLength)), 0)
            End Set
        End Property

        Public Property Length As Integer
            Get
                If tc Is Nothing Then Return 0
                Return tc.SelectionLength
            End Get
            Set(value As Integer)
                If tc Is Nothing Then Return
                tc.SelectionLength = value
            End Set
        End Property

        ''' <summary>The selected text; setting it replaces the selection (a form feed is a page break) and leaves the caret after it.</summary>
        Public Property Text As String
            Get
                If tc Is Nothing Then Return ""
                Return tc.SelectedText
            End Get
            Set(value As String)
                value = If(value, "")
                If tc Is Nothing Then
                    hf.Parts.Add(value)
                    hf.NotifyChanged()
                    Return
                End If
                Dim s = tc.SelectionStart
                tc.ReplaceRange(s, tc.SelectionLength, value.Replace(vbCrLf, vbLf))
                tc.Select(s + value.Replace(vbCrLf, vbLf).Length, 0)
            End Set
        End Property

        Public Property FontName As String
            Get
                If tc Is Nothing Then Return hf.FontName
                Return If(tc.SelectionFont, tc.Font).Name
            End Get
            Set(value As String)
                If tc Is Nothing Then
                    hf.FontName = value
                Else
                    Dim f = If(tc.SelectionFont, tc.Font)
                    tc.SelectionFont = New System.Drawing.Font(value, f.Size, f.Style)
                End If
            End Set
        End Property

        ''' <summary>Font size in twips (20 per point).</summary>
        Public Property FontSize As Integer
            Get
                If tc Is Nothing Then Return hf.FontSize
                Return CInt(If(tc.SelectionFont, tc.Font).SizeInPoints * 20)
            End Get
            Set(value As Integer)
                If tc Is Nothing Then
                    hf.FontSize = value
                Else
                    Dim f = If(tc.SelectionFont, tc.Font)
                    tc.SelectionFont = New System.Drawing.Font(f.FontFamily, value / 20.0F, f.Style, System.Drawing.GraphicsUnit.Point)
                End If
            End Set
        End Property

        Public Property Bold As Boolean
            Get
                Return tc IsNot Nothing AndAlso If(tc.SelectionFont, tc.Font).Bold
            End Get
            Set(value As Boolean)
                If tc Is Nothing Then Return
                Dim f = If(tc.SelectionFont, tc.Font)
                tc.SelectionFont = New System.Drawing.Font(f, If(value, f.Style Or System.Drawing.FontStyle.Bold, f.Style And Not System.Drawing.FontStyle.Bold))
            End Set
        End Property

        Friend Function GetAlignment() As HorizontalAlignment
            If tc Is Nothing Then Return hf.Alignment
            Dim a = System.Windows.Forms.HorizontalAlignment.Left
            Try
                a = tc.SelectionAlignment
            Catch ex As NullReferenceException
            End Try
            Select Case a
                Case System.Windows.Forms.HorizontalAlignment.Center : Return HorizontalAlignment.Center
                Case System.Windows.Forms.HorizontalAlignment.Right : Return HorizontalAlignment.Right
                Case Else : Return HorizontalAlignment.Left
            End Select
        End Function

        Friend Sub SetAlignment(value As HorizontalAlignment)
            If tc Is Nothing Then
                hf.Alignment = value
                Return
            End If
            tc.SelectionAlignment = If(value = HorizontalAlignment.Center, System.Windows.Forms.HorizontalAlignment.Center, If(value = HorizontalAlignment.Right, System.Windows.Forms.HorizontalAlignment.Right, System.Windows.Forms.HorizontalAlignment.Left))
        End Sub

        ''' <summary>Inserts the file's content in place of the selection.</summary>
        Public Sub Load(fileName As String, streamType As StreamType, Optional settings As LoadSettings = Nothing)
            If tc Is Nothing Then Return
            Dim other As New TextControl()
            other.Load(fileName, streamType, settings)
            tc.InsertFrom(other)
        End Sub

        ''' <summary>Inserts the content of a string (RTF, HTML or plain text) in place of the selection.</summary>
        Public Sub Load(content As String, stringStreamType As StringStreamType)
            If tc Is Nothing Then Return
            Dim other As New TextControl()
            other.Load(content, stringStreamType)
            tc.InsertFrom(other)
        End Sub

        Public Sub Save(fileName As String, streamType As StreamType)
            If tc Is Nothing Then Return
            Dim other As New TextControl()
            other.Rtf = tc.SelectedRtf
            other.Save(fileName, streamType)
        End Sub

        ''' <summary>The name of the paragraph style at the selection: the stand-in keeps no styles but the one it is given.</summary>
        Public Property FormattingStyle As String = "[Normal]"
    End Class
End Namespace
