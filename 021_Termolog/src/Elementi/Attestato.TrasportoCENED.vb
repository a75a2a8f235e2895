' Builds the transport section of the certificate from the transport systems listed in the CENED
' calculation result. Each listed id is looked up among the building's transport elements, and the
' matches are grouped by power in a sorted dictionary. Then at most two entries, lowest power
' first, are copied into the returned collection. If the building is flagged as having no
' transport system, or the list is missing or empty, the collection comes back empty.
Imports System.Math
Imports System.Web.HttpUtility
Imports Termolog.Archivi.ClGlobal


Namespace Elementi
Partial Public Class Attestato

#Region "Metodi privati :"
    'Scrive la sezione del Trasporto nell'attestato
    Private Function dammiTrasportoCENED(pXMLCened As Cened_2_0.calcolo) As coll_pfr
        Dim pfr As pfr
        Dim coll As New coll_pfr
        Dim i As Integer
        ' Keys are powers in ascending order; each key holds every element with that power, in the
        ' order they were added.
        Dim potenziali As New SortedDictionary(Of Double, List(Of Object))
        If Not prog.EdificioNonDotatoDiImpianto_TRA_2013 Then
            If pXMLCened.valoriIntermedi.risultatiImpianto.sistemiImpiantistici.sistemiTrasp IsNot Nothing Then
                If pXMLCened.valoriIntermedi.risultatiImpianto.sistemiImpiantistici.sistemiTrasp.Count > 0 Then
                    ' There are four passes, one per type, so elements of equal power sort as
                    ' lift, goods lift, stair lift, then escalator. Example: an escalator at 3.0,
                    ' a goods lift at 3.0 and a lift at 5.5 give the goods lift and the escalator.
                    For i = 0 To pXMLCened.valoriIntermedi.risultatiImpianto.sistemiImpiantistici.sistemiTrasp.Count - 1
                        ' An element that is none of the four types is skipped.
                        Dim el As Object = edificio.Trasporto_Elemento(pXMLCened.valoriIntermedi.risultatiImpianto.sistemiImpiantistici.sistemiTrasp(i).id)
                        If TypeOf el Is Ascensore Then
                            If Not potenziali.ContainsKey(el.Potenza) Then potenziali.Add(el.Potenza, New List(Of Object))
                            potenziali(el.Potenza).Add(el)
                        End If
                    Next
                    For i = 0 To pXMLCened.valoriIntermedi.risultatiImpianto.sistemiImpiantistici.sistemiTrasp.Count - 1
                        Dim el As Object = edificio.Trasporto_Elemento(pXMLCened.valoriIntermedi.risultatiImpianto.sistemiImpiantistici.sistemiTrasp(i).id)
                        If TypeOf el Is MontaCarico Then
                            If Not potenziali.ContainsKey(el.Potenza) Then potenziali.Add(el.Potenza, New List(Of Object))
                            potenziali(el.Potenza).Add(el)
                        End If
                    Next
                    For i = 0 To pXMLCened.valoriIntermedi.risultatiImpianto.sistemiImpiantistici.sistemiTrasp.Count - 1
                        Dim el As Object = edificio.Trasporto_Elemento(pXMLCened.valoriIntermedi.risultatiImpianto.sistemiImpiantistici.sistemiTrasp(i).id)
                        If TypeOf el Is MontaScala Then
                            If Not potenziali.ContainsKey(el.Potenza) Then potenziali.Add(el.Potenza, New List(Of Object))
                            potenziali(el.Potenza).Add(el)
                        End If
                    Next
                    For i = 0 To pXMLCened.valoriIntermedi.risultatiImpianto.sistemiImpiantistici.sistemiTrasp.Count - 1
                        Dim el As Object = edificio.Trasporto_Elemento(pXMLCened.valoriIntermedi.risultatiImpianto.sistemiImpiantistici.sistemiTrasp(i).id)
                        If TypeOf el Is ScalaMobile Then
                            If Not potenziali.ContainsKey(el.Potenza) Then potenziali.Add(el.Potenza, New List(Of Object))
                            potenziali(el.Potenza).Add(el)
                        End If
                    Next
                End If
            End If
        End If
        ' z counts the entries written, from 1, so both loops stop once two have been added.
        Dim z As Byte = 1
        For Each kp As KeyValuePair(Of Double, List(Of Object)) In potenziali
            If z > 2 Then Exit For
            For Each e As Object In kp.Value
                If z > 2 Then Exit For
                pfr = New pfr()
                pfr.Tipo = e.Nome
                pfr.Anno = e.AnnoInstallazione
                pfr.Codice = e.CodiceCatasto
                ' The key is the same value as the element's own Potenza.
                pfr.Potenza = kp.Key
                coll.Add(pfr)
                z += 1
            Next
        Next
        Return coll
    End Function

#End Region

End Class
End Namespace
