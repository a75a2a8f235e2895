Imports TERMOLOG.Archivi.Antincendio
Imports TERMOLOG.Strumenti

Public Class clStampa74_4_2_5_1
    Inherits clStampa74

    Private Compilazione As CompilazioneSezione74_3_2_5_1

    Sub New()

        MyBase.New("4.2.5.1")

        Compilazione = Me.Sezione.CompilazioneSezione

    End Sub

    Protected Overrides Sub Stampa(ByVal campo As TXTextControl.ApplicationField, ByVal txText As TXTextControl.TextControl)

        Try

            'Gestione campi
            If Not Me(campo) Then Exit Sub

            Select Case GetVariabileCampo(campo).ToLower
                Case "a".ToLower
                    ' Emptied before the HasValue check, so an unset Senso yields a blank field.
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.Senso.HasValue Then Me.StampaCampoEnum(campo, Compilazione.Senso)
                Case Else
                    MyBase.Stampa(campo, txText)
            End Select

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try

    End Sub

End Class
