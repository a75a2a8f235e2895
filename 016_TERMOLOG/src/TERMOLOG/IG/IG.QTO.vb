' Builds quantity take-off (QTO) totals for walls, floors, ceilings, flat roofs, balconies and the
' whole building, and handles 3D layer visibility and view image capture. The take-off totals go
' into two shared dictionaries on the project's property instance. dizionarioQTO keys by category,
' then by a structure-plus-openings key, and sums repeated contributions. dizionarioQTOdisp keys
' by category, then by an integer dispersion id, and keeps only the first values it receives. The
' image routines share Immagine_getNomeImg, which picks a numbered PNG path, and Immagine_Salva
' also records the file in the attachments XML.
Imports System.Drawing.Imaging
Imports System.IO
Imports devDept.Eyeshot
Imports Syncfusion.Windows.Forms.Tools
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ElementiGrafici
Imports Bralerex.XCAD2D

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits UserControl

#Region "GENERA QTO EPcsd_Client"
    ''' <summary>
    ''' Adds one structure's measures to both QTO dictionaries. Dimensione and dimensioneNetta are
    ''' the gross and net areas, and AreaAperture is subtracted from each to give the values net of
    ''' openings. listaf lists the openings hosted by the structure and changes the aggregation key.
    ''' idDisp selects the per-dispersion entry. Nothing is recorded when stru.idDb has no GUID in
    ''' dizStruttureIDGUID.
    ''' </summary>
    Private Sub generaQTO(ByVal stru As Struttura, ByVal dizStruttureIDGUID As Dictionary(Of Integer, String), ByVal Dimensione As Single, ByVal dimensioneNetta As Single, ByVal AreaAperture As Single, ByVal listaf As List(Of Struttura), ByVal idDisp As Integer)
        Dim dizionarioQTO As Dictionary(Of String, Dictionary(Of String, Dictionary(Of String, Single))) = Archivi.ClGlobal.prog.IstanzaProprieta.dizionarioQTO 'KEY è il nome della WIKI, poi il nome della riga di misurazione e i valori dovranno essere sommati
        Dim dizionarioQTOdisp As Dictionary(Of String, Dictionary(Of Integer, Dictionary(Of String, Single))) = Archivi.ClGlobal.prog.IstanzaProprieta.dizionarioQTOdisp
        If dizStruttureIDGUID.ContainsKey(stru.idDb) Then
            ' The key is the structure GUID, followed by "#" and the opening GUIDs joined by "&"
            ' when there are openings, e.g. "G1#F1&F2". Identical walls with the same openings
            ' therefore sum into one row, and a different set of openings starts a new row.
            ' Opening order is part of the key, and an opening whose idDb is missing from the map
            ' raises an error here.
            Dim lStruttura As String = dizStruttureIDGUID(stru.idDb)
            If Not IsNothing(listaf) AndAlso listaf.Count > 0 Then
                lStruttura &= "#"
                For z As Integer = 0 To listaf.Count - 1
                    lStruttura &= dizStruttureIDGUID(listaf(z).idDb)
                    If z <> listaf.Count - 1 Then lStruttura &= "&"
                Next
            End If
            ' Only walls, floors, ceilings and flat roofs are handled; any other Tipo leaves both
            ' dictionaries untouched.
            Select Case stru.Tipo
                Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PARETE
                    If Not dizionarioQTO.ContainsKey("Pareti") Then dizionarioQTO.Add("Pareti", New Dictionary(Of String, Dictionary(Of String, Single)))
                    If Not dizionarioQTO("Pareti").ContainsKey(lStruttura) Then
                        dizionarioQTO("Pareti").Add(lStruttura, New Dictionary(Of String, Single))
                        ' For a new key every measure is seeded from this call. Values are Single,
                        ' so Dimensione - AreaAperture can go negative if the openings exceed the
                        ' area, and it is stored as computed.
                        dizionarioQTO("Pareti")(lStruttura).Add("Parete_AreaLorda", Dimensione)
                        dizionarioQTO("Pareti")(lStruttura).Add("Parete_AreaNetta", dimensioneNetta)
                        dizionarioQTO("Pareti")(lStruttura).Add("Parete_AreaLorda_NettoAperture", Dimensione - AreaAperture)
                        dizionarioQTO("Pareti")(lStruttura).Add("Parete_AreaNetta_NettoAperture", dimensioneNetta - AreaAperture)
                        dizionarioQTO("Pareti")(lStruttura).Add("Parete_LunghezzaLorda", stru.Grafica.Lunghezza)
                        dizionarioQTO("Pareti")(lStruttura).Add("Parete_LunghezzaNetta", stru.Grafica.LunghezzaNetta)
                        dizionarioQTO("Pareti")(lStruttura).Add("Parete_AltezzaLorda", stru.H)
                        dizionarioQTO("Pareti")(lStruttura).Add("Parete_AltezzaNetta", stru.Hnetta)
                        dizionarioQTO("Pareti")(lStruttura).Add("Parete_VuotoperPieno", generaQTO_calcolaVPP(stru, Dimensione, listaf))
                    Else
                        ' On a repeated key only the areas, lengths and VPP value are summed.
                        ' Parete_AltezzaLorda and Parete_AltezzaNetta keep the heights of the
                        ' first structure that created the row.
                        dizionarioQTO("Pareti")(lStruttura)("Parete_AreaLorda") += Dimensione
                        dizionarioQTO("Pareti")(lStruttura)("Parete_AreaNetta") += dimensioneNetta
                        dizionarioQTO("Pareti")(lStruttura)("Parete_AreaLorda_NettoAperture") += Dimensione - AreaAperture
                        dizionarioQTO("Pareti")(lStruttura)("Parete_AreaNetta_NettoAperture") += dimensioneNetta - AreaAperture
                        dizionarioQTO("Pareti")(lStruttura)("Parete_LunghezzaLorda") += stru.Grafica.Lunghezza
                        dizionarioQTO("Pareti")(lStruttura)("Parete_LunghezzaNetta") += stru.Grafica.LunghezzaNetta
                        dizionarioQTO("Pareti")(lStruttura)("Parete_VuotoperPieno") += generaQTO_calcolaVPP(stru, Dimensione, listaf)
                    End If
                    ' The per-dispersion entry is written only the first time an idDisp is seen. A
                    ' later call with the same idDisp for this category adds nothing, unlike the
                    ' summing branch above.
                    If Not dizionarioQTOdisp.ContainsKey("Pareti") Then dizionarioQTOdisp.Add("Pareti", New Dictionary(Of Integer, Dictionary(Of String, Single)))
                    If Not dizionarioQTOdisp("Pareti").ContainsKey(idDisp) Then
                        dizionarioQTOdisp("Pareti").Add(idDisp, New Dictionary(Of String, Single))
                        dizionarioQTOdisp("Pareti")(idDisp).Add("Parete_AreaLorda", Dimensione)
                        dizionarioQTOdisp("Pareti")(idDisp).Add("Parete_AreaNetta", dimensioneNetta)
                        dizionarioQTOdisp("Pareti")(idDisp).Add("Parete_AreaLorda_NettoAperture", Dimensione - AreaAperture)
                        dizionarioQTOdisp("Pareti")(idDisp).Add("Parete_AreaNetta_NettoAperture", dimensioneNetta - AreaAperture)
                        dizionarioQTOdisp("Pareti")(idDisp).Add("Parete_LunghezzaLorda", stru.Grafica.Lunghezza)
                        dizionarioQTOdisp("Pareti")(idDisp).Add("Parete_LunghezzaNetta", stru.Grafica.LunghezzaNetta)
                        dizionarioQTOdisp("Pareti")(idDisp).Add("Parete_AltezzaLorda", stru.H)
                        dizionarioQTOdisp("Pareti")(idDisp).Add("Parete_AltezzaNetta", stru.Hnetta)
                        dizionarioQTOdisp("Pareti")(idDisp).Add("Parete_VuotoperPieno", generaQTO_calcolaVPP(stru, Dimensione, listaf))
                    End If
                Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PAVIMENTO
                    If Not dizionarioQTO.ContainsKey("Pavimenti") Then dizionarioQTO.Add("Pavimenti", New Dictionary(Of String, Dictionary(Of String, Single)))
                    If Not dizionarioQTO("Pavimenti").ContainsKey(lStruttura) Then
                        dizionarioQTO("Pavimenti").Add(lStruttura, New Dictionary(Of String, Single))
                        dizionarioQTO("Pavimenti")(lStruttura).Add("Pavimento_AreaLorda", Dimensione)
                        dizionarioQTO("Pavimenti")(lStruttura).Add("Pavimento_AreaNetta", dimensioneNetta)
                        dizionarioQTO("Pavimenti")(lStruttura).Add("Pavimento_AreaLorda_NettoAperture", Dimensione - AreaAperture)
                        dizionarioQTO("Pavimenti")(lStruttura).Add("Pavimento_AreaNetta_NettoAperture", dimensioneNetta - AreaAperture)
                        ' Floor perimeters are created as 0 and are never increased in this
                        ' method. The Else branch updates only the four area values.
                        dizionarioQTO("Pavimenti")(lStruttura).Add("Pavimento_PerimetroLordo", 0)
                        dizionarioQTO("Pavimenti")(lStruttura).Add("Pavimento_PerimetroNetto", 0)
                    Else
                        dizionarioQTO("Pavimenti")(lStruttura)("Pavimento_AreaLorda") += Dimensione
                        dizionarioQTO("Pavimenti")(lStruttura)("Pavimento_AreaNetta") += dimensioneNetta
                        dizionarioQTO("Pavimenti")(lStruttura)("Pavimento_AreaLorda_NettoAperture") += Dimensione - AreaAperture
                        dizionarioQTO("Pavimenti")(lStruttura)("Pavimento_AreaNetta_NettoAperture") += dimensioneNetta - AreaAperture
                    End If
                    ' Same first-write-only rule as for walls: floors keyed by idDisp are not
                    ' accumulated.
                    If Not dizionarioQTOdisp.ContainsKey("Pavimenti") Then dizionarioQTOdisp.Add("Pavimenti", New Dictionary(Of Integer, Dictionary(Of String, Single)))
                    If Not dizionarioQTOdisp("Pavimenti").ContainsKey(idDisp) Then
                        dizionarioQTOdisp("Pavimenti").Add(idDisp, New Dictionary(Of String, Single))
                        dizionarioQTOdisp("Pavimenti")(idDisp).Add("Pavimento_AreaLorda", Dimensione)
                        dizionarioQTOdisp("Pavimenti")(idDisp).Add("Pavimento_AreaNetta", dimensioneNetta)
                        dizionarioQTOdisp("Pavimenti")(idDisp).Add("Pavimento_AreaLorda_NettoAperture", Dimensione - AreaAperture)
                        dizionarioQTOdisp("Pavimenti")(idDisp).Add("Pavimento_AreaNetta_NettoAperture", dimensioneNetta - AreaAperture)
                        dizionarioQTOdisp("Pavimenti")(idDisp).Add("Pavimento_PerimetroLordo", 0)
                        dizionarioQTOdisp("Pavimenti")(idDisp).Add("Pavimento_PerimetroNetto", 0)
                    End If
                Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.SOFFITTO
                    If Not dizionarioQTO.ContainsKey("Soffitti") Then dizionarioQTO.Add("Soffitti", New Dictionary(Of String, Dictionary(Of String, Single)))
                    If Not dizionarioQTO("Soffitti").ContainsKey(lStruttura) Then
                        dizionarioQTO("Soffitti").Add(lStruttura, New Dictionary(Of String, Single))
                        dizionarioQTO("Soffitti")(lStruttura).Add("Soffitto_AreaLorda", Dimensione)
                        dizionarioQTO("Soffitti")(lStruttura).Add("Soffitto_AreaNetta", dimensioneNetta)
                        dizionarioQTO("Soffitti")(lStruttura).Add("Soffitto_AreaLorda_NettoAperture", Dimensione - AreaAperture)
                        dizionarioQTO("Soffitti")(lStruttura).Add("Soffitto_AreaNetta_NettoAperture", dimensioneNetta - AreaAperture)
                        ' Ceiling perimeters start at 0 here and are left unchanged on later
                        ' calls.
                        dizionarioQTO("Soffitti")(lStruttura).Add("Soffitto_PerimetroLordo", 0)
                        dizionarioQTO("Soffitti")(lStruttura).Add("Soffitto_PerimetroNetto", 0)
                    Else
                        dizionarioQTO("Soffitti")(lStruttura)("Soffitto_AreaLorda") += Dimensione
                        dizionarioQTO("Soffitti")(lStruttura)("Soffitto_AreaNetta") += dimensioneNetta
                        dizionarioQTO("Soffitti")(lStruttura)("Soffitto_AreaLorda_NettoAperture") += Dimensione - AreaAperture
                        dizionarioQTO("Soffitti")(lStruttura)("Soffitto_AreaNetta_NettoAperture") += dimensioneNetta - AreaAperture
                    End If
                    If Not dizionarioQTOdisp.ContainsKey("Soffitti") Then dizionarioQTOdisp.Add("Soffitti", New Dictionary(Of Integer, Dictionary(Of String, Single)))
                    If Not dizionarioQTOdisp("Soffitti").ContainsKey(idDisp) Then
                        dizionarioQTOdisp("Soffitti").Add(idDisp, New Dictionary(Of String, Single))
                        dizionarioQTOdisp("Soffitti")(idDisp).Add("Soffitto_AreaLorda", Dimensione)
                        dizionarioQTOdisp("Soffitti")(idDisp).Add("Soffitto_AreaNetta", dimensioneNetta)
                        dizionarioQTOdisp("Soffitti")(idDisp).Add("Soffitto_AreaLorda_NettoAperture", Dimensione - AreaAperture)
                        dizionarioQTOdisp("Soffitti")(idDisp).Add("Soffitto_AreaNetta_NettoAperture", dimensioneNetta - AreaAperture)
                        dizionarioQTOdisp("Soffitti")(idDisp).Add("Soffitto_PerimetroLordo", 0)
                        dizionarioQTOdisp("Soffitti")(idDisp).Add("Soffitto_PerimetroNetto", 0)
                    End If
                ' Only TETTO_PIANO is mapped to "Coperture"; no other roof type reaches this
                ' branch.
                Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.TETTO_PIANO
                    If Not dizionarioQTO.ContainsKey("Coperture") Then dizionarioQTO.Add("Coperture", New Dictionary(Of String, Dictionary(Of String, Single)))
                    If Not dizionarioQTO("Coperture").ContainsKey(lStruttura) Then
                        dizionarioQTO("Coperture").Add(lStruttura, New Dictionary(Of String, Single))
                        dizionarioQTO("Coperture")(lStruttura).Add("Copertura_AreaLorda", Dimensione)
                        dizionarioQTO("Coperture")(lStruttura).Add("Copertura_AreaNetta", dimensioneNetta)
                        dizionarioQTO("Coperture")(lStruttura).Add("Copertura_AreaLorda_NettoAperture", Dimensione - AreaAperture)
                        dizionarioQTO("Coperture")(lStruttura).Add("Copertura_AreaNetta_NettoAperture", dimensioneNetta - AreaAperture)
                        dizionarioQTO("Coperture")(lStruttura).Add("Copertura_PerimetroLordo", 0)
                        dizionarioQTO("Coperture")(lStruttura).Add("Copertura_PerimetroNetto", 0)
                        ' Gronda and Colmo are initialised to 0 for both the key row and the
                        ' idDisp row, and nothing in this method changes them afterwards.
                        dizionarioQTO("Coperture")(lStruttura).Add("Copertura_Gronda", 0)
                        dizionarioQTO("Coperture")(lStruttura).Add("Copertura_Colmo", 0)
                    Else
                        dizionarioQTO("Coperture")(lStruttura)("Copertura_AreaLorda") += Dimensione
                        dizionarioQTO("Coperture")(lStruttura)("Copertura_AreaNetta") += dimensioneNetta
                        dizionarioQTO("Coperture")(lStruttura)("Copertura_AreaLorda_NettoAperture") += Dimensione - AreaAperture
                        dizionarioQTO("Coperture")(lStruttura)("Copertura_AreaNetta_NettoAperture") += dimensioneNetta - AreaAperture
                    End If
                    If Not dizionarioQTOdisp.ContainsKey("Coperture") Then dizionarioQTOdisp.Add("Coperture", New Dictionary(Of Integer, Dictionary(Of String, Single)))
                    If Not dizionarioQTOdisp("Coperture").ContainsKey(idDisp) Then
                        dizionarioQTOdisp("Coperture").Add(idDisp, New Dictionary(Of String, Single))
                        dizionarioQTOdisp("Coperture")(idDisp).Add("Copertura_AreaLorda", Dimensione)
                        dizionarioQTOdisp("Coperture")(idDisp).Add("Copertura_AreaNetta", dimensioneNetta)
                        dizionarioQTOdisp("Coperture")(idDisp).Add("Copertura_AreaLorda_NettoAperture", Dimensione - AreaAperture)
                        dizionarioQTOdisp("Coperture")(idDisp).Add("Copertura_AreaNetta_NettoAperture", dimensioneNetta - AreaAperture)
                        dizionarioQTOdisp("Coperture")(idDisp).Add("Copertura_PerimetroLordo", 0)
                        dizionarioQTOdisp("Coperture")(idDisp).Add("Copertura_PerimetroNetto", 0)
                        dizionarioQTOdisp("Coperture")(idDisp).Add("Copertura_Gronda", 0)
                        dizionarioQTOdisp("Coperture")(idDisp).Add("Copertura_Colmo", 0)
                    End If
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Records a horizontal projection under "Balconi", keyed by the structure GUID. Its area is
    ''' taken from the polygon of its graphic. A second call with the same GUID keeps the first area
    ''' rather than adding to it.
    ''' </summary>
    Private Sub generaQTOAggettoOrizz(ByVal stru As Struttura)
        Dim dizionarioQTO As Dictionary(Of String, Dictionary(Of String, Dictionary(Of String, Single))) = Archivi.ClGlobal.prog.IstanzaProprieta.dizionarioQTO 'KEY è il nome della WIKI, poi il nome della riga di misurazione e i valori dovranno essere sommati
        Dim dizionarioQTOdisp As Dictionary(Of String, Dictionary(Of Integer, Dictionary(Of String, Single))) = Archivi.ClGlobal.prog.IstanzaProprieta.dizionarioQTOdisp
        If Not dizionarioQTO.ContainsKey("Balconi") Then dizionarioQTO.Add("Balconi", New Dictionary(Of String, Dictionary(Of String, Single)))
        If Not dizionarioQTO("Balconi").ContainsKey(stru.GUID) Then
            dizionarioQTO("Balconi").Add(stru.GUID, New Dictionary(Of String, Single))
            dizionarioQTO("Balconi")(stru.GUID).Add("Balcone_Area", stru.Grafica.GetPoligono.GetArea)
        End If
    End Sub
    ''' <summary>
    ''' Stores the building's gross height under "Edificio". It finds the level with the highest
    ''' Quota and adds that level's hNetta and hSof to it. Example: levels at Quota 0 and 3, where
    ''' the level at 3 has hNetta 2.7 and hSof 0.3, give hTot 3 + 2.7 + 0.3 = 6. A strictly greater
    ''' test means the first of two equal quotas wins, and errors are skipped by On Error Resume
    ''' Next.
    ''' </summary>
    Private Sub generaQTOEdificio()
        On Error Resume Next
        Dim MaxQuota = pEdificio.Livelli(0).Quota
        Dim MaxH = pEdificio.Livelli(0).hNetta + pEdificio.Livelli(0).hSof
        For i = 0 To pEdificio.Livelli.Count - 1
            If pEdificio.Livelli(i).Quota > MaxQuota Then
                MaxQuota = pEdificio.Livelli(i).Quota
                MaxH = pEdificio.Livelli(i).hNetta + pEdificio.Livelli(i).hSof
            End If
        Next
        Dim hTot As Double = MaxQuota + MaxH
        ' hTot is a Double and is narrowed to Single when added. The value is written only once
        ' per building GUID, so a later call does not update it.
        If Not Archivi.ClGlobal.prog.IstanzaProprieta.dizionarioQTO.ContainsKey("Edificio") Then Archivi.ClGlobal.prog.IstanzaProprieta.dizionarioQTO.Add("Edificio", New Dictionary(Of String, Dictionary(Of String, Single)))
        If Not Archivi.ClGlobal.prog.IstanzaProprieta.dizionarioQTO("Edificio").ContainsKey(pEdificio.GUID) Then
            Archivi.ClGlobal.prog.IstanzaProprieta.dizionarioQTO("Edificio").Add(pEdificio.GUID, New Dictionary(Of String, Single))
            Archivi.ClGlobal.prog.IstanzaProprieta.dizionarioQTO("Edificio")(pEdificio.GUID).Add("Edificio_AltezzaLorda", hTot)
        End If
    End Sub
    ''' <summary>
    ''' Returns the wall's "vuoto per pieno" area. It starts from Dimensione and may add the reveal
    ''' area of its openings. For each door or window it computes thickness times the opening's
    ''' perimeter, minus the opening's area. The reveal totals are added only when the summed door
    ''' areas, or the summed window areas, exceed 4. With no openings the result is just Dimensione.
    ''' </summary>
    Private Function generaQTO_calcolaVPP(ByVal stru As Struttura, ByVal Dimensione As Single, ByVal listaf As List(Of Struttura)) As Single
        Dim resVPPT As Single = 0
        If Not IsNothing(listaf) AndAlso listaf.Count > 0 Then
            Dim nPorte As Single = 0
            Dim nFin As Single = 0
            Dim areaPorte As Single = 0
            Dim areaFinestre As Single = 0
            For Each f In listaf
                Select Case f.Tipo
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PORTA_PORTAFINESTRA
                        ' The door's data must exist in DizionarioStrutture under the "2|" key; if
                        ' it does not, the indexer raises an error that propagates to generaQTO.
                        Dim pSTR As String = "2|" & f.idDb.ToString
                        Dim str As clProprietaProgetto.STRUTTURA_STRUTTURE = progettoCorrente.IstanzaProprieta.DizionarioStrutture(pSTR)
                        areaPorte += (stru.Spessore * str.poligonoesterno.Lunghezza - str.Area) 'è la sagoma della porta sottratta dalla parete
                        nPorte += str.Area
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.FINESTRA
                        Dim pFIN As String = "10|" & f.idDb.ToString
                        ' Windows are looked up under "10|" first and fall back to "5|". If
                        ' neither key exists, the lookup on the next line raises an error.
                        If Not progettoCorrente.IstanzaProprieta.DizionarioStrutture.ContainsKey(pFIN) Then pFIN = "5|" & f.idDb.ToString
                        Dim str As clProprietaProgetto.STRUTTURA_STRUTTURE = progettoCorrente.IstanzaProprieta.DizionarioStrutture(pFIN)
                        ' The window term is built from f.Lunghezza and f.H. Example: thickness
                        ' 0.3 and a 2 x 1.5 window give 0.3 × 7 − 3 = −0.9. Two such windows sum
                        ' to nFin = 6, which is above 4, so the −1.8 total is added to Dimensione.
                        areaFinestre += stru.Spessore * (f.Lunghezza * 2 + f.H * 2) - (f.Lunghezza * f.H)
                        nFin += f.Lunghezza * f.H
                End Select
            Next

            resVPPT = Dimensione
            If nPorte > 4 Then resVPPT += areaPorte
            If nFin > 4 Then resVPPT += areaFinestre
        Else
            resVPPT = Dimensione
        End If
        Return resVPPT
    End Function
#End Region

    ''' <summary>
    ''' Hides every layer first and then turns on only "Coperture" and "Locali" as requested. The
    ''' order matters: reversing it would hide the two chosen layers again.
    ''' </summary>
    Public Sub Setta3D_CoperturaLocali(ByVal copertura As Boolean, ByVal locali As Boolean)
        On Error Resume Next
        For z As Integer = 0 To pEdificio.Layers.Count - 1
            With pEdificio.Layers(z)
                .Visibile = False
            End With
        Next
        pEdificio.Layers.SetLayerVisibile("Coperture", copertura)
        pEdificio.Layers.SetLayerVisibile("Locali", locali)
    End Sub
    Public Sub Setta3D_AccendiTuttiILayers()
        On Error Resume Next
        ' Errors raised while switching the layers on are skipped by On Error Resume Next.
        pEdificio.Layers.AccendiTutti()
    End Sub
    Public Sub Setta3D_SoloPianoCorrente(ByVal valore As Boolean)
        ' Only stores the flag; this method does not refresh the view.
        p3dSoloPianoCorrente = valore
    End Sub
    ''' <summary>
    ''' Saves the current view as an image file and returns its path. In 3D mode the viewport is
    ''' rendered through the clipboard; otherwise the 2D plan is exported. Unless SkipAllegati is
    ''' set, the file is also registered as an attachment and the views panel is reloaded.
    ''' pSostenibilita raises the file-name rotation from 4 slots to 100.
    ''' </summary>
    Public Function Immagine_Salva(Optional ByVal silente As Boolean = False, Optional ByVal SkipAllegati As Boolean = False) As String
        On Error Resume Next
        Dim nomefile As String
        Dim tipoImg As String

        If Not Viewport1 Is Nothing AndAlso btnInvolucro_3D_Checked Then
            ' A solid white background is set before the raster copy, so the captured image has a
            ' white backdrop instead of the viewport's usual background.
            Viewport1.ActiveViewport.Background.StyleMode = devDept.Graphics.backgroundStyleType.Solid
            Viewport1.ActiveViewport.Background.BottomColor = System.Drawing.Color.White
            Viewport1.ActiveViewport.Background.TopColor = System.Drawing.Color.White
            Viewport1.CopyToClipboardRaster()

            nomefile = Immagine_getNomeImg(pFolderTemp, "Allegati\datiedificio-view3d-", pSostenibilita)
            ' The image is read back from the clipboard and saved as PNG. The clipboard is then
            ' cleared so the capture does not remain there.
            Dim img As System.Drawing.Image = System.Windows.Forms.Clipboard.GetImage
            img.Save(nomefile, ImageFormat.Png)
            img.Dispose()
            System.Windows.Forms.Clipboard.Clear()
            tipoImg = "Prospetto 3D"
        Else
            nomefile = Immagine_getNomeImg(pFolderTemp, "Allegati\datiedificio-pianta2D-", pSostenibilita)
            ' The plan is written through SalvaJPG, but the path from Immagine_getNomeImg ends in
            ' .png.
            D2DImpianto.SalvaJPG(nomefile)
            tipoImg = "Prospetto in pianta"
        End If
        If Not SkipAllegati Then
            Dim cr As New Archivi.Allegati.clCollezione_Allegati
            Dim p As String = Path.Combine(pFolderTemp, "Allegati\Allegati.xml")
            ' An existing Allegati.xml is loaded first so that the new attachment is appended to
            ' the earlier ones rather than replacing them.
            If System.IO.File.Exists(p) Then
                cr.Carica(p)
            End If
            Dim ca As Archivi.Allegati.clAllegato = Archivi.ctrAllegati.NuovoAllegato(pFolderTemp, nomefile, tipoImg)
            If Not ca Is Nothing Then
                cr.Add(ca)
                cr.Salva(p)
            Else
                ' If no attachment object is created, the image just saved is deleted, so no
                ' unregistered file is left in the folder.
                System.IO.File.Delete(nomefile)
            End If
            ' Switches the right-hand group bar to the views group and reloads it, so the new
            ' image is listed.
            GroupBarDestra.SelectedItem = GROUP_VISTE
            ctrViste1.New_Load()
        End If
        Return nomefile
    End Function
    ''' <summary>
    ''' Captures the view exactly as Immagine_Salva does, always within the 4-slot rotation, and
    ''' opens the share dialog on the file. The dialog result is not acted on, and no attachment
    ''' entry is written.
    ''' </summary>
    Public Sub Immagine_Condividi(Optional ByVal silente As Boolean = False)
        On Error Resume Next
        Dim nomefile As String
        Dim s As String
        If Not Viewport1 Is Nothing AndAlso btnInvolucro_3D_Checked Then
            Viewport1.ActiveViewport.Background.StyleMode = devDept.Graphics.backgroundStyleType.Solid
            Viewport1.ActiveViewport.Background.BottomColor = System.Drawing.Color.White
            Viewport1.ActiveViewport.Background.TopColor = System.Drawing.Color.White
            Viewport1.CopyToClipboardRaster()

            nomefile = Immagine_getNomeImg(pFolderTemp, "Allegati\datiedificio-view3d-")
            Dim img As System.Drawing.Image = System.Windows.Forms.Clipboard.GetImage
            img.Save(nomefile, ImageFormat.Png)
            img.Dispose()
            System.Windows.Forms.Clipboard.Clear()
            s = "Prospetto 3D"
        Else
            nomefile = Immagine_getNomeImg(pFolderTemp, "Allegati\datiedificio-pianta2D-")
            D2DImpianto.SalvaJPG(nomefile)
            s = "Prospetto in pianta"
        End If
        ' The form is disposed explicitly after ShowDialog, since a modal form is not disposed
        ' when it closes.
        Dim frm As New Strumenti.frmCondividi(nomefile)
        If frm.ShowDialog = DialogResult.OK Then

        End If
        frm.Dispose()
    End Sub
    ''' <summary>
    ''' Chooses the path folder\nomefile + n + ".png", where n runs from 1 to 4, or to 100 when
    ''' senzalimite is set. nomefile may contain a subfolder such as "Allegati\". The first n with
    ''' no existing file is returned. If every slot exists, the slot with the oldest LastWriteTime
    ''' is returned so it can be overwritten. Example: files 1 to 4 exist and 2 is the oldest, so
    ''' slot 2 is returned; if only 1 and 2 exist, slot 3 is returned.
    ''' </summary>
    Public Shared Function Immagine_getNomeImg(ByVal folder As String, ByVal nomefile As String, Optional senzalimite As Boolean = False) As String
        On Error Resume Next
        Dim lpercorsofile As String = Path.Combine(folder, "{0}{1}.png")

        Dim filePiuVecchio As String = String.Empty
        Dim filespecifico As String = String.Empty
        Dim dataVecchia As Date = Date.MaxValue
        Dim resNomeFile As String = String.Empty
        Dim numeriFile As Integer = IIf(senzalimite, 100, 4)
        For i = 1 To numeriFile
            resNomeFile = String.Format(lpercorsofile, nomefile, i.ToString)
            ' When the loop exits early, resNomeFile holds a path that does not exist, so the test
            ' after the loop leaves it unchanged.
            If Not System.IO.File.Exists(resNomeFile) Then Exit For
            If My.Computer.FileSystem.GetFileInfo(resNomeFile).LastWriteTime < dataVecchia Then
                dataVecchia = My.Computer.FileSystem.GetFileInfo(resNomeFile).LastWriteTime
                filespecifico = resNomeFile
            End If
        Next
        ' This test is true only when the loop ran through every slot without finding a free one.
        ' resNomeFile is then the last slot and is replaced by the oldest file found.
        If System.IO.File.Exists(resNomeFile) Then
            resNomeFile = filespecifico
        End If

        Return resNomeFile
    End Function
End Class
End Namespace
