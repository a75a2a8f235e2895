' Prints section "7.1.4": field "c" (any case) gets the Ubicazione enum from a
' CompilazioneSezione74_3_2_4 record, other fields go to the base Stampa, and fields for which
' Me(campo) is False are skipped.
Imports TERMOLOG.Archivi.Antincendio

Public Class clStampa74_7_1_4
    Inherits clStampa74
    Private Compilazione As CompilazioneSezione74_3_2_4

    Sub New()
        MyBase.New("7.1.4")
        Me.Compilazione = Sezione.CompilazioneSezione
    End Sub
    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)


        Try
            If Not Me(campo) Then
                Return
            End If
            Select Case GetVariabileCampo(campo).ToLower
                Case "c".ToLower
                    ' Cleared first, so a missing Ubicazione yields an empty field.
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.Ubicazione.HasValue Then StampaCampoEnum(campo, Compilazione.Ubicazione)
                Case Else
                    MyBase.Stampa(campo, txText)
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub
End Class
