Namespace Controlli

    ''' <summary>
    ''' Finestra che mostra un PDF, dato come percorso o come indirizzo file:// (l'eventuale #page=N è ignorato).
    ''' </summary>
    Public Class LogicalPDFViewer
        Inherits System.Windows.Forms.Form

        Private ReadOnly Viewer As New Syncfusion.Windows.Forms.PdfViewer.PdfViewerControl With {.Dock = DockStyle.Fill}

        Public Sub New(ByVal indirizzo As String)
            Dim percorso As String = indirizzo
            If percorso.StartsWith("file://", StringComparison.OrdinalIgnoreCase) Then percorso = percorso.Substring(7)
            If percorso.Contains("#") Then percorso = percorso.Substring(0, percorso.IndexOf("#"c))
            Text = IO.Path.GetFileName(percorso)
            Size = New Size(900, 1000)
            Controls.Add(Viewer)
            If IO.File.Exists(percorso) Then Viewer.Load(percorso)
        End Sub

    End Class

End Namespace
