Imports TERMOLOG.Archivi.ElementiGrafici

''' <summary>
''' The members of frmMain that its pieces call and that no piece holds: the right-hand panel switch, the drawing
''' toolbar helpers, the structures' default sustainability data and style, and the panels' events with no handler.
''' </summary>
Partial Public Class frmMain

    ''' <summary>
    ''' The right-hand panels, numbered as the items of cmbPannello.
    ''' </summary>
    Private Enum E_PANNELLI
        E_PRG_DatiGenerali = 0
        E_EDIFICIO_geometria = 1
        E_EDIFICIO_AltriDati = 2
        E_INVOLUCRO_LOCALE = 4
        E_INVOLUCRO_PARETI = 5
        E_INVOLUCRO_APERTURA = 6
        E_INVOLUCRO_COPERTURA = 7
        E_INVOLUCRO_PAVIMENTO = 8
        E_INVOLUCRO_SOFFITTO = 9
        E_GENERAZIONE_generazione = 10
        E_GENERAZIONE_SolareTermico = 15
        E_GENERAZIONE_solareFotovoltaico = 16
        E_UTILIZZATORI_Colonnine = 17
        E_UTILIZZATORI_Illuminazione = 18
        E_COMMENTO = 20
        E_IMMAGINE = 21
    End Enum

    ''' <summary>
    ''' The project file, kept where the other programs keep theirs (Archivi.Globale).
    ''' </summary>
    Private Shared Property nomeFileSostenibilita As String
        Get
            Return TERMOLOG.Archivi.Globale.nomeFileSostenibilita
        End Get
        Set(value As String)
            TERMOLOG.Archivi.Globale.nomeFileSostenibilita = value
        End Set
    End Property

    ''' <summary>
    ''' Shows the panel chosen in cmbPannello in the right-hand area and remembers it (pLastPannello).
    ''' </summary>
    Private Sub Pannello_Cambia()
        On Error Resume Next
        pLastPannello = cmbPannello.SelectedIndex
        Dim ctr As Control = Nothing
        Select Case pLastPannello
            Case cmbPROGETTO
                If ctrProgetto Is Nothing Then
                    ctrProgetto = New ctrDatiGenerali
                    ctrProgetto.CreateControl()
                    ctrProgetto.BackColor = pColorePannelli2
                    ctrProgetto.Dock = DockStyle.Fill
                    PanelRightControlli.Controls.Add(ctrProgetto)
                End If
                ctrProgetto.New_Load()
                ctr = ctrProgetto
            Case cmbEDIFICIO : Edificio_CreaControllo() : ctr = ctrEdificio
            Case cmbPROGETTOALTRO : Edificio_Altro_CreaControllo() : ctr = ctrEdificioAltriDati
            Case cmbLOCALE : LOCALE_CreaControllo() : ctr = ctrInvLocale
            Case cmbPARETE : PARETE_CreaControllo() : ctr = ctrInvParete
            Case cmbAPERTURA : APERTURA_CreaControllo() : ctr = ctrInvApertura
            Case cmbCOPERTURA : COPERTURA_CreaControllo() : ctr = ctrInvCopertura
            Case cmbPAVIMENTO : PAVIMENTO_CreaControllo() : ctr = ctrInvPavimento
            Case cmbSOFFITTO : SOFFITTO_CreaControllo() : ctr = ctrInvSoffitto
            Case cmbCENTRALE : CENTRALE_CreaControllo() : ctr = ctrInvGeneratore
            Case cmbSOLARETH : SOLARETH_CreaControllo() : ctr = ctrInvSolareTh
            Case cmbSOLAREFV : SOLAREFv_CreaControllo() : ctr = ctrInvSolareFv
            Case cmbCOLONNINE : COLONNINE_CreaControllo() : ctr = ctrInvColonnine
            Case cmbILLUMINAZIONE : ILLUMINAZIONE_CreaControllo() : ctr = ctrInvIlluminazione
            Case cmbCOMMENTO : COMMENTO_CreaControllo() : ctr = ctrInvCommento
            Case cmbIMMAGINE : immagine_CreaControllo() : ctr = ctrInvImmagine
            Case cmbHELP : AIUTO_CreaControllo() : ctr = ctrAiuto1
            Case cmbCALCOLO : ctr = ctrRisultati
        End Select
        pPannelloCorrente = ctr
        pPannelloCorrenteEsterno = False
        If ctr IsNot Nothing Then
            ctr.Visible = True
            ctr.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Closes the drawing toolbar's pop-up panels (snaps, zoom, 3D, graphics, structures archive).
    ''' </summary>
    Private Sub IG_SpegniToolbar()
        On Error Resume Next
        For Each p As Control In New Control() {ctrPannello_Snap, ctrPannello_Zoom, ctrPannello_3D, ctrPannello_Grafica, ctrPannello_Archivio, ctrPannello_ArchivioS}
            If p IsNot Nothing Then p.Visible = False
        Next
    End Sub

    ''' <summary>
    ''' Unchecks the drawing toolbar's buttons, all but the one clicked (sender).
    ''' </summary>
    Private Sub IG_TogliCheck(ByVal sender As Object)
        On Error Resume Next
        For Each pannello As Control In New Control() {PanelDisegno_Comandi, PanelDisegno_Comandi2, PanelDisegno_Involucro, PanelDisegno_InvolucroExt}
            If pannello Is Nothing Then Continue For
            For Each c As Control In pannello.Controls
                If c IsNot sender AndAlso TypeOf c Is DevComponents.DotNetBar.ButtonX Then CType(c, DevComponents.DotNetBar.ButtonX).Checked = False
            Next
        Next
    End Sub

    ''' <summary>
    ''' Gives a structure the default sustainability data (Proprietà.Dizionario: ten ";"-separated fields, all 0, the
    ''' longest the panels write). With soloMancanti, data already there stay and only missing fields are added.
    ''' </summary>
    Private Sub IG_SettaDefaultSuStruttura(ByVal s As Struttura, Optional ByVal soloMancanti As Boolean = False)
        On Error Resume Next
        If s Is Nothing Then Exit Sub
        Dim campi As New List(Of String)
        If soloMancanti AndAlso s.Proprietà.Dizionario <> "" Then campi.AddRange(s.Proprietà.Dizionario.Split(";"c))
        While campi.Count < 10
            campi.Add("0")
        End While
        s.Proprietà.Dizionario = String.Join(";", campi)
    End Sub

    ''' <summary>
    ''' After the sustainability data of some structures changed, the drawing shows them with their new style: the
    ''' selection (the structures changed) is cleared and the drawing redrawn.
    ''' </summary>
    Private Sub IG_resettaStile(Optional ByVal selezionati As Boolean = True)
        On Error Resume Next
        If selezionati Then Ig1.Selezione_SelezionaTutto(False)
        Modificato = True
        Ig1.Aggiorna(True)
    End Sub

    Private Sub ctrEdificio_Aggiornato(sender As Object, e As EventArgs) Handles ctrEdificio.Aggiornato
        ' the building data changed: the project is to be saved and calculated again
        Modificato = True
        ilProgetto.Calcolato = False
    End Sub

    Private Sub ctrInv_AggiornaStile(sender As Object, e As EventArgs) Handles ctrInvApertura.AggiornaStile, ctrInvCopertura.AggiornaStile, ctrInvParete.AggiornaStile, ctrInvPavimento.AggiornaStile, ctrInvSoffitto.AggiornaStile
        ' an element panel changed what the drawing shows of its element (insulation, colour, shading)
        IG_resettaStile(False)
    End Sub

    Private Sub ctrInvCopertura_Modifica(ByVal guid As String, ByVal idDB As Integer) Handles ctrInvCopertura.Modifica
        ' the roof's other data: the drawing's own editor of the structure selected
        Ig1.Modifica_Modifica(False)
        Ig1.Aggiorna(False)
    End Sub


    ''' <summary>
    ''' Ctrl+V with something copied outside the program: a picture becomes the level's background picture, a DXF
    ''' file copied in a folder its background drawing.
    ''' </summary>
    Private Sub IG_IncollaDaEsterno()
        On Error Resume Next
        If Clipboard.ContainsImage Then
            Dim nome As String = IO.Path.Combine(ClGlobal.folderTemp, "incolla.png")
            Clipboard.GetImage.Save(nome, System.Drawing.Imaging.ImageFormat.Png)
            Ig1.IMG_Importa(nome, 1, 0, 0, New TERMOLOG.Archivi.DXF.SfondoDXF, True)
        ElseIf Clipboard.ContainsFileDropList Then
            For Each f As String In Clipboard.GetFileDropList
                If IO.Path.GetExtension(f).ToLower = ".dxf" Then
                    Ig1.DXF_Importa(f, 1, False, "")
                    Exit For
                End If
            Next
        End If
    End Sub

    Private Sub Licenza()
        ' the licence program (licenza.exe beside the program), as the other programs start it
        TERMOLOG.Strumenti.Abilitazione.AvviaLicenza(True, False)
    End Sub

End Class
