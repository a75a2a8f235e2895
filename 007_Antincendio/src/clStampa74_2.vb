Imports TXTextControl
Imports TERMOLOG.Strumenti

Public Class clStampa74_2
    Inherits clStampa74

    Public Sub New()
        MyBase.New("2")
    End Sub

    Protected Overrides Sub Stampa(ByVal campo As TXTextControl.ApplicationField, ByVal txText As TextControl)
        Try
            ' When the whole section is inactive, every field gets the placeholder text whatever
            ' its parameter.
            If Sezione.Attiva = False Then
                campo.Text = "Non pertinente"
                Exit Sub
            End If

            ' Parameters are lowercased before matching and use an underscore, while Find_Codice
            ' is given the dotted code; a parameter other than 2_1, 2_2 or 2_3 leaves the field
            ' unchanged.
            Select Case campo.Parameters(0).ToLower()
                Case "2_1"
                    If clPratica.Archivio.Sezioni.Find_Codice("2.1").Attiva Then
                        campo.Text = ""
                        ' Clearing the field and then putting the selection at its start gives
                        ' AggiungiFile an insertion point exactly where the field was.
                        txText.Selection.Start = campo.Start
                        Dim s As New clStampa74_2_1
                        s.Stampa()
                        AggiungiFile(txText, s.nomeFileFinale)
                    Else
                        campo.Text = "Non pertinente"
                    End If
                Case "2_2"
                    If clPratica.Archivio.Sezioni.Find_Codice("2.2").Attiva Then
                        campo.Text = ""
                        txText.Selection.Start = campo.Start
                        Dim s As New clStampa74_2_2
                        s.Stampa()
                        AggiungiFile(txText, s.nomeFileFinale)
                    Else
                        campo.Text = "Non pertinente"
                    End If
                Case "2_3"
                    If clPratica.Archivio.Sezioni.Find_Codice("2.3").Attiva Then
                        campo.Text = ""
                        txText.Selection.Start = campo.Start
                        Dim s As New clStampa74_2_3
                        s.Stampa()
                        AggiungiFile(txText, s.nomeFileFinale)
                    Else
                        campo.Text = "Non pertinente"
                    End If
            End Select
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class
