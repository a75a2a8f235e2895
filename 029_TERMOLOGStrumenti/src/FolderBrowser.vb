''' <summary>
''' The folder-choice dialog the programs open (021's project viewer: the folder of the user's projects): the text shown
''' above the tree, the folder the tree starts from, and the folder chosen.
''' </summary>
Public Class FolderBrowser

    Public Enum enuFolderBrowserFolder
        eMyComputer
    End Enum

    Public Property Description As String = ""
    Public Property StartLocation As enuFolderBrowserFolder = enuFolderBrowserFolder.eMyComputer
    ''' <summary>The folder chosen (empty until OK).</summary>
    Public Property Path As String = ""

    Public Function ShowBrowser() As System.Windows.Forms.DialogResult
        Using dlg As New System.Windows.Forms.FolderBrowserDialog
            dlg.Description = Description
            Select Case StartLocation
                Case enuFolderBrowserFolder.eMyComputer
                    dlg.RootFolder = Environment.SpecialFolder.MyComputer
            End Select
            Dim ris = dlg.ShowDialog()
            If ris = System.Windows.Forms.DialogResult.OK Then Path = dlg.SelectedPath
            Return ris
        End Using
    End Function
End Class
