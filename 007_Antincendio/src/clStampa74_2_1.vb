Imports TERMOLOG.Archivi.Antincendio

Public Class clStampa74_2_1
    Inherits clStampa74

    Sub New()
        MyBase.New("2.1")
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            ' When the base class's default indexer returns False for this field, the method
            ' leaves the field unchanged and stops.
            If Not Me(campo) Then Exit Sub
            Select Case campo.Parameters(0)
                Case "2_1_1"
                    If clPratica.Archivio.Sezioni.Find_Codice("2.1.1").Attiva Then
                        ' The field is emptied before the selection moves to its start, so no
                        ' placeholder text stays at the position the following call works from.
                        CType(campo, TXTextControl.TextField).Text = ""
                        txText.Selection.Start = CType(campo, TXTextControl.TextField).Start

                        ' The child printer runs its own parameterless Stampa before its
                        ' nomeFileFinale is read by AggiungiFile.
                        Dim sz As New clStampa74_2_1_1
                        sz.Stampa()
                        AggiungiFile(txText, sz.nomeFileFinale)
                    Else
                        CType(campo, TXTextControl.TextField).Text = "Non pertinente"
                    End If
                    ' Exit Sub keeps a handled field from also reaching MyBase.Stampa.
                    Exit Sub
                Case "2_1_2"
                    If clPratica.Archivio.Sezioni.Find_Codice("2.1.2").Attiva Then
                        CType(campo, TXTextControl.TextField).Text = ""
                        txText.Selection.Start = CType(campo, TXTextControl.TextField).Start

                        Dim sz As New clStampa74_2_1_2
                        sz.Stampa()
                        AggiungiFile(txText, sz.nomeFileFinale)
                    Else
                        CType(campo, TXTextControl.TextField).Text = "Non pertinente"
                    End If
                    Exit Sub
            End Select

            ' Any other field, for example one whose first parameter is "2_1_3", is left to the
            ' base printer.
            MyBase.Stampa(campo, txText)
        Catch ex As Exception
            ' The exception is only logged, so the field keeps whatever text was already written,
            ' such as the empty string set at the start of a case.
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)

        End Try
    End Sub

End Class

Public Class clStampa74_2_1_1
    Inherits clStampa74

    Sub New()
        MyBase.New("2.1.1")
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            If Not Me(campo) Then Exit Sub
            ' The parameter is lowercased here, unlike in clStampa74_2_1. The case labels hold
            ' only digits and underscores, so both forms match the same strings.
            Select Case campo.Parameters(0).ToLower
                Case "2_1_1_1"
                    If clPratica.Archivio.Sezioni.Find_Codice("2.1.1.1").Attiva Then
                        CType(campo, TXTextControl.TextField).Text = ""
                        txText.Selection.Start = CType(campo, TXTextControl.TextField).Start

                        AggiungiFileSezione(txText, "2.1.1.1")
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

Public Class clStampa74_2_1_2
    Inherits clStampa74

    Sub New()
        MyBase.New("2.1.2")
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            If Not Me(campo) Then Exit Sub
            Select Case campo.Parameters(0).ToLower
                Case "2_1_2_1"
                    If clPratica.Archivio.Sezioni.Find_Codice("2.1.2.1").Attiva Then
                        CType(campo, TXTextControl.TextField).Text = ""
                        txText.Selection.Start = CType(campo, TXTextControl.TextField).Start

                        AggiungiFileSezione(txText, "2.1.2.1")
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
