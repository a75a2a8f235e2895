' Deletes the user's current selection on the active building level, asking for confirmation
' first. When OttimizzaPerImpianti is set, selected plant objects on the level are handled first.
' After that, selected structures, probe flags, guide lines and section planes are removed, along
' with structures whose GUIDMadre points at a deleted structure and the solar records and storage
' tanks linked to deleted panels. Each confirmed path calls Undo_Push before changing data and
' ends by recomputing codes and redrawing. With no such selection, a room picked in AdvTree1 can
' be deleted instead; otherwise the user is told there is nothing to delete.
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi
Imports System.Math
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.Colori
Imports TERMOLOG.Archivi.clImpianto
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Graphics

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl

    Public Sub Modifica_Elimina()
        ' Runtime errors anywhere in the method are skipped and execution continues with the next
        ' statement; the child-removal loop below reads Err to decide when to stop.
        On Error Resume Next

        ' Set only when plant objects or a room were deleted, so the final branch can choose
        ' between the "nothing to delete" message and a refresh.
        Dim fatto As Boolean = False
        If OttimizzaPerImpianti Then
            listaOggettiImpiantiSelezionati = New clCollezioneOggetti
            For i = 0 To pImpianto.collOggetti.Count - 1
                ' Level names are compared in lower case, so only objects on the current level are
                ' collected, whatever their capitalisation.
                If pImpianto.collOggetti(i).istanzaDisegno.Livello.ToLower = pEdificio.Livelli(Livelli_LivelloCorrente).Nome.ToLower Then
                    If pImpianto.collOggetti(i).Selezionato Then listaOggettiImpiantiSelezionati.Add(pImpianto.collOggetti(i))
                End If
            Next
            If listaOggettiImpiantiSelezionati.Count > 0 Then
                ' Answering No leaves the whole method, so structures selected on the same level
                ' are not deleted either.
                If MsgBox("Elimino gli oggetti dell'impianto selezionati?", vbQuestion + vbYesNo, My.Resources.Attenzione) = vbNo Then
                    Exit Sub
                End If

                Undo_Push(True)
                For i = 0 To listaOggettiImpiantiSelezionati.Count - 1
                    ' With EsecutivoPannelli on, a panel is emptied rather than removed: first its
                    ' pipes are cleared, and only if it has none are its drawing points cleared,
                    ' so a panel with pipes needs two deletions to lose both.
                    If listaOggettiImpiantiSelezionati(i).isPannello AndAlso EsecutivoPannelli Then
                        If DirectCast(listaOggettiImpiantiSelezionati(i), clPannello).Tubi.Count > 0 Then
                            DirectCast(listaOggettiImpiantiSelezionati(i), clPannello).Tubi.Clear()
                        Else
                            DirectCast(listaOggettiImpiantiSelezionati(i), clPannello).istanzaDisegno.PuntiPannello.Clear()
                        End If
                    Else
                        pImpianto.collOggetti.Remove(listaOggettiImpiantiSelezionati(i))
                    End If
                Next
                pImpianto.RicalcolaCodici()
                Impianti_RicalcolaConnessioni()

                Aggiorna(False)
                Edificio_Mostra()
                fatto = True
            End If
        End If
        listaOggettiSelezionati = New List(Of ElementiGrafici.Struttura)

        Dim listaSonde As New List(Of ElementiGrafici.Struttura)

        ' A structure whose probe is selected is only stripped of its probe flags later; any other
        ' selected structure is queued for removal.
        For i = 0 To pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Count - 1
            Dim s = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture(i)
            If s.Sonda AndAlso s.Grafica.SondaSelezionata Then
                listaSonde.Add(s)
            Else
                If s.Grafica.Selezionata Then
                    listaOggettiSelezionati.Add(s)
                End If
            End If

        Next


        Dim listaGuide As List(Of Guida) = pEdificio.Livelli(Livelli_LivelloCorrente).LineeGuida.FindAll(Function(p) p.Grafica.Selezionata = True)
        Dim listaPianidiSezione As List(Of PianoDiSezione) = pEdificio.PianiDiTAglio.FindAll(Function(p) p.Selezionato = True)

        If listaOggettiSelezionati.Count > 0 Or listaGuide.Count > 0 Or listaSonde.Count > 0 Or listaPianidiSezione.Count > 0 Then


            ' If plant objects were already deleted above, answering No here keeps that deletion
            ' and its refresh.
            If MsgBox(My.Resources.Elimino_gli_oggetti_selezionat, vbQuestion + vbYesNo, My.Resources.Attenzione) = vbNo Then Exit Sub

            Undo_Push(True)

            For i = 0 To listaSonde.Count - 1
                listaSonde(i).Sonda = False
                listaSonde(i).Grafica.SondaSelezionata = False
            Next


            For i = 0 To listaOggettiSelezionati.Count - 1

                pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Remove(listaOggettiSelezionati(i))
                If listaOggettiSelezionati(i).IsPannelloFV Then
                    ' The photovoltaic record is found by the structure's GUID.
                    pEdificio.SolariFotovoltaici.Remove(pEdificio.SolariFotovoltaici.Find(listaOggettiSelezionati(i).GUID))
                ElseIf listaOggettiSelezionati(i).IsPannelloTH Then
                    Dim solareTermico = pEdificio.SolariTermici.Find(listaOggettiSelezionati(i).GUID)
                    pEdificio.SolariTermici.Remove(solareTermico)
                    Dim accumulo As cl_Accumulo
                    ' The linked tank is removed only if it is a solar thermal system tank or is
                    ' flagged as a 2013 boiler used by the solar system; any other tank stays.
                    If solareTermico.boolHoAccumulo Then
                        accumulo = ClGlobal.edificio.Accumuli.Find(solareTermico.GUID_ACCUMULO)
                        If accumulo IsNot Nothing Then
                            If accumulo.Tipo = cl_Accumulo.E_TIPO.SolareTermico Then
                                'RIMOZIONE ACCUMULO DI SISTEMA
                                ClGlobal.edificio.Accumuli.Remove(accumulo)
                            ElseIf accumulo.boolUtilizzatoDaSistemaSolareTermico_2013 Then
                                'RIMOZIONE BOILER DEL 2013 UTILIZZATO DAL SISTEMA SOLARE
                                ClGlobal.edificio.Accumuli.Remove(accumulo)
                            End If
                        End If
                    End If
                End If
            Next

            For i = 0 To listaGuide.Count - 1
                pEdificio.Livelli(Livelli_LivelloCorrente).LineeGuida.Remove(listaGuide(i))
            Next

            For i = 0 To listaPianidiSezione.Count - 1
                pEdificio.PianiDiTAglio.Remove(listaPianidiSezione(i))
            Next

            ' j starts at 0. When a structure whose GUIDMadre matches a deleted GUID is removed, j
            ' is set to -1 so the increment restarts the scan at index 0, because the indices have
            ' shifted. For example, with three structures and a child at index 1, index 1 is
            ' removed and the scan restarts on the remaining two. A level with no structures skips
            ' the loop.
            Dim j As Integer
            Do While pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Count
                For i = 0 To listaOggettiSelezionati.Count - 1
                    If pEdificio.Livelli(Livelli_LivelloCorrente).Strutture(j).GUIDMadre = listaOggettiSelezionati(i).GUID Then
                        pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.RemoveAt(j)
                        j = -1
                        Exit For
                    End If
                Next
                ' Clearing Err here means the check below only reacts to errors raised by the two
                ' statements between them.
                Err.Clear()
                j = j + 1
                ' The loop ends once a full pass reaches the end of the list without removing
                ' anything.
                If j >= pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Count Then Exit Do


                If Err.Number Then
                    Exit Do
                End If


            Loop

            ' Rimuove le ricevitori
            If OttimizzaPerImpianti Then
                ' For each deleted flat geothermal probe, at most one plant room whose GUIDGrafica
                ' matches is removed.
                For i = 0 To listaOggettiSelezionati.Count - 1
                    If DirectCast(listaOggettiSelezionati(i), Archivi.ElementiGrafici.Struttura).Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Geotermico_Sonda_Piana Then
                        ' PRIMA RIMOZIONE DA LISTE CORRISPONDENTI, POI
                        ' RIMOZIONE DALLA LISTA GRAFICA
                        For k = 0 To pImpianto.collLocali.Count - 1
                            If pImpianto.collLocali(k).GUIDGrafica = listaOggettiSelezionati(i).GUID Then
                                pImpianto.collLocali.RemoveAt(k)
                                Exit For
                            End If
                        Next

                    End If
                Next
            End If

            ' Wall intersections are recomputed because deleted walls may have taken part in them.
            helper_CalcolaIntersezioniFraMuri(False, -1)

            Disegna_AggiornaBottoniUsati()

            pImpianto.RicalcolaCodici()
            Aggiorna(False)
            Edificio_Mostra()
            Viste_Mostra()

        Else
            If OttimizzaPerImpianti Then
                ' For a room node, the GUID is read from the sixth character of the node name
                ' onward.
                If Not AdvTree1.SelectedNode Is Nothing AndAlso AdvTree1.SelectedNode.Name.StartsWith("LOCA") Then
                    Dim guid As String = AdvTree1.SelectedNode.Name.Substring(5)
                    For ki = 0 To pImpianto.collLocali.Count - 1
                        If pImpianto.collLocali(ki).GUID = guid Then
                            If MsgBox(My.Resources.Elimino_il_locale_selezionato, vbQuestion + vbYesNo, My.Resources.Attenzione) = vbNo Then Exit Sub

                            Undo_Push(True)
                            pImpianto.collLocali.RemoveAt(ki)
                            fatto = True
                            Exit For
                        End If
                    Next
                End If

            End If
            ' Reached only when neither plant objects nor a room were deleted.
            If Not fatto Then
                MsgBox(My.Resources.Nessun_elemento_da_cancellare, vbInformation, My.Resources.Attenzione)


            Else
                Disegna_AggiornaBottoniUsati()
                pImpianto.RicalcolaCodici()
                Aggiorna(False)
                Edificio_Mostra()
            End If

        End If
        ' The shared selection list is emptied only when the method runs to its end; the early
        ' exits on No leave it filled.
        listaOggettiSelezionati.Clear()

    End Sub

End Class
End Namespace
