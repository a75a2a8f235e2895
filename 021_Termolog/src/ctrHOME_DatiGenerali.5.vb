' Keeps a geometry panel in step with the project data for either the whole building (guidUI equal
' to edificio.GUID) or a single property unit, and restarts climate-data loading when the
' municipality changes. Mostra_InfoImmobile fills the zone geometry fields from the project's
' zones and then calls MostraSuperficiUI for the dispersing-surface fields. Registra_InfoImmobile
' reads those same fields back and writes them to the heated zones in the database, to the unit
' volumes and to the unit surfaces. pEsci is True only while Mostra_InfoImmobile is filling the
' fields. Every routine uses On Error Resume Next, so a failing statement is skipped and execution
' carries on with the next one.
Option Compare Text

Imports System.IO
Imports System.Data.SqlServerCe
Imports RensaTra
Imports RensaTra.DEBUG
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clHelperDBSqlCE
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Formattazione
Imports TERMOLOG.Strumenti.Mouse_Cursor
Imports TERMOLOG.Strumenti.Debug_TERMOLOG
Imports TERMOLOG.Strumenti.ControlliStringhe
Imports TERMOLOG.Strumenti.Database
Imports TERMOLOG.Strumenti.AbilitazioneCache

Partial Public Class ctrHOME_DatiGenerali
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Holds the municipality last passed to the copy routine; it is assigned only after the
    ''' archive copy and the reload of the municipality instance.
    ''' </summary>
    Private pComune As String
    ''' <summary>
    ''' Set to True at the start of Mostra_InfoImmobile and back to False at its end, so it marks
    ''' the time when the fields are being filled from code rather than edited.
    ''' </summary>
    Private pEsci As Boolean


#Region "WORKER MAPPE MICROCLIMATICHE"
    ''' <summary>
    ''' Created on first use in the copy routine; WithEvents lets handlers declared in this class
    ''' receive its events.
    ''' </summary>
    Private WithEvents WorkerDatiClimatici As ComponentModel.BackgroundWorker
#End Region

