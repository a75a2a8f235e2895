' Rotates a planar point about a centre by an angle in degrees, and copies each building
' structure's selected flag onto its 3D viewport entity. Structures are matched through
' entità3dDizionario, which maps a structure GUID to its index in Viewport1.Entities.
Imports System.Windows.Forms.DataVisualization.Charting

Imports Syncfusion.Windows.Forms.Tools

Imports BRALEREX.AsSupport.Stringhe
Imports TERMOLOG.Archivi
Imports SGEN = TERMOLOG.Archivi.SpazioGenerico
Imports TERMOLOG.IG.Input
Imports TERMOLOG.IG.ListeOggetti
Imports TERMOLOG.Strumenti

Imports devDept.Geometry
Imports devDept.Graphics
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Translators

Imports WW
Imports WW.Cad.Base

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl

    Private Sub TreD_ruotaPunto(xc As Double, yc As Double, ByRef x As Double, ByRef y As Double, angolo As Double)
        angolo *= System.Math.PI / 180
        ' This is the standard 2D rotation of the offset from the centre; e.g. (1,0) about (0,0)
        ' by 90 gives (0,1).
        Dim un As Double = (x - xc) * System.Math.Cos(angolo) - (y - yc) * System.Math.Sin(angolo)
        Dim due As Double = (x - xc) * System.Math.Sin(angolo) + (y - yc) * System.Math.Cos(angolo)
        x = xc + un
        y = yc + due
    End Sub

    Public Sub TreD_AggiornaSelezione()
        ' Any runtime error is skipped and execution continues with the next statement.
        On Error Resume Next
        If entità3dDizionario IsNot Nothing AndAlso entità3dDizionario.Count > 0 AndAlso btnInvolucro_3D_Checked Then
            ' Clearing first leaves structures without a dictionary entry unselected.
            Viewport1.Entities.ClearSelection()
            Dim mStr As Archivi.ElementiGrafici.Struttura
            Dim iENt As Integer
            For livello As Integer = 0 To pEdificio.Livelli.Count - 1
                For str As Integer = 0 To pEdificio.Livelli(livello).Strutture.Count - 1
                    mStr = pEdificio.Livelli(livello).Strutture(str)
                    If entità3dDizionario.ContainsKey(mStr.GUID) Then
                        iENt = entità3dDizionario(mStr.GUID)
                        Viewport1.Entities(iENt).Selected = mStr.Grafica.Selezionata
                    End If
                Next
            Next
            ' Forces a redraw so the new selection shows.
            Viewport1.Invalidate()

        End If
    End Sub
End Class
End Namespace
