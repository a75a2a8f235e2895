' Fills section 2.2 fields. A field whose first parameter is "2_2_1" or "2_2_2" gets the content
' added by AggiungiFileSezione for that subsection code when the subsection is active in the
' practice archive, and "Non pertinente" otherwise. Other fields fall through to the base
' clStampa74.Stampa, and any exception is logged and swallowed.
Imports TERMOLOG.Archivi.Antincendio

Public Class clStampa74_2_2
    Inherits clStampa74

    Sub New()
        MyBase.New("2.2")

    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            If Not Me(campo) Then Exit Sub
            Select Case campo.Parameters(0)
                Case "2_2_1"
                    If clPratica.Archivio.Sezioni.Find_Codice("2.2.1").Attiva Then
                        CType(campo, TXTextControl.TextField).Text = ""
                        ' The selection is moved to the emptied field's start, so the call below
                        ' works at the field's position.
                        txText.Selection.Start = CType(campo, TXTextControl.TextField).Start

                        ' The section code is passed with dots, while the field parameter uses
                        ' underscores.
                        AggiungiFileSezione(txText, "2.2.1")
                    Else
                        CType(campo, TXTextControl.TextField).Text = "Non pertinente"
                    End If
                    Exit Sub
                Case "2_2_2"
                    If clPratica.Archivio.Sezioni.Find_Codice("2.2.2").Attiva Then
                        CType(campo, TXTextControl.TextField).Text = ""
                        txText.Selection.Start = CType(campo, TXTextControl.TextField).Start

                        AggiungiFileSezione(txText, "2.2.2")
                    Else
                        CType(campo, TXTextControl.TextField).Text = "Non pertinente"
                    End If
                    Exit Sub
            End Select

            MyBase.Stampa(campo, txText)
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)

        End Try
    End Sub

End Class
