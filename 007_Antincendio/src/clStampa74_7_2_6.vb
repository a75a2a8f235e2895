' Prints section "7.2.6": key "c" gets the AltriAmbienti enum of a CompilazioneSezione74_7_2_6
' record after the field is emptied, and every other key goes to the base Stampa.
Imports TERMOLOG.Archivi.Antincendio

Public Class clStampa74_7_2_6
    Inherits clStampa74
    Private Compilazione As CompilazioneSezione74_7_2_6

    Sub New()
        MyBase.New("7.2.6")
        Me.Compilazione = Sezione.CompilazioneSezione
    End Sub
    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)


        Try
            ' Here, a field rejected by Me(campo) still goes to the base Stampa rather than being
            ' skipped.
            If Not Me(campo) Then
                MyBase.Stampa(campo, txText)
                Return
            End If
            Select Case GetVariabileCampo(campo).ToLower
                Case "c".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.AltriAmbienti.HasValue Then StampaCampoEnum(campo, Compilazione.AltriAmbienti)
                Case Else
                    MyBase.Stampa(campo, txText)
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub
End Class
