' Handles a mouse press in the viewport: the selection is cleared, and only when no editing mode
' is active is the entity under the cursor picked, with an ordinate dimension switching the mode
' to callout dragging.
Imports devDept.Eyeshot, devDept.Eyeshot.Translators
Imports devDept.Geometry
Imports devDept.Serialization.Primitives
Imports devDept.Geometry.Primitives
Imports System.Drawing
Imports System.Math
Imports devDept.Graphics
Imports devDept.Eyeshot.Entities

Partial Public Class ctrDisegno
    Inherits System.Windows.Forms.UserControl

#Region " Variabili Private "

#End Region

#Region " Eventi Controllo "
    Private Sub ViewportLayout1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ViewportLayout1.MouseDown
        ' Any error skips ahead, so p_xmid is still recorded.
        On Error Resume Next
        Dim t As E_EDITING = Editing
        Dim mX As New List(Of System.Drawing.Point)
        mX.Add(New System.Drawing.Point(e.X, e.Y))
        ' Cleared on every press, so in other modes the selection stays Nothing.
        pEntitàSelezionata = Nothing

        Select Case t
            Case E_EDITING.Nessuno
                Dim entityIndex As Integer = ViewportLayout1.GetEntityUnderMouseCursor(mX(0), True)
                ' A negative index means nothing was hit.
                If Not (entityIndex < 0) Then
                    pEntitàSelezionata = ViewportLayout1.Entities(entityIndex)

                    If TypeOf pEntitàSelezionata Is OrdinateDim Then
                        ' Other entity types only become selected.
                        Editing = E_EDITING.TrascinaCallOut
                    End If
                End If

        End Select

        ' Recorded in every mode.
        p_xmid = New System.Drawing.Point(e.X, e.Y)
    End Sub
#End Region

End Class
