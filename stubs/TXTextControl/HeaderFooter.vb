' Stand-in for TXTextControl.HeaderFooter: a header or footer: its text (with page number fields), font and alignment.
Namespace TXTextControl
    Partial Public Class HeaderFooter
        Private ReadOnly owner As TextControl

        Friend Sub New(tc As TextControl, kind As HeaderFooterType)
            owner = tc
            Type = kind
            Selection = New Selection(Me)
            PageNumberFields = New PageNumberFieldCollection(Me)
        End Sub

        Public ReadOnly Property Type As HeaderFooterType
        Public ReadOnly Property Selection As Selection
        Public ReadOnly Property PageNumberFields As PageNumberFieldCollection

        ''' <summary>Text pieces (String) and page number fields, in order.</summary>
        Friend ReadOnly Parts As New List(Of Object)
        Friend FontName As String = "Arial"
        Friend FontSize As Integer = 200
        Friend Alignment As HorizontalAlignment

        ''' <summary>The text with page numbers shown for the given page.</summary>
        Public Function GetText(Optional page As Integer = 1, Optional pages As Integer = 1) As String
            Return String.Concat(Parts.Select(Function(p) PartText(p, page, pages)))
        End Function

        Private Shared Function PartText(p As Object, Optional page As Integer = 1, Optional pages As Integer = 1) As String
            If Not TypeOf p Is PageNumberField Then Return CStr(p)
            Dim f = CType(p, PageNumberField)
            Return CStr(If(f.ShowNumberOfPages, pages, f.StartNumber - 1 + page))
        End Function

        ''' <summary>Takes the text typed in the header/footer's box: the stretch that differs from GetText() replaces what it covers (a page number field it cuts is removed).</summary>
        Friend Sub SetTypedText(typed As String)
            Dim old = GetText(), s = 0, e = 0
            While s < old.Length AndAlso s < typed.Length AndAlso old(s) = typed(s) : s += 1 : End While
            While e < old.Length - s AndAlso e < typed.Length - s AndAlso old(old.Length - 1 - e) = typed(typed.Length - 1 - e) : e += 1 : End While
            Dim before As New List(Of Object), after As New List(Of Object), at = 0
            For Each p In Parts
                Dim atoms As IEnumerable(Of Object) = If(TypeOf p Is PageNumberField, {p}, CStr(p).Cast(Of Object)())
                For Each a In atoms
                    Dim l = If(TypeOf a Is Char, 1, PartText(a).Length)
                    If at + l <= s Then
                        before.Add(a)
                    ElseIf at >= old.Length - e Then
                        after.Add(a)
                    End If
                    at += l
                Next
            Next
            Parts.Clear()
            For Each a In before.Concat(typed.Substring(s, typed.Length - s - e).Cast(Of Object)()).Concat(after)
                If Not TypeOf a Is Char Then
                    Parts.Add(a)
                ElseIf Parts.Count > 0 AndAlso TypeOf Parts(Parts.Count - 1) Is String Then
                    Parts(Parts.Count - 1) = CStr(Parts(Parts.Count - 1)) & CStr(a)
                Else
                    Parts.Add(CStr(a))
                End If
            Next
            PageNumberFields.RemoveAll(Function(f) Not Parts.Contains(f))
        End Sub

        ''' <summary>Shows a change made by code in the header/footer's box, while it is edited.</summary>
        Friend Sub NotifyChanged()
            owner.HeaderFooterChanged(Me)
        End Sub

        ''' <summary>Makes this header/footer the one being edited (raises HeaderFooterActivated).</summary>
        Public Sub Activate()
            owner.ActivateHeaderFooter(Me)
        End Sub

        Public Sub Deactivate()
            owner.ActivateHeaderFooter(Nothing)
        End Sub
    End Class
End Namespace
