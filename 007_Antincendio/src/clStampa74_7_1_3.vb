Imports TERMOLOG.Archivi.Antincendio

Public Class clStampa74_7_1_3
    Inherits clStampa74

    ''' <summary>
    ''' Set once in the constructor from the section data that the base class holds; Stampa does not
    ''' read it.
    ''' </summary>
    Private Compilazione As CompilazioneSezione74_7_1_3

    Sub New()
        MyBase.New("7.1.3")
        ' Cast into the 7.1.3 compilation type through the field's declared type.
        Me.Compilazione = Sezione.CompilazioneSezione
    End Sub
    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            ' When Me(campo) is False, the field is left untouched and the base printer is not
            ' called.
            If Not Me(campo) Then
                Return
            End If

            Dim Variabile As String = campo.Parameters(0)
            ' Both sides are lower-cased, so a field named 7_1_3_1 in any letter case still
            ' matches.
            Select Case Variabile.ToLower
                Case "7_1_3_1".ToLower
                    If clPratica.Archivio.Sezioni.Find_Codice("7.1.3.1").Attiva Then
                        CType(campo, TXTextControl.TextField).Text = ""
                        txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                        Dim a As New clStampa74_7_1_3_1
                        a.Stampa()
                        AggiungiFile(txText, a.nomeFileFinale)
                    End If

                Case Else
                    MyBase.Stampa(campo, txText)
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub
End Class
