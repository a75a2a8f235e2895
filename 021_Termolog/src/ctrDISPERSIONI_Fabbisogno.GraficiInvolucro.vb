' Builds the building-envelope charts for one heated zone or for the whole building. It sums each
' dispersion's heating coefficient into three seven-slot series by structure type, into
' per-direction pie series by component, and into a per-room or per-zone pie series. It then hands
' all of them to ChartJS. The zone combo box drives the mode: when it is enabled only the selected
' zone is read and the pie lists its rooms; when it is disabled every zone is read and the pie
' lists zones.
Imports System.Collections.Generic
Imports DevComponents.DotNetBar
Imports Syncfusion.GridHelperClasses.Windows
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports System.Windows.Forms
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports System
Imports Syncfusion.Windows.Forms.Tools
Imports System.Linq

Partial Public Class ctrDISPERSIONI_Fabbisogno
    Inherits UserControl

    ''' <summary>
    ''' Clears the chart, fills the data series from ZoneRiscaldate and draws the result; without
    ''' heated zones the chart is left empty.
    ''' </summary>
    Private Sub Grafici_Involucro()
        ' With this active, a runtime error anywhere below does not stop the routine; execution
        ' continues with the next statement, so totals gathered before the error are still passed
        ' to the chart.
        On Error Resume Next
        Call ChartJS.SvuotaGrafico()

        If ZoneRiscaldate Is Nothing Then Exit Sub

        ' Filled from the zone combo text, or replaced with "Intero edificio" when the
        ' total-building view is chosen.
        Dim titolo As String = ""   ' in generale è globale

        ' Each list has seven slots in a fixed order: 0 wall, 1 floor, 2 ceiling and roof, 3 door,
        ' 4 window, 5 thermal bridge not tied to a structure, 6 structure against ground.
        Dim dati As New Dictionary(Of String, List(Of Double?)) ' tutte le voci che servono per gli istogrammi e le torte
        ' Pie slices: one per room in single-zone mode, or one per zone in whole-building mode.
        Dim datiTorta As List(Of KeyValuePair(Of String, Double))
        Dim datiTortaCorretti1 As Dictionary(Of String, List(Of Double))

        ' Slot 5 is Nothing because a bridge with no associated structure cannot be an associated
        ' bridge.
        dati.Add("Ponti termici associati", New List(Of Double?) From {0, 0, 0, 0, 0, Nothing, 0})
        dati.Add("Coefficiente H", New List(Of Double?) From {0, 0, 0, 0, 0, 0, 0})
        ' Every slot starts as Nothing and becomes a number only once a structure of that type
        ' with a positive loss is found, so types with no such structure reach the chart as
        ' Nothing rather than 0.
        dati.Add("Limite", New List(Of Double?) From {Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing})

        datiTorta = New List(Of KeyValuePair(Of String, Double))
        ' Each component gets eight slots, one per compass direction from N (0) clockwise to NW
        ' (7); the order must match the Select Case on disp.Direzione.
        datiTortaCorretti1 = New Dictionary(Of String, List(Of Double))
        datiTortaCorretti1.Add("Pareti", New List(Of Double) From {0, 0, 0, 0, 0, 0, 0, 0})
        datiTortaCorretti1.Add("Serramenti", New List(Of Double) From {0, 0, 0, 0, 0, 0, 0, 0})
        datiTortaCorretti1.Add("Porte e cassonetti", New List(Of Double) From {0, 0, 0, 0, 0, 0, 0, 0})
        datiTortaCorretti1.Add("Ponti termici", New List(Of Double) From {0, 0, 0, 0, 0, 0, 0, 0})
        datiTortaCorretti1.Add("Str. vs terreno", New List(Of Double) From {0, 0, 0, 0, 0, 0, 0, 0})

        For Each zona In ZoneRiscaldate
            Dim perditaZona As Double = 0
            ' A disabled combo means every zone is read; otherwise only the zone whose description
            ' matches the selected item, ignoring case.
            If cmbGRAFICO_Zona.Enabled = False OrElse zona.Descrizione.ToLower = CType(cmbGRAFICO_Zona.SelectedItem, ListViewItem).Text.ToLower Then

                For Each locale In zona.collLocali
                    ' In single-zone mode each room with at least one dispersion becomes its own
                    ' slice; in whole-building mode the rooms' coefficients are summed into the
                    ' zone's slice instead.
                    If cmbGRAFICO_Zona.Enabled Then
                        If locale.collDispersioni.Count > 0 Then
                            datiTorta.Add(New KeyValuePair(Of String, Double)(locale.Descrizione, CDbl(locale.outINV.H_Risc(0))))
                        End If
                    Else
                        perditaZona += CDbl(locale.outINV.H_Risc(0))
                    End If

                    For Each disp In locale.collDispersioni

                        Dim ndx As Int16 = 0
                        ' Maps the direction text to its pie slot, e.g. "SE" gives 3. Any other
                        ' text gives -1, so that dispersion is left out of the per-direction
                        ' series but still counted in the type totals.
                        Select Case disp.Direzione
                            Case "N"
                                ndx = 0
                            Case "NE"
                                ndx = 1
                            Case "E"
                                ndx = 2
                            Case "SE"
                                ndx = 3
                            Case "S"
                                ndx = 4
                            Case "SW"
                                ndx = 5
                            Case "W"
                                ndx = 6
                            Case "NW"
                                ndx = 7
                            Case Else
                                ndx = -1
                        End Select

                        ' The structure's typology text chooses the branch below; a string not
                        ' listed in the Select Case adds nothing to any series.
                        Dim gg = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(disp.tipoStrutt, disp.IDStruttura, False)
                        Dim descrStruttura = clProprietaProgetto.Stringa_TipologiaStruttura(gg)
                        ' Only its sign is used: a structure adds to the limit series only when
                        ' this loss is greater than zero.
                        Dim perdita = disp.OutINV.btrx_Risc_2013

                        ' A new limit calculator is built per dispersion so the orientation and
                        ' category set here never carry over to the next element.
                        Dim limiteStruttura As New ULimiteStruttura(ClGlobal.folderTemp)
                        limiteStruttura.Verso = ClGlobal.VERSO_DaStringaAEnum(disp.Verso)
                        limiteStruttura.E_UnaStruttura_Relazione(ClGlobal.prog, ClGlobal.prog.DataDIA, "")

                        Select Case descrStruttura
                            ' Walls are the only type whose own coefficient goes both to the type
                            ' total and to the per-direction pie; floors, ceilings and roofs add
                            ' only to the type total.
                            Case "Parete"
                                If ndx >= 0 Then datiTortaCorretti1("Pareti")(ndx) += disp.OutINV.H_Risc(0)
                                dati("Coefficiente H")(0) += disp.OutINV.H_Risc(0)

                                limiteStruttura.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Opaca_verticale
                                If perdita > 0 Then
                                    ' Turns a still-empty slot into 0 before the first addition,
                                    ' since adding to Nothing would leave the slot Nothing.
                                    If Not dati("Limite")(0) IsNot Nothing Then dati("Limite")(0) = 0.0
                                    ' Limit contribution is net area times limit U-value, e.g. 10
                                    ' m² with a limit of 0.3 adds 3.0 to slot 0.
                                    dati("Limite")(0) += disp.AreaNetta * limiteStruttura.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
                                End If

                                ' Associated thermal bridges are looked up among all dispersions
                                ' of the same room and counted under the parent structure's slot
                                ' and direction, not under slot 5.
                                If Not String.IsNullOrEmpty(disp.GUIDStrutturaAssociata) Then
                                    For Each ponte In locale.collDispersioni
                                        If Archivi.Edificio.clDispersione_11300.PonteDellaStruttura(disp, ponte) Then
                                            If ndx >= 0 Then datiTortaCorretti1("Ponti termici")(ndx) += ponte.OutINV.H_Risc(0)
                                            dati("Ponti termici associati")(0) += ponte.OutINV.H_Risc(0)
                                        End If
                                    Next
                                End If
                            Case "Pavimento"
                                dati("Coefficiente H")(1) += disp.OutINV.H_Risc(0)
                                limiteStruttura.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Pavimento
                                If perdita > 0 Then
                                    If Not dati("Limite")(1) IsNot Nothing Then dati("Limite")(1) = 0.0
                                    dati("Limite")(1) += disp.AreaNetta * limiteStruttura.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
                                End If

                                If Not String.IsNullOrEmpty(disp.GUIDStrutturaAssociata) Then
                                    For Each ponte In locale.collDispersioni
                                        If Archivi.Edificio.clDispersione_11300.PonteDellaStruttura(disp, ponte) Then
                                            If ndx >= 0 Then datiTortaCorretti1("Ponti termici")(ndx) += ponte.OutINV.H_Risc(0)
                                            dati("Ponti termici associati")(1) += ponte.OutINV.H_Risc(0)
                                        End If
                                    Next
                                End If
                            ' Ceilings and roofs share slot 2 in every seven-slot series, so their
                            ' coefficients and limits are summed together.
                            Case "Soffitto"
                                dati("Coefficiente H")(2) += disp.OutINV.H_Risc(0)
                                limiteStruttura.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Soffitto
                                If perdita > 0 Then
                                    If Not dati("Limite")(2) IsNot Nothing Then dati("Limite")(2) = 0.0
                                    dati("Limite")(2) += disp.AreaNetta * limiteStruttura.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
                                End If

                                If Not String.IsNullOrEmpty(disp.GUIDStrutturaAssociata) Then
                                    For Each ponte In locale.collDispersioni
                                        If Archivi.Edificio.clDispersione_11300.PonteDellaStruttura(disp, ponte) Then
                                            If ndx >= 0 Then datiTortaCorretti1("Ponti termici")(ndx) += ponte.OutINV.H_Risc(0)
                                            dati("Ponti termici associati")(2) += ponte.OutINV.H_Risc(0)
                                        End If
                                    Next
                                End If
                            Case "Copertura"
                                dati("Coefficiente H")(2) += disp.OutINV.H_Risc(0)
                                limiteStruttura.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Copertura
                                If perdita > 0 Then
                                    If Not dati("Limite")(2) IsNot Nothing Then dati("Limite")(2) = 0.0
                                    dati("Limite")(2) += disp.AreaNetta * limiteStruttura.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
                                End If

                                If Not String.IsNullOrEmpty(disp.GUIDStrutturaAssociata) Then
                                    For Each ponte In locale.collDispersioni
                                        If Archivi.Edificio.clDispersione_11300.PonteDellaStruttura(disp, ponte) Then
                                            If ndx >= 0 Then datiTortaCorretti1("Ponti termici")(ndx) += ponte.OutINV.H_Risc(0)
                                            dati("Ponti termici associati")(2) += ponte.OutINV.H_Risc(0)
                                        End If
                                    Next
                                End If
                            Case "Porta"
                                If ndx >= 0 Then datiTortaCorretti1("Porte e cassonetti")(ndx) += disp.OutINV.H_Risc(0)
                                dati("Coefficiente H")(3) += disp.OutINV.H_Risc(0)
                                limiteStruttura.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Porta
                                If perdita > 0 Then
                                    If Not dati("Limite")(3) IsNot Nothing Then dati("Limite")(3) = 0.0
                                    dati("Limite")(3) += disp.AreaNetta * limiteStruttura.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
                                End If

                                If Not String.IsNullOrEmpty(disp.GUIDStrutturaAssociata) Then
                                    For Each ponte In locale.collDispersioni
                                        If Archivi.Edificio.clDispersione_11300.PonteDellaStruttura(disp, ponte) Then
                                            If ndx >= 0 Then datiTortaCorretti1("Ponti termici")(ndx) += ponte.OutINV.H_Risc(0)
                                            dati("Ponti termici associati")(3) += ponte.OutINV.H_Risc(0)
                                        End If
                                    Next
                                End If
                            ' Windows set no structure category and take their limit from the
                            ' window calculation instead of the structure calculation.
                            Case "Serramento"
                                If ndx >= 0 Then datiTortaCorretti1("Serramenti")(ndx) += disp.OutINV.H_Risc(0)
                                dati("Coefficiente H")(4) += disp.OutINV.H_Risc(0)

                                If perdita > 0 Then
                                    If Not dati("Limite")(4) IsNot Nothing Then dati("Limite")(4) = 0.0
                                    dati("Limite")(4) += disp.AreaNetta * limiteStruttura.CalcolaULimite_Finestra(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
                                End If

                                If Not String.IsNullOrEmpty(disp.GUIDStrutturaAssociata) Then
                                    For Each ponte In locale.collDispersioni
                                        If Archivi.Edificio.clDispersione_11300.PonteDellaStruttura(disp, ponte) Then
                                            If ndx >= 0 Then datiTortaCorretti1("Ponti termici")(ndx) += ponte.OutINV.H_Risc(0)
                                            dati("Ponti termici associati")(4) += ponte.OutINV.H_Risc(0)
                                        End If
                                    Next
                                End If
                            ' A bridge tied to a structure is skipped here because the loop of its
                            ' parent structure has already counted it, so counting it again would
                            ' double it.
                            Case "Ponte termico"
                                If String.IsNullOrEmpty(disp.GUIDStrutturaAssociata) Then dati("Coefficiente H")(5) += disp.OutINV.H_Risc(0)

                            Case "Stru. vs terreno"
                                If ndx >= 0 Then datiTortaCorretti1("Str. vs terreno")(ndx) += disp.OutINV.H_Risc(0)
                                dati("Coefficiente H")(6) += disp.OutINV.H_Risc(0)
                                ' Ground structures use the floor category for their limit value,
                                ' but their totals stay in their own slot 6.
                                limiteStruttura.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Pavimento
                                If perdita > 0 Then
                                    If Not dati("Limite")(6) IsNot Nothing Then dati("Limite")(6) = 0.0
                                    dati("Limite")(6) += disp.AreaNetta * limiteStruttura.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
                                End If

                                If Not String.IsNullOrEmpty(disp.GUIDStrutturaAssociata) Then
                                    For Each ponte In locale.collDispersioni
                                        If Archivi.Edificio.clDispersione_11300.PonteDellaStruttura(disp, ponte) Then
                                            If ndx >= 0 Then datiTortaCorretti1("Ponti termici")(ndx) += ponte.OutINV.H_Risc(0)
                                            dati("Ponti termici associati")(6) += ponte.OutINV.H_Risc(0)
                                        End If
                                    Next
                                End If
                        End Select
                        ' Released before the next dispersion creates a fresh calculator.
                        limiteStruttura = Nothing
                    Next
                Next
                ' zona singola
                titolo = cmbGRAFICO_Zona.Text

                ' In single-zone mode the matching zone has been read, so the loop stops and no
                ' zone slice is added; the room slices are already in the pie list.
                If cmbGRAFICO_Zona.Enabled Then Exit For
                ' In whole-building mode each zone read adds one slice holding the sum of its
                ' rooms' coefficients.
                datiTorta.Add(New KeyValuePair(Of String, Double)(zona.Descrizione, perditaZona))

            End If
        Next

        ' totale edificio
        If cmbGRAFICO_Cosa.Text = CosaGrafico_Totale Then titolo = "Intero edificio"

        ' Text naming the project's limits, passed through the string check before it is shown on
        ' the chart.
        Dim limitiUSATI As String = ControlliStringhe.controlloStringaDaRegistrare(LimitiENormative.GETTesto_DaNomeXML(ClGlobal.prog.Limiti), False)

        ' All three series are handed over together; ChartJS keeps the chart settings that
        ' CaricaGrafico then draws, so this call must come first.
        Call ChartJS.SetGrafico_FabbisognoInvolucro(titolo, limitiUSATI, dati, datiTorta, datiTortaCorretti1, False)
        Call ChartJS.CaricaGrafico(False, "", 0.0F)

        ' The collections are cleared and released once the chart has been loaded.
        dati.Clear()
        dati = Nothing
        datiTorta.Clear()
        datiTorta = Nothing
        datiTortaCorretti1.Clear()
        datiTortaCorretti1 = Nothing
    End Sub

End Class
