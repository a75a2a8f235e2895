' Dispatches the fields of section 4.4 by their first parameter. 4_4_2 is inserted with
' AggiungiFileSezione, while 4_4_1, 4_4_3, 4_4_4 and 4_4_5 each run their own clStampa74 job and
' insert its nomeFileFinale with AggiungiFile. Every case first empties the field and moves the
' selection to its start. There is no default-property check and no Case Else, so fields with
' other parameters are left untouched.
Imports TERMOLOG.Strumenti

Public Class clStampa74_4_4
    Inherits clStampa74
    Public Sub New()
        MyBase.New("4.4")
    End Sub
    Protected Overrides Sub Stampa(ByVal campo As TXTextControl.ApplicationField, ByVal txText As TXTextControl.TextControl)
        Try
            ' Codes in Parameters use underscores. For example, 4_4_2 becomes the dotted section
            ' code 4.4.2 because it is written out in the case below, not computed.
            Select Case campo.Parameters(0)
                Case "4_4_1"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    ' The job is created inside the Try, so a failure in its constructor, such as
                    ' reading its compilation record from Sezione, is caught and logged below.
                    Dim job As clStampa74_4_4_1 = New clStampa74_4_4_1()
                    job.Stampa()
                    AggiungiFile(txText, job.nomeFileFinale)
                Case "4_4_2"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    AggiungiFileSezione(txText, "4.4.2")
                Case "4_4_3"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim job As clStampa74_4_4_3 = New clStampa74_4_4_3()
                    job.Stampa()
                    AggiungiFile(txText, job.nomeFileFinale)
                Case "4_4_4"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim job As clStampa74_4_4_4 = New clStampa74_4_4_4()
                    job.Stampa()
                    AggiungiFile(txText, job.nomeFileFinale)
                Case "4_4_5"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim job As clStampa74_4_4_5 = New clStampa74_4_4_5()
                    job.Stampa()
                    AggiungiFile(txText, job.nomeFileFinale)
            End Select
        Catch ex As Exception
            ' Errors are logged and swallowed. A job that throws from Stampa leaves the field
            ' empty, because its text was already cleared.
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub
End Class
