' Builds a read-only grid reporting thermostatic valve presetting for every radiator in a
' condominium, walking buildings, then distributions, risers and terminals in nested loops. Each
' row helper first calls the base RigaTabella to move to a new row and then fills cells at the
' current nRiga, so rows appear in exactly the order the helpers are called. Column positions come
' from E_COLONNA, and nColonne, set in the constructor, bounds the merged header rows. For each
' riser, the heating power of the rows actually written is summed and shown in a closing total
' row, and a legend follows all buildings.
Imports TERMOLOG.Strumenti
Imports Syncfusion.Windows.Forms.Grid

Namespace TERMOLOG.Contabilizzazione
Public Class clGriglia_PreregolazioneValvole
    Inherits clGriglia_Base

    Public Sub New(ByVal _Condominio As Archivi.Contabilizzazione.Condominio, ByVal _Grid As Syncfusion.Windows.Forms.Grid.GridControl)
        MyBase.New(_Condominio, _Grid)

        ' Matches the last E_COLONNA value (Note), so CoveredRanges in the distribution and riser
        ' rows merges right up to the Note column; it must grow if a column is added.
        nColonne = 12
    End Sub

    ''' <summary>
    ''' Values are grid column indexes, so column 1 is the narrow spacer whose width is set to 8
    ''' below.
    ''' </summary>
    Private Enum E_COLONNA
        Spazio_inizio = 1 ' per evitare colori non voluti
        Distribuzione = 2
        Radiatore = 3
        Potenza = 4
        Pressione = 5
        Diametro = 6
        Lunghezza = 7
        Portata = 8
        Perdita = 9
        Garantito = 10
        Preregolazione = 11
        Note = 12

    End Enum

    Protected Overrides Sub LarghezzaColonne()

        On Error Resume Next

        ' Indexes follow E_COLONNA, with the wide last column holding error descriptions from the
        ' Note cells.
        Grid.Model.ColWidths.SetSize(1, 8)
        Grid.Model.ColWidths.SetSize(2, 80)
        Grid.Model.ColWidths.SetSize(3, 80)
        Grid.Model.ColWidths.SetSize(4, 60)
        Grid.Model.ColWidths.SetSize(5, 60)
        Grid.Model.ColWidths.SetSize(6, 60)
        Grid.Model.ColWidths.SetSize(7, 60)
        Grid.Model.ColWidths.SetSize(8, 60)
        Grid.Model.ColWidths.SetSize(9, 60)
        Grid.Model.ColWidths.SetSize(10, 60)
        Grid.Model.ColWidths.SetSize(11, 60)
        Grid.Model.ColWidths.SetSize(12, 250)

        ' Larghezza della griglia
        Dim nLarghezza As Single = 22
        ' Grid width is the fixed start of 22 plus every visible column, e.g. with nothing hidden
        ' 22+8+80+80+8×60+250 = 920; hidden columns add nothing.
        For lp As Integer = 1 To Grid.ColCount
            If Grid.HideCols(lp) = False Then
                nLarghezza += Grid.ColWidths(lp)
            End If
        Next
        Grid.Width = CInt(nLarghezza)


    End Sub

    Public Overrides Sub CreazioneTabelle()

        ' With On Error Resume Next, a statement that raises an error is skipped and building
        ' continues, so one bad record leaves a partial row instead of stopping the report.
        On Error Resume Next

        InitGrid()

        Griglia.GrigliaDefaultAlignRight(Grid)

        ' Painting is suspended while rows are added and resumes with EndUpdate, and Refresh then
        ' repaints the whole grid once.
        Grid.BeginUpdate()

        TitoloneVerde_Commento("PREREGOLAZIONE DELLE VALVOLE TERMOSTATICHE", "")
        For Each e As Archivi.Contabilizzazione.Edificio In Condominio.Edifici

            TitoloEdificio(e.Nome)
            IntestazioneTabella()

            For Each d As Archivi.Contabilizzazione.Distribuzione In e.Distribuzioni

                RigaDistribuzione(d)

                For Each m As Archivi.Contabilizzazione.Montante In d.Montanti

                    RigaMontante(m)
                    Dim lPotenza As Double = 0


                    ' Terminals are walked from last to first, so their rows appear in reverse of
                    ' list order.
                    For lp As Integer = m.Terminali.Count - 1 To 0 Step -1

                        RigaTerminale(m.Terminali(lp))

                        ' Same test RigaTerminale uses to decide whether a side gets a row, so TOT
                        ' adds only the Q values shown; e.g. SX 500 W with a radiator and DX
                        ' flagged but with an empty GUID gives 500.
                        If m.Terminali(lp).TerminaleSX = True And
                                        m.Terminali(lp).GUIDRadSx <> "" Then
                            lPotenza += m.Terminali(lp).WSx
                        End If

                        If m.Terminali(lp).TerminaleDX = True And
                                        m.Terminali(lp).GUIDRadDx <> "" Then
                            lPotenza += m.Terminali(lp).WDx
                        End If

                    Next

                    RigaTotale(m, lPotenza)

                Next

                ' Closes the table after each distribution; another close follows after each
                ' building before a spacing row.
                ChiusuraTabella()

            Next

            ChiusuraTabella()
            aggiungiRiga()

        Next

        Legenda()


        Grid.EndUpdate()
        Grid.Refresh()

    End Sub

    Protected Overrides Sub IntestazioneTabella()

        On Error Resume Next

        MyBase.IntestazioneTabella()

        ' Labels go into the row opened by the base IntestazioneTabella, which leaves nRiga on the
        ' header row.
        Grid(nRiga, E_COLONNA.Distribuzione).Text = "Distribuzione"
        Grid(nRiga, E_COLONNA.Radiatore).Text = "Radiatore"
        Grid(nRiga, E_COLONNA.Potenza).Text = "Q [W]"
        Grid(nRiga, E_COLONNA.Pressione).Text = "ΔPdisp"
        Grid(nRiga, E_COLONNA.Diametro).Text = "Ø [mm]"
        Grid(nRiga, E_COLONNA.Lunghezza).Text = "L [m]"
        Grid(nRiga, E_COLONNA.Portata).Text = "G [l/h]"
        Grid(nRiga, E_COLONNA.Perdita).Text = "ΔPcirc"
        Grid(nRiga, E_COLONNA.Garantito).Text = "ΔPvalv"
        Grid(nRiga, E_COLONNA.Preregolazione).Text = "Prereg."
        Grid(nRiga, E_COLONNA.Note).Text = "Note"

    End Sub
    Private Sub RigaDistribuzione(ByVal d As Archivi.Contabilizzazione.Distribuzione)

        On Error Resume Next

        MyBase.RigaTabella()

        Grid.RowStyles(nRiga).Font.Bold = True
        ' Merges from the Distribuzione column to the last column so the bold name spans the row.
        CoveredRanges(nRiga, E_COLONNA.Distribuzione, nRiga, nColonne)

        Grid(nRiga, E_COLONNA.Distribuzione).Text = d.Nome
        Grid(nRiga, E_COLONNA.Distribuzione).HorizontalAlignment = GridHorizontalAlignment.Left

    End Sub


    Private Sub RigaMontante(ByVal m As Archivi.Contabilizzazione.Montante)

        On Error Resume Next

        MyBase.RigaTabella()
        Grid.RowStyles(nRiga).Font.Bold = True
        ' Merge starts one column later than for distributions, leaving the Distribuzione cell
        ' empty so risers read as nested.
        CoveredRanges(nRiga, E_COLONNA.Radiatore, nRiga, nColonne)

        Grid(nRiga, E_COLONNA.Radiatore).Text = m.Nome
        Grid(nRiga, E_COLONNA.Radiatore).HorizontalAlignment = GridHorizontalAlignment.Left
        Grid(nRiga, E_COLONNA.Radiatore).BackColor = Color.WhiteSmoke


    End Sub

    Private Sub RigaTerminale(ByVal t As Archivi.Contabilizzazione.TerminaleEmissione)

        On Error Resume Next

        With t

            ' A side gets a row only when its flag is set and it has a radiator GUID, so a
            ' terminal produces zero, one or two rows.
            If .TerminaleSX = True And .GUIDRadSx <> "" Then

                MyBase.RigaTabella()

                Grid.RowStyles(nRiga).CellTipText = "DOPPIO CLIC per visualizzare il radiatore"
                ' The tags keep the radiator GUID and terminal GUID on the row, while the visible
                ' text is only the radiator name.
                Grid(nRiga, E_COLONNA.Distribuzione).Tag = .GUIDRadSx
                Grid(nRiga, E_COLONNA.Radiatore).Tag = .GUID
                ' The dictionary value is pipe-separated; only its first field is displayed as the
                ' radiator name.
                Grid(nRiga, E_COLONNA.Radiatore).Text = Condominio.DizionarioRadiatori(.GUIDRadSx).Split("|"c)(0)
                Grid(nRiga, E_COLONNA.Radiatore).HorizontalAlignment = GridHorizontalAlignment.Left

                Grid(nRiga, E_COLONNA.Potenza).Text = .WSx.ToString("N0")
                Grid(nRiga, E_COLONNA.Pressione).Text = .DeltaHDisp.ToString("N0")
                Grid(nRiga, E_COLONNA.Diametro).Text = .Diametro
                ' Dividing by 1000 turns the stored length into the metres of the L [m] header,
                ' e.g. 1250 becomes 1.25.
                Grid(nRiga, E_COLONNA.Lunghezza).Text = (.LunghezzaTuboSx / 1000).ToString("N2")
                Grid(nRiga, E_COLONNA.Portata).Text = .GSx.ToString("N0")
                Grid(nRiga, E_COLONNA.Perdita).Text = .DeltaHcircSx.ToString("N0")
                Grid(nRiga, E_COLONNA.Garantito).Text = .DeltaHValvSx.ToString("N0")
                Grid(nRiga, E_COLONNA.Preregolazione).Text = .PreregolazioneSx

                ' An empty preset is shown as "-", marked yellow, and explained by the error entry
                ' keyed by terminal GUID plus "SX"; the text is copied to the tip so long messages
                ' stay readable.
                If .PreregolazioneSx = "" Then
                    Grid(nRiga, E_COLONNA.Preregolazione).Text = "-"
                    Grid(nRiga, E_COLONNA.Radiatore).BackColor = Color.Yellow
                    Grid(nRiga, E_COLONNA.Note).BackColor = Color.Yellow
                    Grid(nRiga, E_COLONNA.Note).Text = Condominio.Errori.Find(.GUID & "SX").Descrizione
                    Grid(nRiga, E_COLONNA.Note).HorizontalAlignment = GridHorizontalAlignment.Left
                    Grid(nRiga, E_COLONNA.Note).CellTipText = Grid(nRiga, E_COLONNA.Note).Text

                End If

            End If

            ' Mirrors the SX block with the DX fields, including the "DX" suffix on the error key.
            If .TerminaleDX = True And .GUIDRadDx <> "" Then

                MyBase.RigaTabella()

                Grid.RowStyles(nRiga).CellTipText = "DOPPIO CLIC per visualizzare il radiatore"
                Grid(nRiga, E_COLONNA.Distribuzione).Tag = .GUIDRadDx
                Grid(nRiga, E_COLONNA.Radiatore).Tag = .GUID
                Grid(nRiga, E_COLONNA.Radiatore).Text = Condominio.DizionarioRadiatori(.GUIDRadDx).Split("|"c)(0)
                Grid(nRiga, E_COLONNA.Radiatore).HorizontalAlignment = GridHorizontalAlignment.Left

                Grid(nRiga, E_COLONNA.Potenza).Text = .WDx.ToString("N0")
                Grid(nRiga, E_COLONNA.Pressione).Text = .DeltaHDisp.ToString("N0")
                Grid(nRiga, E_COLONNA.Diametro).Text = .Diametro
                Grid(nRiga, E_COLONNA.Lunghezza).Text = (.LunghezzaTuboDx / 1000).ToString("N2")
                Grid(nRiga, E_COLONNA.Portata).Text = .GDx.ToString("N0")
                Grid(nRiga, E_COLONNA.Perdita).Text = .DeltaHcircDx.ToString("N0")
                Grid(nRiga, E_COLONNA.Garantito).Text = .DeltaHValvDx.ToString("N0")
                Grid(nRiga, E_COLONNA.Preregolazione).Text = .PreregolazioneDx


                If .PreregolazioneDx = "" Then
                    Grid(nRiga, E_COLONNA.Preregolazione).Text = "-"
                    Grid(nRiga, E_COLONNA.Radiatore).BackColor = Color.Yellow
                    Grid(nRiga, E_COLONNA.Note).BackColor = Color.Yellow
                    Grid(nRiga, E_COLONNA.Note).Text = Condominio.Errori.Find(.GUID & "DX").Descrizione
                    Grid(nRiga, E_COLONNA.Note).HorizontalAlignment = GridHorizontalAlignment.Left
                    Grid(nRiga, E_COLONNA.Note).CellTipText = Grid(nRiga, E_COLONNA.Note).Text
                End If

            End If

        End With


    End Sub


    ''' <summary>
    ''' Power comes from the caller's sum of written rows, while flow and the riser foot head come
    ''' from the riser's own results.
    ''' </summary>
    Private Sub RigaTotale(ByVal m As Archivi.Contabilizzazione.Montante, ByVal potenza As Double)

        On Error Resume Next

        MyBase.RigaTabella()
        Grid.RowStyles(nRiga).Font.Bold = True
        Grid(nRiga, E_COLONNA.Radiatore).Text = "TOT"
        Grid(nRiga, E_COLONNA.Radiatore).HorizontalAlignment = GridHorizontalAlignment.Left

        Grid(nRiga, E_COLONNA.Potenza).Text = potenza.ToString("N0")

        Grid(nRiga, E_COLONNA.Portata).Text = m.Risultati.G.ToString("N0")

        Grid(nRiga, E_COLONNA.Note).Text = String.Format("Hpiede={0} mm c.a.", m.Risultati.H.ToString("N0"))
        Grid(nRiga, E_COLONNA.Note).HorizontalAlignment = GridHorizontalAlignment.Left

    End Sub

    ''' <summary>
    ''' Appended once after all buildings, closed by its own ChiusuraTabella.
    ''' </summary>
    Private Sub Legenda()

        On Error Resume Next

        IntestazioneLegenda()

        RigaLegenda("G", "Portata d'acqua")
        RigaLegenda("ΔP", "Perdita di carico [mm c.a.]")
        RigaLegenda("Q", "Potenza emessa dai corpi scaldanti")
        RigaLegenda("ΔPdisp", "Salto di pressione disponibile [mm c.a.]")
        RigaLegenda("Ø", "Diametro del tubo uscente dalla valvola")
        RigaLegenda("L", "Lunghezza del tubo in uscita dal corpo scaldante")
        RigaLegenda("ΔPcirc", "Perdita di carico del ramo di connessione termiale-colonna [mm c.a.]")
        RigaLegenda("ΔPvalv", "Salto di pressione garantito [mm c.a.]")
        RigaLegenda("Prereg.", "Preregolazione della valvola")

        ChiusuraTabella()

    End Sub


End Class
End Namespace
