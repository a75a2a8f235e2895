' Writes the solar programs' report (clSolare.Stampa, clSolarePhv.Stampa): chapters, one line per value, one line per
' month, into a word-processor document saved in the project's temporary folder and opened in the word processor
' (or the system's, as the programs choose) when asked.
Namespace Solare
    Friend Class RelazioneSolare
        Private ReadOnly testo As New System.Text.StringBuilder

        Public Sub New(titolo As String)
            testo.AppendLine(titolo).AppendLine()
        End Sub

        Public Sub Capitolo(titolo As String)
            testo.AppendLine().AppendLine(titolo.ToUpper)
        End Sub

        Public Sub Riga(voce As String, valore As Object)
            testo.AppendLine(voce & ": " & CStr(valore))
        End Sub

        Public Sub Mensile(voce As String, valore As Func(Of Integer, Double))
            testo.AppendLine(voce)
            For m As Integer = 1 To 12
                testo.AppendLine(vbTab & MonthName(m) & vbTab & Format(valore(m), "0.00"))
            Next
        End Sub

        Public Function Salva(cartella As String, nome As String, apri As Boolean) As String
            Dim tx As New TXTextControl.TextControl
            tx.CreateControl()
            tx.Text = testo.ToString
            Dim nomeFile As String = IO.Path.Combine(cartella, nome & If(Strumenti.Programma.StampaConEstensioneDOCX(), ".docx", ".doc"))
            Strumenti.GestoreTxtControl.SalvaFile(tx, nomeFile)
            If apri Then
                If Strumenti.Programma.UsaWpSistema_WORD() Then
                    Process.Start(nomeFile)
                Else
                    Dim frm As New Bralerex.WordProcessor.frmMain
                    frm.Nome = nomeFile
                    frm.NonStampare = Strumenti.Programma.IsProva
                    frm.ShowDialog()
                End If
            End If
            Return nomeFile
        End Function
    End Class
End Namespace
