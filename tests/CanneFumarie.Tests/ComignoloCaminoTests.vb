Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.CanneFumarie
Imports TERMOLOG.CanneFumarie
Imports Xunit

' The chimney-pot and chimney panes.
Public Class ComignoloCaminoTests

    Private Const NP = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ' A saved concrete chimney pot with its own roughness: loading it sets the material after r, and the
    ' material's default (1.5 mm for concrete) must not replace the stored 3 mm on the next save.
    <Fact>
    Public Sub Comignolo_tiene_la_rugosità_salvata()
        Dim cam As New Camino With {.Materiale = CType(Canale.E_MATERIALE.CEMENTO, Camino.E_MATERIALE), .r = 3}
        Using c As New ctrComignolo With {.Comignolo = cam}
            c.New_Load()
            Assert.True(c.Registra())
        End Using
        Assert.Equal(3.0, cam.r)
    End Sub

    ' The chimney pane's losses dialog closed with Cancel: the shown Z stays as it was.
    <Fact>
    Public Sub Perdite_del_camino_annullate_non_cambiano_Z()
        Dim cam As New Camino With {.Z = 4}
        Using c As New ctrCamino With {.Camino = cam}
            c.New_Load()
            Dim z = c.Controls.Find("txtCamino_Z", True)(0)
            Dim annulla As New Timer With {.Interval = 200}
            AddHandler annulla.Tick, Sub()
                                         For Each d In Application.OpenForms.OfType(Of frmPerdite)().ToList()
                                             d.Z = 9
                                             CType(d.Controls.Find("Cancel_Button", True)(0), Button).PerformClick()
                                         Next
                                     End Sub
            annulla.Start()
            c.GetType().GetMethod("LinkLabel2_LinkClicked", NP).Invoke(c, {Nothing, Nothing})
            annulla.Stop()
            Assert.Equal("4", z.Text)
        End Using
    End Sub
End Class
