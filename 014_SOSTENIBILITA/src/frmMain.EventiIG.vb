' Handles the events raised by Ig1 on frmMain: adding an element, refreshing the lists of
' available structures, and normalising the archive. Every add handler follows one sequence: apply
' defaults to Ig1.StrutturaCorrente, pick a cmbPannello index, call Pannello_Cambia, refresh with
' Ig1.Aggiorna(False), then hand the current structure to the matching ctrInv control if it
' exists. The list handlers scan the shared gb_Strutture array from
' ClGlobal.prog.IstanzaProprieta, keep one kind of structure, and fill the combo with nodes built
' by Strutture_DammiNodo, whose pipe-delimited Name carries the structure data.
#Region "Options"
Option Strict Off
Option Explicit On
#End Region
#Region "Imports"
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.IG.IG
Imports TERMOLOG.Strumenti
#End Region
Partial Public Class frmMain
    Inherits Syncfusion.WinForms.Controls.SfForm

    ''' <summary>
    ''' Indices into cmbPannello used by the add handlers; the other add handlers pass their indices
    ''' as literals.
    ''' </summary>
    Private Const cmbCENTRALE As Integer = 10
    Private Const cmbSOLARETH As Integer = 15
    Private Const cmbSOLAREFV As Integer = 16

#Region "Eventi IG"
    ''' <summary>
    ''' Walks every structure on every level, reapplies defaults with the True flag, and rewrites
    ''' Verso to one of four values: windows always become "Esterno", "esterno" is kept, the two
    ''' internal cases become "Interno", and anything else becomes "Ambiente non climatizzato".
    ''' IO_RiconciliaArchivio runs once, after all levels are done.
    ''' </summary>
    Private Sub Ig1_ArmonizzaArchivio(sender As Object, e As EventArgs) Handles Ig1.ArmonizzaArchivio
        ' Any runtime error skips to the next statement, so one faulty structure does not stop the
        ' pass.
        On Error Resume Next
        Dim Struttura As ElementiGrafici.Struttura
        ' Upper bound is Count - 1, so a building with no levels gives -1 and the loop body never
        ' runs.
        Dim numLivelli As Integer = Ig1.pEdificio.Livelli.Count - 1
        Dim numStrutture As Integer
        Dim indexStrutture As Integer

        For indexLivelli As Integer = 0 To numLivelli
            numStrutture = Ig1.pEdificio.Livelli(indexLivelli).Strutture.Count - 1
            For indexStrutture = 0 To numStrutture
                Struttura = Ig1.pEdificio.Livelli(indexLivelli).Strutture(indexStrutture)
                ' Items that are not real structures keep their Verso and get no defaults.
                If Struttura.isStruttura = False Then Continue For
                IG_SettaDefaultSuStruttura(Struttura, True)

                ' Windows are forced to "Esterno" before their current Verso is examined.
                If Struttura.IsFinestra(False) = True Then
                    Struttura.Verso = "Esterno"
                    Continue For
                End If

                ' The comparison is on the lower-cased text, so "Esterno" and "ESTERNO" both match
                ' the first case.
                Select Case Struttura.Verso.ToLower
                    Case "esterno" : Continue For
                    Case "locale interno alla zona"
                    Case "edificio confinante riscaldato"
                    Case Else
                        Struttura.Verso = "Ambiente non climatizzato"
                        Continue For
                End Select

                Struttura.Verso = "Interno"
            Next
        Next


        IO_RiconciliaArchivio()

    End Sub
    ''' <summary>
    ''' The add handlers differ only in the panel index and the control that receives the structure;
    ''' the GUID and other event arguments are not read.
    ''' </summary>
    Private Sub Ig1_Add_CentraleGenerazione(ByVal GUID As String) Handles Ig1.Add_CentraleGenerazione
        ' The False flag here contrasts with the True used when the whole archive is harmonised.
        IG_SettaDefaultSuStruttura(Ig1.StrutturaCorrente, False)
        cmbPannello.SelectedIndex = cmbCENTRALE
        Pannello_Cambia()
        Ig1.Aggiorna(False)
        ' The panel control is only bound when it already exists; otherwise only the panel switch
        ' and refresh take place.
        If Not (ctrInvGeneratore Is Nothing) Then ctrInvGeneratore.Struttura = Ig1.StrutturaCorrente
    End Sub
    Private Sub Ig1_Add_Colonnina(ByVal GUID As String) Handles Ig1.Add_Colonnina
        IG_SettaDefaultSuStruttura(Ig1.StrutturaCorrente, False)
        ' Colonnina and Illuminazione select the same panel index but bind different controls.
        cmbPannello.SelectedIndex = cmbILLUMINAZIONE
        Pannello_Cambia()
        Ig1.Aggiorna(False)
        If Not (ctrInvColonnine Is Nothing) Then ctrInvColonnine.Oggetto = Ig1.StrutturaCorrente
    End Sub
    Private Sub Ig1_Add_Illuminazione(ByVal GUID As String) Handles Ig1.Add_Illuminazione
        IG_SettaDefaultSuStruttura(Ig1.StrutturaCorrente, False)
        cmbPannello.SelectedIndex = cmbILLUMINAZIONE
        Pannello_Cambia()
        Ig1.Aggiorna(False)
        If Not (ctrInvIlluminazione Is Nothing) Then ctrInvIlluminazione.Oggetto = Ig1.StrutturaCorrente
    End Sub
    Private Sub Ig1_Add_Add_PannelloTermico(GUID As String, idDB As Integer, mostraform As Boolean, guidMuro As String) Handles Ig1.Add_PannelloTermico
        IG_SettaDefaultSuStruttura(Ig1.StrutturaCorrente, False)
        cmbPannello.SelectedIndex = cmbSOLARETH
        Pannello_Cambia()
        Ig1.Aggiorna(False)
        If Not (ctrInvSolareTh Is Nothing) Then ctrInvSolareTh.Struttura = Ig1.StrutturaCorrente
    End Sub
    Private Sub Ig1_Add_Add_PannelloFotovoltaico(GUID As String, idDB As Integer, mostraform As Boolean, guidMuro As String) Handles Ig1.Add_PannelloFotovoltaico
        IG_SettaDefaultSuStruttura(Ig1.StrutturaCorrente, False)
        cmbPannello.SelectedIndex = cmbSOLAREFV
        Pannello_Cambia()
        Ig1.Aggiorna(False)
        If Not (ctrInvSolareFv Is Nothing) Then ctrInvSolareFv.Struttura = Ig1.StrutturaCorrente
    End Sub
    Private Sub Ig1_Add_Finestra(GUID As String, idDB As Integer, mostraform As Boolean) Handles Ig1.Add_Finestra
        IG_SettaDefaultSuStruttura(Ig1.StrutturaCorrente, False)
        ' A window taller than 2 is treated as reaching the floor: H = 2.1 sets HDaTerra to 0,
        ' while H = 2 keeps its height from the ground.
        If Ig1.StrutturaCorrente.H > 2 Then Ig1.StrutturaCorrente.HDaTerra = 0
        cmbPannello.SelectedIndex = 6 '6 = finestre rettangloari fisse porta,painelli fissi
        Pannello_Cambia()
        ' Unlike the other add handlers, the control is bound before Ig1.Aggiorna runs.
        If Not (ctrInvApertura Is Nothing) Then ctrInvApertura.Struttura = Ig1.StrutturaCorrente
        Ig1.Aggiorna(False)
    End Sub
    Private Sub Ig1_Add_Soffitto(GUID As String, idDB As Integer, mostraform As Boolean) Handles Ig1.Add_Soffitto
        On Error Resume Next
        IG_SettaDefaultSuStruttura(Ig1.StrutturaCorrente, False)
        cmbPannello.SelectedIndex = 9
        Pannello_Cambia()
        Ig1.Aggiorna(False)
        If ctrInvSoffitto IsNot Nothing Then ctrInvSoffitto.Struttura = Ig1.StrutturaCorrente
    End Sub
    Private Sub Ig1_Add_Pavimento(GUID As String, idDB As Integer, mostraform As Boolean) Handles Ig1.Add_Pavimento
        On Error Resume Next
        IG_SettaDefaultSuStruttura(Ig1.StrutturaCorrente, False)
        cmbPannello.SelectedIndex = 8
        Pannello_Cambia()
        Ig1.Aggiorna(False)
        If ctrInvPavimento IsNot Nothing Then ctrInvPavimento.Struttura = Ig1.StrutturaCorrente
    End Sub
    Private Sub Ig1_Add_Copetrura(GUID As String, idDB As Integer, mostraform As Boolean) Handles Ig1.Add_Copetrura
        On Error Resume Next
        IG_SettaDefaultSuStruttura(Ig1.StrutturaCorrente, False)
        cmbPannello.SelectedIndex = 7
        Pannello_Cambia()
        Ig1.Aggiorna(False)
        If ctrInvCopertura IsNot Nothing Then ctrInvCopertura.Struttura = Ig1.StrutturaCorrente
    End Sub
    Private Sub Ig1_Add_Parete(GUID As String, idDB As Integer, mostraform As Boolean, tramezzo As Boolean) Handles Ig1.Add_Muro
        On Error Resume Next
        ' Walls get a fixed light grey fill (RGB 224, 228, 232) before defaults are applied.
        Ig1.StrutturaCorrente.Grafica.CreaBrushSolido(System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(232, Byte), Integer)))
        IG_SettaDefaultSuStruttura(Ig1.StrutturaCorrente, False)
        cmbPannello.SelectedIndex = 5
        Pannello_Cambia()
        Ig1.Aggiorna(False)
        If ctrInvParete IsNot Nothing Then ctrInvParete.Struttura = Ig1.StrutturaCorrente
    End Sub
    ''' <summary>
    ''' Rooms get no defaults call; only the panel switch, refresh and binding happen.
    ''' </summary>
    Private Sub Ig1_Add_Locale(GUID As String, Area As Single, Altezza As Single) Handles Ig1.Add_Locale
        On Error Resume Next
        cmbPannello.SelectedIndex = 4
        Pannello_Cambia()
        Ig1.Aggiorna(False)
        If ctrInvLocale IsNot Nothing Then ctrInvLocale.Struttura = Ig1.StrutturaCorrente
    End Sub
    ''' <summary>
    ''' Fills the combo with wall structures, both precalculated and opaque, then prepares the
    ''' toolbar for "pareti".
    ''' </summary>
    Private Sub Ig1_Aggiorna_Muri(Combo As ComboBox) Handles Ig1.Aggiorna_Muri
        On Error Resume Next
        ' The structure list is built lazily the first time a combo is filled while it is empty.
        If ClGlobal.prog.IstanzaProprieta.gb_numStrutture = 0 Then initStrutture()
        Combo.Items.Clear()
        Dim TN As New TreeNode
        Dim i As Integer = ClGlobal.prog.IstanzaProprieta.gb_numStrutture
        ' gb_Strutture is read from index 1 to gb_numStrutture, so the array is treated as
        ' one-based.
        For j As Integer = 1 To i
            With ClGlobal.prog.IstanzaProprieta.gb_Strutture(j)
                ' Types other than precalculated and opaque match no case and are left out of the
                ' combo.
                Select Case .Tipo
                    Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                        If .TipoPrecalcolata <> clProprietaProgetto.E_TIPO_PRECALCOLATA.PARETE Then Continue For
                        ' The table tag passed here is the first field of the node Name, so
                        ' consumers can tell precalculated from opaque entries.
                        Combo.Items.Add(Strutture_DammiNodo(j, tbPRECALCOLATA, chiavePARETE))
                    Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                        If .TipoOpaca <> clProprietaProgetto.E_TIPO_OPACA.PARETE Then Continue For
                        Combo.Items.Add(Strutture_DammiNodo(j, tbOPACA, chiavePARETE))
                End Select
            End With
        Next
        Toolbar_PredisponiStruttura("pareti", clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA)
    End Sub
    ''' <summary>
    ''' Same filtering as the wall list, keeping only floor structures; the toolbar is prepared for
    ''' "solai".
    ''' </summary>
    Private Sub Ig1_Aggiorna_Pavimenti(Combo As ComboBox, terreno As Boolean) Handles Ig1.Aggiorna_Pavimenti
        On Error Resume Next
        If ClGlobal.prog.IstanzaProprieta.gb_numStrutture = 0 Then initStrutture()
        Combo.Items.Clear()
        Dim TN As New TreeNode
        Dim i As Integer = ClGlobal.prog.IstanzaProprieta.gb_numStrutture
        For j As Integer = 1 To i
            With ClGlobal.prog.IstanzaProprieta.gb_Strutture(j)
                Select Case .Tipo
                    Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                        If .TipoPrecalcolata <> clProprietaProgetto.E_TIPO_PRECALCOLATA.PAVIMENTO Then Continue For
                        Combo.Items.Add(Strutture_DammiNodo(j, tbPRECALCOLATA, chiavePAVIMENTO))
                    Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                        If .TipoOpaca <> clProprietaProgetto.E_TIPO_OPACA.PAVIMENTO Then Continue For
                        Combo.Items.Add(Strutture_DammiNodo(j, tbOPACA, chiavePAVIMENTO))
                End Select
            End With
        Next
        Toolbar_PredisponiStruttura("solai", clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA)
    End Sub
    Private Sub Ig1_Aggiorna_Soffitti(Combo As ComboBox) Handles Ig1.Aggiorna_Soffitti
        On Error Resume Next
        If ClGlobal.prog.IstanzaProprieta.gb_numStrutture = 0 Then initStrutture()
        Combo.Items.Clear()
        Dim TN As New TreeNode
        ' In ceiling insertion mode the combo lists ceilings; in any other mode it lists roof
        ' structures instead, both under the "solai" toolbar.
        If Ig1.p_Modo = TERMOLOG.IG.IG.E_MODO.E_INSERT_SOFFITTO Then
            Dim i As Integer = ClGlobal.prog.IstanzaProprieta.gb_numStrutture
            For j As Integer = 1 To i
                With ClGlobal.prog.IstanzaProprieta.gb_Strutture(j)
                    Select Case .Tipo
                        Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                            If .TipoPrecalcolata <> clProprietaProgetto.E_TIPO_PRECALCOLATA.SOFFITTO Then Continue For
                            Combo.Items.Add(Strutture_DammiNodo(j, tbPRECALCOLATA, chiaveSOFFITTO))
                        Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                            If .TipoOpaca <> clProprietaProgetto.E_TIPO_OPACA.SOFFITTO Then Continue For
                            Combo.Items.Add(Strutture_DammiNodo(j, tbOPACA, chiaveSOFFITTO))
                    End Select
                End With
            Next
        Else
            Dim i As Integer = ClGlobal.prog.IstanzaProprieta.gb_numStrutture
            For j As Integer = 1 To i
                With ClGlobal.prog.IstanzaProprieta.gb_Strutture(j)
                    Select Case .Tipo
                        Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                            If .TipoPrecalcolata <> clProprietaProgetto.E_TIPO_PRECALCOLATA.COPERTURA Then Continue For
                            Combo.Items.Add(Strutture_DammiNodo(j, tbPRECALCOLATA, chiaveCOPERTURA))
                        Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                            If .TipoOpaca <> clProprietaProgetto.E_TIPO_OPACA.COPERTURA Then Continue For
                            Combo.Items.Add(Strutture_DammiNodo(j, tbOPACA, chiaveCOPERTURA))
                    End Select
                End With
            Next
        End If
        Toolbar_PredisponiStruttura("solai", clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA)
    End Sub
    ''' <summary>
    ''' Only structures whose type is FINESTRA are listed, with no sub-type filter.
    ''' </summary>
    Private Sub Ig1_Aggiorna_Finestre(Combo As ComboBox) Handles Ig1.Aggiorna_Finestre
        On Error Resume Next
        If ClGlobal.prog.IstanzaProprieta.gb_numStrutture = 0 Then initStrutture()
        Combo.Items.Clear()
        Dim TN As New TreeNode
        Dim i As Integer = ClGlobal.prog.IstanzaProprieta.gb_numStrutture
        For j As Integer = 1 To i
            With ClGlobal.prog.IstanzaProprieta.gb_Strutture(j)
                Select Case .Tipo
                    Case clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                        Combo.Items.Add(Strutture_DammiNodo(j, tbFINESTRA, chiaveFINESTRA))
                    Case Else
                        Continue For
                End Select
            End With
        Next
        Toolbar_PredisponiStruttura("finestre", clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA)
    End Sub
