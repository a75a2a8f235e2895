' Prints section 4.3.2.2. Variable a takes the nullable LocaliContigui value from the compilation
' cached in the constructor, and every other variable falls back to the base clStampa74 handling.
Imports TERMOLOG.Archivi.Antincendio
Imports TERMOLOG.Strumenti

Public Class clStampa74_4_3_2_2
    Inherits clStampa74

    Private Compilazione As CompilazioneSezione74_3_3_2_2

    Sub New()
        MyBase.New("4.3.2.2")

        Compilazione = Me.Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(ByVal campo As TXTextControl.ApplicationField, ByVal txText As TXTextControl.TextControl)
        Try

            'Gestione campi
            If Not Me(campo) Then Exit Sub

            ' Both sides are lowercased, so a variable named A also matches.
            Select Case GetVariabileCampo(campo).ToLower
                Case "a".ToLower
                    ' Emptied before the check, so an unset value leaves the field blank.
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.LocaliContigui.HasValue Then Me.StampaCampoEnum(campo, Compilazione.LocaliContigui)
                Case Else
                    MyBase.Stampa(campo, txText)
            End Select

        Catch ex As Exception
            ' Errors are logged, not rethrown, and a failing field keeps any text already written.
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub
End Class
