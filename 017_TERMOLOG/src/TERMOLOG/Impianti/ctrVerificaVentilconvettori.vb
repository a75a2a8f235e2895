' A user control that shows, in a Syncfusion grid, a check of each fan coil unit in a heating
' system, grouped by building level. New_Load stores the system, building and calculation objects,
' sets the DEMO flag, builds the empty grid through initGrid and then fills it through Mostra.
' Mostra writes a heading row for each level that has units, followed by one row per unit. Each
' unit row shows its room, code, element count, heat coverage percentage, flow and nominal power.
' initGrid must run before Mostra, because it resets RowCount to zero and Mostra appends rows
' after the current last one.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi
Imports Syncfusion.Windows.Forms.Grid

Namespace TERMOLOG.Impianti
Public Class ctrVerificaVentilconvettori

    ''' <summary>
    ''' Grid column indices start at 1, because column 0 holds the row headers, which initGrid
    ''' hides.
    ''' </summary>
    Private Enum E_COL
        locale = 1
        terminale = 2
        elementi = 3
        copertura = 4
        portata = 5
        efficienza = 6
    End Enum
    ''' <summary>
    ''' Must equal the last E_COL value and the ColCount set in initGrid, since the loops over
    ''' columns stop here.
    ''' </summary>
    Const maxCol As Integer = 6
    Const cwCol As Integer = 120
    Const chHead As Integer = 40
    Const chLivello As Integer = 35
    Const chRiga As Integer = 30
    ''' <summary>
    ''' warn colours coverage below 100%, and hot colours coverage above 200%.
    ''' </summary>
    Private warn As Color = Color.FromArgb(242, 94, 101)
    Private hot As Color = Color.FromArgb(96, 76, 120)

    ''' <summary>
    ''' Formatting 1.1 as text with the current culture gives "1.1" or "1,1", so the second
    ''' character is the decimal separator.
    ''' </summary>
    Private p_SepDec = Mid(1.1, 2, 1)

    Private DEMO As Boolean

    Public Event VisualizzaElemento(sender As Object, e As EventArgsImpianti)

    Private pImpianto As clImpianto2
    Private pEdificio As Edificio
    Private pCalcoliImpianto As clCalcoliImpianto

    Private pNomeFoglio As String = ""
    Private pFoglio As GridControl

    ''' <summary>
    ''' The order of the steps matters: the fields must be set before Mostra reads pEdificio and
    ''' pImpianto.
    ''' </summary>
    Public Sub New_Load(ImpiantoDaCalcolare As clImpianto2, LEdificio As Edificio, iCalcoliImpianto As clCalcoliImpianto)

        ' Any failing statement is skipped and execution goes on, so a partly filled grid can
        ' result instead of an exception.
        On Error Resume Next

        pCalcoliImpianto = iCalcoliImpianto
        pImpianto = ImpiantoDaCalcolare
        pEdificio = LEdificio

        ' DEMO becomes True when a trial copy has expired, or when a full copy is not enabled for
        ' the systems module.
        If Programma.IsProva() Then
            DEMO = Programma.ProvaScaduta()
        Else
            DEMO = Not Abilitazione.AbilitatoImpianti(True)
        End If

        initForm()
        initGrid()

        Mostra()

    End Sub

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        initForm()


    End Sub


    Private Sub initForm()

    End Sub

    Sub initGrid()
        On Error Resume Next

        foglio.SuspendLayout()
        foglio.BeginUpdate()

        Griglia.initGriglia(foglio, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Griglia.PulisciGriglia(foglio)

        ' With row headers hidden, column 0 is not drawn, and the E_COL columns fill the grid.
        foglio.Properties.RowHeaders = False

        foglio.ColCount = 6
        foglio.DefaultRowHeight = chRiga
        foglio.RowHeights(0) = chHead

        foglio(0, E_COL.locale).Text = My.Resources.Locale.ToUpper
        foglio(0, E_COL.terminale).Text = My.Resources.Ventilconvettore.ToUpper
        foglio(0, E_COL.elementi).Text = "ELEMENTI"
        foglio(0, E_COL.copertura).Text = "COPERTURA %"
        foglio(0, E_COL.portata).Text = "PORTATA [l/h]"
        foglio(0, E_COL.efficienza).Text = "NOMINALE [W/el]"

        ''Allineamento Celle

        foglio.Model.ColStyles(E_COL.locale).HorizontalAlignment = GridHorizontalAlignment.Left
        foglio.Model.ColStyles(E_COL.terminale).HorizontalAlignment = GridHorizontalAlignment.Center

        ' Columns 2 to 6 get a fixed width of 120. Only columns above 2 are right-aligned, so the
        ' unit code keeps the centre alignment set above. Mostra sizes the room column afterwards.
        For iCol As Integer = E_COL.terminale To maxCol
            If iCol > 2 Then
                foglio.Model.ColStyles(iCol).HorizontalAlignment = GridHorizontalAlignment.Right
            End If
            foglio.ColWidths(iCol) = cwCol
        Next

        ''Intestazione Colonne
        For iCol As Integer = 1 To foglio.ColCount
            foglio(0, iCol).Font.Bold = True
            foglio(0, iCol).TextColor = Color.Gray
        Next

        ''toolTip
        foglio.ColStyles(E_COL.locale).CellTipText = "Livello, locale"
        foglio.ColStyles(E_COL.elementi).CellTipText = "Numero di elementi (lucchetto aperto= numero di elementi assegnato da te; chiuso = numero minimo di default)"
        foglio.ColStyles(E_COL.copertura).CellTipText = "Rapporto fra la potenza emessa e quella richiesta"
        foglio.ColStyles(E_COL.portata).CellTipText = "Portata in l/h"
        foglio.ColStyles(E_COL.terminale).CellTipText = "Codice del Ventilconvettore"
        foglio.ColStyles(E_COL.efficienza).CellTipText = "Potenza nominale del singolo elemento"
        foglio.VScrollBehavior = GridScrollbarMode.Automatic
        foglio.DisplayHorizontalLines = True
        foglio.DisplayVerticalLines = False
        ' Starting from zero rows lets Mostra number its rows from 1 as it appends them.
        foglio.RowCount = 0

        foglio.BaseStylesMap("Standard").StyleInfo.CellType = "Static"
        foglio.BaseStylesMap("Standard").StyleInfo.WrapText = False
        foglio.BaseStylesMap("Standard").StyleInfo.Trimming = StringTrimming.Character

        foglio.Font = Programma.fontNuovo12

        ' Image 0 is the open lock and image 1 is the closed lock. Mostra picks between them
        ' through ImageIndex.
        Dim m_pImagelist As New ImageList

        m_pImagelist.Images.Add(My.Resources.Resources.unlock_16)
        m_pImagelist.Images.Add(My.Resources.Resources.lock_16)
        foglio.TableStyle.ImageList = m_pImagelist

        foglio.EndUpdate()
        foglio.ResumeLayout()
        foglio.Refresh()

    End Sub

    Public Sub Mostra()

        On Error Resume Next

        PanelEx1.Visible = True

        Dim pVentilConvettore As clVentilconvettore
        Dim riga As Integer
        Dim pVentilConvettori As List(Of clVentilconvettore)
        For i As Integer = 0 To pEdificio.Livelli.Count - 1
            pVentilConvettori = pImpianto.collOggetti.GetVentilConvettori(False, pEdificio.Livelli(i).Nome)

            If pVentilConvettori.Count = 0 Then
                Continue For
            End If

            PanelEx1.Visible = False

            ' The level heading row is appended first. Because rows are 1-based, the new last row
            ' index equals RowCount.
            foglio.RowCount += 1

            riga = foglio.RowCount

            foglio(riga, E_COL.locale).Text = pEdificio.Livelli(i).Nome
            foglio(riga, E_COL.locale).VerticalAlignment = GridVerticalAlignment.Bottom
            'ui
            foglio.RowStyles(riga).Borders.Bottom = New GridBorder(GridBorderStyle.Solid, Color.Gray, GridBorderWeight.Medium)
            foglio.RowHeights(riga) = chLivello

            For Each pVentilConvettore In pVentilConvettori

                foglio.RowCount += 1
                riga = foglio.RowCount

                ' An empty GUID_Locale means the unit has no room.
                If pVentilConvettore.GUID_Locale = "" Then
                    foglio(riga, E_COL.locale).Text = "non assegnato"
                    foglio(riga, E_COL.locale).TextColor = Color.Red
                Else
                    ' If Find returns Nothing, reading NomeLocale raises an error that On Error
                    ' Resume Next skips, so the cell stays blank.
                    foglio(riga, E_COL.locale).Text = pImpianto.collLocali.Find(pVentilConvettore.GUID_Locale).NomeLocale
                End If

                foglio(riga, E_COL.terminale).CellValue = pVentilConvettore.codice

                foglio(riga, E_COL.terminale).Trimming = StringTrimming.EllipsisCharacter

                foglio(riga, E_COL.elementi).CellValue = pVentilConvettore.numElementi

                Dim intero As Single

                ' The coverage ratio is generated power over required power. For example, 1500 /
                ' 1000 gives 1.5, which is shown as "150". A required power of zero shows 0.
                If pVentilConvettore.Watt <> 0 Then
                    intero = pVentilConvettore.WattGenerati / pVentilConvettore.Watt
                Else
                    intero = 0
                End If


                foglio(riga, E_COL.copertura).CellValue = (100.0 * intero).ToString("N0")

                'ui
                If intero > 0 AndAlso intero < 1 Then
                    foglio(riga, E_COL.copertura).TextColor = warn
                Else
                    If intero > 0 AndAlso intero > 2 Then
                        foglio(riga, E_COL.copertura).TextColor = hot
                    End If
                End If
                foglio(riga, E_COL.copertura).Font.Bold = True
                foglio(riga, E_COL.portata).CellValue = pVentilConvettore.istanzaCalcolo.Portata.ToString("N2")

                foglio(riga, E_COL.efficienza).CellValue = pVentilConvettore.QNom.ToString("N0")

                ' A count of zero shows the open lock, and any other count shows the closed lock.
                If pVentilConvettore.numElementi = 0 Then
                    foglio(riga, E_COL.elementi).ImageIndex = 0
                Else
                    foglio(riga, E_COL.elementi).ImageIndex = 1
                End If

                ' The unit's position in collOggetti is kept in the code cell, so a row can be
                ' mapped back to its object.
                foglio(riga, E_COL.terminale).Tag = pImpianto.collOggetti.IndexOf(pVentilConvettore)
            Next

        Next

        'larghezza colonna


        Dim l As Single
        ' This sums columns 2 to 6, which is 600 with their initial widths. The room column then
        ' takes the rest of the client width, for example 900 - 600 = 300.
        For i As Integer = E_COL.terminale To maxCol
            l += foglio.ColWidths(i)
        Next

        foglio.ColWidths(E_COL.locale) = foglio.ClientSize.Width - l

        ' Every row gets a grid border on the outer left and right edges.
        For i As Integer = 1 To foglio.RowCount
            foglio(i, 1).Borders.Left = Griglia.bordoGriglia
            foglio(i, foglio.ColCount).Borders.Right = Griglia.bordoGriglia
        Next

        foglio(0, 1).Borders.Left = Griglia.bordoGrigio220

    End Sub

    ''' <summary>
    ''' Double-clicks on grid cells are handled here with no action.
    ''' </summary>
    Private Sub foglio_CellDoubleClick(sender As Object, e As GridCellClickEventArgs) Handles foglio.CellDoubleClick

    End Sub
End Class
End Namespace
