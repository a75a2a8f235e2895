''' <summary>
''' Dialog that copies thermal-profile, internal-gain, hot-water, ventilation and lighting settings
''' from one chosen zone of laDiagnosi to every zone checked in ListView1. MostraZone fills the
''' combo and the list from the global building units and program zones, and keeps pListaID aligned
''' with the combo so a combo index gives a zone GUID. Choosing a zone reloads the checked zones and
''' copy mode last saved for it from a text file in the temp folder. OK runs Copia, which calls the
''' Copia* routines for each checked zone and then rewrites that file. The caller sets laDiagnosi,
''' GUIDZONA and the ho* flags before the form is shown.
''' </summary>
Public Class frmDiagnosi_CopiaDa
    ''' <summary>
    ''' Values are powers of two so they can be combined with Or; for example Profilo Or Apporti =
    ''' 5, which on Shown ticks only chkH and chkQint.
    ''' </summary>
    Enum TIPO_PROFILO
        Profilo = 1
        ProfiloRaff = 2
        Apporti = 4
        Fabbisogni = 8
        Ventilazione = 16
        Illuminazione = 32
    End Enum

    ''' <summary>
    ''' Zone GUIDs in the same order as cmbZone items; ListView1 item Names hold the same GUIDs,
    ''' which ties the combo, the list and laDiagnosi.Zone together.
    ''' </summary>
    Private pListaID As New List(Of String)
    Public Property GUIDEI As String
    Public Property laDiagnosi As Archivi.DIAGNOSI.clDiagnosi
    Public Property GUIDZONA As String
    Public Property TipoProfilo As TIPO_PROFILO
    Public Property hoACS As Boolean
    Public Property hoRaff As Boolean
    Public Property hoIll As Boolean

    ''' <summary>
    ''' Only stores the flags; the check boxes are set from them in the Shown handler, after the
    ''' form's controls exist.
    ''' </summary>
    Public Sub New(profilo As TIPO_PROFILO)
        InitializeComponent()
        Me.TipoProfilo = profilo
    End Sub

    Private Sub frmDiagnosi_CopiaDa_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        On Error Resume Next
        With cmbCosaCopio
            .BeginUpdate()
            .Items.Add("Copia solo il profilo settimanale")
            .Items.Add("Copia solo il profilo del week-end")
            .Items.Add("Copia sia il profilo settimanale sia il profilo del week-end")
            ' Index 2 means both profiles; Copia turns indexes 0, 1 and 2 into copiaS and copiaW.
            .SelectedIndex = 2
            .EndUpdate()
        End With

        ' Filling the combo can select a zone and fire cmbZone_SelectedIndexChanged, which sets
        ' chkH, chkC and chkL from that zone; the lines below run afterwards, so the TipoProfilo
        ' flags decide the initial ticks.
        MostraZone()
        cmbZone.Focus()
        chkQint.Checked = (TipoProfilo And TIPO_PROFILO.Apporti) = TIPO_PROFILO.Apporti
        chkH.Checked = (TipoProfilo And TIPO_PROFILO.Profilo) = TIPO_PROFILO.Profilo
        chkC.Checked = (TipoProfilo And TIPO_PROFILO.ProfiloRaff) = TIPO_PROFILO.ProfiloRaff
        chkL.Checked = (TipoProfilo And TIPO_PROFILO.Illuminazione) = TIPO_PROFILO.Illuminazione
        chkV.Checked = (TipoProfilo And TIPO_PROFILO.Ventilazione) = TIPO_PROFILO.Ventilazione
        chkACS.Checked = (TipoProfilo And TIPO_PROFILO.Fabbisogni) = TIPO_PROFILO.Fabbisogni

        ' Only these three boxes depend on the caller's flags; the others stay enabled.
        chkACS.Enabled = hoACS
        chkL.Enabled = hoIll
        chkC.Enabled = hoRaff
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Copia returns False only when no zone is selected, and the dialog then stays open.
        If Not Copia() Then Return
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmbZone_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbZone.SelectedIndexChanged
        On Error Resume Next
        Dim sZone As String = pListaID(cmbZone.SelectedIndex)
        Dim filesi As String = IO.Path.Combine(Archivi.ClGlobal.folderTemp, "diagnosi_copia_" & sZone & ".txt")
        Dim ss As String
        With ListView1
            .BeginUpdate()
            ' Clears every tick first, so a zone with no saved file shows an empty selection.
            For i As Integer = 0 To ListView1.Items.Count - 1
                .Items(i).Checked = False
            Next
            .EndUpdate()
        End With
        If Not IO.File.Exists(filesi) Then Return
        ss = IO.File.ReadAllText(filesi)
        ' The file holds destination GUIDs and then the copy-mode index, each followed by "|",
        ' e.g. "g1|g2|2|". Numeric parts set cmbCosaCopio; the others tick the list item whose
        ' Name matches.
        If ss <> "" AndAlso ss.Contains("|") Then
            Dim aa() As String = ss.Split("|"c)
            For i As Integer = 0 To aa.Length - 1
                If IsNumeric(aa(i)) Then
                    cmbCosaCopio.SelectedIndex = CInt(Val(aa(i)))
                Else
                    ListView1.Items.Find(aa(i), True)(0).Checked = True
                End If
            Next
        End If
        ' Reflects whether the selected zone has its own weekday or weekend temperatures, and
        ' lighting hours.
        chkH.Checked = laDiagnosi.Zone.Item(sZone).ModificaTemp Or laDiagnosi.Zone.Item(sZone).ModificaTemp2
        chkC.Checked = laDiagnosi.Zone.Item(sZone).ModificaTemp_Est Or laDiagnosi.Zone.Item(sZone).ModificaTemp2_Est
        chkL.Checked = laDiagnosi.Zone.Item(sZone).ModificaOreILL
    End Sub

    Private Sub MostraZone()
        On Error Resume Next
        Dim scelta As Integer = -1
        Dim idu As String
        cmbZone.BeginUpdate()
        cmbZone.Items.Clear()
        ListView1.BeginUpdate()
        ListView1.Items.Clear()
        pListaID.Clear()
        ' Outer loop over building units, inner loop over the 1-based program zone array. A zone
        ' is listed only when its GUIDUI_ZR matches the current unit, so zones appear grouped in
        ' unit order.
        For i = 0 To Archivi.ClGlobal.edificio.UnitàImmobiliari.Count - 1
            idu = Archivi.ClGlobal.edificio.UnitàImmobiliari(i).GUID
            For k = 1 To Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone
                If Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(k).GUIDUI_ZR = idu Then
                    Dim lvi As New ListViewItem
                    lvi.Text = Archivi.ClGlobal.edificio.UnitàImmobiliari(i).Nome & " _ " & Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(k).Nome
                    lvi.Name = Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(k).GUIDZona
                    ListView1.Items.Add(lvi)
                    cmbZone.Items.Add(lvi.Text)
                    ' Remembers the combo position of the zone passed in GUIDZONA; with no match,
                    ' nothing is selected.
                    If Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(k).GUIDZona = GUIDZONA Then scelta = cmbZone.Items.Count - 1
                    pListaID.Add(Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(k).GUIDZona)
                End If
            Next
        Next
        If scelta >= 0 Then
            ' Setting the index fires cmbZone_SelectedIndexChanged, which loads that zone's saved
            ' selection.
            cmbZone.SelectedIndex = scelta
        End If
        cmbZone.EndUpdate()
        ListView1.EndUpdate()
    End Sub

    ''' <summary>
    ''' The combo zone is the source and each checked list item is a receiver. Each check box picks
    ''' one copy routine, and the chosen GUIDs plus the mode are saved under the source's GUID.
    ''' </summary>
    Private Function Copia() As Boolean
        On Error Resume Next
        Dim sDestinazione As String
        If cmbZone.SelectedIndex = -1 Then
            MsgBox(My.Resources.Seleziona_la_zona_sorgente, MsgBoxStyle.Information, My.Resources.Attenzione)
            cmbZone.Focus()
            Return False
        End If
        sDestinazione = pListaID(cmbZone.SelectedIndex)

        Dim ZonaSorgente As Archivi.DIAGNOSI.clZona = laDiagnosi.Zone.Item(sDestinazione)
        Dim ZonaRicevente As Archivi.DIAGNOSI.clZona
        ' Index 0 gives copiaS only, 1 gives copiaW only, and 2 gives both.
        Dim copiaS As Boolean = (cmbCosaCopio.SelectedIndex = 0) Or (cmbCosaCopio.SelectedIndex = 2)
        Dim copiaW As Boolean = (cmbCosaCopio.SelectedIndex = 1) Or (cmbCosaCopio.SelectedIndex = 2)
        Dim sSel As New System.Text.StringBuilder
        For iSrc As Integer = 0 To ListView1.Items.Count - 1
            If Not ListView1.Items(iSrc).Checked Then Continue For
            ' Skips the source zone so it is never copied onto itself.
            If ListView1.Items(iSrc).Name = sDestinazione Then Continue For
            ZonaRicevente = laDiagnosi.Zone.Item(ListView1.Items(iSrc).Name)
            If chkH.Checked OrElse chkC.Checked Then CopiaProfilo(ZonaSorgente, ZonaRicevente, copiaS, copiaW)
            If chkQint.Checked Then CopiaApporti(ZonaSorgente, ZonaRicevente)
            If chkACS.Checked Then CopiaFabbisogno(ZonaSorgente, ZonaRicevente)
            If chkV.Checked Then CopiaRicambi(ZonaSorgente, ZonaRicevente)
            If chkL.Checked Then CopiaIlluminazione(ZonaSorgente, ZonaRicevente)
            sSel.Append(ListView1.Items(iSrc).Name & "|")
        Next
        sSel.Append(cmbCosaCopio.SelectedIndex.ToString & "|")
        ' Overwrites (append False) the file that cmbZone_SelectedIndexChanged reads back the next
        ' time this source is chosen.
        My.Computer.FileSystem.WriteAllText(IO.Path.Combine(Archivi.ClGlobal.folderTemp, "diagnosi_copia_" & sDestinazione & ".txt"), sSel.ToString, False)
        Return True
    End Function
    ''' <summary>
    ''' Heating settings follow chkH and cooling (_Est) settings follow chkC. copiaS covers the
    ''' weekday fields and copiaW the weekend fields and day counts.
    ''' </summary>
    Private Sub CopiaProfilo(ZonaSorgente As Archivi.DIAGNOSI.clZona, ByRef ZonaRicevente As Archivi.DIAGNOSI.clZona, copiaS As Boolean, copiaW As Boolean)
        On Error Resume Next
        If ZonaSorgente Is Nothing OrElse ZonaRicevente Is Nothing Then Return
        If chkH.Checked Then
            ZonaRicevente.CalcoloT52016_H = ZonaSorgente.CalcoloT52016_H
            ZonaRicevente.TMediaPesata = ZonaSorgente.TMediaPesata
            ZonaRicevente.dayStart = ZonaSorgente.dayStart
            ZonaRicevente.dayEnd = ZonaSorgente.dayEnd
            If copiaS Then ZonaRicevente.ModificaTemp = ZonaSorgente.ModificaTemp
            If copiaW Then
                ZonaRicevente.ModificaTemp2 = ZonaSorgente.ModificaTemp2
                ZonaRicevente.NumGG = ZonaSorgente.NumGG
            End If
        End If
        If chkC.Checked Then
            ZonaRicevente.CalcoloT52016_C = ZonaSorgente.CalcoloT52016_C
            ZonaRicevente.TMediaPesata_Est = ZonaSorgente.TMediaPesata_Est
            If copiaS Then ZonaRicevente.ModificaTemp_Est = ZonaSorgente.ModificaTemp_Est
            If copiaW Then
                ZonaRicevente.ModificaTemp2_Est = ZonaSorgente.ModificaTemp2_Est
                ZonaRicevente.NumGG_Est = ZonaSorgente.NumGG_Est
            End If
        End If
        ' Runs after the Modifica* flags above have been copied, so the 24 hourly values are
        ' copied only when the receiving zone now uses custom temperatures for that profile.
        For i As Integer = 0 To 23
            If chkH.Checked Then
                If copiaS And ZonaRicevente.ModificaTemp Then ZonaRicevente.TempInt(i) = ZonaSorgente.TempInt(i)
                If copiaW And ZonaRicevente.ModificaTemp2 Then ZonaRicevente.TempInt2(i) = ZonaSorgente.TempInt2(i)
            End If
            If chkC.Checked Then
                If copiaS And ZonaRicevente.ModificaTemp_Est Then ZonaRicevente.TempInt_Est(i) = ZonaSorgente.TempInt_Est(i)
                If copiaW And ZonaRicevente.ModificaTemp2_Est Then ZonaRicevente.TempInt2_Est(i) = ZonaSorgente.TempInt2_Est(i)
            End If
        Next
        ' Lighting is copied here too when chkL is ticked; Copia then also calls
        ' CopiaIlluminazione, which assigns OreILL as a whole.
        If chkL.Checked Then
            ZonaRicevente.ModificaOreILL = ZonaSorgente.ModificaOreILL
            ' OreILL has one entry per month, indexed 0 to 11.
            For i As Integer = 0 To 11
                ZonaRicevente.OreILL(i) = ZonaSorgente.OreILL(i)
            Next
            ZonaRicevente.Wp = ZonaSorgente.Wp
        End If
    End Sub
    ''' <summary>
    ''' Copies internal gains and the kitchen/lounge area. The area is then limited to the receiving
    ''' zone's useful floor area, found by matching its GUID in the program zone list.
    ''' </summary>
    Private Sub CopiaApporti(ZonaSorgente As Archivi.DIAGNOSI.clZona, ByRef ZonaRicevente As Archivi.DIAGNOSI.clZona)
        On Error Resume Next
        If ZonaSorgente Is Nothing OrElse ZonaRicevente Is Nothing Then Return
        ZonaRicevente.QInterno = ZonaSorgente.QInterno
        ZonaRicevente.AreaCucinaSala = ZonaSorgente.AreaCucinaSala
        Dim SUtile As Single
        For i As Integer = 1 To Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone
            If Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(i).GUIDZona = ZonaRicevente.GUID Then
                SUtile = CSng(Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(i).SUtile)
                ' Caps only when the excess is over 0.01 and SUtile is positive: an area of 120
                ' with SUtile 80 becomes 80, while 80.005 stays. If no zone matches, no cap
                ' applies.
                If ZonaRicevente.AreaCucinaSala - SUtile > 0.01 And SUtile > 0 Then ZonaRicevente.AreaCucinaSala = SUtile
                Exit For
            End If
        Next
        ZonaRicevente.ModificaQint = ZonaSorgente.ModificaQint
        ZonaRicevente.TipoQInterno = ZonaSorgente.TipoQInterno
    End Sub
    ''' <summary>
    ''' Copies the hot-water demand together with its Modifica flag.
    ''' </summary>
    Private Sub CopiaFabbisogno(ZonaSorgente As Archivi.DIAGNOSI.clZona, ByRef ZonaRicevente As Archivi.DIAGNOSI.clZona)
        On Error Resume Next
        If ZonaSorgente Is Nothing OrElse ZonaRicevente Is Nothing Then Return
        ZonaRicevente.QHW = ZonaSorgente.QHW
        ZonaRicevente.ModificaACS = ZonaSorgente.ModificaACS
    End Sub
    ''' <summary>
    ''' Copies the air-change value, its Modifica flag and the ventilation type.
    ''' </summary>
    Private Sub CopiaRicambi(ZonaSorgente As Archivi.DIAGNOSI.clZona, ByRef ZonaRicevente As Archivi.DIAGNOSI.clZona)
        On Error Resume Next
        If ZonaSorgente Is Nothing OrElse ZonaRicevente Is Nothing Then Return
        ZonaRicevente.Ricambion = ZonaSorgente.Ricambion
        ZonaRicevente.ModificaRicambi = ZonaSorgente.ModificaRicambi
        ZonaRicevente.TipoVent = ZonaSorgente.TipoVent
    End Sub
    Private Sub CopiaIlluminazione(ZonaSorgente As Archivi.DIAGNOSI.clZona, ByRef ZonaRicevente As Archivi.DIAGNOSI.clZona)
        On Error Resume Next
        If ZonaSorgente Is Nothing OrElse ZonaRicevente Is Nothing Then Return
        ZonaRicevente.ModificaOreILL = ZonaSorgente.ModificaOreILL
        ZonaRicevente.OreILL = ZonaSorgente.OreILL
    End Sub

    ''' <summary>
    ''' Ticks every zone except the one selected as source in cmbZone.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next
        Dim sDest As String = pListaID(cmbZone.SelectedIndex)
        ListView1.BeginUpdate()
        For i As Integer = 0 To ListView1.Items.Count - 1
            If ListView1.Items(i).Name = sDest Then Continue For
            ListView1.Items(i).Checked = True
        Next
        ListView1.EndUpdate()
    End Sub

    ''' <summary>
    ''' Unticks every zone, including the source item.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        ListView1.BeginUpdate()
        For i As Integer = 0 To ListView1.Items.Count - 1
            ListView1.Items(i).Checked = False
        Next
        ListView1.EndUpdate()
    End Sub

    ''' <summary>
    ''' The weekday/weekend choice applies only to temperature profiles, so it is hidden when
    ''' neither chkH nor chkC is ticked.
    ''' </summary>
    Private Sub chkH_CheckedChanged(sender As Object, e As EventArgs) Handles chkH.CheckedChanged, chkC.CheckedChanged
        cmbCosaCopio.Visible = chkH.Checked OrElse chkC.Checked
    End Sub

    Private Sub LinkLabel3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked, LinkLabel4.LinkClicked
        On Error Resume Next
        ' LinkLabel3 ticks all six copy options and LinkLabel4 clears them.
        Dim b As Boolean = sender Is LinkLabel3
        chkV.Checked = b
        chkH.Checked = b
        chkC.Checked = b
        chkQint.Checked = b
        chkACS.Checked = b
        chkL.Checked = b
    End Sub

End Class
