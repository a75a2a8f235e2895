' Prints section "7.2.5" from a CompilazioneSezione74_7_2_5 record: keys "a", "b" and "d" receive
' Accesso, Larghezza and Resistenza through StampaCampoEnum. Any other key, including "c", goes to
' the base Stampa, and fields failing the Me(campo) check are skipped.
Imports TERMOLOG.Archivi.Antincendio

Public Class clStampa74_7_2_5
    Inherits clStampa74
    Private Compilazione As CompilazioneSezione74_7_2_5

    Sub New()
        MyBase.New("7.2.5")
        Me.Compilazione = Sezione.CompilazioneSezione
    End Sub
    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)


        Try
            If Not Me(campo) Then
                Return
            End If
            Select Case GetVariabileCampo(campo).ToLower
                Case "a".ToLower
                    ' Every handled case blanks the field before the HasValue test, so a value
                    ' never filled in prints as an empty field rather than leftover text.
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.Accesso.HasValue Then StampaCampoEnum(campo, Compilazione.Accesso)
                Case "b".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.Larghezza.HasValue Then StampaCampoEnum(campo, Compilazione.Larghezza)
                Case "d".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.Resistenza.HasValue Then StampaCampoEnum(campo, Compilazione.Resistenza)
                Case Else
                    MyBase.Stampa(campo, txText)
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub
End Class
