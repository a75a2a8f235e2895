Imports System.Drawing.Printing

Namespace TERMOLOG.IG

Public Class Stampa

    ''' <summary>
    ''' Il programma inserisce i nomi delle stampanti presenti e riconosciute da WindowS in combo le stampanti.
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub LeggiStampanti(combo As Object, nomeStampanteDefault As String)
        ' Any failing statement is skipped. With no printers, SelectedIndex = 0 fails silently and
        ' EndUpdate still runs.
        On Error Resume Next

        ' Dichiarazione di Variabili locali: : : : 
        Dim sName As String
        Dim i As Integer
        ' combo is late-bound, so any object with these members works.
        combo.BeginUpdate()
        combo.Items.Clear()
        For i = 0 To Printing.PrinterSettings.InstalledPrinters.Count - 1
            sName = Printing.PrinterSettings.InstalledPrinters.Item(i)
            combo.Items.Add(sName)
        Next i
        If nomeStampanteDefault <> "" Then
            combo.Text = nomeStampanteDefault
        End If
        ' A name matching no item leaves SelectedIndex at -1, so the first printer is selected.
        If combo.SelectedIndex = -1 Then combo.SelectedIndex = 0


        combo.EndUpdate()

    End Sub
    Public Shared Function GetDefaultPrinter() As String
        ' A new PrinterSettings refers to the default printer. On any error, Nothing is returned.
        On Error Resume Next
        Dim printerSettings As New System.Drawing.Printing.PrinterSettings()
        Return printerSettings.PrinterName
    End Function

End Class

End Namespace
