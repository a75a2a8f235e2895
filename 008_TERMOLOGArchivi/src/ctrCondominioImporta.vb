''' <summary>
''' Imports the buildings and apartments of a condominium from a text file exported from a
''' spreadsheet (CSV with ";" or tab): one apartment per row, columns Edificio; Appartamento;
''' Scala; Piano; Interno; Millesimi (the last four may be missing). A first row starting with
''' "Edificio" is a header. Apartments go into the building of the same name, created when the
''' condominium doesn't have it. Finito is raised after the import, Annullato on cancel.
''' </summary>
Public Class ctrCondominioImporta
    Inherits UserControl

    Public Event Annullato As EventHandler
    Public Event Finito As EventHandler

    Public Property condominio As Contabilizzazione.Condominio
    Public Property FolderTemp As String
    Public Property NomeFile As String
    Public Property Modificato As Boolean

    Private WithEvents txtFile As New TextBox
    Private WithEvents btnSfoglia As New Button
    Private WithEvents btnImporta As New Button
    Private WithEvents btnAnnulla As New Button
    Private lvRighe As New ListView
    Private righe As New List(Of String())

    Public Sub New()
        btnSfoglia.Text = "Sfoglia..."
        btnImporta.Text = "Importa"
        btnAnnulla.Text = "Annulla"
        lvRighe.View = View.Details
        lvRighe.FullRowSelect = True
        For Each c As String In {"Edificio", "Appartamento", "Scala", "Piano", "Interno", "Millesimi"}
            lvRighe.Columns.Add(c, 110)
        Next
        Dim alto As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 32}
        txtFile.Width = 450
        alto.Controls.AddRange(New Control() {txtFile, btnSfoglia})
        Dim basso As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
        basso.Controls.AddRange(New Control() {btnAnnulla, btnImporta})
        lvRighe.Dock = DockStyle.Fill
        Controls.Add(lvRighe)
        Controls.Add(alto)
        Controls.Add(basso)
    End Sub

    Public Sub New_Load()
        Modificato = False
        txtFile.Text = If(NomeFile, "")
        Leggi()
    End Sub

    Private Sub btnSfoglia_Click(sender As Object, e As EventArgs) Handles btnSfoglia.Click
        Using dlg As New OpenFileDialog
            dlg.Filter = "Testo delimitato (*.csv;*.txt)|*.csv;*.txt|Tutti i file (*.*)|*.*"
            If Not String.IsNullOrEmpty(FolderTemp) AndAlso IO.Directory.Exists(FolderTemp) Then dlg.InitialDirectory = FolderTemp
            If dlg.ShowDialog(Me) = DialogResult.OK Then txtFile.Text = dlg.FileName
        End Using
    End Sub

    Private Sub txtFile_TextChanged(sender As Object, e As EventArgs) Handles txtFile.TextChanged
        NomeFile = txtFile.Text
        Leggi()
    End Sub

    ''' <summary>Reads NomeFile into the rows to import and shows them.</summary>
    Private Sub Leggi()
        righe.Clear()
        lvRighe.Items.Clear()
        If String.IsNullOrEmpty(NomeFile) OrElse Not IO.File.Exists(NomeFile) Then Return
        Dim prima As Boolean = True
        For Each riga As String In IO.File.ReadAllLines(NomeFile)
            If riga.Trim = "" Then Continue For
            Dim celle() As String = riga.Split(If(riga.Contains(vbTab), vbTab, ";").ToCharArray)
            For i As Integer = 0 To celle.Length - 1
                celle(i) = celle(i).Trim.Trim(""""c)
            Next
            Dim intestazione As Boolean = prima AndAlso celle(0).ToLower = "edificio"
            prima = False
            If intestazione OrElse celle.Length < 2 OrElse celle(0) = "" OrElse celle(1) = "" Then Continue For
            Dim n As Integer = celle.Length
            ReDim Preserve celle(5)
            For i As Integer = n To 5
                celle(i) = ""
            Next
            righe.Add(celle)
            lvRighe.Items.Add(New ListViewItem(celle))
        Next
        btnImporta.Enabled = righe.Count > 0
    End Sub

    ''' <summary>Adds the rows read to the condominium; returns how many apartments were added.</summary>
    Public Function Importa() As Integer
        Dim n As Integer = 0
        For Each celle As String() In righe
            Dim ed As Contabilizzazione.Edificio = Nothing
            For Each e As Contabilizzazione.Edificio In condominio.Edifici
                If String.Equals(e.Nome, celle(0), StringComparison.OrdinalIgnoreCase) Then ed = e : Exit For
            Next
            If ed Is Nothing Then
                ed = New Contabilizzazione.Edificio With {.Nome = celle(0)}
                condominio.Edifici.Add(ed)
            End If
            Dim app As New Contabilizzazione.Appartamento With {.Nome = celle(1)}
            app.Scala = celle(2)
            app.Piano = celle(3)
            app.Interno = celle(4)
            Dim mill As Double
            If Double.TryParse(celle(5), mill) Then app.Millesimi = mill
            ed.Appartamenti.Add(app)
            n += 1
        Next
        If n > 0 Then Modificato = True
        Return n
    End Function

    Private Sub btnImporta_Click(sender As Object, e As EventArgs) Handles btnImporta.Click
        Importa()
        RaiseEvent Finito(Me, EventArgs.Empty)
    End Sub

    Private Sub btnAnnulla_Click(sender As Object, e As EventArgs) Handles btnAnnulla.Click
        RaiseEvent Annullato(Me, EventArgs.Empty)
    End Sub
End Class