#Region "SUB e FUNCTION"
    ''' <summary>
    ''' Does nothing unless File_DB is set. Note that the reload uses txtComune.Text, not the comune
    ''' argument, so the two are expected to match.
    ''' </summary>
    Private Sub Controllo_Comune_HaDatiClimatici_E_RicalcoloArchivio_Copia_DaArchivioaRel(ByVal comune As String)
        On Error Resume Next

        If Not ClGlobal.File_DB Is Nothing Then
            'Copio il COMUNE da archivio a Relazione
            Archivi.Elementi.Comune.CopiaComune_DaArchivioaRelazione(folderTemp, ControlliStringhe.controlloStringaDaRegistrare(comune, False))

            'Richiamo l'istanza del comune dal database generale (senza compattare!!!)
            prog.istanzaComune.RetrieveFromDbSqlCE(txtComune.Text, File_DB)

            pComune = comune

            'ELIMINO IL FILE DEL COMUNE SELEZIONATO CON IL MOTORE COSI DA FORZARE IL WORKER A RIPRENDERLO DA ARCHIVIO
            If Cache.AbilitatoMotoreDinamico(True) Then
                If File.Exists(File_ClimaMotoreH) Then : File.Delete(File_ClimaMotoreH) : End If

                If WorkerDatiClimatici Is Nothing Then
                    WorkerDatiClimatici = New System.ComponentModel.BackgroundWorker
                End If
                ' Calling RunWorkerAsync on a busy worker would throw, so a run already in
                ' progress is left alone and this municipality change does not start a second run.
                If Not WorkerDatiClimatici.IsBusy Then
                    WorkerDatiClimatici.RunWorkerAsync()
                End If

            End If
        End If

    End Sub


    ''' <summary>
    ''' Writes the panel values back for the building or one unit: first the heated zones through a
    ''' single database connection, then the unit volumes, then an optional data refresh and finally
    ''' the manual surfaces.
    ''' </summary>
    Private Sub Registra_InfoImmobile(ByVal guidUI As String, ByVal aggiorna As Boolean)
        'INFO ZONE RISCALDATE
        On Error Resume Next

        ' A null or empty guid exits before any connection is opened.
        If guidUI Is Nothing OrElse String.IsNullOrEmpty(guidUI) Then : Exit Sub : End If

        Dim c As SqlCeConnection = ApriConnessioneDB(True)

        'READ ALL ZONE
        Dim colZoneRisc As New Archivi.Edificio.clCollezione_ZoneRiscaldate(prog, folderTemp, False)
        ' The whole building loads zones by building filter, while any other guid loads only the
        ' zones of that unit.
        If guidUI = edificio.GUID Then
            colZoneRisc.RetrieveFromDB(c, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.per_EDIFICIO, edificio, guidUI, False, False, False)
        Else
            colZoneRisc.RetrieveFromDB(c, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.UI, edificio, guidUI, False, False, False)
        End If
        For Each ZnR As Archivi.Edificio.clZonaRiscaldata_11300 In colZoneRisc
            ZnR.boolGeometriaGrafica = chkRicavaDimensioniGrafica.Checked
            ' When the project has a single zone, or one unit is selected, the field totals are
            ' split evenly across the loaded zones and the heights are copied unchanged. For
            ' example, a gross area of 120 over 3 zones gives 40 each. With no zones the loop body
            ' never runs, so no division by zero occurs.
            If prog.IstanzaProprieta.gb_numZone = 1 OrElse guidUI <> edificio.GUID Then
                ZnR.SupLorda = txtSupLorda_Zona.TextBox.Value / colZoneRisc.Count
                ZnR.HMediaLorda = txtHMediaLorda_Zona.TextBox.Value
                ZnR.VolumeLordo = txtVLordo_Zona.TextBox.Value / colZoneRisc.Count
                ZnR.SupUtile = txtSupUtile_Zona.TextBox.Value / colZoneRisc.Count
                ZnR.HMediaNetta = txtHMediaNetta_Zona.TextBox.Value
                ZnR.VolumeNetto = txtVNetto_Zona.TextBox.Value / colZoneRisc.Count
            End If
            ' Each zone is written, including when only the graphic-geometry flag changed.
            ZnR.writeOnDB(c, String.Empty)
        Next

        ' Unit volumes are recomputed from the zones only when dimensions are not taken from the
        ' graphics.
        If Not chkRicavaDimensioniGrafica.Checked Then
            ' For a building with several units, each unit that has zones gets its sums reset and
            ' rebuilt, while units without zones keep their previous volumes.
            If guidUI = edificio.GUID AndAlso edificio.UnitàImmobiliari.Count > 1 Then
                For Each ui As Archivi.Edificio.UnitàImmobiliare In edificio.UnitàImmobiliari
                    If colZoneRisc.Get_Zone_DiUI(ui.GUID).Count > 0 Then
                        ui.VolumeLordo_H_2013 = 0
                        ui.VolumeLordo_C_2013 = 0
                        For Each zona As Archivi.Edificio.clZonaRiscaldata_11300 In colZoneRisc.Get_Zone_DiUI(ui.GUID)
                            ui.VolumeLordo_H_2013 += zona.VolumeLordo
                            ' The cooled volume counts only zones with cooling. For example, zones
                            ' of 200 and 150 with cooling only on the second give a heating volume
                            ' of 350 and a cooling volume of 150.
                            If zona.boolRaffrescamentoPresente Then ui.VolumeLordo_C_2013 += zona.VolumeLordo
                        Next
                    End If
                Next
            Else
                Dim ui As Archivi.Edificio.UnitàImmobiliare = Nothing
                If guidUI = edificio.GUID Then
                    ' The whole building with a single unit uses that unit, so all loaded zones
                    ' add up into it.
                    ui = edificio.UnitàImmobiliari(0)
                Else
                    ui = edificio.GetUnitàImmobiliare(guidUI)
                End If

                ui.VolumeLordo_H_2013 = 0
                ui.VolumeLordo_C_2013 = 0
                For Each zona As Archivi.Edificio.clZonaRiscaldata_11300 In colZoneRisc
                    ui.VolumeLordo_H_2013 += zona.VolumeLordo
                    If zona.boolRaffrescamentoPresente Then ui.VolumeLordo_C_2013 += zona.VolumeLordo
                Next
            End If
        End If
        colZoneRisc = Nothing

        ' The connection is closed before the refresh call, which receives folderTemp and prog
        ' rather than this connection.
        ChiudiDB(c)
        c = Nothing

        If aggiorna Then clDati.AggiornaDati_Comune_Zone_Strutture(folderTemp, prog, True)

        'INFO SUPERFICI
        edificio.SVAuto_2013 = chkS_Automatico.Checked

        ' Manual surfaces are stored only when the automatic option is off. For the whole building
        ' with more than one unit, UI stays Nothing and no surfaces are written.
        If Not edificio.SVAuto_2013 Then
            Dim UI As Archivi.Edificio.UnitàImmobiliare = Nothing
            If guidUI = edificio.GUID Then
                If edificio.UnitàImmobiliari.Count = 1 Then UI = edificio.UnitàImmobiliari(0)
            Else
                UI = edificio.GetUnitàImmobiliare(guidUI)
            End If

            If Not UI Is Nothing Then
                With UI.Superfici
                    .Superfici(Archivi.Edificio.clSuperficie.TIPO_SUP.Parete_Esterno) = txtS_Parete_Esterno.Value
                    .Superfici(Archivi.Edificio.clSuperficie.TIPO_SUP.PARETE_ZNR) = txtS_Parete_ZNR.Value

                    .Superfici(Archivi.Edificio.clSuperficie.TIPO_SUP.Pavimento_Esterno) = txtS_Pavimento_Esterno.Value
                    .Superfici(Archivi.Edificio.clSuperficie.TIPO_SUP.PAVIMENTO_ZNR) = txtS_Pavimento_ZNR.Value

                    .Superfici(Archivi.Edificio.clSuperficie.TIPO_SUP.Coperture_Esterno) = txtS_Coperture_Esterno.Value
                    .Superfici(Archivi.Edificio.clSuperficie.TIPO_SUP.Coperture_ZNR) = txtS_Coperture_ZNR.Value

                    ' The unit total is taken after all six surface types have been assigned.
                    UI.Superficie_2013 = .SuperficieTotale
                End With
            End If
        End If
    End Sub


    ''' <summary>
    ''' Shows the geometry for the building or one unit, but returns at once unless the project is
    ''' SoloBonusFiscali. The panel Tag keeps the guid shown.
    ''' </summary>
    Private Sub Mostra_InfoImmobile(ByVal guidUI As String)
        'INFO ZONE
        On Error Resume Next

        If Not prog.SoloBonusFiscali Then Exit Sub

        pEsci = True

        Me.ExpandablePanelImmobile.TitleText = String.Format("Geometria dell'immobile - {0}", txtImmobile.Text)
        Me.ExpandablePanelImmobile.Tag = guidUI


        'Info Geometria
        Me.txtSupLorda_Zona.TextBox.Value = 0
        ' All fields are zeroed first because the loops below add into them, so a repeated call
        ' does not accumulate.
        Me.txtHMediaLorda_Zona.TextBox.Value = 0
        Me.txtVLordo_Zona.TextBox.Value = 0
        Me.txtSupUtile_Zona.TextBox.Value = 0
        Me.txtHMediaNetta_Zona.TextBox.Value = 0
        Me.txtVNetto_Zona.TextBox.Value = 0

        ' Starts True and is ANDed with each zone's flag, so the checkbox ends up checked only if
        ' every zone is automatic, or if there are no zones at all.
        Dim boolGeometriaGraficaTutto As Boolean = True

        'ZONE CLIMA-GEOMETRICHE RELATIVE ALL'UNITA' IMMOBILIARE
        If guidUI = edificio.GUID Then
            ' The project zones are indexed from 1 to gb_numZone.
            For i As Integer = 1 To prog.IstanzaProprieta.gb_numZone
                With prog.IstanzaProprieta.gb_Zone(i)
                    boolGeometriaGraficaTutto = boolGeometriaGraficaTutto AndAlso .GeometriaAutomatica
                    Me.txtSupLorda_Zona.TextBox.Value += .SLorda
                    Me.txtVLordo_Zona.TextBox.Value += .VLordo
                    Me.txtSupUtile_Zona.TextBox.Value += .SUtile
                    Me.txtVNetto_Zona.TextBox.Value += .VNetto
                End With
            Next
        Else
            Dim zona As IEnumerable(Of clProprietaProgetto.TIPO_ZONE) = prog.IstanzaProprieta.gb_Zone_UI(guidUI)
            ' A unit with no zones shows the message and leaves the fields at zero.
            If zona.Count = 0 Then
                MsgBox("All'unità immobiliare selezionata non è associata alcuna zona climatizzata. Non sarà possibile modellarne l'involucro o creare interventi migliorativi.", MsgBoxStyle.Information, "TERMOLOG")
            Else
                For Each Zona_Row As clProprietaProgetto.TIPO_ZONE In zona
                    With Zona_Row
                        boolGeometriaGraficaTutto = boolGeometriaGraficaTutto AndAlso .GeometriaAutomatica
                        Me.txtSupLorda_Zona.TextBox.Value += .SLorda
                        Me.txtVLordo_Zona.TextBox.Value += .VLordo
                        Me.txtSupUtile_Zona.TextBox.Value += .SUtile
                        Me.txtVNetto_Zona.TextBox.Value += .VNetto
                    End With
                Next
            End If
        End If

        chkRicavaDimensioniGrafica.Checked = boolGeometriaGraficaTutto

        ' The average height is volume divided by area. For example, 300 m³ over 100 m² gives 3. A
        ' zero area leaves the height at 0.
        If Me.txtSupLorda_Zona.TextBox.Value <> 0 Then
            Me.txtHMediaLorda_Zona.TextBox.Value = Me.txtVLordo_Zona.TextBox.Value / Me.txtSupLorda_Zona.TextBox.Value
        End If

        If Me.txtSupUtile_Zona.TextBox.Value <> 0 Then
            Me.txtHMediaNetta_Zona.TextBox.Value = Me.txtVNetto_Zona.TextBox.Value / Me.txtSupUtile_Zona.TextBox.Value
        End If

        'Info Superfici
        chkS_Automatico.Checked = edificio.SVAuto_2013
        MostraSuperficiUI(guidUI)

        pEsci = False

    End Sub


    ''' <summary>
    ''' Fills the six surface fields and the total label. For the whole building it sums every unit,
    ''' and for a single unit it copies that unit's values.
    ''' </summary>
    Private Sub MostraSuperficiUI(ByVal guidUI As String)
        'INFO SUPERFICI
        On Error Resume Next

        Me.txtS_Parete_Esterno.Value = 0
        Me.txtS_Parete_ZNR.Value = 0
        Me.txtS_Pavimento_Esterno.Value = 0
        Me.txtS_Pavimento_ZNR.Value = 0
        Me.txtS_Coperture_Esterno.Value = 0
        Me.txtS_Coperture_ZNR.Value = 0

        ' Accumulates Superficie_2013 over the units shown, which is the stored total, not the sum
        ' of the six fields.
        Dim supDisperdente As Double = 0
        'SOMMA DELLE SUPERFICI

        If guidUI = edificio.GUID Then
            For Each UI As Archivi.Edificio.UnitàImmobiliare In edificio.UnitàImmobiliari
                With UI.Superfici
                    Me.txtS_Parete_Esterno.Value += .Superfici(Archivi.Edificio.clSuperficie.TIPO_SUP.Parete_Esterno)
                    Me.txtS_Parete_ZNR.Value += .Superfici(Archivi.Edificio.clSuperficie.TIPO_SUP.PARETE_ZNR)
                    Me.txtS_Pavimento_Esterno.Value += .Superfici(Archivi.Edificio.clSuperficie.TIPO_SUP.Pavimento_Esterno)
                    Me.txtS_Pavimento_ZNR.Value += .Superfici(Archivi.Edificio.clSuperficie.TIPO_SUP.PAVIMENTO_ZNR)
                    Me.txtS_Coperture_Esterno.Value += .Superfici(Archivi.Edificio.clSuperficie.TIPO_SUP.Coperture_Esterno)
                    Me.txtS_Coperture_ZNR.Value += .Superfici(Archivi.Edificio.clSuperficie.TIPO_SUP.Coperture_ZNR)
                End With
                supDisperdente += UI.Superficie_2013
            Next
        Else
            Dim UI As Archivi.Edificio.UnitàImmobiliare = edificio.GetUnitàImmobiliare(guidUI)

            With UI.Superfici
                Me.txtS_Parete_Esterno.Value = .Superfici(Archivi.Edificio.clSuperficie.TIPO_SUP.Parete_Esterno)
                Me.txtS_Parete_ZNR.Value = .Superfici(Archivi.Edificio.clSuperficie.TIPO_SUP.PARETE_ZNR)
                Me.txtS_Pavimento_Esterno.Value = .Superfici(Archivi.Edificio.clSuperficie.TIPO_SUP.Pavimento_Esterno)
                Me.txtS_Pavimento_ZNR.Value = .Superfici(Archivi.Edificio.clSuperficie.TIPO_SUP.PAVIMENTO_ZNR)
                Me.txtS_Coperture_Esterno.Value = .Superfici(Archivi.Edificio.clSuperficie.TIPO_SUP.Coperture_Esterno)
                Me.txtS_Coperture_ZNR.Value = .Superfici(Archivi.Edificio.clSuperficie.TIPO_SUP.Coperture_ZNR)
            End With
            supDisperdente = UI.Superficie_2013
        End If

        ' The label text contains <b> markup, which the label control is expected to render.
        Me.lblSuperficieTOT.Text = String.Format("Superficie disperdente complessiva: <b>{0}</b> m²", supDisperdente.ToString(FormatArea))

    End Sub


#End Region

End Class
