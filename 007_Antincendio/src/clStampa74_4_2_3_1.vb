Imports TERMOLOG.Archivi.Antincendio
Imports TERMOLOG.Strumenti

Public Class clStampa74_4_2_3_1
    Inherits clStampa74

    Private Compilazione As CompilazioneSezione74_3_2_3_1

    Sub New()

        MyBase.New("4.2.3.1")

        ' Runs after MyBase.New, so Sezione has already been set for code 4.2.3.1. A failure here
        ' propagates to the code that builds the job.
        Compilazione = Me.Sezione.CompilazioneSezione

    End Sub

    Protected Overrides Sub Stampa(ByVal campo As TXTextControl.ApplicationField, ByVal txText As TXTextControl.TextControl)

        Try

            'Gestione campi
            If Not Me(campo) Then Exit Sub

            ' The variable name is lowercased, so a field variable "B" matches the "b" case just
            ' as "b" does.
            Select Case GetVariabileCampo(campo).ToLower
                Case "a".ToLower
                    ' The text is cleared first, so when the nullable has no value the field
                    ' prints empty instead of keeping its previous text.
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.PareteAdiacente.HasValue Then Me.StampaCampoEnum(campo, Compilazione.PareteAdiacente)
                Case "b".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.REIAdiacente.HasValue Then Me.StampaCampoEnum(campo, Compilazione.REIAdiacente)
                Case "c".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.PareteComune.HasValue Then Me.StampaCampoEnum(campo, Compilazione.PareteComune)
                Case "d".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.REIComune.HasValue Then Me.StampaCampoEnum(campo, Compilazione.REIComune)
                Case Else
                    MyBase.Stampa(campo, txText)
            End Select

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try

    End Sub

End Class
