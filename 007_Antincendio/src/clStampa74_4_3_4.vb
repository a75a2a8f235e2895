Imports TERMOLOG.Archivi.Antincendio
Imports TERMOLOG.Strumenti

Public Class clStampa74_4_3_4
    Inherits clStampa74

    Private Compilazione As CompilazioneSezione74_3_3_4

    Sub New()
        MyBase.New("4.3.4")
        Compilazione = Me.Sezione.CompilazioneSezione
    End Sub
    Protected Overrides Sub Stampa(ByVal campo As TXTextControl.ApplicationField, ByVal txText As TXTextControl.TextControl)
        Try

            'Gestione campi
            If Not Me(campo) Then Exit Sub

            ' The subsection parameter is checked first; only fields without it reach the
            ' GetVariabileCampo lookup.
            Select Case campo.Parameters(0)
                Case "4_3_4_1"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    AggiungiFileSezione(txText, "4.3.4.1")

                Case Else
                    Select Case GetVariabileCampo(campo).ToLower
                        Case "c".ToLower
                            CType(campo, TXTextControl.TextField).Text = ""
                            If Compilazione.Ubicazione.HasValue Then Me.StampaCampoEnum(campo, Compilazione.Ubicazione)
                        Case Else
                            MyBase.Stampa(campo, txText)
                    End Select
            End Select
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try

    End Sub
End Class
