' Builds the 3D outline of a structure as a list of Eyeshot points. Flat outlines are lifted to
' one height: the sum of the height arguments. Roofs that carry their own 3D points are handled by
' the second builder, which adds each point's own Z to that base. Both builders skip a point that
' repeats the previous one within 0.001 in every axis. Both can close the loop by appending the
' first point.
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports DevComponents.DotNetBar
Imports Kaliko.ImageLibrary
Imports Kaliko.ImageLibrary.Scaler
Imports Syncfusion.Grid
Imports Syncfusion.WinForms.DataGrid
Imports TERMOLOG.IG.Controlli
Imports TERMOLOG.IG.Disegna.Cursori
Imports TERMOLOG.IG.Dialogs
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Archivio
Imports TERMOLOG.Strumenti.Dati
Imports TERMOLOG.Strumenti.Diagnostica
Imports TERMOLOG.Strumenti.Geometria
Imports TERMOLOG.Strumenti.proggen
Imports TERMOLOG.Strumenti.Scheduler
Imports TERMOLOG.WW.Campi.Proprieta
Imports Bralerex.XCAD2D
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.Enumeratori
Imports TERMOLOG.WW
Imports TERMOLOG.WW.Campi
Imports TERMOLOG.WW.Json
Imports TERMOLOG.WW.Phase

Imports TERMOLOG.IG.Diagnostics.UnderlayLog
Imports TERMOLOG.IG.Services
Imports System.Data.SqlServerCe
Imports System.Windows.Forms.PropertyGridInternal
Imports TERMOLOG.IG.Underlay
Imports System.Linq
Imports System.Drawing.Drawing2D
Imports TERMOLOG.IG.Analisi
Imports TERMOLOG.IG.Analisi.Analizzadisperti
Imports TERMOLOG.IG.Disegna
Namespace TERMOLOG.IG
Partial Public Class IG
   Inherits System.Windows.Forms.UserControl

   Private Function TreD_CreaPoligono3D(stru As Struttura, hq As Single, hpav As Single, hsof As Single, hnetta As Single, chiudi As Boolean) As List(Of devDept.Geometry.Point3D)
      ' Roofs with 3D points take the per-point path, and hnetta is passed as 0, so their base
      ' height leaves out the net height.
      If stru.IsCopertura AndAlso stru.Grafica.Punti3D.Count > 0 Then
        Return TreD_CreaPoligono3D2(stru, hq, hpav, hsof, 0, chiudi)
      End If
      Dim pp As New List(Of devDept.Geometry.Point3D)
      Dim uguale As Boolean
      Dim ptemp As devDept.Geometry.Point3D
      ' Base height example: hq 0, hpav 0.3, hsof 0.2 and hnetta 2.7 give a hzero of 3.2 for every
      ' vertex.
      Dim hzero = hq + hpav + hsof + hnetta
      For i = 0 To stru.Grafica.Punti.Count - 1
         Dim p = stru.Grafica.Punti(i)
         ptemp = New devDept.Geometry.Point3D(p.X, p.Y, hzero)
         uguale = False
         If pp.Count > 0 AndAlso
           Math.Abs(pp(pp.Count - 1).X - ptemp.X) < 0.001 And
           Math.Abs(pp(pp.Count - 1).Y - ptemp.Y) < 0.001 And
           Math.Abs(pp(pp.Count - 1).Z - ptemp.Z) < 0.001 Then
            uguale = True
         End If
         If Not uguale Then pp.Add(ptemp)
      Next
      If chiudi Then
         If pp.Count > 0 Then
            ' Closing compares only X and Y with a 0.01 tolerance, so an end point within 0.01 of
            ' the start counts as already closed.
            If Math.Abs(pp(pp.Count - 1).X - pp(0).X) > 0.01 Or Math.Abs(pp(pp.Count - 1).Y - pp(0).Y) > 0.01 Then
               pp.Add(pp(0))
            End If
         End If
      End If
      Return pp
   End Function

   Private Function TreD_CreaPoligono3D2(stru As Struttura, hq As Single, hpav As Single, hsof As Single, hnetta As Single, chiudi As Boolean) As List(Of devDept.Geometry.Point3D)
      Dim pp As New List(Of devDept.Geometry.Point3D)
      Dim uguale As Boolean
      Dim ptemp As devDept.Geometry.Point3D
      Dim hzero = hq + hpav + hsof + hnetta
      For i = 0 To stru.Grafica.Punti3D.Count - 1
         Dim p = stru.Grafica.Punti3D(i)
         ' The stored Z is an offset from the base height, so a point with Z 1.5 over a hzero of
         ' 3.2 lands at 4.7.
         ptemp = New devDept.Geometry.Point3D(p.X, p.Y, hzero + p.Z)
         uguale = False
         If pp.Count > 0 AndAlso
           Math.Abs(pp(pp.Count - 1).X - ptemp.X) < 0.001 And
           Math.Abs(pp(pp.Count - 1).Y - ptemp.Y) < 0.001 And
           Math.Abs(pp(pp.Count - 1).Z - ptemp.Z) < 0.001 Then
            uguale = True
         End If
         If Not uguale Then pp.Add(ptemp)
         p = Nothing
      Next
      If chiudi Then
         If pp.Count > 0 Then
            ' Here the closing tolerance is 0.001, tighter than the 0.01 used for flat outlines.
            If Math.Abs(pp(pp.Count - 1).X - pp(0).X) > 0.001 Or Math.Abs(pp(pp.Count - 1).Y - pp(0).Y) > 0.001 Then
               pp.Add(pp(0))
            End If
         End If
      End If
      'correzione poligono triangolare
      If pp.Count = 3 Then
         ' With three points and the last matching the first in X or Y, the list is emptied and an
         ' empty polygon is returned. A closed two-vertex loop is one such case.
         If Math.Abs(pp(pp.Count - 1).X - pp(0).X) < 0.001 Or
            Math.Abs(pp(pp.Count - 1).Y - pp(0).Y) < 0.001 Then
            pp.Clear()
         End If
      End If
      Return pp
   End Function


End Class
End Namespace
