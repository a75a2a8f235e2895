Imports System.Collections.Generic
Imports WW.Math
Imports WW.Math.Geometry
Imports WW.Cad.Model
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.PontiTermici
Imports TERMOLOG.Articoli
Imports TERMOLOG.Archivi.DocumentoTermico



Namespace PontiTermici
Partial Public Class PonteTermicoFEMHelper

  '####################################################################################
  '######
  '######  OPERAZIONI SU PONTE E POLIGONI
  '######
  '####################################################################################

  ' Metodi per l'introduzione di elementi nel ponte sotto
  ' parametri: ponte è il ponte in cui inserire il poligono
  '            poligono è il poligono da aggiungere

  Private Shared Function IntroduciElementoSotto(ByVal ponte As PonteTermicoFEM,
                                                 ByVal poligono As PonteTermicoFEM_Poligono) As PonteTermicoFEM
#Region "introduci elemento sotto"
    ' si controlla la sovrapposizione degli elementi inseriti sotto con quelli 
    ' già pre-esistenti

    Dim Plg_Uno As New WW.Math.Geometry.Polygon2D
    ' aggiunta per gestione dei reciproci
    Dim PlgPreEsistente As List(Of WW.Math.Geometry.Polygon2D)
    Dim plgNuovo As List(Of WW.Math.Geometry.Polygon2D)
    Dim plgNuovi As List(Of WW.Math.Geometry.Polygon2D)
    PlgPreEsistente = New List(Of WW.Math.Geometry.Polygon2D)
    plgNuovo = New List(Of WW.Math.Geometry.Polygon2D)
    plgNuovi = New List(Of WW.Math.Geometry.Polygon2D)

    '##### BLOCCO MODIFICA
    ponte.Poligoni.Insert(0, poligono)
    '##### ***************

    ' cerca poligoni sovrapposti
    Dim lstSovrapposti As List(Of String) = PoligoniSovrapposti(ponte, 0)

    If lstSovrapposti.Count > 0 Then

      For pCont = 0 To ponte.Poligoni.Count - 1
        If lstSovrapposti.Contains(ponte.Poligoni(pCont).GUID) Then
          ' The first overlapping section seeds the merge; each later one is joined to it with a
          ' 1E-06 tolerance.
          If PlgPreEsistente.Count = 0 Then
            PlgPreEsistente.Add(ponte.Poligoni(pCont).getPoligono(False, False, 4))
          Else
            plgNuovo.Clear()
            plgNuovo.Add(ponte.Poligoni(pCont).getPoligono(False, False, 4))
            PlgPreEsistente = WW.Math.Geometry.Polygon2D.GetUnion(PlgPreEsistente, plgNuovo, 1E-06)
          End If
        End If
      Next
    Else
      ' No overlaps found, so the new section stays at index 0 of the list as it was inserted.
      Return ponte
    End If

    ' If the merge leaves nothing, the new section is dropped and no pieces are added.
    If PlgPreEsistente.Count > 0 Then

      ' Only the first polygon of the merged result is used to trim the new section, which is
      ' still at index 0.
      plgNuovi = RisolviSovrapposizioneDuePoligoni(ponte, PlgPreEsistente.Item(0), 0)


      ' Si rimuove prima il poligono nuovo
      ponte.Poligoni.RemoveAt(0)

      ' Poi si ricreano i poligoni risultanti e si aggiungono al ponte
      If (Not plgNuovi Is Nothing) AndAlso (plgNuovi.Count > 0) Then
        For Each plgNew In plgNuovi
          Dim nPoligono As New PonteTermicoFEM_Poligono
          For Each pnt In plgNew
            nPoligono.Punti.Add(New PonteTermicoFEM_Punto(pnt.X, pnt.Y))
          Next
          nPoligono.Materiale = poligono.Materiale.Clone
          nPoligono.Nome = poligono.Nome
          nPoligono.Codice = poligono.Codice
          nPoligono.Trasparente = poligono.Trasparente
          ' Pieces go to the end of the list, not back to index 0.
          ponte.Poligoni.Add(nPoligono)
        Next
      End If

    Else
      ' cancella il poligono aggiunto
      ponte.Poligoni.RemoveAt(0)
    End If

    ' The model passed in is changed in place and returned as the same object.
    Return ponte

#End Region

  End Function

End Class
End Namespace
