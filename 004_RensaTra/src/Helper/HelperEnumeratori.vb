Namespace Helper.HelperEnumeratori
    ''' <summary>
    ''' Fills the drop-down lists from an enumeration: one ElementoCombo for each value, its Key the
    ''' value and its text the Description of the member (the member's name when it has none).
    ''' </summary>
    Public Module HelperEnumeratori

        Public Sub FillCombo(ByVal cmb As ComboBox, ByVal EnumType As Type)
            cmb.Items.Clear()
            For Each valore As [Enum] In [Enum].GetValues(EnumType)
                cmb.Items.Add(New Classi.ElementoCombo With {.Key = Convert.ToInt32(valore), .Text = Descrizione(valore)})
            Next
            cmb.DisplayMember = "Text"
            cmb.ValueMember = "Key"
        End Sub

        ''' <summary>Adds one ElementoCombo for each value of the enumeration to the items of a list.</summary>
        Public Sub FillCollection(ByVal elementi As ComboBox.ObjectCollection, ByVal EnumType As Type)
            For Each valore As [Enum] In [Enum].GetValues(EnumType)
                elementi.Add(New Classi.ElementoCombo With {.Key = Convert.ToInt32(valore), .Text = Descrizione(valore)})
            Next
        End Sub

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
