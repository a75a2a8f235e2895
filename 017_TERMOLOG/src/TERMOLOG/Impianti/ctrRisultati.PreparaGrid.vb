' Sets up the result grids of this user control and lets callers jump to tree sections. Both grid
' routines follow the same pattern: they suspend repainting, apply the shared styling through
' Strumenti.Griglia.initGriglia, clear the grid, and then define the header row, the column styles
' and a static cell type before they resume repainting. foglioVentil gets thirteen columns with
' tooltips, and foglioColl gets four columns with single selection. The Goto methods only change
' which node of AdvTree1 is selected.
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment
Namespace TERMOLOG.Impianti
Partial Public Class ctrRisultati
    Inherits System.Windows.Forms.UserControl


#Region "Impianto"
    Public Sub PreparaGrid_Ventil()

        ' Any failing statement is skipped and setup carries on, so a missing resource or a bad
        ' style index leaves that one setting unapplied without notice.
        On Error Resume Next

        ' These two calls are paired with EndUpdate and ResumeLayout at the end, so all the
        ' changes below are painted once.
        foglioVentil.SuspendLayout()
        foglioVentil.BeginUpdate()
        ' The grid is initialised before it is cleared, so the clear works on a grid that already
        ' has its colours and base setup.
        Strumenti.Griglia.initGriglia(foglioVentil, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(foglioVentil)
        foglioVentil.ColCount = 13
        foglioVentil.DefaultRowHeight = chRiga
        ' Row 0 is the header row, so it takes the chHead height, while data rows use chRiga.
        foglioVentil.RowHeights(0) = chHead

        ' Header text comes from localized resources in upper case, and unit suffixes such as [%]
        ' are added in code.
        foglioVentil(0, 1).Text = My.Resources.Locale.ToUpper  'LOCALE
        foglioVentil(0, 2).Text = My.Resources.Codice.ToUpper  'CODICE 
        foglioVentil(0, 3).Text = "N°"
        foglioVentil(0, 4).Text = My.Resources.Carico.ToUpper + "[%]"
        foglioVentil(0, 5).Text = My.Resources.Magg.ToUpper + "[%]"
        foglioVentil(0, 6).Text = "Qr[W]"
        foglioVentil(0, 7).Text = "Qg[W]"
        foglioVentil(0, 8).Text = "Qg/Qr"
        foglioVentil(0, 9).Text = "G[l/h]"
        foglioVentil(0, 10).Text = "H[mmca]"
        foglioVentil(0, 11).Text = "Tf[°C]"
        foglioVentil(0, 12).Text = "ΔT[°C]"
        foglioVentil(0, 13).Text = My.Resources.Note.ToUpper

        ' Hiding column 0 makes the visible grid start at the LOCALE column.
        foglioVentil.Model.Cols.Hidden(0) = True

        ' Column 1 gets no tooltip here; tooltips start at column 2.
        foglioVentil.ColStyles(2).CellTipText = "Livello, locale, nome del ventilconvettore"
        foglioVentil.ColStyles(3).CellTipText = "Numero di elementi (lucchetto=imposto dall'utente; calcolatrice=calcolato dal TERMOLOG)"
        foglioVentil.ColStyles(4).CellTipText = "Percentuale di carico affidato al radiatore"
        foglioVentil.ColStyles(5).CellTipText = "Percentuale di maggiorazione del carico"
        foglioVentil.ColStyles(6).CellTipText = "Potenza richiesta al ventilconvettore"
        foglioVentil.ColStyles(7).CellTipText = "Potenza emessa dal ventilconvettore"
        foglioVentil.ColStyles(8).CellTipText = "Rapporto fra la potenza emessa e quella richiesta"
        foglioVentil.ColStyles(9).CellTipText = "Portata in l/h"
        foglioVentil.ColStyles(10).CellTipText = "Perdita in mm c.a."
        foglioVentil.ColStyles(11).CellTipText = "Temperatura di mandata"
        foglioVentil.ColStyles(12).CellTipText = "Salto di temperatura"
        foglioVentil.ColStyles(13).CellTipText = "Note: clicca per approfondire"

        foglioVentil.Model.Cols.Hidden(0) = True
        ' Numeric columns 3 to 12 are centred, and the free-text notes column is left-aligned.
        foglioVentil.Model.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Center
        foglioVentil.Model.ColStyles(4).HorizontalAlignment = GridHorizontalAlignment.Center
        foglioVentil.Model.ColStyles(5).HorizontalAlignment = GridHorizontalAlignment.Center
        foglioVentil.Model.ColStyles(6).HorizontalAlignment = GridHorizontalAlignment.Center
        foglioVentil.Model.ColStyles(7).HorizontalAlignment = GridHorizontalAlignment.Center
        foglioVentil.Model.ColStyles(8).HorizontalAlignment = GridHorizontalAlignment.Center
        foglioVentil.Model.ColStyles(9).HorizontalAlignment = GridHorizontalAlignment.Center
        foglioVentil.Model.ColStyles(10).HorizontalAlignment = GridHorizontalAlignment.Center
        foglioVentil.Model.ColStyles(11).HorizontalAlignment = GridHorizontalAlignment.Center
        foglioVentil.Model.ColStyles(12).HorizontalAlignment = GridHorizontalAlignment.Center
        foglioVentil.Model.ColStyles(13).HorizontalAlignment = GridHorizontalAlignment.Left

        ' This runs while grid updates are still suspended, before the header fonts are set.
        sistemaWPannelli()

        ' The loop starts at 1 because column 0 is hidden; for example, with ColCount 13 it styles
        ' header cells 1 to 13.
        For I As Integer = 1 To foglioVentil.ColCount
            foglioVentil(0, I).Font.Bold = True
            foglioVentil(0, I).TextColor = Color.Gray
        Next

        foglioVentil.Font = Strumenti.Programma.fontNuovo12
        ' A Static cell type on the Standard base style shows every cell as non-editable text.
        foglioVentil.BaseStylesMap("Standard").StyleInfo.CellType = "Static"
        foglioVentil.VScrollBehavior = GridScrollbarMode.Enabled
        foglioVentil.EndUpdate()
        foglioVentil.ResumeLayout()
        foglioVentil.Refresh()
    End Sub
#End Region

#Region "collettori"
    Public Sub PreparaGrid_Collettori()

        On Error Resume Next
        ' Unlike the fan-coil grid, only BeginUpdate and EndUpdate bracket this setup; there is no
        ' SuspendLayout.
        foglioColl.BeginUpdate()
        Strumenti.Griglia.initGriglia(foglioColl, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(foglioColl)
        foglioColl.ColCount = 4
        foglioColl.DefaultRowHeight = chRiga

        foglioColl(0, 1).Text = My.Resources.Codice.ToUpper  'CODICE 
        foglioColl(0, 2).Text = My.Resources.Locale.ToUpper + "/" + "elemento".ToUpper
        foglioColl(0, 3).Text = "H[mm ca]"
        foglioColl(0, 4).Text = "G[l/h]"

        ' Selection works as in a list box, so only one row is selected at a time.
        foglioColl.ListBoxSelectionMode = SelectionMode.One
        foglioColl.Model.Cols.Hidden(0) = True

        foglioColl.Model.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Center
        foglioColl.Model.ColStyles(4).HorizontalAlignment = GridHorizontalAlignment.Center

        foglioColl.RowHeights(0) = chHead
        foglioColl.BaseStylesMap("Standard").StyleInfo.CellType = "Static"
        foglioColl.VScrollBehavior = GridScrollbarMode.Enabled
        ' This grid uses fontNuovo, while foglioVentil uses fontNuovo12.
        foglioColl.Font = Strumenti.Programma.fontNuovo
        foglioColl.EndUpdate()
        foglioColl.Refresh()
    End Sub


#End Region

#Region "TreeView"

    ''' <summary>
    ''' The node numbers do not follow method order: radiators use Node2, panels use Node3 and fan
    ''' coils use Node4.
    ''' </summary>
    Public Sub GotoRadiatori()
        AdvTree1.SelectedNode = Node2
    End Sub

    Public Sub GotoVentilConvettori()
        AdvTree1.SelectedNode = Node4
    End Sub

    Public Sub GotoPannelli()
        AdvTree1.SelectedNode = Node3
    End Sub
#End Region

End Class
End Namespace
