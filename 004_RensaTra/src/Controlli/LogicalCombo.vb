Namespace Controlli
    ''' <summary>
    ''' The program's drop-down list.
    ''' </summary>
    Public Class LogicalCombo
        Inherits DevComponents.DotNetBar.Controls.ComboBoxEx

        Public Sub New()
        End Sub

        Public Sub New(container As System.ComponentModel.IContainer)
            container.Add(Me)
        End Sub

        ''' <summary>
        ''' Without a DataSource, the value is the Key of the ElementoCombo entries the list holds:
        ''' reading gives the Key of the chosen entry, setting chooses the entry with that Key (none
        ''' when no entry has it).
        ''' </summary>
        Public Shadows Property SelectedValue As Object
            Get
                Dim elemento = TryCast(SelectedItem, Classi.ElementoCombo)
                If DataSource Is Nothing AndAlso elemento IsNot Nothing Then Return elemento.Key
                Return MyBase.SelectedValue
            End Get
            Set(value As Object)
                If DataSource Is Nothing AndAlso Items.OfType(Of Classi.ElementoCombo)().Any() Then
                    Dim indice As Integer = -1
                    For i As Integer = 0 To Items.Count - 1
                        Dim elemento = TryCast(Items(i), Classi.ElementoCombo)
                        If elemento IsNot Nothing AndAlso value IsNot Nothing AndAlso elemento.Key = Convert.ToInt64(value) Then
                            indice = i
                            Exit For
                        End If
                    Next
                    SelectedIndex = indice
                Else
                    MyBase.SelectedValue = value
                End If
            End Set
        End Property

        ''' <summary>Widens the open list to its longest entry, never below the box's own width.</summary>
        Public Sub FillDropDownWidth()
            Dim larghezza As Integer = Width
            For Each elemento In Items
                larghezza = Math.Max(larghezza, TextRenderer.MeasureText(GetItemText(elemento), Font).Width + SystemInformation.VerticalScrollBarWidth)
            Next
            DropDownWidth = larghezza
        End Sub
    End Class
End Namespace
