' Builds 3D pipe bars for the plant's risers and checks whether a named building layer is
' selectable. The drawing routine pairs each key found in both point dictionaries, turns each pair
' into a bar, and returns the bars to the caller without adding them to any model.
Imports TERMOLOG.Archivi
Imports Syncfusion.Windows.Forms.Grid
Imports System.Drawing
Imports Bralerex.XCAD2D.D2D.Designer
Imports devDept.Serialization
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Translators
Imports devDept.Geometry
Imports devDept.Eyeshot.Labels

Namespace TERMOLOG.IG.Disegno

Partial Public Class DrawImpianto

    Public Function disegna3DMontanti(Impianto As Archivi.clImpianto2, canvas As Model,
                                      D2DD As Designer2D) As List(Of Entity)
        Dim entities As New List(Of Entity)

        For Each elem In Me.pDizionarioCollega3D
            ' Keys that have a "collega" point but no "proviene" point are skipped, so no bar is
            ' built for them.
            If Me.pDizionarioProviene3D.ContainsKey(elem.Key) = False Then
                Continue For
            End If

            Dim p1 As Point3D = elem.Value
            Dim p2 As Point3D = pDizionarioProviene3D(elem.Key)
            Dim raggio As Single

            ' The stored value is passed directly as the bar radius; keys without one fall back to
            ' 0.012.
            If Me.pDiametriCollegaProviene.ContainsKey(elem.Key) Then
                raggio = Me.pDiametriCollegaProviene(elem.Key)
            Else
                raggio = 0.012
            End If


            ' 24 is the number of slices used to tessellate the bar's round section.
            Dim tubo3d As New Bar(p1, p2, raggio, 24)
            tubo3d.Selected = False
            tubo3d.Selectable = True
            tubo3d.ColorMethod = colorMethodType.byLayer
            tubo3d.Color = Me.pColore3dTubi
            tubo3d.LineWeight = 0.1
            tubo3d.LineWeightMethod = colorMethodType.byLayer
            tubo3d.EntityData = Nothing

            entities.Add(tubo3d)

        Next

        Return entities

    End Function

    Public Function Filtro_Attivo(layer As String) As Boolean
        On Error Resume Next

        For i As Integer = 0 To ClGlobal.edificio.Layers.Count - 1

            ' Names match regardless of case under the current culture, so "Tubi" matches "TUBI";
            ' the first match decides the result.
            If String.Equals(ClGlobal.edificio.Layers(i).Nome, layer, StringComparison.CurrentCultureIgnoreCase) Then
                Return ClGlobal.edificio.Layers(i).Selezionabile
            End If
        Next

        ' An unknown layer name, or an empty layer list, counts as not selectable.
        Return False
    End Function

End Class

End Namespace
