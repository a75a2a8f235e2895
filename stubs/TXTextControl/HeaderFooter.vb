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
            Dim sb As New System.Text.StringBuilder()
            For Each p In Parts
                If TypeOf p Is PageNumberField Then
                    Dim f = CType(p, PageNumberField)
                    sb.Append(If(f.ShowNumberOfPages, pages, f.StartNumber - 1 + page))
                Else
                    sb.Append(CStr(p))
                End If
            Next
            Return sb.ToString()
        End Function

        ''' <summary>Makes this header/footer the one being edited (raises HeaderFooterActivated).</summary>
        Public Sub Activate()
            owner.ActivateHeaderFooter(Me)
        End Sub

        Public Sub Deactivate()
            owner.ActivateHeaderFooter(Nothing)
        End Sub
    End Class
End Namespace
