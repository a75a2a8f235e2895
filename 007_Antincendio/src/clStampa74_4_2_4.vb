' Fills section 4.2.4 fields from the cached CompilazioneSezione74_3_2_4 record. Only variable c
' is handled here, printing Ubicazione through StampaCampoEnum when it has a value. Fields
' rejected by the default property are skipped, and variables other than c go to the base Stampa.
Imports TERMOLOG.Archivi.Antincendio
Imports TERMOLOG.Strumenti

Public Class clStampa74_4_2_4
    Inherits clStampa74

    Private Compilazione As CompilazioneSezione74_3_2_4

    Sub New()

        MyBase.New("4.2.4")

        Compilazione = Me.Sezione.CompilazioneSezione

    End Sub
    Protected Overrides Sub Stampa(ByVal campo As TXTextControl.ApplicationField, ByVal txText As TXTextControl.TextControl)
        Try

            'Gestione campi
            If Not Me(campo) Then Exit Sub

            Select Case GetVariabileCampo(campo).ToLower
                Case "c".ToLower
                    ' Cleared before the HasValue test, so an unset Ubicazione leaves the field
                    ' blank.
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.Ubicazione.HasValue Then Me.StampaCampoEnum(campo, Compilazione.Ubicazione)
                Case Else
                    MyBase.Stampa(campo, txText)
            End Select

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub
End Class
