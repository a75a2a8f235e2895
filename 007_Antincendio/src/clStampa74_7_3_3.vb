' Prints section "7.3.3" from a CompilazioneSezione74_7_3_3 record: keys "b" and "c" show
' RPortanti and REISeparanti via StampaCampoEnum, each after the field is cleared. Other keys go
' to the base Stampa, and any exception is logged and swallowed.
Imports TERMOLOG.Archivi.Antincendio

Public Class clStampa74_7_3_3
    Inherits clStampa74

    Private Compilazione As CompilazioneSezione74_7_3_3

    Sub New()
        MyBase.New("7.3.3")
        Me.Compilazione = Sezione.CompilazioneSezione
    End Sub
    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)


        Try
            ' A field for which Me(campo) is False is not skipped but passed to the base Stampa.
            If Not Me(campo) Then
                MyBase.Stampa(campo, txText)
                Return
            End If
            Select Case GetVariabileCampo(campo).ToLower
                Case "b".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.RPortanti.HasValue Then StampaCampoEnum(campo, Compilazione.RPortanti)
                Case "c".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.REISeparanti.HasValue Then StampaCampoEnum(campo, Compilazione.REISeparanti)
                Case Else
                    MyBase.Stampa(campo, txText)
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub
End Class
