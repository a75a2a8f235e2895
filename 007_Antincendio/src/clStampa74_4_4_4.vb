''' <summary>
''' Fills the fields of the section 4.4.4 document. Variable "d" shows the Ubicazione answer, which
''' is cleared first so an unanswered value prints nothing. Every other variable is left to the base
''' clStampa74, and errors are only logged.
''' </summary>
Public Class clStampa74_4_4_4
    Inherits clStampa74

    Dim Compilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_4_4_4

    Public Sub New()
        MyBase.New("4.4.4")
        Compilazione = Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            ' Fields outside this printer's document are skipped.
            If Not Me.CampoDelMioDoc(campo) Then Exit Sub
            Select Case GetVariabileCampo(campo).ToLower
                Case "d".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.Ubicazione.HasValue Then StampaCampoEnum(campo, Compilazione.Ubicazione.Value)
                Case Else
                    MyBase.Stampa(campo, txText)
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class
