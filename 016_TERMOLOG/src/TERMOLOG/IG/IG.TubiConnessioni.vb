' Joins selected pipe or adduction segments on the current level whose ends touch into one
' polyline, rebuilds the plant's connection tree, and checks what the first and last clicks of a
' connection being drawn land on. The merge works on pImpianto.collOggetti. The surviving pipe
' takes the combined point list and the absorbed pipes are removed, after Undo_Push has recorded
' the prior state and before Aggiorna redraws. The connection check reads pListaCLIC and may
' rewrite it, moving an end click onto the hit object's point or port. Property panels for each
' element kind are held as WithEvents fields of the same control.
Imports TERMOLOG.Archivi

Namespace TERMOLOG.IG
Partial Public Class IG
 Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Grows one polyline from the base pipe by absorbing any other selected pipe or adduction on
    ''' the current level whose first or last point lies within tolerance of either current end.
    ''' Full passes repeat until a pass absorbs nothing, so the order of pipes in the collection
    ''' does not matter. With On Error Resume Next, a failing statement is skipped and execution
    ''' continues with the next one.
    ''' </summary>
    Public Sub Impianti_Tubi_Unisci()
        On Error Resume Next

        ' The base pipe is pPrimoTuboSelezionato; a negative value means none was recorded, so the
        ' first selected pipe or adduction on the current level is used instead.
        Dim lngIndTuboSel As Integer = CInt(pPrimoTuboSelezionato)
        ' TROVO IL TUBO CHE HA SELEZIONATO PER PRIMO
        If lngIndTuboSel < 0 Then
            ' SE NON E' SELEZIONATO NESSUN TUBO SELEZIONO IL PRIMO TUBO PRESENTE NELLA LISTA
            ' LUNGO LA COLLEZIONE DI OGGETTI CERCO IL PRIMO TUBO
            For i As Integer = 0 To pImpianto.collOggetti.Count - 1
                If (pImpianto.collOggetti(i).isTubo = False AndAlso pImpianto.collOggetti(i).isAdduzione = False) OrElse Not pImpianto.collOggetti(i).Selezionato Then Continue For
                If pImpianto.collOggetti(i).istanzaDisegno.Livello <> pEdificio.Livelli(Livelli_LivelloCorrente()).Nome Then Continue For
                lngIndTuboSel = i
                Exit For
            Next
        End If

        ' Two ends count as the same joint when Impianti_PuntiVicini judges them closer than this
        ' value.
        Dim tolleranzaMinima As Single = 0.001F
        Dim nuovaListaPunti As List(Of PointF) = New List(Of PointF)
        Dim listaTubiDaEliminare As List(Of clClasseBase) = New List(Of clClasseBase)

        ' RECUPERO IL TUBO SELEZIONATO
        Dim tuboSel As clClasseBase = pImpianto.collOggetti(lngIndTuboSel)
        ' Works on a copy of the base pipe's points; the merged list is written back to the pipe
        ' only after the whole search.
        nuovaListaPunti.AddRange(tuboSel.istanzaDisegno.Punti.ToArray)

        ' Cached start (XUltimo, YUltimo) and end (XUltimo2, YUltimo2) of the merged polyline,
        ' refreshed after every absorption so later pipes are matched against the grown ends.
        Dim XUltimo As Single = nuovaListaPunti(0).X
        Dim YUltimo As Single = nuovaListaPunti(0).Y
        Dim XUltimo2 As Single = nuovaListaPunti(nuovaListaPunti.Count - 1).X
        Dim YUltimo2 As Single = nuovaListaPunti(nuovaListaPunti.Count - 1).Y

        ' CERCO ALTRI TUBI SELEZIONATI
        Dim unitoAlmenoUno As Boolean
        Do
        unitoAlmenoUno = False
        For i As Integer = 0 To pImpianto.collOggetti.Count - 1
            Dim tuboRip As clClasseBase = pImpianto.collOggetti(i)
            ' Skips the base pipe itself and any pipe already absorbed, so no segment is appended
            ' twice across passes.
            If Not (tuboRip.isTubo OrElse tuboRip.isAdduzione) OrElse Not tuboRip.Selezionato OrElse lngIndTuboSel = i OrElse listaTubiDaEliminare.Contains(tuboRip) Then Continue For
            If tuboRip.istanzaDisegno.Livello <> pEdificio.Livelli(Livelli_LivelloCorrente()).Nome Then Continue For

            Dim XNuovo As Single = tuboRip.istanzaDisegno.Punti(0).X
            Dim YNuovo As Single = tuboRip.istanzaDisegno.Punti(0).Y
            Dim XNuovo2 As Single = tuboRip.istanzaDisegno.Punti(tuboRip.istanzaDisegno.Punti.Count - 1).X
            Dim YNuovo2 As Single = tuboRip.istanzaDisegno.Punti(tuboRip.istanzaDisegno.Punti.Count - 1).Y

            Dim Aggiornato As Boolean = False
            ' Four cases keep the merged list a single path that finishes at the far end of the
            ' absorbed pipe. The shared joint is added only once, by skipping the absorbed pipe's
            ' first point, or its last point when walking it backwards. Example: base (0,0),(1,0)
            ' and pipe (1,0),(1,2) meet end-to-start, giving (0,0),(1,0),(1,2).
            If Impianti_PuntiVicini(XUltimo, YUltimo, XNuovo, YNuovo, tolleranzaMinima) Then
                ' INVERTO LA LISTA CORRENTE E L'AGGIUNGO AI PUNTI PRECEDENTI
                nuovaListaPunti.Reverse()
                For j As Integer = 1 To tuboRip.istanzaDisegno.Punti.Count - 1
                    nuovaListaPunti.Add(tuboRip.istanzaDisegno.Punti(j))
                Next
                Aggiornato = True
                listaTubiDaEliminare.Add(tuboRip)
            ElseIf Impianti_PuntiVicini(XUltimo2, YUltimo2, XNuovo, YNuovo, tolleranzaMinima) Then
                ' AGGIUNGO LA LISTA CORRENTE AI PUNTI PRECEDENTI
                For j As Integer = 1 To tuboRip.istanzaDisegno.Punti.Count - 1
                    nuovaListaPunti.Add(tuboRip.istanzaDisegno.Punti(j))
                Next
                Aggiornato = True
                listaTubiDaEliminare.Add(tuboRip)
            ElseIf Impianti_PuntiVicini(XUltimo2, YUltimo2, XNuovo2, YNuovo2, tolleranzaMinima) Then
                ' INVERTO LA LISTA CORRENTE E L'AGGIUNGO AI PUNTI PRECEDENTI
                For j As Integer = tuboRip.istanzaDisegno.Punti.Count - 2 To 0 Step -1
                    nuovaListaPunti.Add(tuboRip.istanzaDisegno.Punti(j))
                Next
                Aggiornato = True
                listaTubiDaEliminare.Add(tuboRip)
            ElseIf Impianti_PuntiVicini(XUltimo, YUltimo, XNuovo2, YNuovo2, tolleranzaMinima) Then
                ' INVERTO LA LISTA CORRENTE E L'AGGIUNGO AI PUNTI PRECEDENTI
                nuovaListaPunti.Reverse()
                For j As Integer = tuboRip.istanzaDisegno.Punti.Count - 2 To 0 Step -1
                    nuovaListaPunti.Add(tuboRip.istanzaDisegno.Punti(j))
                Next
                Aggiornato = True
                listaTubiDaEliminare.Add(tuboRip)
            End If
            If Aggiornato Then
                ' Forces another pass, because a pipe skipped earlier in this pass may now touch
                ' the new end.
                unitoAlmenoUno = True
                XUltimo = nuovaListaPunti(0).X
                YUltimo = nuovaListaPunti(0).Y
                XUltimo2 = nuovaListaPunti(nuovaListaPunti.Count - 1).X
                YUltimo2 = nuovaListaPunti(nuovaListaPunti.Count - 1).Y
            End If
        Next
        Loop While unitoAlmenoUno

        ' Undo_Push runs before the base pipe's points are replaced and the absorbed pipes
        ' removed, so an undo brings back the separate segments.
        If listaTubiDaEliminare.Count > 0 Then
            Undo_Push(True)
            pImpianto.collOggetti(lngIndTuboSel).istanzaDisegno.Punti = nuovaListaPunti
            For j As Integer = 0 To listaTubiDaEliminare.Count - 1
                pImpianto.collOggetti.Remove(listaTubiDaEliminare(j))
            Next
        Else
            ' No pipe touched the base pipe; the collection is left as it was and only the message
            ' is shown.
            MsgBox(My.Resources.I_tubi_selezionati_non_hanno_a, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If

        ' AGGIORNO IL DISEGNO
        Aggiorna(False)
    End Sub
    ''' <summary>
    ''' Redraws first, then replaces pCalcoliImpianto with a fresh instance built from the current
    ''' pImpianto and builds its tree, so nothing computed before the edit is reused.
    ''' </summary>
    Private Sub Impianti_RicalcolaConnessioni()
        On Error Resume Next
        ' DISEGNA IMPIANTI
        Aggiorna(False)
        ' RICALCOLA LE CONNESSIONI
        pCalcoliImpianto = New clCalcoliImpianto(pImpianto)
        pCalcoliImpianto.calcolo_CreaAlbero(False)
    End Sub
    ''' <summary>
    ''' Hit-tests the first and last points in pListaCLIC; the pair of object types decides only
    ''' when both land on objects. True lets the connection proceed, possibly with an end click
    ''' moved onto the hit object's Punti(0) or Porte(0). False stops it, after a message or after
    ''' an adduction is added at the first click. The first matching block returns, so the order of
    ''' checks matters. When either end hits nothing or no pair matches, the result is True with the
    ''' clicks unchanged.
    ''' </summary>
    Private Function Impianti_AnalizzaCollegamento(istubo As Boolean) As Boolean
        ' Controllo se esistono due oggetti selezionati
        On Error Resume Next
        Dim objSelection1, objSelection2 As clClasseBase
        objSelection1 = Nothing
        objSelection2 = Nothing
        Dim inizio As Boolean
        ' Impianti_ClicOnObject fills the hit object and a flag. inizio and fine keep that flag
        ' for the first and last click, and several branches move a click only when it is set, or
        ' only when it is cleared.
        If Impianti_ClicOnObject(pListaCLIC(0).X, pListaCLIC(0).Y, objSelection1, inizio) = True Then
        End If
        Dim fine As Boolean
        If Impianti_ClicOnObject(pListaCLIC(pListaCLIC.Count - 1).X, pListaCLIC(pListaCLIC.Count - 1).Y, objSelection2, fine) = True Then
        End If
        If objSelection1 IsNot Nothing And objSelection2 IsNot Nothing Then
            ' A pipe at the first click with a Porta or Finestra at the last does not connect
            ' directly: Aggiungi_Impianto_Adduzione is called at the first click and False is
            ' returned.
            If objSelection1.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.Tubo Then
                Select Case objSelection2.TipoOggetto
                    Case clClasseBase.E_TIPO_OGGETTO.Punto
                        If fine Then
                            ' Pipe to point: the last click is moved onto the point's first
                            ' coordinate, but only when fine is set.
                            pListaCLIC(pListaCLIC.Count - 1) = New PointF(objSelection2.istanzaDisegno.Punti(0).X, objSelection2.istanzaDisegno.Punti(0).Y)
                            Return True
                        End If
                    Case clClasseBase.E_TIPO_OGGETTO.Porta, clClasseBase.E_TIPO_OGGETTO.Finestra
                        Aggiungi_Impianto_Adduzione(pListaCLIC(0).X, pListaCLIC(0).Y)
                        Return False
                End Select
            End If
            If objSelection1.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.Punto Then
                If objSelection2.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.Punto Then
                    If fine And inizio Then
                        ' Point to point: both flags must be set, and then the last click is moved
                        ' onto the second point's coordinates.
                        pListaCLIC(pListaCLIC.Count - 1) = New PointF(objSelection2.istanzaDisegno.Punti(0).X, objSelection2.istanzaDisegno.Punti(0).Y)
                        Return True
                    End If
                End If
            End If
            If objSelection2.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.Punto Then
                If objSelection1.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.Punto Then
                    If fine And inizio Then
                        pListaCLIC(0) = New PointF(objSelection1.istanzaDisegno.Punti(0).X, objSelection1.istanzaDisegno.Punti(0).Y)
                        Return True
                    End If
                End If
            End If
            ' With a radiator at the first click and a point at the last, the last click moves to
            ' that point object's first port only when fine is cleared. A Porta or Finestra at the
            ' other end is refused with a message.
            If objSelection1.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.Radiatore Then
                Select Case objSelection2.TipoOggetto
                    Case clClasseBase.E_TIPO_OGGETTO.Punto
                        If fine = False Then
                            pListaCLIC(pListaCLIC.Count - 1) = New PointF(objSelection2.istanzaDisegno.Porte(0).x, objSelection2.istanzaDisegno.Porte(0).y)
                            Return True
                        End If
                    Case clClasseBase.E_TIPO_OGGETTO.Porta, clClasseBase.E_TIPO_OGGETTO.Finestra
                        MsgBox(My.Resources.Collegamento_non_possibile, MsgBoxStyle.Information, My.Resources.Attenzione)
                        Return False
                End Select
            End If
            ' Same rule with the ends swapped: the first click moves to the point's first port
            ' when inizio is cleared.
            If objSelection2.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.Radiatore Then
                Select Case objSelection1.TipoOggetto
                    Case clClasseBase.E_TIPO_OGGETTO.Punto
                        If inizio = False Then
                            pListaCLIC(0) = New PointF(objSelection1.istanzaDisegno.Porte(0).x, objSelection1.istanzaDisegno.Porte(0).y)
                            Return True
                        End If
                    Case clClasseBase.E_TIPO_OGGETTO.Porta, clClasseBase.E_TIPO_OGGETTO.Finestra
                        MsgBox(My.Resources.Collegamento_non_possibile, MsgBoxStyle.Information, My.Resources.Attenzione)
                        Return False
                End Select
            End If
            ' Fan coil units follow the same rules as radiators, in both directions.
            If objSelection1.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.Ventilconvettore Then
                Select Case objSelection2.TipoOggetto
                    Case clClasseBase.E_TIPO_OGGETTO.Punto
                        If fine = False Then
                            pListaCLIC(pListaCLIC.Count - 1) = New PointF(objSelection2.istanzaDisegno.Porte(0).x, objSelection2.istanzaDisegno.Porte(0).y)
                            Return True
                        End If
                    Case clClasseBase.E_TIPO_OGGETTO.Porta, clClasseBase.E_TIPO_OGGETTO.Finestra
                        MsgBox(My.Resources.Collegamento_non_possibile, MsgBoxStyle.Information, My.Resources.Attenzione)
                        Return False
                End Select
            End If
            If objSelection2.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.Ventilconvettore Then
                Select Case objSelection1.TipoOggetto
                    Case clClasseBase.E_TIPO_OGGETTO.Punto
                        If inizio = False Then
                            pListaCLIC(0) = New PointF(objSelection1.istanzaDisegno.Porte(0).x, objSelection1.istanzaDisegno.Porte(0).y)
                            Return True
                        End If
                    Case clClasseBase.E_TIPO_OGGETTO.Porta, clClasseBase.E_TIPO_OGGETTO.Finestra
                        MsgBox(My.Resources.Collegamento_non_possibile, MsgBoxStyle.Information, My.Resources.Attenzione)
                        Return False
                End Select
            End If
            ' A Porta accepts a point at the other end under the same port rule, but a radiator at
            ' the other end is refused.
            If objSelection1.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.Porta Then
                Select Case objSelection2.TipoOggetto
                    Case clClasseBase.E_TIPO_OGGETTO.Punto
                        If fine = False Then
                            pListaCLIC(pListaCLIC.Count - 1) = New PointF(objSelection2.istanzaDisegno.Porte(0).x, objSelection2.istanzaDisegno.Porte(0).y)
                            Return True
                        End If
                    Case clClasseBase.E_TIPO_OGGETTO.Radiatore
                        MsgBox(My.Resources.Collegamento_non_possibile, MsgBoxStyle.Information, My.Resources.Attenzione)
                        Return False
                End Select
            End If
            If objSelection2.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.Porta Then
                Select Case objSelection1.TipoOggetto
                    Case clClasseBase.E_TIPO_OGGETTO.Punto
                        If inizio = False Then
                            pListaCLIC(0) = New PointF(objSelection1.istanzaDisegno.Porte(0).x, objSelection1.istanzaDisegno.Porte(0).y)
                            Return True
                        End If
                    Case clClasseBase.E_TIPO_OGGETTO.Radiatore
                        MsgBox(My.Resources.Collegamento_non_possibile, MsgBoxStyle.Information, My.Resources.Attenzione)
                        Return False
                End Select
            End If
            ' Mirrors the pipe-first case with the ends swapped, although the adduction is still
            ' placed at the first click.
            If objSelection2.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.Tubo Then
                Select Case objSelection1.TipoOggetto
                    Case clClasseBase.E_TIPO_OGGETTO.Punto
                        If inizio Then
                            pListaCLIC(0) = New PointF(objSelection1.istanzaDisegno.Punti(0).X, objSelection1.istanzaDisegno.Punti(0).Y)
                            Return True
                        End If
                    Case clClasseBase.E_TIPO_OGGETTO.Porta, clClasseBase.E_TIPO_OGGETTO.Finestra
                        Aggiungi_Impianto_Adduzione(pListaCLIC(0).X, pListaCLIC(0).Y)
                        Return False
                End Select
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' WithEvents lets this control handle each property panel's events through Handles clauses;
    ''' there is one field for each element kind.
    ''' </summary>
    Private WithEvents ctrPropAdduzione As ctrAdduzione
    Private WithEvents ctrPropPannello As ctrPannello
    Private WithEvents ctrPropRadiatore As ctrRadiatore
    Private WithEvents ctrPropVentilo As ctrVentilconvettore
    Private WithEvents ctrPropTubo As ctrTubo
    Private WithEvents ctrPropImpianto As ctrImpianto
    Private WithEvents ctrPropT As ctrT
    Private WithEvents ctrPropCollettore As ctrCollettore
    Private WithEvents ctrPropCollega As ctrCollegaProviene
    Private WithEvents ctrPropProviene As ctrProviene
    Private WithEvents ctrPropGeneratore As ctrGeneratore
    Private WithEvents ctrPropValvola As ctrValvola
    Private WithEvents ctrPropCurva As ctrCurva
    Private WithEvents ctrPropRubinetto As ctrRubinetto

 End Class
End Namespace
