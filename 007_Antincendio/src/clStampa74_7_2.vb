''' <summary>
''' Prints section "7.2" by expanding fields whose first parameter exactly equals one of "7_2_1" to
''' "7_2_7"; the comparison is case-sensitive, and an unmatched key leaves the field unchanged. For
''' every match, the field is emptied and the selection start moved to it before anything is
''' inserted. Keys 7_2_1, 7_2_2 and 7_2_7 call AggiungiFileSezione with the dotted code, for example
''' "7_2_7" becomes "7.2.7". Keys 7_2_3 to 7_2_6 create a new nested printer, let it run Stampa, and
''' only then pass its nomeFileFinale to AggiungiFile. Neither section activity nor Me(campo) is
''' checked, and any exception is logged and swallowed.
''' </summary>
Public Class clStampa74_7_2
    Inherits clStampa74

    Sub New()
        MyBase.New("7.2")
    End Sub
    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            Dim Variabile As String = campo.Parameters(0)
            Select Case Variabile
                Case "7_2_1"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    AggiungiFileSezione(txText, "7.2.1")
                Case "7_2_2"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    AggiungiFileSezione(txText, "7.2.2")
                Case "7_2_3"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim a As New clStampa74_7_2_3
                    a.Stampa()
                    AggiungiFile(txText, a.nomeFileFinale)
                Case "7_2_4"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim a As New clStampa74_7_2_4
                    a.Stampa()
                    AggiungiFile(txText, a.nomeFileFinale)
                Case "7_2_5"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim a As New clStampa74_7_2_5
                    a.Stampa()
                    AggiungiFile(txText, a.nomeFileFinale)
                Case "7_2_6"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim a As New clStampa74_7_2_6
                    a.Stampa()
                    AggiungiFile(txText, a.nomeFileFinale)
                Case "7_2_7"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    AggiungiFileSezione(txText, "7.2.7")
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class