#End Region

    ''' <summary>
    ''' Builds the combo node for structure j: Text shows name, formatted U and the abbreviated
    ''' side, Tag holds the key, and Name packs twelve pipe-separated fields: table, id, GUID,
    ''' thickness, height, base, U, GUIDStruttura, area, non-rectangular flag, verso, schermo_Opaca.
    ''' </summary>
    Public Shared Function Strutture_DammiNodo(j As Integer, tipoTB As String, chiave As String) As TreeNode
        ' If an error occurs, the partly filled node is still returned rather than raising.
        On Error Resume Next
        Strutture_DammiNodo = New TreeNode
        With ClGlobal.prog.IstanzaProprieta.gb_Strutture(j)
            Strutture_DammiNodo.Text = .Nome & " [U = " & Format(.U, Formattazione.FormatU) & "] - [" & .versoAbbr & "]"
            ' Numbers are joined with the & operator, so their text follows the current culture; a
            ' value containing "|" would shift the field positions readers rely on.
            Strutture_DammiNodo.Name = tipoTB & "|" & .id & "|" & .GUID & "|" & .spessore & "|" & .altezza & "|" & .base & "|" & .U & "|" & .GUIDStruttura
            If tipoTB = tbFINESTRA Then
                ' A window appends area and "1" or "0" for non-rectangular; for example an area of
                ' 3.5 with the flag set adds "|3.5|1|".
                Strutture_DammiNodo.Name &= "|" & .Area & "|" & IIf(.FinestraNonRettangolare, "1", "0") & "|"
            Else
                ' Non-window nodes use "-" placeholders, so every Name keeps the same field count.
                Strutture_DammiNodo.Name &= "|-|-|"
            End If
            Strutture_DammiNodo.Name &= .verso & "|" & .schermo_Opaca.ToString()
            Strutture_DammiNodo.Tag = chiave
        End With
    End Function
End Class
