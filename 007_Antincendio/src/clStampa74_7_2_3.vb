' Prints section "7.2.3": keys "b" and "c" receive the RPortanti and REISeparanti enums of a
' CompilazioneSezione74_7_2_3 record. Each field is emptied first, so an unset value prints as
' blank. Other keys go to the base Stampa.
Imports TERMOLOG.Archivi.Antincendio

Public Class clStampa74_7_2_3
    Inherits clStampa74

    Private Compilazione As CompilazioneSezione74_7_2_3

    Sub New()
        MyBase.New("7.2.3")
        Me.Compilazione = Sezione.CompilazioneSezione
    End Sub
    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)


        Try
            ' Unlike most sibling printers, a field for which Me(campo) is False is still handed
            ' to the base Stampa instead of being left alone.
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
