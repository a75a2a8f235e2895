' A user control that loads a table from a file into the grid foglio, lets the user tag each
' column through a combo box in header row 0, and turns the tagged rows into clLocaleImpianti
' objects in locali. Files ending in .csv are split on semicolons, and any other file goes through
' the Syncfusion Excel converter. Picking a file with btnFile, or clicking Label2, runs Importa,
' which fills the grid and raises Pronto. btnImporta then runs CreaLocali and raises
' ImportazioneTerminata. pColonne is shared by both steps, so its order ties the header choices to
' the fields they fill.
Imports TERMOLOG.Archivi

Namespace TERMOLOG.Impianti
Public Class ctrImporta

    Public Modificato As Boolean

    Public Event Chiudi(sender As Object, e As EventArgs)
    Public Event ImportazioneTerminata(sender As Object, e As EventArgs)
    Public Event Pronto(sender As Object, e As EventArgs)

    ''' <summary>
    ''' CreaLocali finds columns by index here (1, 2, 3, 4, 7, 8, 9), so reordering these entries
    ''' changes which field each tag fills; "-", "Wv" and "Wrip" are offered but never read.
    ''' </summary>
    Private pColonne As New System.Collections.Specialized.StringCollection
    ''' <summary>
    ''' Replaced by a new list on every CreaLocali call.
    ''' </summary>
    Public locali As New List(Of clLocaleImpianti)

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        initForm()

    End Sub

    ''' <summary>
    ''' Under On Error Resume Next a failing step is skipped and the rest still run; the grid and
    ''' the import button start hidden.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next
        Strumenti.Griglia.initGriglia(foglio, Me.BackColor, New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke))
        foglio.RowCount = 10
        pColonne.AddRange(New String() {"-", "UI", "Locale", "Zona", "Wtr", "Wv", "Wrip", "n", "V", "S"})

        OpenFileDialog1.InitialDirectory = Global.My.Computer.FileSystem.SpecialDirectories.MyDocuments

        TableLayoutPanel2.Dock = DockStyle.Fill

        btnImporta.Visible = False
        foglio.Visible = False
    End Sub
    Public Sub Registra()
        Modificato = False
    End Sub
    Public Sub New_Load()
        On Error Resume Next
        Modificato = False


    End Sub
    Private Sub Importa(fileName As String)
        On Error Resume Next

        TableLayoutPanel2.Visible = True
        Application.DoEvents()

        ' The grid is emptied first, so each import replaces the previous one; data rows start at
        ' 1 because row 0 is the header.
        foglio.RowCount = 0
        If fileName.ToLower.EndsWith(".csv") Then

            Dim i As Integer = 1
            Dim c() As String
            Dim delimitatore As String
            delimitatore = ";"
            Using testo As New Microsoft.VisualBasic.FileIO.TextFieldParser(fileName, System.Text.Encoding.Default)
                testo.SetDelimiters(delimitatore)
                ' A record that returns Nothing is skipped without advancing i, so no blank grid
                ' row is left for it.
                While testo IsNot Nothing AndAlso Not testo.EndOfData()
                    c = Nothing
                    c = testo.ReadFields()
                    If c Is Nothing Then Continue While
                    foglio.RowCount += 1
                    ' ColCount is set by the first row and only grows after it, so the grid ends
                    ' with as many columns as the widest CSV row has.
                    If i = 1 OrElse c.Length > foglio.ColCount Then
                        foglio.ColCount = c.Length
                    End If
                    For col As Integer = 1 To c.Length
                        foglio(i, col).Text = c(col - 1)
                    Next
                    i += 1
                End While
            End Using
        Else
            ' The converter writes straight into the grid model, so row and column counts come
            ' from the workbook.
            Dim con As New Syncfusion.GridExcelConverter.GridExcelConverterControl
            con.ExcelToGrid(fileName, foglio.Model)
        End If


        ' Every column's header becomes a combo limited to pColonne, starting at "-" (untagged),
        ' and its data cells are made static.
        With foglio
            For i As Integer = 1 To foglio.ColCount
                .ColStyles(i).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
                .Item(0, i).Text = "-"
                .Item(0, i).BackColor = Color.RoyalBlue
                .Item(0, i).TextColor = Color.White
                .Item(0, i).CellType = "ComboBox"
                .Item(0, i).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.ComboBox
                .Item(0, i).ChoiceList = pColonne
                .Item(0, i).ShowButtons = Syncfusion.Windows.Forms.Grid.GridShowButtons.ShowCurrentCell
                .Item(0, i).ExclusiveChoiceList = True
                .Item(0, i).Borders.Left = Strumenti.Griglia.bordoGrigio
            Next
        End With

        foglio.Visible = True
        Label2.Visible = False
        TableLayoutPanel2.Visible = False

        chkSaltaPrimaRiga.Visible = True
        RaiseEvent Pronto(Me, New EventArgs)
    End Sub
    Public Function CreaLocali() As Boolean
        On Error Resume Next
        ' Data starts at grid row 1, or at row 2 when the first row is a heading line to skip.
        Dim r0 As Integer = 1
        If chkSaltaPrimaRiga.Checked Then r0 += 1

        ' A column index of -1 means no column carries that tag, and the matching field keeps its
        ' default.
        Dim cLocaleI As Integer = -1
        Dim cZona As Integer = -1
        Dim cUnita As Integer = -1
        Dim cWatt As Integer = -1
        Dim cRicambi As Integer = -1
        Dim cVolume As Integer = -1
        Dim cArea As Integer = -1

        locali = New List(Of clLocaleImpianti)

        ' If two columns carry the same tag, the rightmost wins, because later matches overwrite
        ' the index.
        For j As Integer = 1 To foglio.ColCount
            If foglio(0, j).Text = pColonne(2) Then cLocaleI = j
            If foglio(0, j).Text = pColonne(3) Then cZona = j
            If foglio(0, j).Text = pColonne(1) Then cUnita = j
            If foglio(0, j).Text = pColonne(4) Then cWatt = j
            If foglio(0, j).Text = pColonne(7) Then cRicambi = j
            If foglio(0, j).Text = pColonne(8) Then cVolume = j
            If foglio(0, j).Text = pColonne(9) Then cArea = j
        Next
        ' Every room gets an inside temperature of 20 and the project's outside temperature.
        Dim xte As Single = ClGlobal.impi.TempEsternaProgetto
        Dim xti As Single = 20

        For j As Integer = r0 To foglio.RowCount
            Dim locI As New clLocaleImpianti
            locI.TempInterna = xti
            locI.TempEsterna = xte

            If cLocaleI > 0 Then locI.NomeLocale = foglio(j, cLocaleI).Text
            If cZona > 0 Then locI.NomeZona = foglio(j, cZona).Text
            If cUnita > 0 Then locI.Unita = foglio(j, cUnita).Text
            ' When CSng fails on a non-numeric cell, On Error Resume Next skips only this
            ' assignment.
            If cWatt > 0 Then locI.Watt = CSng(foglio(j, cWatt).Text)
            If cRicambi > 0 Then locI.NRicambiAria = CSng(foglio(j, cRicambi).Text)
            If cVolume > 0 Then locI.Volume = CSng(foglio(j, cVolume).Text)
            If cArea > 0 Then locI.Area = CSng(foglio(j, cArea).Text)

            ' Rows with an empty room name are dropped, so the Locale column decides which rows
            ' count.
            If locI.NomeLocale <> "" Then
                locali.Add(locI)
            End If
        Next

        ' Returns True in every case, because errors are resumed rather than reported.
        Return True
    End Function

    Private Sub btnFile_Click(sender As Object, e As EventArgs) Handles btnFile.Click
        On Error Resume Next

        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Importa(OpenFileDialog1.FileName)
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next


    End Sub

    Private Sub btnImporta_Click(sender As Object, e As EventArgs) Handles btnImporta.Click
        ' Handlers of ImportazioneTerminata can read the freshly built locali.
        CreaLocali()
        RaiseEvent ImportazioneTerminata(Me, e)
    End Sub
    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click
        btnFile.PerformClick()
    End Sub


    Private Sub ctrImporta_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        On Error Resume Next
        Dim x As Single, y As Single
        ' Centres Label2 in PanelFoglio; for a panel 400 wide and a label 100 wide, x = 200 − 50 =
        ' 150.
        x = PanelFoglio.Width / 2 - Label2.Width / 2
        y = PanelFoglio.Height / 2 - Label2.Height / 2

        Label2.Location = New Point(CInt(x), CInt(y))
    End Sub
End Class
End Namespace
