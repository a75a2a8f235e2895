' Stand-in for the text-style table of a WW.Cad model: styles by position or by name (case-insensitive).
Namespace WW.Cad.Model.Tables
    Public Class DxfTextStyleCollection
        Inherits System.Collections.ObjectModel.Collection(Of DxfTextStyle)

        Default Public Overloads ReadOnly Property Item(name As String) As DxfTextStyle
            Get
                Return Me.FirstOrDefault(Function(s) String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property
    End Class
End Namespace
