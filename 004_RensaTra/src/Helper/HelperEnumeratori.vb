Imports System.ComponentModel

Namespace Helper
    ''' <summary>
    ''' Combo and list items made from an enumeration, one per member in its order, shown by the member's Description.
    ''' </summary>
    Public Module HelperEnumeratori

        ''' <summary>One member of the enumeration: Key is the member itself, Text its description.</summary>
        Public Class VoceEnumeratore
            Public Property Key As Object
            Public Property Text As String
            Public Overrides Function ToString() As String
                Return Text
            End Function
        End Class

        Private Function Voci(ByVal tipo As Type) As List(Of VoceEnumeratore)
            Dim lista As New List(Of VoceEnumeratore)
            For Each v As [Enum] In [Enum].GetValues(tipo)
                Dim campo = tipo.GetField(v.ToString())
                Dim attr = If(campo Is Nothing, Nothing, CType(Attribute.GetCustomAttribute(campo, GetType(DescriptionAttribute)), DescriptionAttribute))
                lista.Add(New VoceEnumeratore With {.Key = v, .Text = If(attr Is Nothing, v.ToString(), attr.Description)})
            Next
            Return lista
        End Function

        ''' <summary>Fills the combo with the members of tipo; SelectedValue is then the member.</summary>
        Public Sub FillCombo(ByVal cmb As ComboBox, ByVal tipo As Type)
            cmb.DataSource = Nothing
            cmb.DisplayMember = "Text"
            cmb.ValueMember = "Key"
            cmb.DataSource = Voci(tipo)
        End Sub

        ''' <summary>Adds the members of tipo (as their descriptions) to the items, in the enumeration's order.</summary>
        Public Sub FillCollection(ByVal items As ComboBox.ObjectCollection, ByVal tipo As Type)
            For Each v In Voci(tipo)
                items.Add(v)
            Next
        End Sub

    End Module
End Namespace
