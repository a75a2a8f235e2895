' A user control that lists an installation's radiators in a grid, grouped by building level, with
' room, radiator code, element count, coverage percent, flow rate and per-element efficiency.
' New_Load stores the installation, building and calculation objects, sets the DEMO flag, then
' calls initForm, initGrid and Mostra in that order. initGrid builds the header and column styles
' and empties the rows, and Mostra appends one heading row per level and one row per radiator.
' Each radiator row keeps the radiator's index in the installation's object collection in the Tag
' of its code cell. A double-click reads that Tag and raises VisualizzaElemento with it.
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Imports Syncfusion.Windows.Forms.Grid

Namespace TERMOLOG.Impianti
Public Class ctrVerificaRadiatori
    ''' <summary>
    ''' Column 0 is the row header, which initGrid hides, so the data columns are numbered 1 to 6.
    ''' </summary>
    Private Enum E_COL
        locale = 1
        terminale = locale + 1
        elementi = terminale + 1
        copertura = elementi + 1
        portata = copertura + 1
        efficienza = portata + 1
    End Enum
    Private Const maxCol = E_COL.efficienza
    ''' <summary>
    ''' Fixed width of every column from terminale onward; Mostra gives the locale column whatever
    ''' client width remains.
    ''' </summary>
    Private Const cwCol = 120

    ''' <summary>
    ''' Heights of the header row, the level heading rows and the radiator rows.
    ''' </summary>
    Private Const chHead = 40
    Private Const chLivello = 35
    Private Const chRiga = 30

    ''' <summary>
    ''' Coverage text colours: warn for coverage below 100%, hot for coverage above 200%.
    ''' </summary>
    Private warn As Color = Color.FromArgb(242, 94, 101)
    Private hot As Color = Color.FromArgb(96, 76, 120)

    ''' <summary>
    ''' Mid turns 1.1 into text using the current culture and takes its second character, which is
    ''' the decimal separator.
    ''' </summary>
    Private p_SepDec = Mid(1.1, 2, 1)

    Public Event VisualizzaElemento(ByVal sender As Object, ByVal e As EventArgsImpianti)
    ''' <summary>
    ''' True when the trial has expired, or when installations are not enabled outside trial mode.
    ''' </summary>
    Private DEMO As Boolean

    Private pImpianto As clImpianto2
    Private pEdificio As Archivi.Edificio.Edificio
    Private pCalcoliImpianto As clCalcoliImpianto

    Private pNomeFoglio As String = ""
    Dim pFoglio As GridControl


    Public Sub New_Load(ByVal ImpiantoDaCalcolare As clImpianto2, ByVal LEdificio As Archivi.Edificio.Edificio, ByVal iCalcoliImpianto As clCalcoliImpianto)
        ' With On Error Resume Next a failing step is skipped and the following steps still run.
        On Error Resume Next
        pCalcoliImpianto = iCalcoliImpianto
        pImpianto = ImpiantoDaCalcolare
        pEdificio = LEdificio

        If Programma.IsProva Then
            DEMO = Programma.ProvaScaduta
        Else
            DEMO = Not Abilitazione.AbilitatoImpianti(True)
        End If

        ' Order matters: initGrid empties the grid, so Mostra must come after it to fill it.
        Me.initForm()
        Me.initGrid()

        Me.Mostra()
    End Sub
    ''' <summary>
    ''' The designer constructor only runs initForm; the grid is set up and filled only when
    ''' New_Load is called.
    ''' </summary>
    Sub New()

        ' La chiamata è richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Me.initForm()

    End Sub
    Private Sub initForm()


    End Sub

    Public Sub initGrid()
        On Error Resume Next

        ' Paired with EndUpdate and ResumeLayout at the end, so the grid is not redrawn while it
        ' is being styled.
        foglio.SuspendLayout()
        foglio.BeginUpdate()

        Strumenti.Griglia.initGriglia(foglio, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(foglio)

        foglio.Properties.RowHeaders = False
        foglio.ColCount = E_COL.efficienza

        foglio.DefaultRowHeight = chRiga

        foglio.RowHeights(0) = chHead
        foglio(0, E_COL.locale).Text = My.Resources.Locale.ToUpper
        foglio(0, E_COL.terminale).Text = My.Resources.Radiatore.ToUpper
        foglio(0, E_COL.elementi).Text = "ELEMENTI"
        foglio(0, E_COL.copertura).Text = "COPERTURA %"
        foglio(0, E_COL.portata).Text = "PORTATA [l/h]"
        foglio(0, E_COL.efficienza).Text = "EFFICIENZA [W/el]"


        foglio.Model.ColStyles(E_COL.locale).HorizontalAlignment = GridHorizontalAlignment.Left
        foglio.Model.ColStyles(E_COL.terminale).HorizontalAlignment = GridHorizontalAlignment.Center

        ' The terminale column is centred and the later columns are right-aligned; every column
        ' from terminale gets width cwCol.
        For ii As Integer = E_COL.terminale To E_COL.efficienza
            If ii > E_COL.terminale Then foglio.Model.ColStyles(ii).HorizontalAlignment = GridHorizontalAlignment.Right

            foglio.ColWidths(ii) = cwCol
        Next
        For ii = 1 To foglio.ColCount
            foglio(0, ii).Font.Bold = True
            foglio(0, ii).TextColor = Color.Gray
        Next

        foglio.ColStyles(E_COL.locale).CellTipText = "Livello, locale"
        foglio.ColStyles(E_COL.elementi).CellTipText = "Numero di elementi (lucchetto aperto= numero di elementi assegnato da te; chiuso = numero minimo di default)"
        foglio.ColStyles(E_COL.copertura).CellTipText = "Rapporto fra la potenza emessa e quella richiesta"
        foglio.ColStyles(E_COL.portata).CellTipText = "Portata in l/h"
        foglio.ColStyles(E_COL.terminale).CellTipText = "Codice del radiatore"
        foglio.ColStyles(E_COL.efficienza).CellTipText = "Efficienza del singolo elemento"

        foglio.VScrollBehavior = GridScrollbarMode.Automatic
        foglio.DisplayHorizontalLines = True

        foglio.DisplayVerticalLines = False
        ' Clearing the rows here means Mostra starts from an empty grid, because it only appends
        ' rows with RowCount += 1.
        foglio.RowCount = 0

        foglio.BaseStylesMap("Standard").StyleInfo.CellType = "Static"
        foglio.BaseStylesMap("Standard").StyleInfo.WrapText = False
        foglio.BaseStylesMap("Standard").StyleInfo.Trimming = StringTrimming.Character


        foglio.Font = Programma.fontNuovo12


        ' Order of the images matters: Mostra uses index 0 for the open padlock and index 1 for
        ' the closed one.
        Dim imgList As New ImageList
        imgList.Images.Add(My.Resources.Resources.unlock_16)
        imgList.Images.Add(My.Resources.Resources.lock_16)

        foglio.TableStyle.ImageList = imgList

        foglio.EndUpdate()
        foglio.ResumeLayout()
        foglio.Refresh()

    End Sub

    Public Sub Mostra()
        On Error Resume Next

        ' The panel is shown first and hidden as soon as any level has radiators, so it stays
        ' visible only when the installation has none.
        Me.PanelEx1.Visible = True

        Dim numLivelli As Integer = pEdificio.Livelli.Count - 1
        For ii As Integer = 0 To numLivelli
            Dim rader As List(Of clRadiatore) = pImpianto.collOggetti.GetRadiatori(False, pEdificio.Livelli(ii).Nome)
            Dim n As Integer
            ' Levels without radiators get no heading row.
            If rader.Count = 0 Then Continue For
            Me.PanelEx1.Visible = False
            With foglio
                .RowCount += 1
                n = .RowCount
                .Item(n, E_COL.locale).Text = pEdificio.Livelli(ii).Nome
                .Item(n, E_COL.locale).VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
                .RowStyles(n).Borders.Bottom = New GridBorder(GridBorderStyle.Dot, Color.Gray, GridBorderWeight.Thin)
                .RowHeights(n) = chLivello
            End With
            For Each radiatore In rader
                Dim perc As Single
                With foglio
                    .RowCount += 1
                    n = .RowCount
                    ' A radiator with an empty room GUID is shown in red as unassigned; otherwise
                    ' the room name is found by its GUID.
                    If radiatore.GUID_Locale = "" Then
                        .Item(n, E_COL.locale).Text = "non assegnato"
                        .Item(n, E_COL.locale).TextColor = Color.Red
                    Else
                        .Item(n, E_COL.locale).Text = pImpianto.collLocali.Find(radiatore.GUID_Locale).NomeLocale
                    End If

                    .Item(n, E_COL.terminale).CellValue = radiatore.codice

                    .Item(n, E_COL.terminale).Trimming = StringTrimming.EllipsisCharacter

                    .Item(n, E_COL.elementi).CellValue = radiatore.numElementi
                    ' Coverage is generated watts over required watts, with 0 when required watts
                    ' are zero, which avoids dividing by zero.
                    If radiatore.Watt = 0 Then
                        perc = 0
                    Else
                        perc = radiatore.WattGenerati / radiatore.Watt

                    End If
                    .Item(n, E_COL.copertura).CellValue = (100 * perc).ToString("N0")

                    ' Example: 900 W over 1000 W gives 0.9, shown as 90 in warn colour; 2500 W
                    ' over 1000 W gives 2.5, shown as 250 in hot. Ratios from 1 to 2, and zero,
                    ' keep the default colour.
                    If perc > 0 AndAlso perc < 1 Then
                        .Item(n, E_COL.copertura).TextColor = warn
                    ElseIf perc > 0 AndAlso perc > 2 Then
                        .Item(n, E_COL.copertura).TextColor = hot
                    End If
                    .Item(n, E_COL.copertura).Font.Bold = True

                    .Item(n, E_COL.portata).CellValue = radiatore.istanzaCalcolo.Portata.ToString("N2")

                    .Item(n, E_COL.efficienza).CellValue = radiatore.Efficienza.ToString("N0")

                    ' ImponiPasso means the user set the element count, which is shown by the open
                    ' padlock.
                    If radiatore.ImponiPasso Then
                        .Item(n, E_COL.elementi).ImageIndex = 0 'prendo il lucchetto aperto
                    Else
                        .Item(n, E_COL.elementi).ImageIndex = 1 'prendo il lucchetto chiuso
                    End If
                    ' The double-click handler reads this index to find the radiator.
                    .Item(n, E_COL.terminale).Tag = pImpianto.collOggetti.IndexOf(radiatore)
                End With
            Next


        Next ii

        ' Example: five columns of 120 sum to 600, so a client width of 900 leaves 300 for the
        ' locale column.
        Dim x As Single
        For ii = E_COL.terminale To E_COL.efficienza
            x += foglio.ColWidths(ii)
        Next
        foglio.ColWidths(E_COL.locale) = foglio.ClientSize.Width - x

        ' Every row, including level rows, gets a left border on the first column and a right
        ' border on the last.
        For ii = 1 To foglio.RowCount
            foglio.Item(ii, E_COL.locale).Borders.Left = Griglia.bordoGriglia
            foglio.Item(ii, foglio.ColCount).Borders.Right = Griglia.bordoGriglia
        Next

        foglio.Item(0, E_COL.locale).Borders.Left = Strumenti.Griglia.bordoGrigio220
    End Sub

    ''' <summary>
    ''' Header and level rows have no Tag on their code cell, so a double-click there raises no
    ''' event.
    ''' </summary>
    Private Sub foglio_CellDoubleClick(sender As Object, e As GridCellClickEventArgs) Handles foglio.CellDoubleClick
        On Error Resume Next
        Dim t = foglio(e.RowIndex, E_COL.terminale).Tag
        If t Is Nothing Then Exit Sub
        RaiseEvent VisualizzaElemento(Me, New EventArgsImpianti(CInt(t)))
    End Sub


End Class
End Namespace
