' Prints the Luogo value of the 4.4.1 compilation record into the field whose variable is a. The
' record is read from Sezione once in New, other variables go to the base Stampa, and fields
' rejected by the default property are skipped.
Imports TERMOLOG.Archivi.Antincendio
Imports TERMOLOG.Strumenti
Public Class clStampa74_4_4_1
    Inherits clStampa74

    Private Compilazione As CompilazioneSezione74_4_4_1

    Public Sub New()

        MyBase.New("4.4.1")
        Compilazione = Me.Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(ByVal campo As TXTextControl.ApplicationField, ByVal txText As TXTextControl.TextControl)
        Try

            'Gestione campi
            If Not Me(campo) Then Exit Sub

            Select Case GetVariabileCampo(campo).ToLower
                Case "a".ToLower
                    ' Emptied before the HasValue test, so an unset Luogo leaves the field blank.
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.Luogo.HasValue Then Me.StampaCampoEnum(campo, Compilazione.Luogo)
                Case Else
                    MyBase.Stampa(campo, txText)
            End Select

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub
End Class
