' Fills report fields for section "6.1.5": Stampa skips any field for which Me(campo) is False,
' prints the Larghezza or Resistenza enum into the fields keyed "b" and "d", and hands every other
' field to the base Stampa.
Imports TERMOLOG.Archivi.Antincendio

Public Class clStampa74_6_1_5
        Inherits clStampa74

    Private Compilazione As CompilazioneSezione74_6_1_5

    Sub New()
        MyBase.New("6.1.5")
        Me.Compilazione = Sezione.CompilazioneSezione
    End Sub
    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)


        Try
            If Not Me(campo) Then
                Return
            End If
            Select Case GetVariabileCampo(campo).ToLower
                Case "b".ToLower
                    ' Emptied before the HasValue test, so a field whose value is Nothing ends up
                    ' blank instead of keeping its old text.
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
