' Finds what is selected in the drawing and raises the matching Modifica_* event so a handler can
' open the right editor, pushing an undo state before each event. When OttimizzaPerImpianti is
' set, selected plant objects on the current level are checked first, and the first object in the
' built list decides which event fires. Otherwise the selected structures of the current level,
' gathered by Modifica_GetSelezione into the shared field listaOggettiSelezionati, drive a second
' dispatch. If no structure is selected either, selected D2D guide-line shapes each open an edit
' dialog. Modifica_OnOffSole reuses the same selection to toggle the sun-exclusion flag, and
' Modifica_SistemaFinestreFuoriMuro turns a structure index into the structure object before
' passing it on.
Imports Eyeshot
Imports Eyeshot.Entities
Imports devDept.Geometry
Imports Syncfusion.Windows.Forms.Grid
Imports Bralerex.XCAD2D.EyeshotExtension


Imports Bralerex.XCAD2D.D2D.Entities

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits UserControl

#Region "MODIFICAMODIFICA"

    ''' <summary>
    ''' Plant objects take priority over structures, and structures over D2D shapes; each branch
    ''' either handles the selection or falls through to the next. deselezionaTutto only affects the
    ''' structure branch; the plant branch always deselects before raising its event.
    ''' </summary>
    Public Sub Modifica_Modifica(Optional ByVal deselezionaTutto As Boolean = True)

        ' Any runtime error, for example a level index out of range or a failing event handler, is
        ' swallowed and execution resumes at the next statement, so the method never throws to its
        ' caller.
        On Error Resume Next

        '------------------------- OTTIMIZZAZIONE PER IMPIANTI
        If OttimizzaPerImpianti Then

            ' A new collection is built on each call, so objects gathered by an earlier call never
            ' carry over.
            listaOggettiImpiantiSelezionati = New Archivi.clCollezioneOggetti
            Dim i As Integer


            ' First pass: put the object whose GUID matches p_LastGUIDImpianti at index 0, so it
            ' wins the dispatch below. It must still be selected and lie on the current level.
            ' Level names are compared in lower case, so "Piano1" and "PIANO1" match. An empty
            ' GUID skips this pass.
            If p_LastGUIDImpianti <> "" Then
                For i = 0 To pImpianto.collOggetti.Count - 1
                    If pImpianto.collOggetti(i).istanzaDisegno IsNot Nothing AndAlso pImpianto.collOggetti(i).istanzaDisegno.Livello.ToLower = pEdificio.Livelli(Livelli_LivelloCorrente).Nome.ToLower Then
                        If pImpianto.collOggetti(i).Selezionato And pImpianto.collOggetti(i).GUID = p_LastGUIDImpianti Then
                            listaOggettiImpiantiSelezionati.Add(pImpianto.collOggetti(i))
                        End If
                    End If
                Next
            End If


            ' Second pass adds every other selected object on the current level and skips the GUID
            ' already added, so it is not listed twice. Example: A, B and C are selected and the
            ' last GUID is B; the list is B, A, C and B's event fires.
            For i = 0 To pImpianto.collOggetti.Count - 1
                If pImpianto.collOggetti(i).istanzaDisegno IsNot Nothing AndAlso pImpianto.collOggetti(i).istanzaDisegno.Livello.ToLower = pEdificio.Livelli(Livelli_LivelloCorrente).Nome.ToLower Then
                    If pImpianto.collOggetti(i).Selezionato Then
                        If pImpianto.collOggetti(i).GUID = p_LastGUIDImpianti Then
                            Continue For
                        End If
                        listaOggettiImpiantiSelezionati.Add(pImpianto.collOggetti(i))
                    End If
                End If
            Next


            ' An empty list means no plant object is selected here, so control falls through to
            ' structure handling even in plant mode.
            If listaOggettiImpiantiSelezionati.Count > 0 Then
                ' Store the object being edited before deselecting, so handlers of the events
                ' below can use OggettoImpiantoCorrente.
                OggettoImpiantoCorrente = listaOggettiImpiantiSelezionati(0)
                Selezione_SelezionaTutto(False)

                ' Each case pushes undo before raising its event, so the state before the edit can
                ' be restored. Gruppo and any type not listed push no undo and raise no event, but
                ' still reach the recalculation and the early exit below.
                Select Case listaOggettiImpiantiSelezionati(0).TipoOggetto
                    Case Archivi.clClasseBase.E_TIPO_OGGETTO.Adduzione
                        Undo_Push(True)
                        RaiseEvent Modifica_Adduzione(listaOggettiImpiantiSelezionati(0))
                    Case Archivi.clClasseBase.E_TIPO_OGGETTO.Collega
                        Undo_Push(True)
                        RaiseEvent Modifica_Collega(listaOggettiImpiantiSelezionati(0))
                    Case Archivi.clClasseBase.E_TIPO_OGGETTO.Collettore
                        Undo_Push(True)
                        RaiseEvent Modifica_Collettore(listaOggettiImpiantiSelezionati(0))
                    Case Archivi.clClasseBase.E_TIPO_OGGETTO.Curva
                        Undo_Push(True)
                        RaiseEvent Modifica_Curva(listaOggettiImpiantiSelezionati(0))
                    Case Archivi.clClasseBase.E_TIPO_OGGETTO.Generatore
                        Undo_Push(True)
                        RaiseEvent Modifica_Generatore(listaOggettiImpiantiSelezionati(0))
                    Case Archivi.clClasseBase.E_TIPO_OGGETTO.Gruppo

                    Case Archivi.clClasseBase.E_TIPO_OGGETTO.Pannello
                        Undo_Push(True)
                        RaiseEvent Modifica_Pannello(listaOggettiImpiantiSelezionati(0))
                    Case Archivi.clClasseBase.E_TIPO_OGGETTO.Proviene
                        Undo_Push(True)
                        RaiseEvent Modifica_Proviene(listaOggettiImpiantiSelezionati(0))
                    Case Archivi.clClasseBase.E_TIPO_OGGETTO.Radiatore
                        Undo_Push(True)
                        RaiseEvent Modifica_Radiatore(listaOggettiImpiantiSelezionati(0))
                    Case Archivi.clClasseBase.E_TIPO_OGGETTO.UTA_VentilConvettore
                        Undo_Push(True)
                        RaiseEvent Modifica_VentilConvettore(listaOggettiImpiantiSelezionati(0))
                    Case Archivi.clClasseBase.E_TIPO_OGGETTO.Rubinetto
                        Undo_Push(True)
                        RaiseEvent Modifica_Rubinetto(listaOggettiImpiantiSelezionati(0))
                    Case Archivi.clClasseBase.E_TIPO_OGGETTO.T
                        Undo_Push(True)
                        RaiseEvent Modifica_T(listaOggettiImpiantiSelezionati(0))
                    Case Archivi.clClasseBase.E_TIPO_OGGETTO.Tubo
                        Undo_Push(True)
                        RaiseEvent Modifica_Tubo(listaOggettiImpiantiSelezionati(0))
                    Case Archivi.clClasseBase.E_TIPO_OGGETTO.Valvola
                        Undo_Push(True)
                        RaiseEvent Modifica_Valvola(listaOggettiImpiantiSelezionati(0))
                    Case Archivi.clClasseBase.E_TIPO_OGGETTO.ValvolaDetentore
                        Undo_Push(True)
                        RaiseEvent Modifica_ValvolaDetentore(listaOggettiImpiantiSelezionati(0))
                End Select

                ' Checked again after the handler has run. If still set, plant connections are
                ' recomputed before the redraw, so edits made in the handler show up connected.
                If OttimizzaPerImpianti Then
                    Impianti_RicalcolaConnessioni()
                    Aggiorna(False)
                End If

                'AGGIORNA
                Edificio_AggiornaAlbero()

                ' Leaving here keeps a plant edit from also opening a structure editor in the same
                ' call.
                Exit Sub
            End If
        End If


        ' Stored in the field rather than a local, so the list outlives this call;
        ' Modifica_OnOffSole overwrites the same field.
        listaOggettiSelezionati = Modifica_GetSelezione()


        If listaOggettiSelezionati.Count > 0 Then
            ' Set before the selection is cleared, so handlers can still find the structure being
            ' edited through StrutturaCorrente.
            StrutturaCorrente = listaOggettiSelezionati(0)

            If deselezionaTutto Then
                'DESELEZIONO LA STRUTTURA E CONSENTO DI APRIRE SOLO UNA PROPRIETA ALLA VOLTA
                Selezione_SelezionaTutto(False)
                ' Clears every level, not only the current one, so no selection left on another
                ' floor can be picked up by a later command.
                For i As Integer = 0 To pEdificio.Livelli.Count - 1
                    pEdificio.Select_DeselectAll(False, i)
                Next

                ' The viewport or its entity list may not exist yet, so the clear is guarded.
                If Viewport1 IsNot Nothing AndAlso Viewport1.Entities IsNot Nothing Then
                    Viewport1.Entities.ClearSelection()
                End If
            End If

            ' Only the first selected structure picks the event; the others are ignored.
            ' VetroCamera reuses the Finestra event. The four "Verso" types share
            ' Modifica_Ostacolo. ZonaNON passes idZona instead of idDB. Commento and Immagine pass
            ' only the GUID. Types not listed raise nothing and push no undo.
            Select Case listaOggettiSelezionati(0).Tipo

                Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Commento
                    Undo_Push(True)
                    RaiseEvent Modifica_Commento(listaOggettiSelezionati(0).GUID)
                Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.TerminaleEmissioneH
                    Undo_Push(True)
                    RaiseEvent Modifica_TerminaleEmissioneH(listaOggettiSelezionati(0).GUID, listaOggettiSelezionati(0).idDB)
                Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.TerminaleEmissioneH_Centrale
                    Undo_Push(True)
                    RaiseEvent Modifica_Centrale(listaOggettiSelezionati(0).GUID, listaOggettiSelezionati(0).idDB)
                Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Locale
                    Undo_Push(True)
                    RaiseEvent Modifica_Locale(listaOggettiSelezionati(0).GUID, listaOggettiSelezionati(0).idDB)
                Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.ZonaNON
                    Undo_Push(True)
                    RaiseEvent Modifica_ZonaNON(listaOggettiSelezionati(0).GUID, listaOggettiSelezionati(0).idZona)
                Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Muro
                    Undo_Push(True)
                    RaiseEvent Modifica_Muro(listaOggettiSelezionati(0).GUID, listaOggettiSelezionati(0).idDB)
                Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.MuroVetratoCounter
                    Undo_Push(True)
                    RaiseEvent Modifica_MuroVetrato(listaOggettiSelezionati(0).GUID, listaOggettiSelezionati(0).idDB)
                Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PannelloFoto
                    Undo_Push(True)
                    RaiseEvent Modifica_PannelloFoto(listaOggettiSelezionati(0).GUID, listaOggettiSelezionati(0).idDB)
                Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PannelloTermo
                    Undo_Push(True)
                    RaiseEvent Modifica_PannelloTermo(listaOggettiSelezionati(0).GUID, listaOggettiSelezionati(0).idDB)
                Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.CoperturaVetrata
                    Undo_Push(True)
                    RaiseEvent Modifica_CoperturaVetrata(listaOggettiSelezionati(0).GUID, listaOggettiSelezionati(0).idDB)
                Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Finestra
                    Undo_Push(True)
                    RaiseEvent Modifica_Finestra(listaOggettiSelezionati(0).GUID, listaOggettiSelezionati(0).idDB)
                Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.VetroCamera
                    Undo_Push(True)
                    RaiseEvent Modifica_Finestra(listaOggettiSelezionati(0).GUID, listaOggettiSelezionati(0).idDB)
                Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Pavimento
                    Undo_Push(True)
                    RaiseEvent Modifica_Pavimento(listaOggettiSelezionati(0).GUID, listaOggettiSelezionati(0).idDB)
                Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Soffitto
                    Undo_Push(True)
                    RaiseEvent Modifica_Soffitto(listaOggettiSelezionati(0).GUID, listaOggettiSelezionati(0).idDB)
                Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Copertura
                    Undo_Push(True)
                    RaiseEvent Modifica_Copertura(listaOggettiSelezionati(0).GUID, listaOggettiSelezionati(0).idDB)
                Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Porta
                    Undo_Push(True)
                    RaiseEvent Modifica_Porta(listaOggettiSelezionati(0).GUID, listaOggettiSelezionati(0).idDB)
                Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PonteH
                    Undo_Push(True)
                    RaiseEvent Modifica_PonteH(listaOggettiSelezionati(0).GUID, listaOggettiSelezionati(0).idDB)
                Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PonteV
                    Undo_Push(True)
                    RaiseEvent Modifica_PonteV(listaOggettiSelezionati(0).GUID, listaOggettiSelezionati(0).idDB)
                Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PavimentoSuTerreno
                    Undo_Push(True)
                    RaiseEvent Modifica_PavimentoSuTerreno(listaOggettiSelezionati(0).GUID, listaOggettiSelezionati(0).idDB)
                Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.BoxVerso,
                            Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.CantinaVerso,
                            Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.ScalaVerso,
                            Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.VanoScalaVerso
                    Undo_Push(True)
                    RaiseEvent Modifica_Ostacolo(listaOggettiSelezionati(0).GUID, listaOggettiSelezionati(0).idDB)
                Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.AggettoH
                    Undo_Push(True)
                    RaiseEvent Modifica_AggettoH(listaOggettiSelezionati(0).GUID, listaOggettiSelezionati(0).idDB)
                Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.AggettoI
                    Undo_Push(True)
                    RaiseEvent Modifica_AggettoI(listaOggettiSelezionati(0).GUID, listaOggettiSelezionati(0).idDB)
                Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Colonnina
                    Undo_Push(True)
                    RaiseEvent Modifica_Colonnina(listaOggettiSelezionati(0).GUID, listaOggettiSelezionati(0).idDB)
                Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Commento
                    Undo_Push(True)
                    RaiseEvent Modifica_Commento(listaOggettiSelezionati(0).GUID)
                Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Immagine
                    Undo_Push(True)
                    RaiseEvent Modifica_Immagine(listaOggettiSelezionati(0).GUID)
                Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.LOGORubinetto
                    Undo_Push(True)
                    RaiseEvent Modifica_Illuminazione(listaOggettiSelezionati(0).GUID, listaOggettiSelezionati(0).idDB)
                Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.LOGORadiatore
                    Undo_Push(True)
                    RaiseEvent Modifica_AggettoH(listaOggettiSelezionati(0).GUID, listaOggettiSelezionati(0).idDB)
            End Select

            ' The tree is rebuilt after the handler returns, so names or values changed in the
            ' editor appear in it.
            Edificio_AggiornaAlbero()

            ' The second clear removes anything selected during the handler, leaving the drawing
            ' with no selection once editing ends.
            If deselezionaTutto Then
                'DESELEZIONO LA STRUTTURA E CONSENTO DI APRIRE SOLO UNA PROPRIETA ALLA VOLTA
                Selezione_SelezionaTutto(False)
                For i As Integer = 0 To pEdificio.Livelli.Count - 1
                    pEdificio.Select_DeselectAll(False, i)
                Next

                If Viewport1 IsNot Nothing AndAlso Viewport1.Entities IsNot Nothing Then
                    Viewport1.Entities.ClearSelection()
                End If
            End If
        Else

            '-------------------------------------------------------------------- D2D
            Dim idEntita() As String
            ' Reached only when no structure is selected. Shape ids containing "|" and starting
            ' with "G" are guide lines, and each one found opens its own modal dialog in turn.
            For Each shp As Shape In D2DImpianto.GetSelectedShape

                If shp.Id.Contains("|") Then
                    '-------------- LINEE GUIDA
                    If shp.Id.StartsWith("G") Then

                        ' The text after the first "|" is the key used to look up the guide on the
                        ' current level; for example the id "G|3" yields the key "3".
                        idEntita = shp.Id.Split("|"c)

                        Dim f As New frmLineaCostruzione
                        f.Guida = pEdificio.Livelli(Livelli_LivelloCorrente).LineeGuida(idEntita(1))
                        ' The drawing is refreshed only when the dialog is confirmed; a cancelled
                        ' dialog leaves the view as it was.
                        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                            Aggiorna(False)
                        End If
                        f.Dispose()

                    End If

                End If
            Next

        End If

    End Sub
    ''' <summary>
    ''' Inverts EscludiSole on each selected wall, glazed wall, roof, ceiling, door, window or
    ''' glazed roof; other structure types are left untouched. Each item is flipped on its own, so
    ''' in a mixed selection an excluded wall becomes included and an included one becomes excluded.
    ''' </summary>
    Private Sub Modifica_OnOffSole()
        ' Errors are swallowed here as well, so a structure whose properties fail to update is
        ' skipped and the loop goes on.
        On Error Resume Next

        Dim i As Integer


        'STRUTTURE SELEZIONATE
        listaOggettiSelezionati = Modifica_GetSelezione()

        'MODIFICA LE STRUTTURE
        If listaOggettiSelezionati.Count > 0 Then
            ' One undo state is pushed for the whole batch, so a single undo restores every
            ' toggled structure.
            Undo_Push(True)

            For i = 0 To listaOggettiSelezionati.Count - 1
                Select Case listaOggettiSelezionati(i).Tipo
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Muro, Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.MuroVetratoCounter
                        listaOggettiSelezionati(i).Proprietà.EscludiSole = Not listaOggettiSelezionati(i).Proprietà.EscludiSole
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Copertura
                        listaOggettiSelezionati(i).Proprietà.EscludiSole = Not listaOggettiSelezionati(i).Proprietà.EscludiSole
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Soffitto
                        listaOggettiSelezionati(i).Proprietà.EscludiSole = Not listaOggettiSelezionati(i).Proprietà.EscludiSole
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Porta
                        listaOggettiSelezionati(i).Proprietà.EscludiSole = Not listaOggettiSelezionati(i).Proprietà.EscludiSole
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Finestra
                        listaOggettiSelezionati(i).Proprietà.EscludiSole = Not listaOggettiSelezionati(i).Proprietà.EscludiSole
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.CoperturaVetrata
                        listaOggettiSelezionati(i).Proprietà.EscludiSole = Not listaOggettiSelezionati(i).Proprietà.EscludiSole
                    Case Else
                End Select
            Next

            ' Redraws once after every structure has been processed, not once per item.
            Aggiorna(False)

        Else

            ' With nothing selected, the user is told and no undo state is pushed.
            MsgBox(My.Resources.Nessun_elemento_da_modificare, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
    End Sub
    ''' <summary>
    ''' Returns the structures of the current level whose graphics are marked selected, in their
    ''' order within Strutture; the list is empty when none are selected. A new list is built on
    ''' each call, so callers may keep or change it freely.
    ''' </summary>
    Private Function Modifica_GetSelezione() As List(Of Archivi.ElementiGrafici.Struttura)


        On Error Resume Next

        Dim j As Integer
        Dim Selezione As New List(Of Archivi.ElementiGrafici.Struttura)


        'FILTRA LE STRUTTURE SELEZIONATE
        For j = 0 To pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Count - 1
            With pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Item(j)
                If .Grafica.Selezionata Then
                    Selezione.Add(pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Item(j))
                End If
            End With
        Next

        Return Selezione

    End Function
    ''' <summary>
    ''' Resolves the structure at indiceStruttura on the given level, then hands that object, with
    ''' the same level and deltaL, to Modifica_SistemaFinestreFuoriMuro. Lookup errors are swallowed
    ''' by On Error Resume Next.
    ''' </summary>
    Private Function Modifica_SistemaFinestreFuoriMuro(livello As Integer, indiceStruttura As Integer, deltaL As Single)

        On Error Resume Next

        Dim struttura As Archivi.ElementiGrafici.Struttura
        struttura = pEdificio.Livelli(livello).Strutture.Item(indiceStruttura)
        Modifica_SistemaFinestreFuoriMuro(livello, struttura, deltaL)

    End Function

#End Region


End Class
End Namespace
