' Dialog that lists the layers of a DXF or DWG drawing and, on OK, searches the chosen layer for a
' polyline enclosing a given point. The constructor stores the point and a level index. Shown then
' fills the layer list through Leggi, and OK runs LeggiPunti. LeggiPunti shifts each vertex by the
' level's DXF background offsets, so the polygon and the point share one coordinate space. The
' enclosing polygon's vertices are left in ListaCLIC for the caller, and DialogResult becomes OK
' only when such a polygon was found.
Imports TERMOLOG.Archivi

Namespace TERMOLOG.IG
Public Class frmRiconosciPolilinea
    Public Property nomeFile As String
    ''' <summary>
    ''' After a successful OK this holds the shifted vertices of the enclosing polyline; after a
    ''' failed search it is empty.
    ''' </summary>
    Public Property ListaCLIC As New List(Of PointF)
    Private Property pt As WW.Math.Point2D
    Private Property livelloCorrente As Integer

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        Dim trovata As Boolean
        Try
            trovata = LeggiPunti()
        Catch ex As Exception
            ' Errors raised before On Error Resume Next takes effect, such as a failure to read
            ' the file, are shown here and the dialog stays open.
            MsgBox(ex.Message, MsgBoxStyle.Critical, My.Resources.Attenzione)
            Return
        End Try
        If Not trovata Then
            MsgBox(My.Resources.Nel_layer & ComboBox1.Text & My.Resources._non_ho_trovato_nessuna_polili, MsgBoxStyle.Information, My.Resources.Attenzione)
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub Leggi()
        On Error Resume Next
        Dim modl As WW.Cad.Model.DxfModel
        ' The extension check ignores case, and any name not ending in ".dxf" is read as DWG.
        If nomeFile.ToLower.EndsWith(".dxf") Then
            modl = WW.Cad.IO.DxfReader.Read(nomeFile)
        Else
            modl = WW.Cad.IO.DwgReader.Read(nomeFile)
        End If
        Dim lay As WW.Cad.Model.Tables.DxfLayer

        ComboBox1.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBox1.MaxDropDownItems = 10

        For i = 0 To modl.Layers.Count - 1
            ComboBox1.Items.Add(modl.Layers(i).Name)
            ' Later matches overwrite earlier ones, so the last layer containing "local" in any
            ' case wins; for example, with layers "0", "Locali" and "local2", index 2 is selected.
            If InStr(modl.Layers(i).Name.ToLower, "local") > 0 Then
                ComboBox1.SelectedIndex = i
            End If
        Next

        ' When no layer name matched, the first layer is selected by default.
        If ComboBox1.SelectedIndex = -1 Then ComboBox1.SelectedIndex = 0

        modl.Dispose()

        ' A drawing with no layers closes the dialog as cancelled.
        If ComboBox1.Items.Count = 0 Then
            Me.Cancel_Button.PerformClick()
        End If

    End Sub

    Public Function LeggiPunti() As Boolean
        ' The offsets are added to every vertex so the polygon is in the same coordinates as pt.
        Dim deltaX As Single = ClGlobal.edificio.Livelli(livelloCorrente).SfondoDXF.DeltaX
        Dim deltay As Single = ClGlobal.edificio.Livelli(livelloCorrente).SfondoDXF.Deltay

        Dim modl As WW.Cad.Model.DxfModel
        If nomeFile.ToLower.EndsWith(".dxf") Then
            modl = WW.Cad.IO.DxfReader.Read(nomeFile)
        Else
            modl = WW.Cad.IO.DwgReader.Read(nomeFile)
        End If
        ' From here on any run-time error skips to the next statement instead of reaching the caller.
        On Error Resume Next
        Dim newpl As Drawing.PointF
        Dim lw As WW.Cad.Model.Entities.DxfLwPolyline
        Dim pl3D As WW.Cad.Model.Entities.DxfPolyline2D

        For i = 0 To modl.Entities.Count - 1
            ' The layer is matched by the exact, case-sensitive combo text.
            If modl.Entities(i).Layer.Name = ComboBox1.Text Then
                If modl.Entities(i).EntityType = "LWPOLYLINE" Then
                    lw = modl.Entities(i)

                    Dim n As WW.Math.Geometry.Polygon2D
                    n = New WW.Math.Geometry.Polygon2D

                    ' The list is cleared for each candidate polyline, so only the vertices of the
                    ' last one examined remain.
                    ListaCLIC.Clear()
                    For idx = 0 To lw.Vertices.Count - 1
                        n.Add(New WW.Math.Point2D(lw.Vertices(idx).X + deltaX, lw.Vertices(idx).Y + deltay))

                        'PointF ==>  X,Y
                        ListaCLIC.Add(New PointF(lw.Vertices(idx).X + deltaX, lw.Vertices(idx).Y + deltay))
                    Next

                    ' The first containing polyline ends the search. For example, pt (5,5) with
                    ' zero offsets lies inside the vertices (0,0), (10,0), (10,10), (0,10), so the
                    ' method returns True.
                    If n.IsInside(pt) Then
                        modl.Dispose()
                        Return True
                    End If

                End If
                If modl.Entities(i).EntityType = "POLYLINE" Then
                    ' POLYLINE entities are read as DxfPolyline2D and handled the same way as
                    ' LWPOLYLINE entities.
                    pl3D = modl.Entities(i)

                    Dim n As WW.Math.Geometry.Polygon2D
                    n = New WW.Math.Geometry.Polygon2D

                    ListaCLIC.Clear()
                    For idx = 0 To pl3D.Vertices.Count - 1
                        n.Add(New WW.Math.Point2D(pl3D.Vertices(idx).X + deltaX, pl3D.Vertices(idx).Y + deltay))
                        ListaCLIC.Add(New PointF(pl3D.Vertices(idx).X + deltaX, pl3D.Vertices(idx).Y + deltay))
                    Next

                    If n.IsInside(pt) Then
                        modl.Dispose()
                        Return True
                    End If
                End If
            End If
        Next

        ' Clearing the list here ensures the caller sees no stale vertices when nothing enclosed
        ' pt.
        ListaCLIC.Clear()
        modl.Dispose()
        Return False

    End Function

    ''' <summary>
    ''' x and y must be given in the shifted drawing coordinates, and livelloCorrente must be a
    ''' valid index into edificio.Livelli.
    ''' </summary>
    Public Sub New(x As Single, y As Single, livelloCorrente As Integer)

        ' This call is required by the designer.
        InitializeComponent()
        pt = New WW.Math.Point2D(x, y)
        Me.livelloCorrente = livelloCorrente

    End Sub

    Private Sub frmRiconosciPolilinea_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The layers are loaded once the form is shown, so the self-cancel in Leggi closes a
        ' dialog that is already displayed.
        Leggi()
    End Sub
End Class
End Namespace
