' Stand-in for Syncfusion.Windows.Forms.Grid.GridControl (continued): the renderers of the cell types, by name; combo-box
' columns over a list (the column style's DataSource, DisplayMember, ValueMember): a cell shows the DisplayMember of its
' value, its editor drops the list down, and the ValueMember of the item chosen goes in the cell. A cell whose style (or
' its column's) is a combo box with a ChoiceList (its own, or its column's) is a combo cell once current, and its editor
' drops the list's strings down; the string chosen goes in the cell.
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridControl
        Public ReadOnly Property CellRenderers As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase) From {{"CheckBox", New GridCheckBoxCellRenderer}}

        ' The column's list as (value, text) pairs; Nothing unless its style is a combo box with a DataSource.
        Private Function VociCombo(col As Integer) As List(Of KeyValuePair(Of String, String))
            Dim s = Model.ColStyle(col)
            If s.DataSource Is Nothing OrElse Not String.Equals(s.CellType, GridCellTypeName.ComboBox, StringComparison.OrdinalIgnoreCase) Then Return Nothing
            Dim lista = If(TryCast(s.DataSource, System.ComponentModel.IListSource)?.GetList(), TryCast(s.DataSource, IEnumerable))
            Dim voci As New List(Of KeyValuePair(Of String, String))
            For Each v In lista
                Dim p = System.ComponentModel.TypeDescriptor.GetProperties(v)
                voci.Add(New KeyValuePair(Of String, String)(Convert.ToString(p(s.ValueMember).GetValue(v)), Convert.ToString(p(s.DisplayMember).GetValue(v))))
            Next
            Return voci
        End Function

        ' The column is shown as a combo column holding the list's texts while its style is a combo box over a list.
        Private Sub MostraCombo(col As Integer)
            Dim voci = VociCombo(col)
            Dim combo = TryCast(Columns(col - 1), System.Windows.Forms.DataGridViewComboBoxColumn)
            If voci Is Nothing AndAlso combo Is Nothing Then Return
            If voci Is Nothing OrElse combo Is Nothing Then
                Columns.RemoveAt(col - 1)
                combo = If(voci Is Nothing, Nothing, New System.Windows.Forms.DataGridViewComboBoxColumn)
                Columns.Insert(col - 1, If(combo, New System.Windows.Forms.DataGridViewTextBoxColumn))
            End If
            If combo Is Nothing OrElse combo.Items.Cast(Of String).SequenceEqual(voci.Select(Function(v) v.Value)) Then Return
            combo.Items.Clear()
            combo.Items.AddRange(voci.Select(Function(v) CObj(v.Value)).ToArray())
        End Sub

        ' The strings of a combo cell's ChoiceList (its own, or its column's); Nothing for another cell.
        Private Function ElencoScelte(row As Integer, col As Integer) As System.Collections.Specialized.StringCollection
            Dim s = Model(row, col)
            Dim tipo = If(String.Equals(s.CellType, "TextBox", StringComparison.OrdinalIgnoreCase), Model.ColStyle(col).CellType, s.CellType)
            If Not String.Equals(tipo, GridCellTypeName.ComboBox, StringComparison.OrdinalIgnoreCase) Then Return Nothing
            Return If(s.ChoiceList, Model.ColStyle(col).ChoiceList)
        End Function

        ' A cell made current, in a column of text cells, is a combo cell while it has a ChoiceList, a text cell when not.
        Private Sub CellaCombo(row As Integer, col As Integer)
            If TypeOf Columns(col - 1) Is System.Windows.Forms.DataGridViewComboBoxColumn Then Return
            Dim combo = ElencoScelte(row, col) IsNot Nothing
            If combo <> TypeOf MyBase.Rows(row - 1).Cells(col - 1) Is System.Windows.Forms.DataGridViewComboBoxCell Then MyBase.Rows(row - 1).Cells(col - 1) = If(combo, New System.Windows.Forms.DataGridViewComboBoxCell, CType(New System.Windows.Forms.DataGridViewTextBoxCell, System.Windows.Forms.DataGridViewCell))
        End Sub

        ' The editor of a ChoiceList cell holds the list with the cell's text chosen. An exclusive list (ExclusiveChoiceList
        ' or the Exclusive drop-down style, the cell's or its column's) takes no typing and keeps a text that is not on it.
        Private Sub RiempiCombo(combo As System.Windows.Forms.ComboBox, row As Integer, col As Integer)
            Dim scelte = ElencoScelte(row, col)
            If scelte Is Nothing Then Return
            Dim s = Model(row, col), c = Model.ColStyle(col)
            Dim esclusiva = s.ExclusiveChoiceList OrElse c.ExclusiveChoiceList OrElse s.DropDownStyle = GridDropDownStyle.Exclusive OrElse c.DropDownStyle = GridDropDownStyle.Exclusive
            combo.DropDownStyle = If(esclusiva, System.Windows.Forms.ComboBoxStyle.DropDownList, System.Windows.Forms.ComboBoxStyle.DropDown)
            combo.Items.Clear()
            combo.Items.AddRange(scelte.Cast(Of Object).ToArray())
            If esclusiva AndAlso s.Text <> "" AndAlso Not scelte.Contains(s.Text) Then combo.Items.Add(s.Text)
            combo.Text = s.Text
        End Sub

        ' A combo editor drops its list down, as wide as its longest text.
        Private Sub ApriElenco(combo As System.Windows.Forms.ComboBox)
            If combo.Items.Count > 0 Then combo.DropDownWidth = Math.Max(combo.Width, combo.Items.Cast(Of Object).Max(Function(v) System.Windows.Forms.TextRenderer.MeasureText(v.ToString(), combo.Font).Width) + System.Windows.Forms.SystemInformation.VerticalScrollBarWidth)
            BeginInvoke(New Action(Sub() combo.DroppedDown = True))
        End Sub

        ' The text a cell of the column shows for its value.
        Private Function TestoCombo(col As Integer, valore As String) As String
            Dim voci = VociCombo(col)
            If voci Is Nothing Then Return valore
            Return voci.Where(Function(v) v.Key = valore).Select(Function(v) v.Value).DefaultIfEmpty(valore).First()
        End Function

        ' The value an item chosen in the column's list puts in the cell.
        Private Function ValoreCombo(col As Integer, testo As String) As String
            Dim voci = VociCombo(col)
            If voci Is Nothing Then Return testo
            Return voci.Where(Function(v) v.Value = testo).Select(Function(v) v.Key).DefaultIfEmpty(testo).First()
        End Function
    End Class
End Namespace
