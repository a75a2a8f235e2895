''' <summary>
''' Prints section "7.3" through fields keyed by their first parameter, compared exactly and
''' case-sensitively with "7_3_1" to "7_3_7". Any other key leaves the field alone. Each matched
''' field is first emptied, and the selection start is placed at the field before the insert call.
''' Keys 7_3_1, 7_3_2 and 7_3_7 go to AggiungiFileSezione with the dotted code, so "7_3_1" becomes
''' "7.3.1". Keys 7_3_3 to 7_3_6 build a fresh nested printer, run its Stampa, and then pass its
''' nomeFileFinale to AggiungiFile. No Attiva or Me(campo) test is made here, and exceptions are
''' only logged.
''' </summary>
Public Class clStampa74_7_3
    Inherits clStampa74

    Sub New()
        MyBase.New("7.3")
    End Sub
    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            Dim Variabile As String = campo.Parameters(0)
            Select Case Variabile
                Case "7_3_1"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    AggiungiFileSezione(txText, "7.3.1")
                Case "7_3_2"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    AggiungiFileSezione(txText, "7.3.2")
                Case "7_3_3"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim a As New clStampa74_7_3_3
                    a.Stampa()
                    AggiungiFile(txText, a.nomeFileFinale)
                Case "7_3_4"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim a As New clStampa74_7_3_4
                    a.Stampa()
                    AggiungiFile(txText, a.nomeFileFinale)
                Case "7_3_5"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim a As New clStampa74_7_3_5
                    a.Stampa()
                    AggiungiFile(txText, a.nomeFileFinale)
                Case "7_3_6"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim a As New clStampa74_7_3_6
                    a.Stampa()
                    AggiungiFile(txText, a.nomeFileFinale)
                Case "7_3_7"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    AggiungiFileSezione(txText, "7.3.7")
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class
