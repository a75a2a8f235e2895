' Shows, level by level, a grid of the plant's panels with their room, code, pitch, coverage and
' flow. New_Load stores the plant, building and calculation objects and sets the DEMO flag. It
' then builds the header with initGrid and fills the rows with Mostra. The grid foglio is shared
' state: initGrid empties it and Mostra appends rows from the current RowCount, so Mostra should
' follow initGrid or rows would be added twice. Each panel row keeps the panel's index in the
' plant's object collection in the Tag of its code cell.
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti
Imports TERMOLOG.IG
Imports TERMOLOG.Archivi

Namespace TERMOLOG.Impianti
Partial Public Class ctrVerificaPannelli

#Region "Variabili"
    ''' <summary>
    ''' Number of data columns, equal to the last E_COL value; it sets ColCount and ends the width
    ''' sum in Mostra.
    ''' </summary>
    Const maxCol = 5
    Const cwCol = 120
    Const chHead = 40
    Const chLivello = 35
    Const chRiga = 30
    '
    Private Enum E_COL

        locale = 1
        terminale = 2
        passo = 3
        copertura = 4
        portata = 5

    End Enum
    ''' <summary>
    ''' Takes the second character of 1.1 turned into text, which is the decimal separator of the
    ''' current culture, such as "." or ",".
    ''' </summary>
    Private p_SepDec = Mid(1.1, 2, 1)
    ''
    Dim warn As Color = Color.FromArgb(242, 94, 101)
    ''' <summary>
    ''' The blue component reuses cwCol, so it is 120; changing the column width constant also
    ''' changes this colour.
    ''' </summary>
    Dim hot As Color = Color.FromArgb(96, 76, cwCol)
    Dim DEMO As Boolean
    '
    Dim pImpianto As clImpianto2
    Dim pEdificio As TERMOLOG.Archivi.Edificio.Edificio
    Dim pCalcoliImpianto As TERMOLOG.Archivi.clCalcoliImpianto
    Dim pNomeFoglio As String = ""
    Dim pFoglio As Syncfusion.Windows.Forms.Grid.GridControl

