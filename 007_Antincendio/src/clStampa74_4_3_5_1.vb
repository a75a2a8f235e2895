Imports TERMOLOG.Archivi.Antincendio
Imports TERMOLOG.Strumenti

Public Class clStampa74_4_3_5_1
    Inherits clStampa74

    ''' <summary>
    ''' Declared with Dim, which at class level is Private; assigned once in New from
    ''' Me.Sezione.CompilazioneSezione.
    ''' </summary>
    Dim Compilazione As CompilazioneSezione74_3_3_5_1

    Sub New()
        MyBase.New("4.3.5.1")

        Compilazione = Me.Sezione.CompilazioneSezione
    End Sub
    Protected Overrides Sub Stampa(ByVal campo As TXTextControl.ApplicationField, ByVal txText As TXTextControl.TextControl)
        Try

            'Gestione campi
            If Not Me(campo) Then Exit Sub

            Select Case GetVariabileCampo(campo).ToLower
                Case "a".ToLower
                    ' Each case empties the field before testing HasValue, so an unset Senso or EI
                    ' leaves it blank instead of keeping earlier text.
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.Senso.HasValue Then Me.StampaCampoEnum(campo, Compilazione.Senso)
                Case "d".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.EI.HasValue Then Me.StampaCampoEnum(campo, Compilazione.EI)
                Case Else
                    MyBase.Stampa(campo, txText)
            End Select


        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try

    End Sub
End Class
