' Prints section 3 and its subsections into TX Text Control fields. When section 3 is not active,
' clStampa74_3 answers every field with "Non pertinente". Otherwise, for the first parameters 3_1,
' 3_2 and 3_3, it runs the matching subsection printer and adds its final file if that subsection
' is active, or writes "Non pertinente" if it is not. clStampa74_3_1 nests into 3.1.1, whose
' printer fills four fields from nullable enum values of its compilation data. Exceptions are
' logged and not rethrown.
Imports TERMOLOG.Archivi.Antincendio

Public Class clStampa74_3
    Inherits clStampa74

    Sub New()
        MyBase.New("3")

    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            ' This check uses the section's own Attiva flag rather than Me(campo). It applies to
            ' every field, including those no case below handles.
            If Not Me.Sezione.Attiva Then
                CType(campo, TXTextControl.TextField).Text = "Non pertinente"
                Exit Sub
            End If

            ' Fields with another first parameter are left unchanged, since no MyBase.Stampa call
            ' follows this switch.
            Select Case campo.Parameters(0).ToLower
                Case "3_1"
                    If clPratica.Archivio.Sezioni.Find_Codice("3.1").Attiva Then
                        CType(campo, TXTextControl.TextField).Text = ""
                        txText.Selection.Start = CType(campo, TXTextControl.TextField).Start

                        Dim sz As New clStampa74_3_1
                        ' The subsection printer must finish its own run before its nomeFileFinale
                        ' is passed to AggiungiFile.
                        sz.Stampa()
                        AggiungiFile(txText, sz.nomeFileFinale)
                    Else
                        CType(campo, TXTextControl.TextField).Text = "Non pertinente"
                    End If
                    Exit Sub
                Case "3_2"
                    If clPratica.Archivio.Sezioni.Find_Codice("3.2").Attiva Then
                        CType(campo, TXTextControl.TextField).Text = ""
                        txText.Selection.Start = CType(campo, TXTextControl.TextField).Start

                        Dim sz As New clStampa74_3_2
                        sz.Stampa()
                        AggiungiFile(txText, sz.nomeFileFinale)
                    Else
                        CType(campo, TXTextControl.TextField).Text = "Non pertinente"
                    End If
                    Exit Sub

                Case "3_3"
                    If clPratica.Archivio.Sezioni.Find_Codice("3.3").Attiva Then
                        CType(campo, TXTextControl.TextField).Text = ""
                        txText.Selection.Start = CType(campo, TXTextControl.TextField).Start

                        Dim sz As New clStampa74_3_3
                        sz.Stampa()
                        AggiungiFile(txText, sz.nomeFileFinale)
                    Else
                        CType(campo, TXTextControl.TextField).Text = "Non pertinente"
                    End If
                    Exit Sub
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)

        End Try
    End Sub

End Class

Public Class clStampa74_3_1
    Inherits clStampa74

    Sub New()
        MyBase.New("3.1")

    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            If Not Me(campo) Then Exit Sub

            ' Printing 3.1.1 here is not gated on its Attiva flag, unlike the subsections in
            ' clStampa74_3. Any other parameter leaves the field untouched.
            Select Case campo.Parameters(0).ToLower
                Case "3_1_1"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start

                    Dim sz As New clStampa74_3_1_1
                    sz.Stampa()
                    AggiungiFile(txText, sz.nomeFileFinale)
            End Select

        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class

Public Class clStampa74_3_1_1
    Inherits clStampa74

    Private Compilazione As CompilazioneSezione74_3_1_1

    Sub New()
        MyBase.New("3.1.1")

        ' Compilation data comes from the section that MyBase.New set up for code "3.1.1".
        Compilazione = Me.Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            If Not Me(campo) Then Exit Sub
            ' Variables "a", "c", "e" and "f" map to Luogo, REI, Aperture and Integrative. Each
            ' field is cleared first so an unset value prints blank, and any other variable goes
            ' to the base printer.
            Select Case GetVariabileCampo(campo).ToLower
                Case "a".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.Luogo.HasValue Then StampaCampoEnum(campo, Compilazione.Luogo.Value)

                    Exit Sub
                Case "c".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.REI.HasValue Then StampaCampoEnum(campo, Compilazione.REI.Value)
                    Exit Sub
                Case "e".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.Aperture.HasValue Then StampaCampoEnum(campo, Compilazione.Aperture.Value)
                    Exit Sub

                Case "f".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.Integrative.HasValue Then StampaCampoEnum(campo, Compilazione.Integrative.Value)
                    Exit Sub

            End Select

            MyBase.Stampa(campo, txText)
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)

        End Try
    End Sub


End Class
