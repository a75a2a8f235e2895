' Handles section 4.2.5 at two levels. First the field's first parameter is checked for subsection
' 4_2_5_1, which is produced by a clStampa74_4_2_5_1 job and inserted at the field. Only when it
' does not match is the variable name examined: a prints Accesso from the cached record, and
' anything else goes to the base class.
Imports TERMOLOG.Archivi.Antincendio
Imports TERMOLOG.Strumenti
Public Class clStampa74_4_2_5
    Inherits clStampa74

    Private Compilazione As CompilazioneSezione74_3_2_5

    Public Sub New()

        MyBase.New("4.2.5")

        Compilazione = Me.Sezione.CompilazioneSezione

    End Sub
    Protected Overrides Sub Stampa(ByVal campo As TXTextControl.ApplicationField, ByVal txText As TXTextControl.TextControl)
        Try

            'Gestione campi
            If Not Me(campo) Then Exit Sub

            ' Parameters(0) is tested before GetVariabileCampo, so a field carrying the 4_2_5_1
            ' parameter never reaches the variable lookup.
            Select Case campo.Parameters(0)
                Case "4_2_5_1"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim job As New clStampa74_4_2_5_1()
                    job.Stampa()
                    AggiungiFile(txText, job.nomeFileFinale)
                Case Else
                    Select Case GetVariabileCampo(campo).ToLower
                        Case "a".ToLower
                            CType(campo, TXTextControl.TextField).Text = ""
                            ' The text is emptied before the HasValue check, so a missing Accesso
                            ' prints nothing.
                            If Compilazione.Accesso.HasValue Then Me.StampaCampoEnum(campo, Compilazione.Accesso)
                        Case Else
                            MyBase.Stampa(campo, txText)
                    End Select
            End Select

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class
