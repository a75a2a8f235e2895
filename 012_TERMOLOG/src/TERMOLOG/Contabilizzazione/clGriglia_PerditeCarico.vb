' Builds a pressure-drop report in a single table: a row for each building, an indented row for
' each distribution, a further-indented row for each riser, then meter and boiler loss rows and a
' bold overall row. Buildings, risers and the overall row show G, H and Q from their precomputed
' Risultati, while each distribution row shows the sums of its risers. A building or overall row
' whose H exceeds Condominio.HMaxRumore turns yellow and gets a note repeated as the cell tip.
Imports Syncfusion.Windows.Forms.Grid

Namespace TERMOLOG.Contabilizzazione
Public Class clGriglia_PerditeCarico
    Inherits clGriglia_Base

#Region "Grid Enum"
    Private Enum E_COLONNA
        Spazio_inizio = 1
        Edificio = 2
        Portata = 3
        Perdita = 4
        Potenza = 5
        Note = 6
    End Enum
#End Region

    Public Sub New(_Condominio As Archivi.Contabilizzazione.Condominio, _Grid As Syncfusion.Windows.Forms.Grid.GridControl)
        MyBase.New(_Condominio, _Grid)

        ' Matches the highest E_COLONNA index, Note.
        nColonne = 6
    End Sub

    Protected Overrides Sub LarghezzaColonne()
        On Error Resume Next

        Grid.Model.ColWidths.SetSize(E_COLONNA.Spazio_inizio, 8)
        Grid.Model.ColWidths.SetSize(E_COLONNA.Edificio, 200)
        Grid.Model.ColWidths.SetSize(E_COLONNA.Portata, 80)
        Grid.Model.ColWidths.SetSize(E_COLONNA.Perdita, 80)
        Grid.Model.ColWidths.SetSize(E_COLONNA.Potenza, 80)
        Grid.Model.ColWidths.SetSize(E_COLONNA.Note, 250)

        ' Starts at 22 and adds each visible column's width; with all six visible this gives 22 +
        ' 698 = 720.
        Dim nTot As Single = 22
        For i As Integer = 1 To Grid.ColCount
            If Not Grid.HideCols(i) Then nTot += Grid.ColWidths(i)
        Next
        Grid.Width = CInt(nTot)
    End Sub

    Public Overrides Sub CreazioneTabelle()
        On Error Resume Next
        InitGrid()
        Strumenti.Griglia.GrigliaDefaultAlignRight(Grid)

        Grid.BeginUpdate()
        TitoloneVerde_Commento("PERDITE DI CARICO", "")
        ' One header serves all buildings here, unlike the thousandths report, which adds a header
        ' per building.
        IntestazioneTabella()

        For Each edi As Archivi.Contabilizzazione.Edificio In Condominio.Edifici
            RigaEdificio(edi)
            For Each distr As Archivi.Contabilizzazione.Distribuzione In edi.Distribuzioni
                RigaDistribuzione(distr)
            Next
            ' Each building's block, including its distributions and risers, is closed separately.
            ChiusuraTabella()
        Next

        RigaTotale()

        Grid.EndUpdate()
        Grid.Refresh()
    End Sub

    Protected Overrides Sub IntestazioneTabella()
        On Error Resume Next
        MyBase.IntestazioneTabella()
        Grid(nRiga, E_COLONNA.Edificio).Text = "Edificio"
        Grid(nRiga, E_COLONNA.Portata).Text = "G [l/h]"
        Grid(nRiga, E_COLONNA.Perdita).Text = "ΔP"
        Grid(nRiga, E_COLONNA.Potenza).Text = "Q [W]"
        Grid(nRiga, E_COLONNA.Note).Text = "Note"
    End Sub

    Private Sub RigaEdificio(edi As Archivi.Contabilizzazione.Edificio)
        On Error Resume Next
        MyBase.RigaTabella()
        With edi
            Grid(nRiga, E_COLONNA.Edificio).Text = .Nome
            Grid(nRiga, E_COLONNA.Edificio).Trimming = StringTrimming.EllipsisCharacter
            ' Name cells set left alignment per cell, since the grid's default is changed in
            ' CreazioneTabelle.
            Grid(nRiga, E_COLONNA.Edificio).HorizontalAlignment = GridHorizontalAlignment.Left
            Grid(nRiga, E_COLONNA.Portata).Text = .Risultati.G.ToString("N0")
            Grid(nRiga, E_COLONNA.Perdita).Text = .Risultati.H.ToString("N0")
            Grid(nRiga, E_COLONNA.Potenza).Text = .Risultati.Q.ToString("N0")
            ' The comparison is strict; with HMaxRumore 2000, H 2000 is not flagged but 2001 is.
            If .Risultati.H > Condominio.HMaxRumore Then
                Grid.RowStyles(nRiga).BackColor = Color.Yellow
                Grid(nRiga, E_COLONNA.Note).Text = "Perdita di carico eccessiva: H > " & Condominio.HMaxRumore.ToString("N0") & " mm c.a."
                Grid(nRiga, E_COLONNA.Note).HorizontalAlignment = GridHorizontalAlignment.Left
                Grid(nRiga, E_COLONNA.Note).CellTipText = Grid(nRiga, E_COLONNA.Note).Text
            End If
        End With
    End Sub
    Private Sub RigaDistribuzione(d As Archivi.Contabilizzazione.Distribuzione)
        On Error Resume Next
        MyBase.RigaTabella()
        ' RigaMontante adds rows below this one and moves nRiga, so the distribution's own row is
        ' saved to receive the totals once its risers are summed.
        Dim nRigaDistr As Integer = nRiga
        ' Unassigned Doubles start at 0, so a distribution with no risers shows 0 in all three
        ' columns.
        Dim nTotQ As Double
        Dim nTotG As Double
        Dim nTotP As Double
        With d
            Grid(nRigaDistr, E_COLONNA.Edificio).Text = "  " & .Nome
            Grid(nRigaDistr, E_COLONNA.Edificio).Trimming = StringTrimming.EllipsisCharacter
            Grid(nRigaDistr, E_COLONNA.Edificio).HorizontalAlignment = GridHorizontalAlignment.Left
            For Each mont As Archivi.Contabilizzazione.Montante In .Montanti
                RigaMontante(mont)
                nTotG += mont.Risultati.G
                ' H is summed across risers like G and Q; for example risers with H 300 and 450
                ' give a distribution row of 750.
                nTotP += mont.Risultati.H
                nTotQ += mont.Risultati.Q
            Next
            Grid(nRigaDistr, E_COLONNA.Portata).Text = nTotG.ToString("N0")
            Grid(nRigaDistr, E_COLONNA.Perdita).Text = nTotP.ToString("N0")
            Grid(nRigaDistr, E_COLONNA.Potenza).Text = nTotQ.ToString("N0")
        End With
    End Sub
    Private Sub RigaMontante(m As Archivi.Contabilizzazione.Montante)
        On Error Resume Next
        MyBase.RigaTabella()
        With m
            Grid(nRiga, E_COLONNA.Edificio).Text = "    " & .Nome
            Grid(nRiga, E_COLONNA.Edificio).Trimming = StringTrimming.EllipsisCharacter
            Grid(nRiga, E_COLONNA.Edificio).HorizontalAlignment = GridHorizontalAlignment.Left
            Grid(nRiga, E_COLONNA.Portata).Text = .Risultati.G.ToString("N0")
            Grid(nRiga, E_COLONNA.Perdita).Text = .Risultati.H.ToString("N0")
            Grid(nRiga, E_COLONNA.Potenza).Text = .Risultati.Q.ToString("N0")
        End With
    End Sub
    Private Sub RigaTotale()
        On Error Resume Next
        With Condominio
            ' The meter row is added only when its loss is positive; its Q is always shown as the
            ' literal "0".
            If .RisultatiContatore.H > 0 Then
                MyBase.RigaTabella()
                Grid(nRiga, E_COLONNA.Edificio).Text = "Perdita contatore"
                Grid(nRiga, E_COLONNA.Portata).Text = .RisultatiContatore.G.ToString("N0")
                Grid(nRiga, E_COLONNA.Perdita).Text = .RisultatiContatore.H.ToString("N0")
                Grid(nRiga, E_COLONNA.Potenza).Text = "0"
                ChiusuraTabella()
            End If

            ' The boiler row follows the same rule as the meter row.
            If .RisultatiCaldaia.H > 0 Then
                MyBase.RigaTabella()
                Grid(nRiga, E_COLONNA.Edificio).Text = "Perdita caldaia"
                Grid(nRiga, E_COLONNA.Portata).Text = .RisultatiCaldaia.G.ToString("N0")
                Grid(nRiga, E_COLONNA.Perdita).Text = .RisultatiCaldaia.H.ToString("N0")
                Grid(nRiga, E_COLONNA.Potenza).Text = "0"
                ChiusuraTabella()
            End If


            ' The overall row takes Condominio.Risultati directly instead of summing the rows
            ' above.
            MyBase.RigaTabella()

            Grid.RowStyles(nRiga).Font.Bold = True

            Grid(nRiga, E_COLONNA.Edificio).Text = "Totale perdite edifici"
            Grid(nRiga, E_COLONNA.Edificio).Trimming = StringTrimming.EllipsisCharacter
            Grid(nRiga, E_COLONNA.Edificio).HorizontalAlignment = GridHorizontalAlignment.Left
            Grid(nRiga, E_COLONNA.Portata).Text = .Risultati.G.ToString("N0")
            Grid(nRiga, E_COLONNA.Perdita).Text = .Risultati.H.ToString("N0")
            Grid(nRiga, E_COLONNA.Potenza).Text = .Risultati.Q.ToString("N0")
            ' Uses the same threshold and note as the building rows.
            If .Risultati.H > Condominio.HMaxRumore Then
                Grid.RowStyles(nRiga).BackColor = Color.Yellow
                Grid(nRiga, E_COLONNA.Note).Text = "Perdita di carico eccessiva: H > " & Condominio.HMaxRumore.ToString("N0") & " mm c.a."
                Grid(nRiga, E_COLONNA.Note).HorizontalAlignment = GridHorizontalAlignment.Left
                Grid(nRiga, E_COLONNA.Note).CellTipText = Grid(nRiga, E_COLONNA.Note).Text
            End If
            ChiusuraTabella()
        End With
    End Sub
End Class
End Namespace
