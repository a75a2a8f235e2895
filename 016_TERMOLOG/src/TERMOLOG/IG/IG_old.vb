' Makes every layer of pEdificio selectable again when ButtonItem5 is clicked, then calls the
' layer and view refresh routines.
Imports System.Math
Imports WW.Math
Imports WW.Math.Point
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Serialization
Imports devDept.Eyeshot.Control
Imports devDept.Graphics
Imports devDept.Eyeshot
Imports TERMOLOG.IG.IG.DrawSolid
Imports TERMOLOG.Gel.GEO.Equipotenziale
Imports TERMOLOG.Archivi
Imports Bralerex.XCAD2D.CONVERTITORE
Imports TERMOLOG.Letture_Servizi
Imports TERMOLOG.Strutture
Imports TERMOLOG.Solai
Imports TERMOLOG.Pareti
Imports TERMOLOG.IG.CondensaSuperfici
Imports TERMOLOG.Viewer.ClsViewer
Imports TERMOLOG.IG.IG.TipoVarGrafica

Namespace TERMOLOG.IG

    Partial Public Class IG
        Inherits System.Windows.Forms.UserControl

        Private Sub SbloccaTuttiILayerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem5.Click

            Dim i As Integer

            ' With an empty layer list the loop body never runs, but both refresh calls below
            ' still do.
            For i = 0 To pEdificio.Layers.Count - 1
                pEdificio.Layers(i).Selezionabile = True
            Next

            ' This is called after the loop so that it reads the updated Selezionabile flags of
            ' all layers.
            Layers_Mostra()
            Aggiorna(True)

        End Sub

    End Class

End Namespace
