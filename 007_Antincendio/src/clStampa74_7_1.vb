''' <summary>
''' Prints section "7.1" by expanding fields whose first parameter is exactly one of "7_1_1" to
''' "7_1_6"; the match is case-sensitive, and any other key leaves the field as it is. Every matched
''' field is emptied and the selection start set to its position before the insert call. Keys 7_1_1,
''' 7_1_2 and 7_1_6 go to AggiungiFileSezione with the dotted code, so "7_1_2" becomes "7.1.2". Keys
''' 7_1_3 to 7_1_5 build a new nested printer, run its Stampa, then hand its nomeFileFinale to
''' AggiungiFile. No Attiva or Me(campo) check is made here, and exceptions are only logged.
''' </summary>
Public Class clStampa74_7_1
    Inherits clStampa74

    Sub New()
        MyBase.New("7.1")
    End Sub
    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            Dim Variabile As String = campo.Parameters(0)
            Select Case Variabile
                Case "7_1_1"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    AggiungiFileSezione(txText, "7.1.1")
                Case "7_1_2"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    AggiungiFileSezione(txText, "7.1.2")
                Case "7_1_3"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim a As New clStampa74_7_1_3
                    a.Stampa()
                    AggiungiFile(txText, a.nomeFileFinale)
                Case "7_1_4"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim a As New clStampa74_7_1_4
                    a.Stampa()
                    AggiungiFile(txText, a.nomeFileFinale)
                Case "7_1_5"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim a As New clStampa74_7_1_5
                    a.Stampa()
                    AggiungiFile(txText, a.nomeFileFinale)
                Case "7_1_6"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    AggiungiFileSezione(txText, "7.1.6")
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class
