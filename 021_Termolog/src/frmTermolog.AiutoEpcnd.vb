' Flags a grid cell whose value is exactly zero. The cell gets a stretched info icon, left
' alignment, the "epcnd" tag and an explanatory tooltip. Existing text is indented. An empty cell
' is italicised and merged across five columns.
Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.Strumenti
Imports DevComponents.DotNetBar
Imports TXTextControl
Imports DevComponents.Editors
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Tools
Imports DevComponents.AdvTree
Imports TERMOLOG.Archivi.DBTermolog
Imports Syncfusion.Windows.Forms

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

    ''' <summary>
    ''' Any nonzero valore leaves the cell unchanged.
    ''' </summary>
    Private Sub MettiAiutoPerEpcndNullo(ByRef griglia As GridControl, ByVal valore As Double, ByVal riga As Integer, ByVal colonna As Integer, Optional piccolo As Boolean = True)
        If valore = 0 Then
            If griglia(riga, colonna).Text <> "" Then
                ' The three-space prefix leaves room for the icon. The leading-space check stops
                ' repeated calls from indenting the text again.
                If Not griglia(riga, colonna).Text.StartsWith(" ") Then
                    griglia(riga, colonna).Text = "   " + griglia(riga, colonna).Text
                End If
            Else
                griglia(riga, colonna).Font.Italic = True
                ' The covered range runs from colonna to colonna+4. For example, column 3 covers
                ' columns 3 to 7.
                griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(riga, colonna, riga, colonna + 4))
            End If
            griglia(riga, colonna).BackgroundImage = My.Resources.Resources.info_161
            griglia(riga, colonna).BackgroundImageMode = Syncfusion.Windows.Forms.Grid.GridBackgroundImageMode.StretchImage
            ' With piccolo False, this replaces whatever text the cell held, including any
            ' indented text.
            If piccolo = False Then
                griglia(riga, colonna).Text = "    EPC,nd=0: clicca per approfondire"
            End If
            griglia(riga, colonna).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            griglia(riga, colonna).Tag = "epcnd"
            griglia(riga, colonna).CellTipText = "EPC,nd è nullo: clicca per visualizzare una FAQ che spiega il perché"
        End If
    End Sub
End Class
