' Stand-in for Syncfusion.DocIO.DLS.MailMerge: fills MERGEFIELDs from data; a group between «TableStart:X»/«TableEnd:X» (or BeginGroup/EndGroup) is repeated per row of table X, by paragraphs or by table rows.
Namespace Syncfusion.DocIO.DLS
    Public Class MailMerge
        Private ReadOnly doc As WordDocument

        Public Sub New(owner As WordDocument)
            doc = owner
        End Sub

        ''' <summary>A group with no rows is taken out of the document.</summary>
        Public Property RemoveEmptyGroup As Boolean
        ''' <summary>A paragraph left with nothing after its fields are merged is taken out.</summary>
        Public Property RemoveEmptyParagraphs As Boolean
        ''' <summary>Merge fields with no matching column are taken out instead of kept.</summary>
        Public Property ClearFields As Boolean = True
        ''' <summary>Field name to column name; a field not listed uses the column of its own name.</summary>
        Public ReadOnly Property MappedFields As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>For each DictionaryEntry(table name, filter expression) in commands, merges the group of that name with the table's rows (filtered when the expression is not empty).</summary>
        Public Sub ExecuteNestedGroup(data As DataSet, commands As ArrayList)
            For Each o In commands
                Dim de = CType(o, DictionaryEntry)
                Dim name = CStr(de.Key)
                If Not data.Tables.Contains(name) Then Continue For
                Dim table = data.Tables(name)
                Dim cmd = TryCast(de.Value, String)
                Dim rows As DataRow() = If(String.IsNullOrEmpty(cmd), table.Select(), table.Select(cmd))
                ExecuteGroup(name, rows)
            Next
        End Sub

        Public Sub ExecuteGroup(table As DataTable)
            ExecuteGroup(table.TableName, table.Select())
        End Sub

        ''' <summary>Fills the fields outside any group from the first row of the table.</summary>
        Public Sub Execute(table As DataTable)
            If table.Rows.Count = 0 Then Return
            For Each body In AllBodies()
                For Each p In body.ChildEntities.OfType(Of WParagraph).ToList()
                    Fill(p, table.Rows(0), "")
                Next
            Next
        End Sub

        Private Sub ExecuteGroup(name As String, rows As DataRow(), Optional perOccurrence As List(Of DataRow()) = Nothing)
            Dim done As New HashSet(Of WMergeField)
            Do
                Dim start = FindField(Function(f) IsMarker(f, name, True) AndAlso Not done.Contains(f))
                If start Is Nothing Then Exit Do
                If perOccurrence IsNot Nothing Then rows = If(done.Count < perOccurrence.Count, perOccurrence(done.Count), New DataRow() {})
                done.Add(start)
                Dim p1 = start.OwnerParagraph
                Dim [end] = FindField(Function(f) IsMarker(f, name, False))
                If [end] Is Nothing Then Exit Do
                Dim p2 = [end].OwnerParagraph
                Dim c1 = TryCast(p1.Owner, WTableCell), c2 = TryCast(p2.Owner, WTableCell)
                If c1 IsNot Nothing AndAlso c2 IsNot Nothing AndAlso c1.OwnerRow.OwnerTable Is c2.OwnerRow.OwnerTable AndAlso c1.OwnerRow IsNot c2.OwnerRow Then
                    Dim t = c1.OwnerRow.OwnerTable
                    Dim i1 = t.Rows.IndexOf(c1.OwnerRow), i2 = t.Rows.IndexOf(c2.OwnerRow)
                    Dim region = t.Rows.GetRange(i1, i2 - i1 + 1)
                    If rows.Length = 0 AndAlso Not RemoveEmptyGroup Then Continue Do
                    t.Rows.RemoveRange(i1, region.Count)
                    Dim at = i1
                    For Each dr In rows
                        For Each r In region
                            Dim rr = CType(r.Clone(), WTableRow)
                            rr.Owner = t
                            For Each c In rr.Cells
                                FillBody(c, dr, name)
                            Next
                            t.Rows.Insert(at, rr)
                            at += 1
                        Next
                    Next
                ElseIf p1.Owner Is p2.Owner Then
                    Dim body = CType(p1.Owner, WTextBody)
                    Dim i1 = body.ChildEntities.IndexOf(p1), i2 = body.ChildEntities.IndexOf(p2)
                    If i2 < i1 Then Exit Do
                    If rows.Length = 0 AndAlso Not RemoveEmptyGroup Then Continue Do
                    Dim region = body.ChildEntities.Skip(i1).Take(i2 - i1 + 1).ToList()
                    For Each e In region
                        body.ChildEntities.Remove(e)
                    Next
                    Dim temp As New WTextBody()
                    For Each dr In rows
                        For Each e In region
                            temp.ChildEntities.Add(e.Clone())
                        Next
                    Next
                    FillBody(temp, Nothing, name, rows, region.Count)
                    Dim at = i1
                    For Each e In temp.ChildEntities.ToList()
                        body.ChildEntities.Insert(at, e)
                        at += 1
                    Next
                Else
                    Exit Do
                End If
            Loop
        End Sub

        ''' <summary>Fills the body; with rows given, each block of perRow entities takes the next row.</summary>
        Private Sub FillBody(body As WTextBody, row As DataRow, group As String, Optional rows As DataRow() = Nothing, Optional perRow As Integer = 0)
            Dim list = body.ChildEntities.ToList()
            For i = 0 To list.Count - 1
                Dim dr = If(rows Is Nothing, row, rows(i \ System.Math.Max(1, perRow)))
                Dim e = list(i)
                If TypeOf e Is WParagraph Then
                    If Fill(CType(e, WParagraph), dr, group) AndAlso RemoveEmptyParagraphs AndAlso CType(e, WParagraph).Items.Count = 0 Then body.ChildEntities.Remove(e)
                ElseIf TypeOf e Is WTable Then
                    For Each r In CType(e, WTable).Rows
                        For Each c In r.Cells
                            FillBody(c, dr, group)
                        Next
                    Next
                ElseIf TypeOf e Is BlockContentControl Then
                    FillBody(CType(e, BlockContentControl).TextBody, dr, group)
                End If
            Next
        End Sub

        ''' <summary>Replaces the paragraph's merge fields by the row's values; True when some field was taken out or replaced.</summary>
        Private Function Fill(p As WParagraph, row As DataRow, group As String) As Boolean
            Dim changed = False
            For i = p.Items.Count - 1 To 0 Step -1
                Dim f = TryCast(p.Items(i), WMergeField)
                If f Is Nothing Then Continue For
                If group <> "" AndAlso (IsMarker(f, group, True) OrElse IsMarker(f, group, False)) Then
                    p.Items.RemoveAt(i)
                    changed = True
                    Continue For
                End If
                Dim col As String = Nothing
                If Not MappedFields.TryGetValue(f.FieldName, col) Then col = f.FieldName
                If row IsNot Nothing AndAlso row.Table.Columns.Contains(col) Then
                    Dim t As New WTextRange With {.Text = Convert.ToString(row(col)), .CharacterFormat = f.CharacterFormat.Clone()}
                    p.Items.RemoveAt(i)
                    p.Items.Insert(i, t)
                    changed = True
                ElseIf ClearFields AndAlso Not f.FieldName.Contains(":") Then
                    p.Items.RemoveAt(i)
                    changed = True
                End If
            Next
            Return changed
        End Function

        Private Shared Function IsMarker(f As WMergeField, group As String, start As Boolean) As Boolean
            Dim n = f.FieldName
            If start Then Return String.Equals(n, "TableStart:" & group, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(n, "BeginGroup:" & group, StringComparison.OrdinalIgnoreCase)
            Return String.Equals(n, "TableEnd:" & group, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(n, "EndGroup:" & group, StringComparison.OrdinalIgnoreCase)
        End Function

        Private Function FindField(match As Func(Of WMergeField, Boolean)) As WMergeField
            For Each b In AllBodies()
                For Each p In b.ChildEntities.OfType(Of WParagraph)()
                    For Each it In p.Items
                        Dim f = TryCast(it, WMergeField)
                        If f IsNot Nothing AndAlso match(f) Then Return f
                    Next
                Next
            Next
            Return Nothing
        End Function

        ''' <summary>Every text body of the document: section bodies, headers, footers, cells and content controls, in order.</summary>
        Friend Function AllBodies() As List(Of WTextBody)
            Dim result As New List(Of WTextBody)
            For Each s In doc.Sections
                Collect(s.Body, result)
                Collect(s.HeadersFooters.Header, result)
                Collect(s.HeadersFooters.Footer, result)
            Next
            Return result
        End Function

        Private Shared Sub Collect(b As WTextBody, result As List(Of WTextBody))
            result.Add(b)
            For Each e In b.ChildEntities
                If TypeOf e Is WTable Then
                    For Each r In CType(e, WTable).Rows
                        For Each c In r.Cells
                            Collect(c, result)
                        Next
                    Next
                ElseIf TypeOf e Is BlockContentControl Then
                    Collect(CType(e, BlockContentControl).TextBody, result)
                End If
            Next
        End Sub
        ''' <summary>Fills the fields outside any group from the names and values given side by side.</summary>
        Public Sub Execute(fieldNames As String(), fieldValues As String())
            Dim table As New DataTable
            For Each n In fieldNames
                If Not table.Columns.Contains(n) Then table.Columns.Add(n, GetType(String))
            Next
            Dim row = table.NewRow()
            For i = 0 To Math.Min(fieldNames.Length, fieldValues.Length) - 1
                row(fieldNames(i)) = fieldValues(i)
            Next
            table.Rows.Add(row)
            Execute(table)
        End Sub

        ''' <summary>Merges the group of the table's name with its rows; a row value that is a list of rows fills, in each copy, the nested group named by its key.</summary>
        Public Sub ExecuteNestedGroup(dataTable As MailMergeDataTable)
            Dim items As New List(Of IDictionary(Of String, Object))
            For Each o In dataTable.SourceData
                items.Add(CType(o, IDictionary(Of String, Object)))
            Next
            ExecuteDictionaryGroup(dataTable.GroupName, New List(Of List(Of IDictionary(Of String, Object))) From {items})
        End Sub

        ''' <summary>The k-th copy of the group in the document takes the k-th list of rows.</summary>
        Private Sub ExecuteDictionaryGroup(name As String, perOccurrence As List(Of List(Of IDictionary(Of String, Object))))
            Dim table As New DataTable(name)
            Dim nested As New List(Of String)
            For Each items In perOccurrence
                For Each d In items
                    For Each kv In d
                        If TypeOf kv.Value Is IEnumerable AndAlso Not TypeOf kv.Value Is String Then
                            If Not nested.Contains(kv.Key) Then nested.Add(kv.Key)
                        ElseIf Not table.Columns.Contains(kv.Key) Then
                            table.Columns.Add(kv.Key, GetType(Object))
                        End If
                    Next
                Next
            Next
            Dim rows As New List(Of DataRow())
            For Each items In perOccurrence
                Dim list As New List(Of DataRow)
                For Each d In items
                    Dim r = table.NewRow()
                    For Each kv In d
                        If table.Columns.Contains(kv.Key) Then r(kv.Key) = If(kv.Value, DBNull.Value)
                    Next
                    table.Rows.Add(r)
                    list.Add(r)
                Next
                rows.Add(list.ToArray())
            Next
            ExecuteGroup(name, Nothing, rows)
            For Each key In nested
                Dim child As New List(Of List(Of IDictionary(Of String, Object)))
                For Each items In perOccurrence
                    For Each d In items
                        Dim l As New List(Of IDictionary(Of String, Object))
                        Dim v As Object = Nothing
                        If d.TryGetValue(key, v) AndAlso TypeOf v Is IEnumerable Then
                            For Each o In CType(v, IEnumerable)
                                l.Add(CType(o, IDictionary(Of String, Object)))
                            Next
                        End If
                        child.Add(l)
                    Next
                Next
                ExecuteDictionaryGroup(key, child)
            Next
        End Sub
    End Class
End Namespace
