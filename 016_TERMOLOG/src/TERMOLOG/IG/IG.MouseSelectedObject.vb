' Turns a click on the 2D drawing into a selection in the building or plant model, keyed by an
' identifier string whose parts are separated by "|". The first part is a kind code and the second
' is usually an index into the current level's collections. When OttimizzaPerImpianti is set,
' plant objects are selected and can be extended along their Link chain. Otherwise structures are
' selected with Shift, Ctrl and Alt modifiers. Both paths then sync the AdvTree1 node and the
' right group bar, and finish with selezione_MostraProprietà.
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Documenti
Imports TERMOLOG.Strumenti
Imports DevComponents.AdvTree
Imports TERMOLOG.Archivi
Imports Bralerex.XCAD2D.D2D.Entities

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits UserControl


#Region "Mouse"

    Private Sub D2DImpianto_eMouseSelectedObject(e As SelectedObjectEventArgs) Handles D2DImpianto.eMouseSelectedObject
        ' Any failing statement, such as a bad index, a missing object or a non-numeric part, is
        ' skipped and execution goes on with the next one, so a malformed identifier gives a
        ' partial selection instead of an exception.
        On Error Resume Next

        ' Identifiers without "|" are ignored. Otherwise ss(0) is the kind code, and L is the
        ' level currently shown.
        If e.ObjectGuid.Contains("|") Then
            Dim L As Livello = pEdificio.Livelli(Livelli_LivelloCorrente)
            Dim ss() As String = Split(e.ObjectGuid, "|")
            If OttimizzaPerImpianti Then
                ' The plant object key is the second-to-last part, for example "X|5|K|G" gives
                ' "K".
                If Not pImpianto.collOggetti.Find(ss(ss.Length - 2)) Is Nothing Then
                    ' A click on an object that is already selected extends the selection, unless
                    ' EsecutivoPannelli is set, in which case only the object itself is marked.
                    If pImpianto.collOggetti.Find(ss(ss.Length - 2)).Selezionato Then
                        If Not EsecutivoPannelli Then
                            'seleziona tutto quello connesso al tubo
                            Dim PGuidTemp As Integer = pImpianto.collOggetti.Find(ss(ss.Length - 2)).istanzaDisegno.Link
                            Dim indexpadri As New List(Of Integer)
                            indexpadri.Add(PGuidTemp)
                            While PGuidTemp <> -1
                                pImpianto.collOggetti(PGuidTemp).Selezionato = True
                                PGuidTemp = pImpianto.collOggetti(PGuidTemp).istanzaDisegno.Link
                                ' indexpadri records every index visited, so a cycle such as 4 → 7
                                ' → 4 ends the walk instead of looping forever.
                                If indexpadri.Contains(PGuidTemp) Then
                                    Exit While
                                End If
                                indexpadri.Add(PGuidTemp)
                                ' An object that links to itself is selected and ends the walk.
                                ' Otherwise it would only be caught on the next pass by the repeat
                                ' check.
                                If PGuidTemp <> -1 AndAlso PGuidTemp = pImpianto.collOggetti(PGuidTemp).istanzaDisegno.Link Then
                                    pImpianto.collOggetti(PGuidTemp).Selezionato = True
                                    Exit While
                                End If
                            End While
                        Else
                            pImpianto.collOggetti.Find(ss(ss.Length - 2)).Selezionato = True
                        End If
                    Else
                        pImpianto.collOggetti.Find(ss(ss.Length - 2)).Selezionato = True

                    End If
                    ' The clicked plant object's key is remembered as the last plant selection.
                    ' The "L" and "ç" cases below overwrite it.
                    p_LastGUIDImpianti = ss(ss.Length - 2)

                    ' The tree is searched recursively by the object's GUID, and the first match
                    ' is selected and scrolled into view.
                    If AdvTree1.Visible Then
                        Dim Nodi() As Node
                        Nodi = AdvTree1.Nodes.Find(pImpianto.collOggetti.Find(ss(ss.Length - 2)).GUID, True)
                        If Not Nodi Is Nothing Then
                            If Nodi.Length > 0 Then
                                AdvTree1.SelectedNode = Nodi(0)
                                AdvTree1.SelectedNode.EnsureVisible()
                            End If
                        End If
                    End If


                    If Not PanelProprietàImpianto.Visible Then

                        ' The properties group is forced only when neither properties nor results
                        ' is showing, so a visible results page is kept.
                        If Not (GroupBarDestra.SelectedItem = GROUP_PROPRIETA Or GroupBarDestra.SelectedItem = GROUP_RISULTATI) Then
                            GroupBarDestra.SelectedItem = GROUP_PROPRIETA
                        End If
                    End If
                End If


                ' The kind code is also applied in plant mode, whether or not a plant object
                ' matched.
                Select Case ss(0)
                    ' For structures the last part, not the second-to-last, becomes the remembered
                    ' key.
                    Case "L"
                        L.Strutture(CInt(ss(1))).Grafica.Selezionata = True
                        p_LastGUIDImpianti = ss(ss.Length - 1)
                    Case "G"
                        L.LineeGuida(CInt(ss(1))).Grafica.Selezionata = True
                    Case "%"
                        pEdificio.PianiDiTAglio(CInt(ss(1))).Selezionato = True
                        GroupBarDestra.SelectedItem = GROUP_VISTE
                        ctrViste1.SelezionaSezione(CInt(ss(1)))
                    ' This case reads parts 3 and 5, so the identifier needs at least six parts:
                    ' the panel key and the pipe key inside that panel.
                    Case "ç"
                        CType(pImpianto.collOggetti.Find(ss(3)), clPannello).Tubi(ss(5)).Selezionato = True
                        pImpianto.collOggetti.Find(ss(3)).Selezionato = True
                        p_LastGUIDImpianti = ss(3)
                    Case Else
                        'non fare nulla

                End Select
            Else
                Dim indiceorig As Integer

                ' When the second part is not numeric, indiceorig stays 0 and the cases below act
                ' on index 0.
                If IsNumeric(ss(1)) Then indiceorig = CInt(ss(1))

                Select Case ss(0)
                    Case "G"

                        L.LineeGuida(indiceorig).Grafica.Selezionata = True
                    Case "%"
                        pEdificio.PianiDiTAglio(CInt(ss(1))).Selezionato = True
                        GroupBarDestra.SelectedItem = GROUP_VISTE
                        ctrViste1.SelezionaSezione(CInt(ss(1)))
                    ' This case runs the same logic as the structure case below, but on the
                    ' SondaSelezionata flag instead of Selezionata.
                    Case "±"
                        L.Strutture(indiceorig).RicavaTipologia()
                        Dim pSeleziona As Boolean = L.Strutture(indiceorig).Grafica.SondaSelezionata

                        Dim pTip As String = L.Strutture(indiceorig).Tipologia
                        ' Shift alone toggles the current state, and any other key state selects.
                        ' ModifierKeys is compared exactly, so Shift+Ctrl counts as neither.
                        If Control.ModifierKeys = Keys.Shift Then
                            pSeleziona = Not pSeleziona
                        Else
                            pSeleziona = True
                        End If

                        'controlla se è stata rilevata alcune struttura selezionata
                        If Not L.Strutture.QualcheStrutturaSelezionata Then
                            pGUIDPrimaStrutturaSelezionata = ""
                        End If
                        L.Strutture(indiceorig).Grafica.SondaSelezionata = pSeleziona
                        If pSeleziona Then
                            If pGUIDPrimaStrutturaSelezionata = "" Then
                                pGUIDPrimaStrutturaSelezionata = L.Strutture(indiceorig).GUID

                            End If
                        End If
                        ' Ctrl alone applies the same state to every structure of the level with
                        ' the clicked one's non-empty Tipologia. RicavaTipologia runs on each
                        ' before the comparison.
                        If Control.ModifierKeys = Keys.Control And pTip <> "" Then

                            For i = 0 To L.Strutture.Count - 1
                                L.Strutture(i).RicavaTipologia()
                                If L.Strutture(i).Tipologia = pTip Then
                                    L.Strutture(i).Grafica.SondaSelezionata = pSeleziona


                                    If pSeleziona Then
                                        If pGUIDPrimaStrutturaSelezionata = "" Then
                                            pGUIDPrimaStrutturaSelezionata = L.Strutture(i).GUID

                                        End If
                                    End If
                                End If
                            Next
                        End If
                        If pSeleziona Then
                            ' Alt alone, after a selection, opens editing through
                            ' Modifica_Modifica.
                            If Control.ModifierKeys = Keys.Alt Then Modifica_Modifica(True)
                        End If
                    ' Every code listed here shares one path: Shift toggles, Ctrl spreads by
                    ' Tipologia, Alt edits, and the first-selected GUID is kept.
                    Case "L", "V", "S", "C", "P", "D", "F", "Z", "U", "2", "1", "B", "I", "3", "#", "^", "~", "Ë", "Ä", "Ý", "ê", "(", "Ą", "ä", "W", "M", "O"
                        L.Strutture(indiceorig).RicavaTipologia()
                        Dim pSeleziona As Boolean = L.Strutture(indiceorig).Grafica.Selezionata

                        Dim pTip As String = L.Strutture(indiceorig).Tipologia
                        If Control.ModifierKeys = Keys.Shift Then
                            pSeleziona = Not pSeleziona
                        Else
                            pSeleziona = True
                        End If

                        'controlla se è stata rilevata alcune struttura selezionata
                        If Not L.Strutture.QualcheStrutturaSelezionata Then
                            pGUIDPrimaStrutturaSelezionata = ""
                        End If
                        L.Strutture(indiceorig).Grafica.Selezionata = pSeleziona
                        If pSeleziona Then
                            If pGUIDPrimaStrutturaSelezionata = "" Then
                                pGUIDPrimaStrutturaSelezionata = L.Strutture(indiceorig).GUID

                            End If
                        End If
                        If Control.ModifierKeys = Keys.Control And pTip <> "" Then

                            For i = 0 To L.Strutture.Count - 1
                                L.Strutture(i).RicavaTipologia()
                                If L.Strutture(i).Tipologia = pTip Then
                                    L.Strutture(i).Grafica.Selezionata = pSeleziona


                                    If pSeleziona Then
                                        If pGUIDPrimaStrutturaSelezionata = "" Then
                                            pGUIDPrimaStrutturaSelezionata = L.Strutture(i).GUID

                                        End If
                                    End If
                                End If
                            Next
                        End If
                        If pSeleziona Then
                            If Control.ModifierKeys = Keys.Alt Then Modifica_Modifica(True)
                        End If
                    Case Else
                        'non fare nulla

                End Select
                ' Only when group bar item 0 is showing is the tree synced, using the node keyed
                ' "S" followed by the third part.
                If GroupBarDestra.SelectedItem = 0 Then

                    Dim nodes() As DevComponents.AdvTree.Node
                    nodes = AdvTree1.Nodes.Find("S" & ss(2), True)
                    If nodes.Length Then
                        ' Tag holds "A" only while SelectedNode is being changed, and it is reset
                        ' to empty right after.
                        AdvTree1.Tag = "A"
                        AdvTree1.SelectedNode = nodes(0)
                        AdvTree1.SelectedNode.EnsureVisible()
                        AdvTree1.Tag = ""
                    End If
                End If


            End If
            ' The properties display is refreshed after every identifier that contains "|", in
            ' both modes.
            selezione_MostraProprietà()
        End If
    End Sub

#End Region

End Class
End Namespace
