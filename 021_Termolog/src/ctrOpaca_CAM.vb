' Shows the layers of an opaque structure in a grid for the CAM checks and writes the user's
' per-layer verification ticks back to that structure. The constructor builds the empty grid
' layout through InitGrid. The host then sets Struttura, and nomeDb before any edit, and calls
' New_Load, which adds one grid row per entry of Struttura.Materiali, so grid row r stands for
' Materiali(r - 1). Registra copies the Verifica checkboxes and the master checkbox back into the
' structure after every cell edit and every toggle of chkDisCAM. A double-click opens the material
' editor and, on OK, refreshes every row that holds the edited material.
Imports System.Drawing.Printing
Imports Syncfusion
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms.Grid

Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports Termolog.Strumenti


Public Class ctrOpaca_CAM

#Region "Costanti"


#End Region


#Region "Properties"
    ''' <summary>
    ''' Structure whose Materiali list fills the grid and receives the ticks; it must be set before
    ''' New_Load, Registra or ModificaMateriale run.
    ''' </summary>
    Public Struttura As Archivi.Elementi.Opaca
    ''' <summary>
    ''' Archive database name passed to the material editor dialog and to RetrieveFromId.
    ''' </summary>
    Public nomeDb As String

#End Region
#Region "Dichiarazioni"
    ''' <summary>
    ''' Grid column indexes. Lettera is column 0, the row-header column. IDMateriale is hidden but
    ''' is read to match rows to materials.
    ''' </summary>
    Private Enum E_COLONNA_CAM
        Lettera = 0
        IDMateriale = 1
        Materiale = 2
        Categoria = 3
        Verifica = 4
        I_riciclo = 5
        I_riciclabile = 6
        Strutturale = 7
    End Enum
#End Region

#Region "Construttore"
    Sub New()

        ' Chiamata richiesta da Progettazione componenti.
        InitializeComponent()
        ' Aggiungere il codice di inizializzazione dopo la chiamata InitializeComponent().

        InitGrid()
    End Sub

    Private Sub ctrOpaca_CAM_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        SistemaLColonne()
    End Sub
    Private Sub foglioCAM_CurrentCellEditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles foglioCAM.CurrentCellEditingComplete
        Registra()
    End Sub

    Private Sub chkDisCAM_CheckedChanged(sender As Object, e As EventArgs) Handles chkDisCAM.CheckedChanged
        On Error Resume Next
        ' New_Load sets Tag to "A" while it assigns Checked, so this guard keeps that programmatic
        ' change from ticking rows and calling Registra.
        If chkDisCAM.Tag = "A" Then Exit Sub
        foglioCAM.Enabled = chkDisCAM.Checked
        If foglioCAM.RowCount = 0 Then Exit Sub
        ' Rows accepted by isMateriale get Verifica = 1, then Registra stores the ticks in the
        ' materials and the master flag in Struttura.
        For r As Integer = 1 To foglioCAM.RowCount
            If isMateriale(r) Then
                foglioCAM(r, E_COLONNA_CAM.Verifica).CellValue = 1
            End If
        Next
        Registra()
    End Sub
    Private Sub foglioCAM_DoubleClick(sender As Object, e As EventArgs) Handles foglioCAM.DoubleClick
        ModificaMateriale()
    End Sub
#End Region

#Region "Metodi"
    Public Sub New_Load()
        On Error Resume Next
        chkDisCAM.Text = "Struttura da sottoporre a verifica di disassemblabilità e materia recuperata o riciclata (punto 2.4.1"
        ' The suffix picked here completes the caption: the first one when there is no prog or its
        ' DataDIA_CAM2022 flag is set, the second otherwise.
        If (prog Is Nothing) OrElse (prog.DataDIA_CAM2022 = True) Then
            chkDisCAM.Text &= "4 Decreto 23/06/2022)"
        Else
            chkDisCAM.Text &= " DM 11/10/2017)"
        End If

        chkDisCAM.Tag = "A"
        chkDisCAM.Checked = Struttura.siDisCAM
        chkDisCAM.Tag = ""

        foglioCAM.Enabled = Struttura.siDisCAM
        Dim curr As Archivi.Elementi.Materiale

        ' Drops the placeholder rows left by InitGrid before rebuilding.
        foglioCAM.RowCount = 0
        'dati
        For t As Integer = 0 To Struttura.Materiali.Count - 1
            ' After the increment RowCount equals t + 1, so this row maps to Materiali(t), the
            ' mapping that Registra and ModificaMateriale rely on.
            foglioCAM.RowCount += 1
            curr = Struttura.Materiali(t)

            ' Entries with Id 0 or less get no ID, name or values, only the formatting below.
            If curr.Id > 0 Then

                foglioCAM(foglioCAM.RowCount, E_COLONNA_CAM.IDMateriale).CellValue = curr.Id
                If curr.Nome <> "" Then foglioCAM(foglioCAM.RowCount, E_COLONNA_CAM.Materiale).Text = curr.Nome
                ' VOCI entries are header rows: they show only ID and name, get no CAM values, and
                ' their Verifica cell is disabled just below.
                If curr.Tipo <> Archivi.Elementi.E_MATERIALE.VOCI Then
                    foglioCAM(foglioCAM.RowCount, E_COLONNA_CAM.Categoria).CellValue = Materiale.CategoriaCAM_ToString(curr.CategoriaCAM)
                    foglioCAM(foglioCAM.RowCount, E_COLONNA_CAM.Verifica).CellValue = IIf(curr.siDisCAM, 1, 0)
                    ' Indices are shown with one decimal, e.g. 12.345 becomes 12.3 (separator from
                    ' the current culture).
                    foglioCAM(foglioCAM.RowCount, E_COLONNA_CAM.I_riciclo).CellValue = curr.IndiceRiciclo.ToString("N1")
                    foglioCAM(foglioCAM.RowCount, E_COLONNA_CAM.I_riciclabile).CellValue = curr.IndiceRiciclabilità.ToString("N1")
                    foglioCAM(foglioCAM.RowCount, E_COLONNA_CAM.Strutturale).CellValue = IIf(curr.Strutturale, 1, 0)
                End If
                foglioCAM(foglioCAM.RowCount, E_COLONNA_CAM.Verifica).Enabled = curr.Tipo <> Archivi.Elementi.E_MATERIALE.VOCI

            End If
            foglioCAM(foglioCAM.RowCount, E_COLONNA_CAM.Materiale).WrapText = False
            foglioCAM(foglioCAM.RowCount, E_COLONNA_CAM.Materiale).Trimming = StringTrimming.EllipsisCharacter
            foglioCAM(foglioCAM.RowCount, E_COLONNA_CAM.Categoria).WrapText = False
            foglioCAM(foglioCAM.RowCount, E_COLONNA_CAM.Categoria).Trimming = StringTrimming.EllipsisCharacter

            foglioCAM.RowStyles(foglioCAM.RowCount).Borders.ResetAll()
            foglioCAM.RowStyles(foglioCAM.RowCount).Font.Bold = False


            ' Header rows are tinted by their name: translucent red if it contains "interna",
            ' translucent blue if "esterna", otherwise WhiteSmoke, and all their value cells are
            ' blanked.
            If curr.Tipo = Archivi.Elementi.E_MATERIALE.VOCI Then
                'intestazione materiale
                If foglioCAM(foglioCAM.RowCount, E_COLONNA_CAM.Materiale).Text.ToLower.Contains("interna") Then
                    foglioCAM.RowStyles(foglioCAM.RowCount).BackColor = Color.FromArgb(30, 255, 0, 0)


                ElseIf foglioCAM(foglioCAM.RowCount, E_COLONNA_CAM.Materiale).Text.ToLower.Contains("esterna") Then
                    foglioCAM.RowStyles(foglioCAM.RowCount).BackColor = Color.FromArgb(30, 0, 0, 255)


                Else
                    foglioCAM.RowStyles(foglioCAM.RowCount).BackColor = Color.WhiteSmoke
                End If
                foglioCAM(foglioCAM.RowCount, E_COLONNA_CAM.Verifica).CellType = "Static"
                foglioCAM(foglioCAM.RowCount, E_COLONNA_CAM.Strutturale).CellType = "Static"

                foglioCAM(foglioCAM.RowCount, E_COLONNA_CAM.Verifica).Text = ""
                foglioCAM(foglioCAM.RowCount, E_COLONNA_CAM.Strutturale).Text = ""
                foglioCAM(foglioCAM.RowCount, E_COLONNA_CAM.Categoria).Text = ""
                foglioCAM(foglioCAM.RowCount, E_COLONNA_CAM.I_riciclabile).Text = ""
                foglioCAM(foglioCAM.RowCount, E_COLONNA_CAM.I_riciclo).Text = ""

                foglioCAM(foglioCAM.RowCount, E_COLONNA_CAM.Lettera).Font.Bold = False
                foglioCAM(foglioCAM.RowCount, E_COLONNA_CAM.Lettera).Text = ""
            Else
                ' t is the zero-based list index counting header rows too, so Chr(64 + t) gives
                ' "A" for t = 1 and "C" for t = 3; the letter follows list position, not a count
                ' of materials.
                foglioCAM(foglioCAM.RowCount, E_COLONNA_CAM.Lettera).Text = Chr(64 + t) 'lettere alfabeto partendo da A
                foglioCAM(foglioCAM.RowCount, E_COLONNA_CAM.Lettera).Font.Bold = True
                foglioCAM.RowStyles(foglioCAM.RowCount).BackColor = Color.White
                ' Checked and unchecked values 1 and 0 are what Registra tests with CellValue = 1.
                foglioCAM(foglioCAM.RowCount, E_COLONNA_CAM.Verifica).CellType = "CheckBox"
                foglioCAM(foglioCAM.RowCount, E_COLONNA_CAM.Verifica).CheckBoxOptions.CheckedValue = 1
                foglioCAM(foglioCAM.RowCount, E_COLONNA_CAM.Verifica).CheckBoxOptions.UncheckedValue = 0
                foglioCAM(foglioCAM.RowCount, E_COLONNA_CAM.Strutturale).CellType = "CheckBox"
                foglioCAM(foglioCAM.RowCount, E_COLONNA_CAM.Strutturale).CheckBoxOptions.CheckedValue = 1
                foglioCAM(foglioCAM.RowCount, E_COLONNA_CAM.Strutturale).CheckBoxOptions.UncheckedValue = 0
            End If
            foglioCAM(foglioCAM.RowCount, E_COLONNA_CAM.Materiale).CellTipText = foglioCAM(foglioCAM.RowCount, E_COLONNA_CAM.Materiale).Text
            foglioCAM(foglioCAM.RowCount, E_COLONNA_CAM.Categoria).CellTipText = foglioCAM(foglioCAM.RowCount, E_COLONNA_CAM.Categoria).Text
        Next
        ' Puts a medium dark border under the last row; with an empty list RowCount is 0 and the
        ' border lands on the header row.
        foglioCAM.RowStyles(foglioCAM.RowCount).Borders.Bottom = bordoChiusura
        ' Freezes the range from column 1 to column 1.
        foglioCAM.Cols.FreezeRange(1, 1)
        SistemaBordi()
        SistemaLColonne()
    End Sub
    Private bordoscuro As New GridBorder(GridBorderStyle.Solid, Color.FromArgb(208, 208, 208))
    Private bordoChiusura As New GridBorder(GridBorderStyle.Solid, Color.FromArgb(64, 64, 64), GridBorderWeight.Medium)
    ''' <summary>
    ''' Walks the materials with a row counter that advances once per item, so item k is compared
    ''' with row k + 1. Only non-header items whose hidden ID matches their row get siDisCAM
    ''' updated. The master checkbox state is always stored last.
    ''' </summary>
    Public Sub Registra()

        Dim r As Integer = 1
        For Each item In Struttura.Materiali
            If item.Tipo <> Archivi.Elementi.E_MATERIALE.VOCI Then
                ' An ID mismatch leaves that item's flag unchanged and just moves to the next row.
                If foglioCAM(r, E_COLONNA_CAM.IDMateriale).CellValue <> item.Id Then
                    r += 1
                    Continue For
                Else
                    ' A blank Verifica cell counts as not verified; otherwise only the value 1
                    ' gives True.
                    If foglioCAM(r, E_COLONNA_CAM.Verifica).Text <> "" Then item.siDisCAM = foglioCAM(r, E_COLONNA_CAM.Verifica).CellValue = 1 Else item.siDisCAM = False
                End If
            End If
            r += 1
        Next
        Struttura.siDisCAM = chkDisCAM.Checked
    End Sub

    Private Sub InitGrid()
        On Error Resume Next

        foglioCAM.BeginUpdate()
        foglioCAM.ColCount = 7
        ' 18 rows are only an initial layout; New_Load resets the count to the size of the
        ' material list.
        foglioCAM.RowCount = 18
        initGriglia(foglioCAM, BackColor, New BrushInfo(Color.WhiteSmoke))
        PulisciGriglia(foglioCAM)
        GrigliaDefaultAlignRight(foglioCAM)
        foglioCAM.Font = fontNuovo
        foglioCAM.Properties.RowHeaders = True
        foglioCAM.DefaultRowHeight = 30
        foglioCAM.NumberedRowHeaders = True
        ' The ID stays in the grid, hidden, so rows can be matched back to materials and to the
        ' archive.
        foglioCAM.HideCols(E_COLONNA_CAM.IDMateriale) = True

        foglioCAM(0, E_COLONNA_CAM.Materiale).Text = My.Resources.Strati
        foglioCAM.ColStyles(2).CellType = "Static"
        foglioCAM.ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        foglioCAM(0, E_COLONNA_CAM.Categoria).Text = My.Resources.Categoria
        foglioCAM.ColStyles(3).CellType = "Static"
        foglioCAM.ColStyles(3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        foglioCAM(0, E_COLONNA_CAM.Verifica).Text = My.Resources.Verifica
        ' The whole Verifica column starts disabled; New_Load turns each material row into a
        ' CheckBox and enables it per cell.
        foglioCAM.ColStyles(4).CellType = "TextBox"
        foglioCAM.ColStyles(4).Enabled = False
        foglioCAM.ColStyles(4).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        foglioCAM(0, E_COLONNA_CAM.I_riciclo).Text = "Materia" + vbNewLine + "riciclata [%]"
        foglioCAM.ColStyles(5).CellTipText = "Percentuale di materiale riciclato (0-100%)"
        foglioCAM.ColStyles(5).CellType = "Static"

        foglioCAM(0, E_COLONNA_CAM.I_riciclabile).Text = "Materia" + vbNewLine + "riciclabile [%]"
        foglioCAM.ColStyles(6).CellTipText = "Percentuale di materiale riciclabile (0-100%)"
        foglioCAM.ColStyles(6).CellType = "Static"

        foglioCAM(0, E_COLONNA_CAM.Strutturale).Text = "Strutturale"
        foglioCAM.ColStyles(7).CellType = "TextBox"

        foglioCAM.ColStyles(7).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        ' Strutturale gets no per-cell Enabled in New_Load, so it stays a read-only display of the
        ' archive value.
        foglioCAM.ColStyles(7).Enabled = False

        foglioCAM.RowHeights(0) = foglioCAM.RowHeights(0) * 1.5 'per testo su due righe

        SistemaLColonne()
        SistemaBordi()

        IntestazioneColonne(foglioCAM)
        IntestazioneRighe(foglioCAM)
        foglioCAM.EndUpdate()
        foglioCAM.Refresh()
    End Sub
    Private Sub SistemaBordi()
        For r As Integer = 0 To foglioCAM.RowCount
            foglioCAM(r, E_COLONNA_CAM.Lettera).TextColor = Color.Gray
            foglioCAM(r, E_COLONNA_CAM.Lettera).Borders.Left = bordoscuro
        Next

    End Sub

    Private Sub SistemaLColonne()
        On Error Resume Next
        ' Turns off the row numbering that InitGrid switched on, so column 0 shows the letters
        ' New_Load writes.
        foglioCAM.Model.Options.NumberedRowHeaders = False
        foglioCAM.ColWidths(E_COLONNA_CAM.Lettera) = 20
        'viste
        foglioCAM.ColWidths(E_COLONNA_CAM.Categoria) = 200
        foglioCAM.ColWidths(E_COLONNA_CAM.Verifica) = 65
        foglioCAM.ColWidths(E_COLONNA_CAM.I_riciclo) = 100
        foglioCAM.ColWidths(E_COLONNA_CAM.I_riciclabile) = 100
        foglioCAM.ColWidths(E_COLONNA_CAM.Strutturale) = 75
        ' 540 is the sum of the fixed widths above (200 + 65 + 100 + 100 + 75). With the 20 of
        ' Lettera and a further 20, a control 900 wide gives the material column 320. Runs on
        ' every resize.
        foglioCAM.ColWidths(E_COLONNA_CAM.Materiale) = foglioCAM.Width - 20 - 540 - 20
    End Sub
    ''' <summary>
    ''' Without an argument it checks the current row. Row 0 and below is the header, so it returns
    ''' False. Otherwise it needs a numeric, non-zero value in column 9 and a non-empty hidden ID.
    ''' </summary>
    Private Function isMateriale(Optional ByVal riga As Integer = -1) As Boolean
        On Error Resume Next
        ' On Error Resume Next lets a failing step fall through to the next statement instead of
        ' stopping.
        If riga = -1 Then riga = foglioCAM.CurrentCell.RowIndex
        If riga <= 0 Then Return False
        isMateriale = IsNumeric(foglioCAM(riga, 9).Text) AndAlso ((foglioCAM(riga, E_COLONNA_CAM.IDMateriale).Text <> "") And foglioCAM(riga, 9).CellValue <> 0)
    End Function
    ''' <summary>
    ''' Runs only on rows with a name. It opens the archive editor for that row's ID and continues
    ''' only if the dialog ends with OK.
    ''' </summary>
    Public Sub ModificaMateriale()
        On Error Resume Next
        If foglioCAM(foglioCAM.CurrentCell.RowIndex, E_COLONNA_CAM.Materiale).Text <> "" Then
            Dim IDMateriale As Integer = foglioCAM(foglioCAM.CurrentCell.RowIndex, E_COLONNA_CAM.IDMateriale).CellValue
            If Archivio_ModificaMateriale(nomeDb, IDMateriale) = False Then Exit Sub
            Dim mat As Archivi.Elementi.Materiale = Nothing
            ' The same archive material can appear in several layers, so every row with that ID is
            ' refreshed, each through its list entry Materiali(r - 1).
            For r As Integer = 1 To Struttura.Materiali.Count
                If foglioCAM(r, E_COLONNA_CAM.IDMateriale).CellValue = IDMateriale Then

                    ' The edited material is read from the archive once, at the first matching
                    ' row, and reused for the others.
                    If mat Is Nothing Then
                        mat = New Archivi.Elementi.Materiale
                        mat.RetrieveFromId(nomeDb, IDMateriale, True)
                    End If

                    Struttura.Materiali(r - 1).Nome = mat.Nome
                    Struttura.Materiali(r - 1).CategoriaCAM = mat.CategoriaCAM
                    Struttura.Materiali(r - 1).IndiceRiciclo = mat.IndiceRiciclo
                    Struttura.Materiali(r - 1).IndiceRiciclabilità = mat.IndiceRiciclabilità
                    Struttura.Materiali(r - 1).Strutturale = mat.Strutturale

                    foglioCAM(r, E_COLONNA_CAM.IDMateriale).CellValue = Struttura.Materiali(r - 1).Id
                    foglioCAM(r, E_COLONNA_CAM.Materiale).Text = Struttura.Materiali(r - 1).Nome

                    If Struttura.Materiali(r - 1).Tipo <> Archivi.Elementi.E_MATERIALE.VOCI Then
                        foglioCAM(r, E_COLONNA_CAM.Categoria).CellValue = Materiale.CategoriaCAM_ToString(Struttura.Materiali(r - 1).CategoriaCAM)
                        foglioCAM(r, E_COLONNA_CAM.I_riciclo).CellValue = Struttura.Materiali(r - 1).IndiceRiciclo.ToString("N1")
                        foglioCAM(r, E_COLONNA_CAM.I_riciclabile).CellValue = Struttura.Materiali(r - 1).IndiceRiciclabilità.ToString("N1")
                        foglioCAM(r, E_COLONNA_CAM.Strutturale).CellValue = IIf(Struttura.Materiali(r - 1).Strutturale, 1, 0)
                    End If
                    ' Header rows keep Verifica disabled after a refresh, as in New_Load.
                    foglioCAM(r, E_COLONNA_CAM.Verifica).Enabled = Struttura.Materiali(r - 1).Tipo <> Archivi.Elementi.E_MATERIALE.VOCI
                End If
            Next
        End If
    End Sub
    '''<summary>
    '''apre il db archivio e modifica il materiale indicato
    '''</summary>
    Public Function Archivio_ModificaMateriale(nomeDatabase As String, idMateriale As Integer) As Boolean
        On Error Resume Next
        ' The material is loaded first only to learn its type, which sets the dialog's Adduttanza
        ' flag for VOCI entries.
        Dim mat As New TERMOLOG.Archivi.Elementi.Materiale
        mat.RetrieveFromId(nomeDatabase, idMateriale, True)

        Dim F As New frm_Materiale(TERMOLOG.Archivi.ClGlobal.prog, nomeDatabase, idMateriale, TERMOLOG.Archivi.ClGlobal.folderTemp)
        F.Adduttanza = (mat.Tipo = TERMOLOG.Archivi.Elementi.E_MATERIALE.VOCI)
        F.PreparaPerModifica()
        ' The result is read before Dispose; only DialogResult.OK counts as a saved edit.
        Dim esito As Boolean = (F.ShowDialog = DialogResult.OK)
        F.Dispose()
        Return esito
    End Function
#End Region

End Class
