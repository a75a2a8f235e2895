' Handles the fields of section 4.2.3. Subsection field 4_2_3_1 is filled by running a
' clStampa74_4_2_3_1 job and inserting its nomeFileFinale at the emptied field, and every other
' field goes to the base clStampa74.Stampa.
Imports TERMOLOG.Archivi.Antincendio
Imports TERMOLOG.Strumenti

Public Class clStampa74_4_2_3
    Inherits clStampa74

    Public Sub New()
        MyBase.New("4.2.3")
    End Sub
    Protected Overrides Sub Stampa(ByVal campo As TXTextControl.ApplicationField, ByVal txText As TXTextControl.TextControl)
        Try

            'Gestione campi
            If Not Me(campo) Then
                ' Unlike most sibling classes, a field rejected by the default property is not
                ' skipped but is still handed to the base implementation.
                MyBase.Stampa(campo, txText)
                Exit Sub
            End If

            Select Case campo.Parameters(0)
                Case "4_2_3_1"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim job As clStampa74_4_2_3_1 = New clStampa74_4_2_3_1()
                    job.Stampa()
                    AggiungiFile(txText, job.nomeFileFinale)
                Case Else
                    MyBase.Stampa(campo, txText)
            End Select
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub
End Class
