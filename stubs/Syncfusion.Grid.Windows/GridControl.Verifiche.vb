' Stand-in for Syncfusion's GridControl (continued): BeginUpdate/EndUpdate with options, CellMouseDown on grid cells,
' SaveXml/InitializeFromXml (the counts and each cell's text and type in an XML file).
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridControl
        Public Shadows Event CellMouseDown As EventHandler(Of GridCellMouseEventArgs)

        Public Sub BeginUpdate(options As Syncfusion.Windows.Forms.BeginUpdateOptions)
            BeginUpdate()
        End Sub

        Public Sub EndUpdate(invalidate As Boolean)
            EndUpdate()
            If invalidate Then Me.Invalidate()
        End Sub

        Protected Overrides Sub OnCellMouseDown(e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
            Dim a As New GridCellMouseEventArgs(e.RowIndex + 1, e.ColumnIndex + 1)
            RaiseEvent CellMouseDown(Me, a)
            If Not a.Cancel Then MyBase.OnCellMouseDown(e)
        End Sub

        Public Sub SaveXml(file As String)
            Dim doc As New System.Xml.Linq.XElement("Grid", New System.Xml.Linq.XAttribute("RowCount", Model.RowCount), New System.Xml.Linq.XAttribute("ColCount", Model.ColCount))
            For Each c In Model.GetCells()
                doc.Add(New System.Xml.Linq.XElement("Cell", New System.Xml.Linq.XAttribute("Row", c.Row), New System.Xml.Linq.XAttribute("Col", c.Col),
                                                     New System.Xml.Linq.XAttribute("CellType", If(c.StyleInfo.CellType, "")), If(c.StyleInfo.Text, "")))
            Next
            doc.Save(file)
        End Sub

        Public Sub InitializeFromXml(file As String)
            Dim doc = System.Xml.Linq.XElement.Load(file)
            Dim m As New GridModel
            For Each c In doc.Elements("Cell")
                m.SetCell(CInt(c.Attribute("Row").Value), CInt(c.Attribute("Col").Value), New GridStyleInfo With {.Text = c.Value, .CellType = c.Attribute("CellType").Value})
            Next
            m.ColCount = CInt(doc.Attribute("ColCount").Value)
            m.RowCount = CInt(doc.Attribute("RowCount").Value)
            Model = m
        End Sub
    End Class
End Namespace
