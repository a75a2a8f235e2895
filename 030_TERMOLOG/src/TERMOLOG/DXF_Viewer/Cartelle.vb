Namespace TERMOLOG.DXF_Viewer
    ''' <summary>
    ''' The folders shown as tabs by DXFViewer, kept one per line in a file of the INI folder
    ''' (CartelleDXF.txt for drawings and pictures, CartelleIFC.txt for IFC/gbXML). With no saved
    ''' list the default folder is the only one.
    ''' </summary>
    Public Class Cartelle
        Inherits List(Of String)

        Private ReadOnly nomeFile As String

        Public Sub New(cartellaINI As String, cartellaDefault As String, disegni As Boolean)
            nomeFile = IO.Path.Combine(cartellaINI, If(disegni, "CartelleDXF.txt", "CartelleIFC.txt"))
            If IO.File.Exists(nomeFile) Then
                For Each riga In IO.File.ReadAllLines(nomeFile)
                    If riga.Trim <> "" AndAlso Not Contains(riga.Trim) Then Add(riga.Trim)
                Next
            End If
            If Count = 0 Then Add(cartellaDefault)
        End Sub

        Public Sub Salva()
            IO.File.WriteAllLines(nomeFile, ToArray())
        End Sub
    End Class
End Namespace
