Imports TERMOLOG.Archivi.Antincendio
Imports TERMOLOG.Strumenti

Public Class clStampa74_4_3_2
    Inherits clStampa74

    Sub New()
        MyBase.New("4.3.2")
    End Sub

    Protected Overrides Sub Stampa(ByVal campo As TXTextControl.ApplicationField, ByVal txText As TXTextControl.TextControl)

        Try

            'Gestione campi
            If Not Me(campo) Then Exit Sub

            Select Case campo.Parameters(0)
                Case "4_3_2_1"
                    If clPratica.Archivio.Sezioni.Find_Codice("4.3.2.1").Attiva Then
                        CType(campo, TXTextControl.TextField).Text = ""
                        txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                        AggiungiFileSezione(txText, "4.3.2.1")
                    Else
                        ' In the inactive branch the selection is not moved and nothing is
                        ' inserted; only the field text is replaced.
                        CType(campo, TXTextControl.TextField).Text = "Non pertinente"
                    End If
                Case "4_3_2_2"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim job As clStampa74_4_3_2_2 = New clStampa74_4_3_2_2()
                    job.Stampa()
                    AggiungiFile(txText, job.nomeFileFinale)
                Case Else
                    MyBase.Stampa(campo, txText)
            End Select

        Catch ex As Exception

            LogWriter.Log.WriteException(ex)

        End Try
    End Sub
End Class
