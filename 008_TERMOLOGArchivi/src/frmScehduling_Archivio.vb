' Dialog that lets the user pick an archived scheduling XML file: when shown it lists matching
' files from ClGlobal.folderTemp, OK stores the chosen file's full path in nomeFile, and Cancel
' clears nomeFile, so callers read nomeFile after the dialog closes.
Imports TERMOLOG.Archivi
Namespace Global.TERMOLOG.Archivi
Public Class frmScehduling_Archivio

#Region "variabili pubbliche"
   Public Property Modificato As Boolean
   Public Property nomeFile As String
#End Region

#Region "Costruttori"
   Public Sub New()
      InitializeComponent()
      InitForm()

   End Sub
#End Region
#Region "evento pulsanti"
   Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
      On Error Resume Next
      If ListViewEx1.SelectedItems.Count = 0 Then
         MsgBox("Seleziona uno schedule", MsgBoxStyle.Information, My.Resources.Attenzione)
         Exit Sub
      End If
      Registra()
      Me.DialogResult = DialogResult.OK
      Me.Close()
   End Sub

   Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
      nomeFile = ""
      Me.DialogResult = DialogResult.Cancel
      Me.Close()
   End Sub
#End Region

#Region "procedura "

#Region "inizializzazione"
   Private Sub InitForm()

   End Sub
   Public Sub New_Load()

   End Sub
#End Region

   Private Sub Mostra()
      On Error Resume Next
      Dim tmp As String
      ListViewEx1.BeginUpdate()
      ListViewEx1.Items.Clear()
      ' AllDirectories also picks up matching files in subfolders of the temp folder.
      Dim listaFile() As String = System.IO.Directory.GetFiles(ClGlobal.folderTemp, "scheduling_archivio_*.xml", IO.SearchOption.AllDirectories)
      For k As Integer = 0 To listaFile.Length - 1
         Dim item As New ListViewItem
         tmp = IO.Path.GetFileName(listaFile(k))
         item.Text = tmp
         ' Strips ".xml" and then the 20-character "scheduling_archivio_" prefix, e.g.
         ' "scheduling_archivio_lunedi.xml" becomes "scheduling_archivio_lunedi" and then
         ' "lunedi".
         item.Text = item.Text.Substring(0, item.Text.Length - 4)
         item.Text = item.Text.Substring(20)
         ' The full path stays in Tag so Registra can return it while the list shows only the
         ' short name.
         item.Tag = listaFile(k)
         ListViewEx1.Items.Add(item)
      Next
      ListViewEx1.EndUpdate()
   End Sub
   Private Sub Registra()
      ' Relies on the OK handler having checked that one item is selected.
      nomeFile = ListViewEx1.SelectedItems(0).Tag
   End Sub

#End Region

   Private Sub frmScehduling_Archivio_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
      Mostra()
   End Sub
End Class
End Namespace
