' Refreshes the loss grid after a structure is edited: each row whose type and element id match
' the structure gets its U value and name, and window rows also get new dimensions and a
' recomputed column 7. TabellaDispersioni_SistemaAreeEDetrazioni then recalculates each matched
' row. The other method clears Tutto before delegating to its overload.
Option Explicit On

Partial Public Class ctrDispersioni
    Inherits System.Windows.Forms.UserControl

    Public Sub TabellaDispersioni_AggiornaTabellaConStrutturaModificata(ByVal strutturaModificata As Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE)
        ' Any failing assignment is skipped silently and the loop continues.
        On Error Resume Next
        Dim a As Integer
        Dim RowCount As Integer
        RowCount = GridDispersioni.RowCount
        For a = 1 To RowCount
            ' Rows with an empty fld_NElementi cell are skipped.
            If GridDispersioni(a, fld_NElementi).Text = "" Then GoTo NExta
            Dim corrisponde As Boolean = False
            ' A row matches only if column 16 equals the type and fld_NElementi equals the id.
            corrisponde = (GridDispersioni(a, 16).CellValue = strutturaModificata.Tipo And GridDispersioni(a, fld_NElementi).CellValue = strutturaModificata.id)
            If corrisponde Then

                GridDispersioni(a, fld_idStruttura).CellValue = strutturaModificata.U
                If strutturaModificata.Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                    ' Text from the first "(" onward is kept, so "Old (2x)" with Nome "F1" becomes
                    ' "F1 (2x)". Without "(" the text stays unchanged.
                    Dim pk As Boolean = GridDispersioni(a, 2).Text.Contains("(")
                    If pk Then
                        Dim i As Integer
                        i = GridDispersioni(a, 2).Text.IndexOf("(")
                        Dim imposta As String
                        imposta = GridDispersioni(a, 2).Text.Substring(i, GridDispersioni(a, 2).Text.Length - i)
                        GridDispersioni(a, 2).Text = strutturaModificata.Nome & " " & imposta
                    End If
                Else
                    ' When column 15 is true, the name is prefixed with spazio.
                    If GridDispersioni(a, 15).CellValue Then
                        GridDispersioni(a, 2).Text = spazio & strutturaModificata.Nome
                    Else
                        GridDispersioni(a, 2).Text = strutturaModificata.Nome
                    End If
                End If
                If strutturaModificata.Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                    ' Dimensions are divided by 100, so an Altezza of 150 is stored as 1.5.
                    GridDispersioni(a, fld_codice).CellValue = strutturaModificata.Altezza / 100.0
                    GridDispersioni(a, fld_FattoreEsposizione).Text = ""
                    GridDispersioni(a, fld_AreaDetratta).CellValue = strutturaModificata.Base / 100.0
                    GridDispersioni(a, 39).CellValue = strutturaModificata.Altezza / 100.0
                    GridDispersioni(a, 40).Text = ""
                    GridDispersioni(a, 41).CellValue = strutturaModificata.Base / 100.0
                    ' Column 7 is fld_gamma times height times width. For example, 1 × 1.5 × 1.2
                    ' gives 1.8.
                    GridDispersioni(a, 7).CellValue = GridDispersioni(a, fld_gamma).CellValue * (GridDispersioni(a, fld_codice).CellValue * GridDispersioni(a, fld_AreaDetratta).CellValue)
                End If
                TabellaDispersioni_SistemaAreeEDetrazioni(GridDispersioni, a)
            End If
NExta:
        Next
        GridDispersioni.Refresh()
    End Sub

    Public Sub TabellaDispersioni_Mostra()
        Tutto = False
        ' The count label's right edge sits 30 pixels inside PanelFind's width.
        TabellaDispersioni_Mostra(GridDispersioni, ImageList1, pIdIncrementale, Tutto, lblContaDispersioni, New System.Drawing.Point(PanelFind.Width - lblContaDispersioni.Width - 30, lblContaDispersioni.Location.Y))
    End Sub
End Class
