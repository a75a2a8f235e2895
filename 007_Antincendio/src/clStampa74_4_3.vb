' Dispatches the fields of section 4.3 by their first parameter. 4_3_1 and 4_3_6 are filled by
' AggiungiFileSezione with the matching dotted code. 4_3_2 to 4_3_5 each build their own
' clStampa74 subclass, run its parameterless Stampa, and insert the resulting nomeFileFinale
' through AggiungiFile. Each case first empties the field and puts the selection at its start, so
' the insertion call receives the control positioned at the emptied field. There is no
' default-property check and no Case Else, so other fields are left unchanged.
Imports TERMOLOG.Strumenti

Public Class clStampa74_4_3
    Inherits clStampa74
    Public Sub New()
        MyBase.New("4.3")
    End Sub

    Protected Overrides Sub Stampa(ByVal campo As TXTextControl.ApplicationField, ByVal txText As TXTextControl.TextControl)
        Try


            ' Matching is on the raw first parameter, not on GetVariabileCampo. For example, a
            ' field with parameter 4_3_4 leads to a clStampa74_4_3_4 job whose output name is
            ' passed to AggiungiFile.
            Select Case campo.Parameters(0)
                Case "4_3_1"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    AggiungiFileSezione(txText, "4.3.1")
                Case "4_3_2"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim job As clStampa74_4_3_2 = New clStampa74_4_3_2()
                    job.Stampa()
                    AggiungiFile(txText, job.nomeFileFinale)
                Case "4_3_3"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    ' Each matching field creates a fresh job, so the job's constructor, which
                    ' caches the 4.3.3 compilation record, runs again for every such field.
                    Dim job As clStampa74_4_3_3 = New clStampa74_4_3_3()
                    job.Stampa()
                    AggiungiFile(txText, job.nomeFileFinale)
                Case "4_3_4"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim job As clStampa74_4_3_4 = New clStampa74_4_3_4()
                    job.Stampa()
                    AggiungiFile(txText, job.nomeFileFinale)
                Case "4_3_5"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim job As clStampa74_4_3_5 = New clStampa74_4_3_5()
                    job.Stampa()
                    AggiungiFile(txText, job.nomeFileFinale)
                Case "4_3_6"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    AggiungiFileSezione(txText, "4.3.6")
            End Select
        Catch ex As Exception
            ' Exceptions are logged and not rethrown, including those from the nested jobs'
            ' constructors.
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub
End Class
