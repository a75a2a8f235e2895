' Moves one diagnosis zone's data between the data model and the zone editing controls, and writes
' the edited values back. MostraZona fills the labels, grids and checkboxes from the zone found by
' its key in pDiagnosi.Zone. RegistraZona copies the control values back into that zone. Registra
' calls RegistraZona for the selected tree node, then saves building-wide values: monthly climate
' values from the last row of gridLetture and the plant-day and time grids. While cmbEI is
' visible, Registra also writes the climate values into each existing diagnosi.<guid>.xml file in
' the temp folder. CopiaProfilo stores the current zone before opening the copy dialog, and two
' helpers derive mean and set-point temperatures from the hourly grids. Each routine runs under On
' Error Resume Next, so a failing statement is skipped and the rest still run.
Imports System.DirectoryServices
Imports System.Data.Common
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Imports Termolog.ctrEdificio
Imports Termolog.frmAttesaAnimazione
Imports DevComponents.AdvTree
Imports DevComponents.Editors
Imports DevComponents.DotNetBar.Controls
Imports Termolog.frmDiagnosi_CopiaDa

Partial Public Class ctrZone
    Inherits UserControl



    ''' <summary>
    ''' Rewrites the text of the node named "LLL" with the project municipality plus a
    ''' cTesto-formatted note that follows chkDatiClimatici; returns quietly when the tree has no
    ''' such node.
    ''' </summary>
    Private Sub Mostra_AggiornaComune()
        On Error Resume Next
        Dim nodo As Node = trvZone.FindNodeByName("LLL")

        If nodo Is Nothing Then Exit Sub

        nodo.Text = pProgettoCorrente.Comune
        nodo.Text &= String.Format(cTesto, "dati climatici", IIf(chkDatiClimatici.Checked, " modificati", " standard"))

    End Sub

    ''' <summary>
    ''' Same pattern as Mostra_AggiornaComune for the node named "KKK", with the note following
    ''' chkTempiCentrale.
    ''' </summary>
    Private Sub Mostra_AggiornaCentrale()
        On Error Resume Next

        Dim nodo As Node = trvZone.FindNodeByName("KKK")

        If nodo Is Nothing Then Exit Sub

        nodo.Text = "Giorni accensione impianto"


        nodo.Text &= String.Format(cTesto, "tempi ", IIf(chkTempiCentrale.Checked, " modificati", "standard"))

    End Sub

    ''' <summary>
    ''' Each call appends one more cell to the node and sets the image and tooltip on that newly
    ''' added last cell, so the calling order decides the column order.
    ''' </summary>
    Private Sub Mostra_AggiornaZone_AggiungiCella(ByVal nodo As Node, ByVal immagine As Image, ByVal tooltip As String)
        On Error Resume Next
        nodo.Cells.Add(New Cell)
        nodo.Cells(nodo.Cells.Count - 1).Images.Image = immagine
        nodo.Cells(nodo.Cells.Count - 1).Tooltip = tooltip
    End Sub

    ''' <summary>
    ''' Fills every zone control from the stored zone; an unknown guid leaves the controls
    ''' unchanged. animazioneGrafico is only passed on to the heating and cooling chart routines.
    ''' </summary>
    Sub MostraZona(ByVal guid As String, ByVal animazioneGrafico As Boolean)
        On Error Resume Next

        Dim zona As DIAGNOSI.clZona = pDiagnosi.Zone.Item(guid)


        If zona Is Nothing Then Return

        Dim zonaris As Edificio.clZonaRiscaldata_11300 = Nothing

        ' When a computed heated zone with the same Id exists, its winter and summer internal
        ' temperatures become TProgettoINV/TProgettoEST; CalcolaTPesata_EST shows TProgettoEST
        ' when the custom summer profile is off.
        If Not ZoneRiscaldate_INV Is Nothing Then
            zonaris = ZoneRiscaldate_INV.Find(zona.Id)

            If Not zonaris Is Nothing Then
                TProgettoINV = zonaris.TempIntRiscaldamento
                TProgettoEST = zonaris.TempIntRaffrescamento
            End If
        End If


        ' Reset first so a zone without computed results does not keep the previous zone's
        ' standard values on screen.
        lblVentStd.Text = "-"
        lblQintStd.Text = "-"
        lblQHWStd.Text = "-"

        If Not zonaris Is Nothing Then

            If pProgettoCorrente.E_Residenziale Then
                ' The standard ventilation value is shown only for residential projects, and only
                ' when at least one room exists; it comes from the first room.
                If zonaris.collLocali.Count > 0 Then lblVentStd.Text = zonaris.collLocali(0).outINV_VENT_2013.nBase
            End If
            lblQintStd.Text = zonaris.outINV.QInt_2013.ToString("N2") & " W"
            ' The stored value is divided by 3.6 before being shown in kWh, e.g. 36 displays as
            ' "3.60 kWh".
            lblQHWStd.Text = (zonaris.outINV.Qhw_2013 / 3.6).ToString("N2") & " kWh"

        End If


        ' One text box serves two meanings: QInterno when TipoQInterno is 0, AreaCucinaSala
        ' otherwise; RegistraZona treats cmbQintInterni index 1 as the area case.
        If zona.TipoQInterno = 0 Then
            txtQintInterni.Value = zona.QInterno
        Else
            txtQintInterni.Value = zona.AreaCucinaSala
        End If
        txtVentAria.Value = zona.Ricambion

        cmbDa.Text = zona.dayStart.ToString()
        cmbA.Text = zona.dayEnd.ToString()

        ' Updates are suspended on all four hourly grids so the 24-column fill repaints once per
        ' grid.
        gridTempInt.BeginUpdate()
        gridTempInt2.BeginUpdate()
        gridTempInt_Raff.BeginUpdate()
        gridTempInt2_Raff.BeginUpdate()

        For c As Integer = 0 To 23

            ' Hour c sits in column c+1; row 1 holds the temperature with one decimal and row 2 an
            ' on/off flag, which is off only for values below -20. RegistraZona stores -999 for
            ' hours left off in 5-2016 mode, so they reload as off.
            gridTempInt(1, c + 1).CellValue = zona.TempInt(c).ToString("N1")
            gridTempInt(2, c + 1).CellValue = IIf(zona.TempInt(c) < -20, False, True)

            gridTempInt2(1, c + 1).CellValue = zona.TempInt2(c).ToString("N1")
            gridTempInt2(2, c + 1).CellValue = IIf(zona.TempInt2(c) < -20, False, True)

            gridTempInt_Raff(1, c + 1).CellValue = zona.TempInt_Est(c).ToString("N1")
            gridTempInt2_Raff(1, c + 1).CellValue = zona.TempInt2_Est(c).ToString("N1")


        Next

        gridTempInt_Raff.EndUpdate()
        gridTempInt2_Raff.EndUpdate()
        gridTempInt.EndUpdate()
        gridTempInt2.EndUpdate()

        chkApportiInterni.Checked = zona.ModificaQint
        chkRicambiAria.Checked = zona.ModificaRicambi
        cmbNAria.SelectedIndex = zona.TipoVent
        cmbQintInterni.SelectedIndex = zona.TipoQInterno


        txtQHW_ACS.Value = zona.QHW
        chkQHW_ACS.Checked = zona.ModificaACS

        chkH52016.Checked = zona.CalcoloT52016_H

        chkTint.Checked = zona.ModificaTemp

        ' With custom temperatures off, the mode combo goes to index 0 and the 5-2016 flag is
        ' cleared; with them on, index 2 means 5-2016 calculation and index 1 a plain custom
        ' profile.
        If chkTint.Checked = False Then
            cmbCambiaT.SelectedIndex = 0
            chkH52016.Checked = False
        End If

        If chkTint.Checked Then cmbCambiaT.SelectedIndex = IIf(chkH52016.Checked, 2, 1)

        AggiornaLabelCalcoloTemperaturaInvernale()

        ' The double-profile box is cleared, the day count set, and only then the stored flag
        ' restored, so a True flag is switched on after NumGG is already in the combo; the cooling
        ' pair below follows the same order.
        chkDoppioProfilo.Checked = False
        cmbDoppioProfilo.Text = zona.NumGG
        chkDoppioProfilo.Checked = zona.ModificaTemp2

        chkTint_Raff.Checked = zona.ModificaTemp_Est

        chkDoppioProfilo_Raff.Checked = False
        cmbDoppioProfilo_Raff.Text = zona.NumGG_Est
        chkDoppioProfilo_Raff.Checked = zona.ModificaTemp2_Est

        chkOreL.Checked = zona.ModificaOreILL

        gridOreL.BeginUpdate()

        For c As Integer = 0 To 11
            gridOreL(1, c + 1).CellValue = zona.OreILL(c)
        Next

        gridOreL.EndUpdate()

        txtWp.Value = zona.Wp

        chkHQhr.Checked = zona.RiduciQhr

        Call CalcolaTPesata()

        Dim tzona As clProprietaProgetto.TIPO_ZONE = pProgettoCorrente.IstanzaProprieta.Zona(guid)

        ExpandablePanelH.TitleText = My.Resources.RISCALDAMENTO2 & tzona.Nome & My.Resources._specifica_i_dati_nelle_condiz

        ExpandablePanelC.TitleText = My.Resources.RAFFRESCAMENTO2 & tzona.Nome & My.Resources._specifica_i_dati_nelle_condiz

        lblMaxSup.Text = "(max " & tzona.SUtile.ToString("N2") & " m²)"
        lblMaxSup.Tag = tzona.SUtile

        ColoraCelle(-1)
        CheckTemperature()

        ' Lets pending window messages run before the charts are drawn.
        Application.DoEvents()

        ' A chart is drawn only when the building has the matching plant (heating or cooling).
        If Not ProgettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013 Then
            VisualizzaGraficoRisc(animazioneGrafico)

        End If

        If Not ProgettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
            VisualizzaGraficoRaff(animazioneGrafico)
        End If


    End Sub

    ''' <summary>
    ''' Saves the selected zone and the building-wide settings. Nothing is saved while the tree Tag
    ''' is "A" or no node is selected; only nodes whose Tag starts with "Z" are zones, and the node
    ''' Name is the zone key.
    ''' </summary>
    Public Sub Registra()
        On Error Resume Next


        If trvZone.Tag = "A" Then Exit Sub

        If trvZone.SelectedNode Is Nothing Then Exit Sub

        Dim nome As String

        If trvZone.SelectedNode.Tag.ToString.StartsWith("Z") Then

            nome = trvZone.SelectedNode.Name

            RegistraZona(nome)
        Else

        End If


        ' The monthly values come from the last grid row; month i (0-based) is read from column
        ' i+2.
        For i As Integer = 0 To 11
            Diagnosi.TMediaCalcolo(i) = gridLetture(gridLetture.RowCount, i + 2).CellValue
        Next

        Diagnosi.ModificaDatiClimatici = chkDatiClimatici.Checked
        If Not gridLetture.CurrentCell Is Nothing Then
            gridLetture.CurrentCell.Validate()
        End If

        ' The chart image is written to a fixed file name in the temp folder, overwriting the
        ' previous export.
        ChartLetture.EsportaGrafico(Path.Combine(ClGlobal.folderTemp, "GraficoHomeDiagnosi.png"))

        pDiagnosi.ModificaTempiCentrale = chkTempiCentrale.Checked

        ' Row 1 holds plant days and row 2 plant times, one column per month. Non-numeric text
        ' keeps the previous value. Days are clamped to 0..days in month for the non-leap year
        ' 2010, so February caps at 28 and 31 entered for April becomes 30.
        For i As Integer = 1 To 12

            If IsNumeric(gridTempiCentrale(1, i).Text) Then
                pDiagnosi.GiorniCentrale(i - 1) = gridTempiCentrale(1, i).CellValue
            End If

            If pDiagnosi.GiorniCentrale(i - 1) < 0 Then
                pDiagnosi.GiorniCentrale(i - 1) = 0
            ElseIf pDiagnosi.GiorniCentrale(i - 1) > Date.DaysInMonth(2010, i) Then
                pDiagnosi.GiorniCentrale(i - 1) = Date.DaysInMonth(2010, i)
            End If

            If IsNumeric(gridTempiCentrale(2, i).Text) Then
                pDiagnosi.TempiCentrale(i - 1) = gridTempiCentrale(2, i).CellValue
            End If


        Next


        ' Copies the same climate values into the other diagnosis files listed in cmbEI. With
        ' centralized heating every item maps to the building GUID, so that one file is loaded and
        ' saved once per item. The GUID_CERTIFICAZIONE entry and missing files are skipped, and
        ' each Carica reloads the shared localDiagnosi object.
        If cmbEI.Visible Then
            Dim sFILEDIAGNOSI As String


            Dim localDiagnosi As DIAGNOSI.clDiagnosi = New DIAGNOSI.clDiagnosi
            For i As Integer = 0 To cmbEI.Items.Count - 1

                Dim GUIDEI2 As String

                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    GUIDEI2 = Edificio.GUID
                Else
                    GUIDEI2 = CType(cmbEI.Items(i), clElementoComboInfoAggiuntiva).InfoAggiuntiva
                End If

                If GUIDEI2 = GUID_CERTIFICAZIONE Then
                    Continue For
                End If

                sFILEDIAGNOSI = Path.Combine(FolderTemp, "diagnosi." & GUIDEI2 & ".xml")

                If File.Exists(sFILEDIAGNOSI) Then
                    localDiagnosi.Carica(sFILEDIAGNOSI)
                    For q As Integer = 0 To 11
                        localDiagnosi.TMediaCalcolo(q) = gridLetture(gridLetture.RowCount, q + 2).CellValue
                    Next

                    localDiagnosi.ModificaDatiClimatici = chkDatiClimatici.Checked
                    localDiagnosi.Salva(sFILEDIAGNOSI)
                End If


            Next

        End If

    End Sub

    ''' <summary>
    ''' Returns an empty dictionary unless climate data are modified; otherwise keys "1".."12" map
    ''' to row 1 of gridLetture, month m read from column m+1. When normalizza is False, the
    ''' last-row value of the same column is also written for the project municipality through
    ''' SettaTesternaComune.
    ''' </summary>
    Public Function GetTempEsternaModificata(ByVal normalizza As Boolean) As Dictionary(Of String, Double)
        On Error Resume Next

        GetTempEsternaModificata = New Dictionary(Of String, Double)
        Dim t As Double

        If Diagnosi.ModificaDatiClimatici Then

            For mese As Integer = 1 To 12
                t = 0

                t = gridLetture(gridLetture.RowCount, mese + 1).CellValue


                GetTempEsternaModificata.Add(mese.ToString(), gridLetture(1, mese + 1).CellValue)
                If normalizza = False Then
                    Call TERMOLOG.Archivi.DIAGNOSI.clDiagnosi.SettaTesternaComune(ProgettoCorrente.istanzaComune.ID, t, nomeDB, mese, True)

                End If


            Next

        End If

    End Function

    Public Sub ReloadGrafico()

        Call ChartLetture.ReloadGrafico(False)

    End Sub

    ''' <summary>
    ''' Copies control values back into the zone; each optional flag (all True by default, as
    ''' Registra and CopiaProfilo call it) enables one group. The profile flag also covers the
    ''' cooling profile, lighting hours, Wp and RiduciQhr.
    ''' </summary>
    Private Sub RegistraZona(ByVal guid As String _
    , Optional ByVal ModificareProfiloT As Boolean = True _
    , Optional ByVal ModificareApportiInterni As Boolean = True _
    , Optional ByVal ModificaRicambiDAria As Boolean = True _
    , Optional ByVal ModificareACS As Boolean = True)
        On Error Resume Next

        Dim zona As DIAGNOSI.clZona = pDiagnosi.Zone.Item(guid)

        If zona Is Nothing Then Return

        If ModificareApportiInterni Then
            zona.QInterno = txtQintInterni.Value

            ' Index 1 means the box holds an area, which is capped at the zone's useful surface
            ' that MostraZona put in lblMaxSup.Tag. The cap applies only if exceeded by more than
            ' 0.01 and the cap is positive, e.g. 120.5 with max 120 becomes 120, while 120.005 is
            ' kept.
            If cmbQintInterni.SelectedIndex = 1 Then
                Dim tempMaxSup As Single = lblMaxSup.Tag

                zona.AreaCucinaSala = txtQintInterni.Value

                If zona.AreaCucinaSala - tempMaxSup > 0.01 And tempMaxSup > 0 Then
                    zona.AreaCucinaSala = tempMaxSup
                End If

            End If
            zona.ModificaQint = chkApportiInterni.Checked
            zona.TipoQInterno = cmbQintInterni.SelectedIndex
        End If

        If ModificaRicambiDAria Then
            zona.Ricambion = txtVentAria.Value
            zona.ModificaRicambi = chkRicambiAria.Checked
            zona.TipoVent = cmbNAria.SelectedIndex
        End If
        If ModificareACS Then
            zona.QHW = txtQHW_ACS.Value
            zona.ModificaACS = chkQHW_ACS.Checked
        End If

        If ModificareProfiloT Then

            ' CInt on combo text raises an error for non-numeric text; under Resume Next that
            ' field is simply not updated.
            zona.dayStart = CInt(cmbDa.Text)
            zona.dayEnd = CInt(cmbA.Text)

            zona.ModificaTemp = chkTint.Checked
            zona.ModificaTemp2 = chkDoppioProfilo.Checked
            zona.CalcoloT52016_H = chkH52016.Checked

            zona.NumGG = cmbDoppioProfilo.Text

            For i As Integer = 0 To 23
                ' In 5-2016 mode, hours whose flag is off are stored as -999, the marker
                ' MostraZona reads back as off. Otherwise values below 5 are raised to 5 in both
                ' grid and zone, e.g. 3 becomes 5.
                If chkH52016.Checked Then

                    If gridTempInt(2, i + 1).CellValue = False Then
                        zona.TempInt(i) = -999
                    Else
                        zona.TempInt(i) = gridTempInt(1, i + 1).CellValue
                    End If

                    If gridTempInt2(2, i + 1).CellValue = False Then
                        zona.TempInt2(i) = -999
                    Else
                        zona.TempInt2(i) = gridTempInt2(1, i + 1).CellValue
                    End If
                Else
                    If gridTempInt(1, i + 1).CellValue < 5 Then
                        gridTempInt(1, i + 1).CellValue = 5
                    End If
                    zona.TempInt(i) = gridTempInt(1, i + 1).CellValue
                    If gridTempInt2(1, i + 1).CellValue < 5 Then
                        gridTempInt2(1, i + 1).CellValue = 5
                    End If
                    zona.TempInt2(i) = gridTempInt2(1, i + 1).CellValue

                End If

            Next

            ' The weighted means are taken from label Tags, so they reflect the grids only if
            ' CalcolaTPesata and CalcolaTPesata_EST ran after the last edit.
            zona.TMediaPesata = lblTPesata.Tag
            zona.ModificaTemp_Est = chkTint_Raff.Checked
            zona.ModificaTemp2_Est = chkDoppioProfilo_Raff.Checked

            zona.NumGG_Est = cmbDoppioProfilo_Raff.Text

            ' The cooling profiles always get the 5-degree floor, whatever the 5-2016 setting.
            For i As Integer = 0 To 23
                If gridTempInt_Raff(1, i + 1).CellValue < 5 Then
                    gridTempInt_Raff(1, i + 1).CellValue = 5
                End If
                zona.TempInt_Est(i) = gridTempInt_Raff(1, i + 1).CellValue
                If gridTempInt2_Raff(1, i + 1).CellValue < 5 Then
                    gridTempInt2_Raff(1, i + 1).CellValue = 5
                End If
                zona.TempInt2_Est(i) = gridTempInt2_Raff(1, i + 1).CellValue
            Next

            zona.TMediaPesata_Est = lblTPesataEstiva.Tag

            For i As Integer = 0 To 11
                zona.OreILL(i) = gridOreL(1, i + 1).CellValue
            Next

            zona.ModificaOreILL = chkOreL.Checked
            zona.Wp = txtWp.Value
            zona.RiduciQhr = chkHQhr.Checked
        End If

    End Sub

    ''' <summary>
    ''' A zone node must be selected, otherwise a warning is shown and nothing happens.
    ''' </summary>
    Public Sub CopiaProfilo(ByVal ProfiloTRisc As Boolean, ByVal ProfiloTRaff As Boolean, ByVal ModificareApportiInterni As Boolean, ByVal ModificaRicambiDAria As Boolean, ByVal ModificareACS As Boolean, ByVal ModificaIlluminazione As Boolean)

        On Error Resume Next

        Dim tpCopiaDa As TIPO_PROFILO

        If trvZone.SelectedNode Is Nothing OrElse trvZone.SelectedNode.Tag.ToString.StartsWith("Z") = False Then
            MsgBox(My.Resources.Seleziona_una_zona, vbExclamation + vbOKOnly, My.Resources.Attenzione)
            Exit Sub
        End If

        ' tpCopiaDa starts at its default zero value; the flags are combined bitwise, e.g. heating
        ' profile plus ACS gives Profilo Or Fabbisogni.
        If ProfiloTRisc Then tpCopiaDa = TIPO_PROFILO.Profilo
        If ProfiloTRaff Then tpCopiaDa = tpCopiaDa Or TIPO_PROFILO.ProfiloRaff
        If ModificaIlluminazione Then tpCopiaDa = tpCopiaDa Or TIPO_PROFILO.Illuminazione
        If ModificareApportiInterni Then tpCopiaDa = tpCopiaDa Or TIPO_PROFILO.Apporti
        If ModificaRicambiDAria Then tpCopiaDa = tpCopiaDa Or TIPO_PROFILO.Ventilazione
        If ModificareACS Then tpCopiaDa = tpCopiaDa Or TIPO_PROFILO.Fabbisogni


        Dim tguidzona As String = trvZone.SelectedNode.Name
        ' Saving the on-screen values first lets the dialog copy the zone's latest edits rather
        ' than the last stored ones.
        If tguidzona <> "" Then RegistraZona(tguidzona)

        Using laFormaCopia As New frmDiagnosi_CopiaDa(tpCopiaDa)

            laFormaCopia.hoACS = (Not pDiagnosi.EdificioNonDotatoDiImpianto_ACS_2013)
            laFormaCopia.hoRaff = (Not pDiagnosi.EdificioNonDotatoDiImpianto_RAFF_2013)
            laFormaCopia.hoIll = (Not pDiagnosi.EdificioNonDotatoDiImpianto_ILL_2013)
            laFormaCopia.laDiagnosi = pDiagnosi
            laFormaCopia.GUIDEI = pGUIDEI
            laFormaCopia.GUIDZONA = tguidzona

            If laFormaCopia.ShowDialog() = Windows.Forms.DialogResult.OK Then

                ' Mostra("") rebuilds the tree, so the selected index is saved and restored to
                ' keep the same node selected.
                Dim selezionato As Int16 = trvZone.SelectedIndex
                Call Mostra("")
                trvZone.SelectedIndex = selezionato

            End If

        End Using

    End Sub

    ''' <summary>
    ''' Computes the weekly hour-weighted mean summer temperature. Each hourly value of the main
    ''' grid counts for 7 minus the double-profile days, and each value of the second grid for those
    ''' days; the sum is divided by 168 hours.
    ''' </summary>
    Private Sub CalcolaTPesata_EST()
        On Error Resume Next

        Dim ta1 As Double
        Dim hore As Integer
        Dim hore2 As Integer

        If chkDoppioProfilo_Raff.Checked Then
            hore2 = cmbDoppioProfilo_Raff.Text
            hore = 7 - hore2
        Else
            hore = 7
            hore2 = 0
        End If

        ' Equal temperatures are grouped with their summed day counts; the total is the same as
        ' summing hour by hour. Example with 24 hourly columns and 3 double-profile days: all 26
        ' in the main grid and all 28 in the second gives (24·4·26 + 24·3·28)/168 = 26.9.
        Dim oreConSetPoint As New Dictionary(Of Double, Integer)
        Dim tMp As Double

        For c As Integer = 1 To gridTempInt_Raff.ColCount
            ta1 = gridTempInt_Raff(1, c).CellValue

            If oreConSetPoint.ContainsKey(ta1) Then
                oreConSetPoint(ta1) += hore
            Else
                oreConSetPoint.Add(ta1, hore)
            End If
        Next

        If hore2 > 0 Then
            For c As Integer = 1 To gridTempInt2_Raff.ColCount
                ta1 = gridTempInt2_Raff(1, c).CellValue

                If oreConSetPoint.ContainsKey(ta1) Then
                    oreConSetPoint(ta1) += hore2
                Else
                    oreConSetPoint.Add(ta1, hore2)
                End If
            Next
        End If

        For Each coppia As KeyValuePair(Of Double, Integer) In oreConSetPoint
            tMp += coppia.Value * coppia.Key
        Next

        tMp /= 7 * 24

        ' With the custom summer profile off, the label shows TProgettoEST, but its Tag still gets
        ' the computed mean, which RegistraZona stores.
        If chkTint_Raff.Checked Then
            lblTPesataEstiva.Text = My.Resources.Temperatura_media_pesata & tMp.ToString("N1") & " °C"
            lblTPesataEstiva.Tag = tMp
        Else
            lblTPesataEstiva.Text = String.Format("T: {0} °C", TProgettoEST.ToString("N1"))
            lblTPesataEstiva.Tag = tMp
        End If

    End Sub

    ''' <summary>
    ''' Returns through ByRef the set point (highest active hour), set-back (lowest hour in the time
    ''' window), the number of set-back hours, and rip, the day count. For day and night, rip is 7
    ''' minus double-profile days and the main grid is read; the weekend cases use the second grid
    ''' and rip equals the double-profile days.
    ''' </summary>
    Private Sub CalcolaTZone_52016_Temp(ByRef TsetPoint As Double, ByRef TsetBack As Double, ByRef hour As Integer, ByRef rip As Integer, ByVal quando As Archivi.DIAGNOSI.clZona.E_52016_QUANDO)

        On Error Resume Next


        ' TsetBack starts at 30 as the ceiling for the minimum; an inactive hour inside the window
        ' forces it to -999, and later minima cannot lift it back.
        TsetPoint = 0
        TsetBack = 30

        Dim ore(11) As Double

        Dim temp As Double

        Dim calcolaTSetPoint As Boolean = IIf(quando = Archivi.DIAGNOSI.clZona.E_52016_QUANDO.day OrElse quando = Archivi.DIAGNOSI.clZona.E_52016_QUANDO.night, True, False)

        Dim ini As Integer = 6
        Dim fine As Integer = 22

        Select Case quando
            Case Archivi.DIAGNOSI.clZona.E_52016_QUANDO.day, Archivi.DIAGNOSI.clZona.E_52016_QUANDO.night
                rip = 7
                If chkDoppioProfilo.Checked Then rip -= CInt(cmbDoppioProfilo.Text)
            Case Archivi.DIAGNOSI.clZona.E_52016_QUANDO.we_day, Archivi.DIAGNOSI.clZona.E_52016_QUANDO.we_night
                rip = CInt(cmbDoppioProfilo.Text)
        End Select

        For i As Integer = 0 To 23
            If gridTempInt(2, i + 1).CellValue Then

                temp = Math.Max(temp, gridTempInt(1, i + 1).CellValue)

            End If

            If calcolaTSetPoint Then
                If gridTempInt(2, i + 1).CellValue Then
                    TsetPoint = Math.Max(TsetPoint, gridTempInt(1, i + 1).CellValue)
                End If
            Else

                If gridTempInt2(2, i + 1).CellValue Then

                    TsetPoint = Math.Max(TsetPoint, gridTempInt2(1, i + 1).CellValue)

                End If
            End If


            Select Case quando
                Case Archivi.DIAGNOSI.clZona.E_52016_QUANDO.day
                    ' Day keeps hours 6..22 inclusive and night keeps 0..5 and 23; the weekend
                    ' cases apply no window, so all 24 hours count.
                    If i < ini OrElse i > fine Then Continue For
                Case Archivi.DIAGNOSI.clZona.E_52016_QUANDO.night
                    If i >= ini AndAlso Not (i > fine) Then Continue For
            End Select

            If calcolaTSetPoint Then

                If gridTempInt(2, i + 1).CellValue Then

                    TsetBack = Math.Min(TsetBack, gridTempInt(1, i + 1).CellValue)

                Else
                    TsetBack = -999
                End If
            Else

                If gridTempInt2(2, i + 1).CellValue Then
                    TsetBack = Math.Min(TsetBack, gridTempInt2(1, i + 1).CellValue)
                Else
                    TsetBack = -999
                End If
            End If


        Next

        hour = 0
        ' temp is always the maximum over the main grid's active hours, so in the weekend cases
        ' the set point cannot fall below it.
        If TsetPoint < temp Then TsetPoint = temp

        ' Example for day: active hours 6–22 at 20 except 12 and 13 at 17 give TsetPoint 20,
        ' TsetBack 17, hour 2. With TsetBack at -999 no active value matches, so hour counts only
        ' the inactive hours in the window.
        If TsetBack < TsetPoint Then
            For i As Integer = 0 To 23
                Select Case quando
                    Case Archivi.DIAGNOSI.clZona.E_52016_QUANDO.day
                        If i < ini OrElse i > fine Then Continue For
                    Case Archivi.DIAGNOSI.clZona.E_52016_QUANDO.night
                        If i >= ini AndAlso Not (i > fine) Then Continue For
                End Select

                If calcolaTSetPoint Then

                    If gridTempInt(2, i + 1).CellValue = False OrElse Math.Abs(gridTempInt(1, i + 1).CellValue - TsetBack) < 0.001 Then
                        hour += 1
                    End If

                Else
                    If gridTempInt2(2, i + 1).CellValue = False OrElse Math.Abs(gridTempInt2(1, i + 1).CellValue - TsetBack) < 0.001 Then
                        hour += 1
                    End If
                End If

            Next

        End If

    End Sub



End Class
