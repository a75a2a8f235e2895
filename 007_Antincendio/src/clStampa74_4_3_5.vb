' Handles section 4.3.5 at two levels. The first parameter selects subsection 4_3_5_1, built by a
' clStampa74_4_3_5_1 job, or 4_3_5_2, which is inserted only when that archive section is active
' and otherwise shown as Non pertinente. Any other field is matched on its variable: a prints
' Accesso from the cached record, and the rest go to the base class.
Imports TERMOLOG.Archivi.Antincendio
Imports TERMOLOG.Strumenti

Public Class clStampa74_4_3_5
    Inherits clStampa74

    Private Compilazione As CompilazioneSezione74_3_3_5

    Sub New()
        MyBase.New("4.3.5")

        Compilazione = Me.Sezione.CompilazioneSezione
    End Sub
    Protected Overrides Sub Stampa(ByVal campo As TXTextControl.ApplicationField, ByVal txText As TXTextControl.TextControl)
        Try

            'Gestione campi
            If Not Me(campo) Then Exit Sub

            Select Case campo.Parameters(0)
                Case "4_3_5_1"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim job As clStampa74_4_3_5_1 = New clStampa74_4_3_5_1()
                    job.Stampa()
                    AggiungiFile(txText, job.nomeFileFinale)
                Case "4_3_5_2"
                    ' Find_Codice is looked up for each 4_3_5_2 field at print time. If the
                    ' section is inactive, the selection stays put and only the field text
                    ' changes.
                    If clPratica.Archivio.Sezioni.Find_Codice("4.3.5.2").Attiva Then
                        CType(campo, TXTextControl.TextField).Text = ""
                        txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                        AggiungiFileSezione(txText, "4.3.5.2")
                    Else
                        CType(campo, TXTextControl.TextField).Text = "Non pertinente"
                    End If
                Case Else
                    ' Reached only when Parameters(0) is neither subsection code; for example, a
                    ' field with parameter 4_3_5_1 never has its variable examined.
                    Select Case GetVariabileCampo(campo).ToLower
                        Case "a".ToLower
                            CType(campo, TXTextControl.TextField).Text = ""
                            ' Text is cleared before the HasValue test, so an unset Accesso prints
                            ' blank.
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
