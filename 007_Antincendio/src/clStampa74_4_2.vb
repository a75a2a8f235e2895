' Fills the field placeholders of section 4.2 in a TX Text Control document. Each field's first
' parameter picks a subsection, the field text is emptied, and the selection is moved to the
' field's start. Then either AggiungiFileSezione is given the dotted subsection code, or a
' dedicated clStampa74 subclass is built, its parameterless Stampa is run, and its nomeFileFinale
' is passed to AggiungiFile. A field whose first parameter matches no case is left as it is,
' because there is no Case Else.
Imports TERMOLOG.Strumenti

Public Class clStampa74_4_2
    Inherits clStampa74
    Public Sub New()
        MyBase.New("4.2")
    End Sub
    Protected Overrides Sub Stampa(ByVal campo As TXTextControl.ApplicationField, ByVal txText As TXTextControl.TextControl)
        Try


            ' Parameter codes use underscores (4_2_1) while the codes passed on use dots (4.2.1).
            ' A field with an empty Parameters array throws here and ends up in the Catch.
            Select Case campo.Parameters(0)
                Case "4_2_1"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    AggiungiFileSezione(txText, "4.2.1")
                Case "4_2_2"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    AggiungiFileSezione(txText, "4.2.2")
                Case "4_2_3"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim job As clStampa74_4_2_3 = New clStampa74_4_2_3()
                    ' job.Stampa() runs before nomeFileFinale is read, so AggiungiFile gets the
                    ' name the job holds after it returns.
                    job.Stampa()
                    AggiungiFile(txText, job.nomeFileFinale)
                Case "4_2_4"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim job As clStampa74_4_2_4 = New clStampa74_4_2_4()
                    job.Stampa()
                    AggiungiFile(txText, job.nomeFileFinale)
                Case "4_2_5"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim job As clStampa74_4_2_5 = New clStampa74_4_2_5()
                    job.Stampa()
                    AggiungiFile(txText, job.nomeFileFinale)
                Case "4_2_6"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    AggiungiFileSezione(txText, "4.2.6")
            End Select
        Catch ex As Exception
            ' Any failure is logged and not rethrown, including a failed cast of campo to
            ' TextField or an exception from a nested job's constructor.
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub
End Class