#End Region
#Region "Metodi"
    Public Sub New_Load(ByVal ImpiantoDaCalcolare As clImpianto2, _
                        ByVal LEdificio As TERMOLOG.Archivi.Edificio.Edificio, _
                            ByVal iCalcoliImpianto As clCalcoliImpianto)
        ' With Resume Next, any failing step is skipped silently and the later steps still run on
        ' whatever state is left.
        On Error Resume Next
        pCalcoliImpianto = iCalcoliImpianto
        pImpianto = ImpiantoDaCalcolare
        pEdificio = LEdificio
        ' In trial mode DEMO is true once the trial has expired; otherwise it is true when the
        ' plant module is not enabled.
        If Programma.IsProva Then
            DEMO = Programma.ProvaScaduta
        Else
            DEMO = (Not Abilitazione.AbilitatoImpianti(True))
        End If
        initForm()
        initGrid()
        Mostra()
    End Sub
    Public Sub New()
        InitializeComponent()
        ' initForm is empty, so the constructor only builds the designer components; the grid is
        ' set up later by New_Load.
        initForm()
    End Sub
    ' impostazioni iniziali della form
    Private Sub initForm()
    End Sub
    ' inizializza una nuova griglia dei locali

    Public Sub initGrid()
        On Error Resume Next
        '
        foglio.SuspendLayout()
        foglio.BeginUpdate()

        Griglia.initGriglia(foglio, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Griglia.PulisciGriglia(foglio)
        foglio.Properties.RowHeaders = False
        ' 
        foglio.ColCount = maxCol
        foglio.DefaultRowHeight = chRiga
        foglio.RowHeights(0) = chHead
        foglio(0, E_COL.locale).Text = My.Resources.Locale.ToUpper
        foglio(0, E_COL.terminale).Text = My.Resources.Pannello.ToUpper
        foglio(0, E_COL.passo).Text = "PASSO [cm]"
        foglio(0, E_COL.copertura).Text = "COPERTURA %"
        foglio(0, E_COL.portata).Text = "PORTATA [l/h]"
        foglio.Model.ColStyles(E_COL.locale).HorizontalAlignment = GridHorizontalAlignment.Left
        foglio.Model.ColStyles(E_COL.terminale).HorizontalAlignment = GridHorizontalAlignment.Center
        ' Columns 2 to 5 get the fixed width and columns 3 to 5 are right aligned; column 1's
        ' width is computed in Mostra from what is left.
        For k As Integer = 2 To 5
            If k > 2 Then
                foglio.Model.ColStyles(k).HorizontalAlignment = GridHorizontalAlignment.Right
            End If
            foglio.ColWidths(k) = cwCol
        Next
        ' titolo
        For i As Integer = 1 To foglio.ColCount
            foglio(0, i).Font.Bold = True
            foglio(0, i).TextColor = Color.Gray
        Next
        foglio.ColStyles(E_COL.locale).CellTipText = "Livello, locale"
        foglio.ColStyles(E_COL.passo).CellTipText = "Passo del pannello in cm (lucchetto aperto= passo assegnato da te; chiuso = passo massimo di default)"
        foglio.ColStyles(E_COL.copertura).CellTipText = "Rapporto fra la potenza emessa e quella richiesta"
        foglio.ColStyles(E_COL.portata).CellTipText = "Portata in l/h"
        foglio.ColStyles(E_COL.terminale).CellTipText = "Codice del pannello"
        ''
        foglio.VScrollBehavior = CType(2, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
        foglio.DisplayHorizontalLines = True
        foglio.DisplayVerticalLines = False
        ' Clearing all rows lets Mostra number its rows from 1 by incrementing RowCount.
        foglio.RowCount = 0
        foglio.BaseStylesMap("Standard").StyleInfo.CellType = "Static"
        foglio.BaseStylesMap("Standard").StyleInfo.WrapText = False
        foglio.BaseStylesMap("Standard").StyleInfo.Trimming = StringTrimming.Character
        foglio.Font = Programma.fontNuovo12
        ' The image order matters: Mostra uses index 0 for the open lock and index 1 for the
        ' closed lock.
        Dim imgL As New ImageList
        imgL.Images.Add(Global.TERMOLOG.My.Resources.Resources.unlock_16)
        imgL.Images.Add(Global.TERMOLOG.My.Resources.Resources.lock_16)
        foglio.TableStyle.ImageList = imgL
        foglio.EndUpdate()
        foglio.ResumeLayout()
        foglio.Refresh()
    End Sub


    Public Sub Mostra()
        On Error Resume Next
        '
        PanelEx1.Visible = True
        Dim lPannelli As List(Of clPannello)
        Dim Pannello As clPannello
        Dim iRiga As Integer

        Dim li, i As Integer
        Dim cop As Single
        ' Levels without panels get no header row; the placeholder panel is hidden as soon as one
        ' level has panels, and stays visible when none do.
        For li = 0 To pEdificio.Livelli.Count - 1
            lPannelli = pImpianto.collOggetti.GetPannelli(False, pEdificio.Livelli(li).Nome)
            If lPannelli.Count = 0 Then Continue For
            PanelEx1.Visible = False
            ' Incrementing RowCount and then reading it gives the index of the new last row, which
            ' is used for that row's cells.
            foglio.RowCount += 1
            iRiga = foglio.RowCount
            foglio(iRiga, E_COL.locale).Text = pEdificio.Livelli(li).Nome
            foglio(iRiga, E_COL.locale).VerticalAlignment = GridVerticalAlignment.Middle
            foglio.RowStyles(iRiga).Borders.Bottom = New GridBorder(CType(6, GridBorderStyle), _
                                                                    Color.Gray, _
                                                                    GridBorderWeight.Medium)
            foglio.RowHeights(iRiga) = chLivello
            For Each Pannello In lPannelli
                foglio.RowCount += 1
                iRiga = foglio.RowCount
                ' An empty room GUID means the panel is not assigned and is shown in red;
                ' otherwise the room name is looked up in the plant's rooms.
                If Pannello.GUID_Locale = "" Then
                    foglio(iRiga, E_COL.locale).Text = "non assegnato"
                    foglio(iRiga, E_COL.locale).TextColor = Color.Red
                Else
                    foglio(iRiga, E_COL.locale).Text = pImpianto.collLocali.Find(Pannello.GUID_Locale).NomeLocale
                End If
                foglio(iRiga, E_COL.terminale).CellValue = Pannello.codice
                foglio(iRiga, E_COL.terminale).Trimming = StringTrimming.EllipsisCharacter
                foglio(iRiga, E_COL.passo).CellValue = Pannello.PassoImposto
                ' Coverage is generated over required watts, or 0 when the required value is 0.
                ' For example, 450/500 = 0.9 shows "90" in the warning colour, 1100/500 = 2.2
                ' shows "220" in the hot colour, and values from 1 to 2 or exactly 0 keep the
                ' default colour.
                If Pannello.Watt <> 0 Then
                    cop = Pannello.WattGenerati / Pannello.Watt
                Else
                    cop = 0
                End If
                foglio(iRiga, E_COL.copertura).CellValue = (100.0 * cop).ToString("N0")
                If cop > 0 AndAlso cop < 1 Then
                    foglio(iRiga, E_COL.copertura).TextColor = warn
                Else
                    If cop > 0 AndAlso cop > 2 Then
                        foglio(iRiga, E_COL.copertura).TextColor = hot
                    End If
                End If
                foglio(iRiga, E_COL.copertura).Font.Bold = True
                foglio(iRiga, E_COL.portata).CellValue = Pannello.istanzaCalcolo.Portata.ToString("N2")
                ''
                If Pannello.ImponiPasso Then
                    foglio(iRiga, E_COL.passo).ImageIndex = 0
                Else
                    foglio(iRiga, E_COL.passo).ImageIndex = 1
                End If
                ' The stored index lets grid handlers map a row back to its panel object.
                foglio(iRiga, E_COL.terminale).Tag = pImpianto.collOggetti.IndexOf(CType(Pannello, clClasseBase))
            Next
        Next
        ''
        ' determino la larghezza delle colonne
        Dim wtot As Single = 0
        ' Column 1 fills the remaining client width: with 4 × 120 = 480 for columns 2–5 and an
        ' 800-pixel client area, column 1 gets 320.
        For i = E_COL.terminale To maxCol
            wtot += foglio.ColWidths(i)
        Next
        foglio.ColWidths(1) = foglio.ClientSize.Width - wtot
        ' Adds an outer left and right border to every filled row, including the level header
        ' rows.
        For i = 1 To foglio.RowCount
            foglio(i, E_COL.locale).Borders.Left = Griglia.bordoGriglia
            foglio(i, foglio.ColCount).Borders.Right = Griglia.bordoGriglia
        Next
        foglio(0, E_COL.locale).Borders.Left = Griglia.bordoGrigio220
    End Sub
    Private Sub foglio_CellDoubleClick(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles foglio.CellDoubleClick
    End Sub
#End Region
#Region "Eventi"
    Public Event VisualizzaElemento(sender As Object, e As EventArgsImpianti)

#End Region

End Class
End Namespace
