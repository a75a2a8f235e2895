' Recolors the selected structures on the current level of pEdificio. A first pass collects the
' indices of selected structures whose table code is one of six handled codes and notes whether
' those codes differ. If they do, the user must confirm. A second pass writes the colour's ARGB
' value through the collection that matches each code. On success it raises two refresh events and
' redraws; otherwise it prompts the user to select structures.
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Strumenti
Imports devDept.Eyeshot
Imports devDept.Geometry

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Cambia il colore a tutte le strutture selezionate
    ''' </summary>
    Private Overloads Sub Selezione_ApplicaColore(colore As Color)
        ' Errors are skipped line by line, so a failing SetColore call still lets the following
        ' Modificato = True run.
        On Error Resume Next
        Dim Modificato As Boolean
        Dim Eterogeneo As Boolean
        Dim RiferimentoStruttura As Archivi.ElementiGrafici.Struttura

        Dim elementiDaAggiornare As New List(Of Integer)
        Dim riferimentoTabellaDB As String = ""

        ' This first pass only records indices, so the confirmation prompt appears before anything
        ' is written.
        For i = 0 To pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Count - 1
            RiferimentoStruttura = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture(i)

            If RiferimentoStruttura.Grafica.Selezionata Then
                Select Case RiferimentoStruttura.TabellaDB.ToUpper
                    Case "KS", "KA", "KF", "KT", "KZ", "KP"
                        If riferimentoTabellaDB = "" Then
                            'definisco il tipo della prima struttura selezionata 
                            riferimentoTabellaDB = RiferimentoStruttura.TabellaDB
                        Else
                            'verifico che il cambio colore venga applicato a strutture omogenee
                            If riferimentoTabellaDB <> RiferimentoStruttura.TabellaDB Then
                                ' Once set, it stays True. For example, the codes KS, KS, KF give
                                ' True at the third structure.
                                Eterogeneo = True
                            End If
                            ' The reference moves to the current code, so each structure is
                            ' compared with the previous one.
                            riferimentoTabellaDB = RiferimentoStruttura.TabellaDB
                        End If

                        'Aggiungo l'indice della struttura tra quelle da aggiornare
                        elementiDaAggiornare.Add(i)

                End Select
            End If
        Next

        If elementiDaAggiornare.Count > 0 Then
            If Eterogeneo Then
                Dim risposta As MsgBoxResult
                risposta = MsgBox("Attenzione: hai selezionato strutture di diversa natura. Procedo con il cambio di colore?", _
                                 MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Attenzione)
                If risposta = MsgBoxResult.No Then
                    ' Answering No leaves every structure unchanged and skips the refresh and the
                    ' warning message.
                    Return
                End If
            End If

            ' The database name is resolved once and shared by every SetColore call below.
            Dim NomeDatabase As String = Programma.Nome_dbRelazioneCorrente(pFolderTemp)

            For Each indice As Integer In elementiDaAggiornare
                RiferimentoStruttura = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture(indice)
                Select Case RiferimentoStruttura.TabellaDB.ToUpper
                    ' KS and KA share one collection, yet a mix of the two still triggered the
                    ' prompt above, because the raw codes differ.
                    Case "KS", "KA"
                        clCollezioneOpache.SetColore(NomeDatabase, RiferimentoStruttura.idDb, colore.ToArgb)
                        Modificato = True
                    Case "KF"
                        clCollezioneFinestre.SetColore(NomeDatabase, RiferimentoStruttura.idDb, colore.ToArgb)
                        Modificato = True
                    Case "KT"
                        clCollezionePontiTermici.SetColore(NomeDatabase, RiferimentoStruttura.idDb, colore.ToArgb)
                        Modificato = True
                    Case "KZ"
                        clCollezionePrecalcolate.SetColore(NomeDatabase, RiferimentoStruttura.idDb, colore.ToArgb)
                        Modificato = True
                    Case "KP"
                        clCollezionePavimenti.SetColore(NomeDatabase, RiferimentoStruttura.idDb, colore.ToArgb)
                        Modificato = True
                End Select
            Next

        End If

        ' Modificato stays False only when no selected structure had a handled code.
        If Modificato Then
            RaiseEvent AggiornaStrutture()
            RaiseEvent AggiornaStrutture2()

            Aggiorna(False)
        Else
            MsgBox("Seleziona le strutture a cui vuoi cambiare il colore", _
                   MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
    End Sub

End Class
End Namespace
