' Prints section "7.1.5" from a CompilazioneSezione74_7_1_5 record: the field keyed "b", matched
' in any case, shows the Larghezza enum, other keys fall through to the base Stampa, and a False
' Me(campo) result skips the field.
Imports TERMOLOG.Archivi.Antincendio

Public Class clStampa74_7_1_5
    Inherits clStampa74
    Private Compilazione As CompilazioneSezione74_7_1_5

    Sub New()
        MyBase.New("7.1.5")
        Me.Compilazione = Sezione.CompilazioneSezione
    End Sub
    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)

        Try
            If Not Me(campo) Then
                Return
            End If
            Select Case GetVariabileCampo(campo).ToLower
                Case "b".ToLower
                    ' Emptied first, so an unset Larghezza prints nothing.
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.Larghezza.HasValue Then StampaCampoEnum(campo, Compilazione.Larghezza)
                Case Else
                    MyBase.Stampa(campo, txText)
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub
End Class
