Namespace Helper.HelperEnumeratori
    ''' <summary>
    ''' Fills the drop-down lists from an enumeration: one ElementoCombo for each value, its Key the
    ''' value and its text the Description of the member (the member's name when it has none). A member marked
    ''' Browsable(False) (added only so that older names compile) is not offered.
    ''' </summary>
    Public Module HelperEnumeratori

        Public Sub FillCombo(ByVal cmb As ComboBox, ByVal EnumType As Type)
            cmb.Items.Clear()
            For Each valore As [Enum] In [Enum].GetValues(EnumType)
                If Not Offerto(valore) Then Continue For
                cmb.Items.Add(New Classi.ElementoCombo With {.Key = Convert.ToInt32(valore), .Text = Descrizione(valore)})
            Next
            cmb.DisplayMember = "Text"
            cmb.ValueMember = "Key"
        End Sub

        ''' <summary>Adds one ElementoCombo for each value of the enumeration to the items of a list.</summary>
        Public Sub FillCollection(ByVal elementi As ComboBox.ObjectCollection, ByVal EnumType As Type)
            For Each valore As [Enum] In [Enum].GetValues(EnumType)
                If Not Offerto(valore) Then Continue For
                elementi.Add(New Classi.ElementoCombo With {.Key = Convert.ToInt32(valore), .Text = Descrizione(valore)})
            Next
        End Sub

        Private Function Offerto(ByVal valore As [Enum]) As Boolean
            Dim campo = valore.GetType().GetField(valore.ToString())
            Return campo Is Nothing OrElse campo.GetCustomAttributes(GetType(System.ComponentModel.BrowsableAttribute), False).Cast(Of System.ComponentModel.BrowsableAttribute)().All(Function(a) a.Browsable)
        End Function

        Private Function Descrizione(ByVal valore As [Enum]) As String
            Dim campo = valore.GetType().GetField(valore.ToString())
            If campo IsNot Nothing Then
                Dim attr = CType(campo.GetCustomAttributes(GetType(System.ComponentModel.DescriptionAttribute), False), System.ComponentModel.DescriptionAttribute())
                If attr.Length > 0 Then Return attr(0).Description
            End If
            Return valore.ToString()
        End Function

    End Module
End Namespace
