''' <summary>
''' Prints section "7" by replacing the fields keyed "7_1", "7_2" and "7_3" with the output of the
''' matching subsection printer. If section 7 is inactive, whatever field arrives is set to "Non
''' pertinente". Otherwise the field's first parameter is lowered and matched; when the subsection
''' is active in clPratica.Archivio.Sezioni, the field is emptied, the selection start is moved onto
''' it, a new clStampa74_7_1, clStampa74_7_2 or clStampa74_7_3 runs its own Stampa, and only then is
''' its nomeFileFinale passed to AggiungiFile. An inactive subsection prints "Non pertinente", an
''' unknown key leaves the field unchanged, and exceptions are logged, not raised.
''' </summary>
Public Class clStampa74_7
    Inherits clStampa74

    Sub New()
        MyBase.New("7")
    End Sub
    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            If Not Sezione.Attiva Then
                CType(campo, TXTextControl.TextField).Text = "Non pertinente"
                Return
            End If

            Dim Variabile As String = campo.Parameters(0)
            Select Case Variabile.ToLower
                Case "7_1".ToLower
                    If clPratica.Archivio.Sezioni.Find_Codice("7.1").Attiva Then
                        CType(campo, TXTextControl.TextField).Text = ""
                        txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                        Dim a As New clStampa74_7_1
                        a.Stampa()
                        AggiungiFile(txText, a.nomeFileFinale)
                    Else
                        CType(campo, TXTextControl.TextField).Text = "Non pertinente"
                    End If
                Case "7_2".ToLower
                    If clPratica.Archivio.Sezioni.Find_Codice("7.2").Attiva Then
                        CType(campo, TXTextControl.TextField).Text = ""
                        txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                        Dim a As New clStampa74_7_2
                        a.Stampa()
                        AggiungiFile(txText, a.nomeFileFinale)
                    Else
                        CType(campo, TXTextControl.TextField).Text = "Non pertinente"
                    End If
                Case "7_3".ToLower
                    If clPratica.Archivio.Sezioni.Find_Codice("7.3").Attiva Then
                        CType(campo, TXTextControl.TextField).Text = ""
                        txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                        Dim a As New clStampa74_7_3
                        a.Stampa()
                        AggiungiFile(txText, a.nomeFileFinale)
                    Else
                        CType(campo, TXTextControl.TextField).Text = "Non pertinente"
                    End If
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class
