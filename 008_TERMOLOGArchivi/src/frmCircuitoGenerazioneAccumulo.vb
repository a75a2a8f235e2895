''' <summary>
''' Dialog that edits a heat generator's link to a buffer storage tank and its generation–storage
''' circuit, including that circuit's pipe list. The constructor loads the candidate tanks and the
''' circuit type choices, then copies the generator's current values into the controls. The pipes
''' are cloned into a working collection that the toolbar, the grid and the pipe dialog edit.
''' Nothing is written back to the generator until OK passes its checks and calls Registra, which
''' also replaces the generator's pipe list with that collection; Cancel writes nothing back. Every
''' pipe action ends by rebuilding the grid from the collection, so grid rows and collection indexes
''' stay aligned.
''' </summary>
Public Class frmCircuitoGenerazioneAccumulo

  ''' <summary>
  ''' Generator being edited. The constructor and Mostra read it, and only Registra writes to it.
  ''' </summary>
  Public gen_XML As clGeneratoreBase_XML
  Private Edificio As Edificio.Edificio
  Private progettoCorrente As clProgetto
  ''' <summary>
  ''' Kept only to pass on, together with progettoCorrente, to the pipe dialog frm_Tubo.
  ''' </summary>
  Dim folderTemp As String = ""
  ''' <summary>
  ''' Working copy of the generator's circuit pipes; the grid shows this collection and Registra
  ''' assigns it back on OK.
  ''' </summary>
  Dim collTubi As clCollezioneTubazioni

  ''' <summary>
  ''' Reads and writes the checkbox directly. Setting a different value fires its CheckedChanged
  ''' handler, but the generator only receives the value through Registra.
  ''' </summary>
  Public Property AccumuloPresente As Boolean
    Get
      Return chkAccumuloPresente.Checked
    End Get
    Set(value As Boolean)
      chkAccumuloPresente.Checked = value
    End Set
  End Property

  Public Sub New(_Edificio As Edificio.Edificio,
                 _progettoCorrente As clProgetto,
                 _folderTemp As String,
                 _gen_XML As clGeneratoreBase_XML)

    ' Chiamata richiesta da Progettazione Windows Form.
    InitializeComponent()

    Edificio = _Edificio
    progettoCorrente = _progettoCorrente
    folderTemp = _folderTemp
    gen_XML = _gen_XML

    'Disabilitazione della bolla nelle cogenerazioni
    Select Case gen_XML.categoria
      ' A cogeneration unit gets no storage option here, so the checkbox is hidden; every other
      ' listed category leaves the form as designed.
      Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
        chkAccumuloPresente.Visible = False
      Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA,
           clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA_INTEGRATIVO
        Exit Select
      Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.INDEFINITO,
           clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE,
           clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE,
           clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE,
           clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE,
           clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
        Exit Select
    End Select

    ' Gives the pipe toolbar the flat look from Strumenti.
    Me.ToolStrip1.Renderer = New Strumenti.MyRendererToolbarPiatta

    ' CaricaCombo must run before Mostra, because Mostra selects the stored tank among the combo
    ' items and sets the circuit type index, and both need the items to be loaded first.
    CaricaCombo()

    Mostra()

  End Sub

  Private Sub Mostra()
    ' With On Error Resume Next, any step that raises is skipped and the remaining fields are
    ' still loaded.
    On Error Resume Next

    'ISTR. XML->FI
    chkAccumuloPresente.Checked = gen_XML.boolHoAccumulo_2013
    ' Items are tank objects, so the stored tank is found by GUID. With no match, the first item
    ' preselected by CaricaCombo stays selected.
    If gen_XML.GUID_ACCUMULO_2013 <> "" Then
      For Each _accumulo As cl_Accumulo In cmbAccumulo.Items
        If _accumulo.GUID = gen_XML.GUID_ACCUMULO_2013 Then
          cmbAccumulo.SelectedItem = _accumulo
          Exit For
        End If
      Next
    End If

    ' Only plain biomass generators carry the inertial-storage flag, hence the cast. Every other
    ' category, including integrative biomass, shows the box unchecked.
    If gen_XML.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA Then
      chkAccumuloInerziale.Checked = CType(gen_XML, clGeneratore_Biomassa).boolHoAccumuloInerziale_2013
    Else
      chkAccumuloInerziale.Checked = False
    End If

    chkHoCircuito_GS.Checked = gen_XML.boolHoCircuito_GS_2013
    txtWauxGS.Text = Format(gen_XML.Aux_Waux_GS_2013, "#,##0.0")
    txtFiGS.Text = Format(gen_XML.Fi_GS_2013, "#,##0.0")
    ' The enum value is used as the position among the three items loaded by CaricaCombo, and
    ' Registra converts the index back the same way.
    cmbTipoGS.SelectedIndex = gen_XML.TipoCircuito_GS_2013
    ' Copying the pipes means adding, editing or deleting in the grid touches only collTubi until
    ' Registra hands it to the generator.
    collTubi = New clCollezioneTubazioni
    For i As Integer = 0 To gen_XML.Tubazioni_GS_2013.Count - 1
      collTubi.Add(CType(gen_XML.Tubazioni_GS_2013(i).Clone, clTubazione))
      ' Clone makes a new pipe with a new GUID and a "Copia di" name; these copies keep both.
      collTubi(i).GUID = gen_XML.Tubazioni_GS_2013(i).GUID
      collTubi(i).Descrizione = gen_XML.Tubazioni_GS_2013(i).Descrizione
    Next

    Mostra_Tubazioni()

  End Sub

  ''' <summary>
  ''' Called only from OK_Button_Click after its checks pass. A checked storage box therefore comes
  ''' with a combo selection, and both text boxes hold numbers.
  ''' </summary>
  Private Sub Registra()
    On Error Resume Next

    'FI->ISTR. XML
    gen_XML.boolHoAccumulo_2013 = chkAccumuloPresente.Checked

    If gen_XML.boolHoAccumulo_2013 Then
      gen_XML.GUID_ACCUMULO_2013 = CType(cmbAccumulo.SelectedItem, cl_Accumulo).GUID
    Else
      ' With no tank, the GUID is cleared so the generator keeps no reference to a previously
      ' chosen one.
      gen_XML.GUID_ACCUMULO_2013 = ""
    End If

    If gen_XML.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA Then
      CType(gen_XML, clGeneratore_Biomassa).boolHoAccumuloInerziale_2013 = chkAccumuloInerziale.Checked
    End If

    gen_XML.boolHoCircuito_GS_2013 = chkHoCircuito_GS.Checked
    ' The IsNumeric checks in OK_Button_Click guard these two conversions.
    gen_XML.Aux_Waux_GS_2013 = CType(txtWauxGS.Text, Double)
    gen_XML.Fi_GS_2013 = CType(txtFiGS.Text, Double)
    gen_XML.TipoCircuito_GS_2013 = CType(cmbTipoGS.SelectedIndex, clGeneratoreBase_XML.E_TIPO_CIRCUITO_GS)
    ' The whole list is replaced, so pipes deleted in the grid leave the generator here and not
    ' before.
    gen_XML.Tubazioni_GS_2013 = collTubi

  End Sub

  ''' <summary>
  ''' Fills the tank combo from the storage of the plant this generator belongs to, then loads the
  ''' fixed circuit type choices.
  ''' </summary>
  Private Sub CaricaCombo()
    On Error Resume Next

    'recupero le impostazioni
    Dim elenco As New cl_CollezioneAccumulo

    ' The owning plant is found by the generator's GUID_appartenenza. Its service decides which
    ' installation systems (heating, hot water, cooling) supply candidate tanks, and each system
    ' is asked only if it reports having tanks.
    Dim cent As cl_CentraleTermica = Edificio.CentraliTermiche.Find(gen_XML.GUID_appartenenza)
    Select Case cent.Servizio
      Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
        If Edificio.Get_SistemaImpiantistico_HaAccumuli(clDati.E_SINGOLO_SERVIZIO.H, cent.GUID_SI_H) Then
          elenco = Edificio.Get_Accumuli_di_SistemaImpiantistico(clDati.E_SINGOLO_SERVIZIO.H, cent.GUID_SI_H, "STATODIFATTO")
        End If

      Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
        If Edificio.Get_SistemaImpiantistico_HaAccumuli(clDati.E_SINGOLO_SERVIZIO.W, cent.GUID_SI_W) Then
          elenco = Edificio.Get_Accumuli_di_SistemaImpiantistico(clDati.E_SINGOLO_SERVIZIO.W, cent.GUID_SI_W, "STATODIFATTO")
        End If

      ' Combined services merge each system's tanks into elenco, skipping any already there, so a
      ' tank shared by two services appears once.
      Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
        Dim elencoW As cl_CollezioneAccumulo = Nothing
        If Edificio.Get_SistemaImpiantistico_HaAccumuli(clDati.E_SINGOLO_SERVIZIO.H, cent.GUID_SI_H) Then
          elenco = Edificio.Get_Accumuli_di_SistemaImpiantistico(clDati.E_SINGOLO_SERVIZIO.H, cent.GUID_SI_H, "STATODIFATTO")
        End If
        If Edificio.Get_SistemaImpiantistico_HaAccumuli(clDati.E_SINGOLO_SERVIZIO.W, cent.GUID_SI_W) Then
          elencoW = Edificio.Get_Accumuli_di_SistemaImpiantistico(clDati.E_SINGOLO_SERVIZIO.W, cent.GUID_SI_W, "STATODIFATTO")
        End If
        For Each item As cl_Accumulo In elencoW
          If elenco.Contains(item) = False Then elenco.Add(item)
        Next
        elencoW = Nothing

      Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC
        Dim elencoC As cl_CollezioneAccumulo = Nothing
        If Edificio.Get_SistemaImpiantistico_HaAccumuli(clDati.E_SINGOLO_SERVIZIO.H, cent.GUID_SI_H) Then
          elenco = Edificio.Get_Accumuli_di_SistemaImpiantistico(clDati.E_SINGOLO_SERVIZIO.H, cent.GUID_SI_H, "STATODIFATTO")
        End If
        If Edificio.Get_SistemaImpiantistico_HaAccumuli(clDati.E_SINGOLO_SERVIZIO.C, cent.GUID_SI_C) Then
          elencoC = Edificio.Get_Accumuli_di_SistemaImpiantistico(clDati.E_SINGOLO_SERVIZIO.C, cent.GUID_SI_C, "STATODIFATTO")
        End If
        For Each item As cl_Accumulo In elencoC
          If elenco.Contains(item) = False Then elenco.Add(item)
        Next
        elencoC = Nothing

      ' For heating, cooling and hot water, cooling tanks are merged before hot-water tanks, which
      ' sets their order in the combo.
      Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW
        Dim elencoW As cl_CollezioneAccumulo = Nothing
        If Edificio.Get_SistemaImpiantistico_HaAccumuli(clDati.E_SINGOLO_SERVIZIO.H, cent.GUID_SI_H) Then
          elenco = Edificio.Get_Accumuli_di_SistemaImpiantistico(clDati.E_SINGOLO_SERVIZIO.H, cent.GUID_SI_H, "STATODIFATTO")
        End If
        Dim elencoC As cl_CollezioneAccumulo = Nothing
        If Edificio.Get_SistemaImpiantistico_HaAccumuli(clDati.E_SINGOLO_SERVIZIO.W, cent.GUID_SI_W) Then
          elencoW = Edificio.Get_Accumuli_di_SistemaImpiantistico(clDati.E_SINGOLO_SERVIZIO.W, cent.GUID_SI_W, "STATODIFATTO")
        End If
        If Edificio.Get_SistemaImpiantistico_HaAccumuli(clDati.E_SINGOLO_SERVIZIO.C, cent.GUID_SI_C) Then
          elencoC = Edificio.Get_Accumuli_di_SistemaImpiantistico(clDati.E_SINGOLO_SERVIZIO.C, cent.GUID_SI_C, "STATODIFATTO")
        End If
        For Each item As cl_Accumulo In elencoC
          If elenco.Contains(item) = False Then elenco.Add(item)
        Next
        For Each item As cl_Accumulo In elencoW
          If elenco.Contains(item) = False Then elenco.Add(item)
        Next
        elencoC = Nothing
        elencoW = Nothing

      Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
        If Edificio.Get_SistemaImpiantistico_HaAccumuli(clDati.E_SINGOLO_SERVIZIO.C, cent.GUID_SI_C) Then
          elenco = Edificio.Get_Accumuli_di_SistemaImpiantistico(clDati.E_SINGOLO_SERVIZIO.C, cent.GUID_SI_C, "STATODIFATTO")
        End If

    End Select


    ' Only Puffer tanks are offered, whatever the systems returned.
    For Each _Accumulo As cl_Accumulo In elenco
      If _Accumulo.Tipo = cl_Accumulo.E_TIPO.Puffer Then cmbAccumulo.Items.Add(_Accumulo)
    Next

    ' If the generator already points to a tank that the plant's systems do not list, the tank is
    ' looked up among all the building's tanks and appended. The existing choice can then still be
    ' shown and kept.
    If gen_XML.boolHoAccumulo_2013 AndAlso Not String.IsNullOrEmpty(gen_XML.GUID_ACCUMULO_2013) Then
      If elenco.Find(gen_XML.GUID_ACCUMULO_2013) Is Nothing Then
        Dim item As cl_Accumulo = Me.Edificio.Accumuli.Find(gen_XML.GUID_ACCUMULO_2013)
        If Not item Is Nothing Then
          cmbAccumulo.Items.Add(item)
        End If
      End If
    End If

    ' Items show their NameProperty text.
    cmbAccumulo.DisplayMember = "NameProperty"

    ' Preselects the first tank; Mostra replaces this when the generator's stored GUID matches an
    ' item.
    If cmbAccumulo.Items.Count > 0 Then cmbAccumulo.SelectedIndex = 0

    elenco = Nothing
    cent = Nothing
    '-----------------------
    cmbTipoGS.Items.Clear()
    ' Order matters: indexes 0, 1 and 2 map to E_TIPO_CIRCUITO_GS in Mostra and Registra, and only
    ' indexes above 0 enable the pipe list.
    cmbTipoGS.Items.Add("Inferiore o uguale a 5 metri con tubazioni isolate")
    cmbTipoGS.Items.Add("Inferiore o uguale a 5 metri con tubazioni non isolate")
    cmbTipoGS.Items.Add("Superiore a 5 metri")
    cmbTipoGS.SelectedIndex = 0

  End Sub

  ''' <summary>
  ''' Validates, saves through Registra and closes with OK. Any failed check shows a message and
  ''' leaves the dialog open with nothing saved.
  ''' </summary>
  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
    On Error Resume Next

    If chkAccumuloPresente.Checked Then
      If cmbAccumulo.SelectedIndex = -1 Then
        MsgBox(My.Resources.Attenzione_devi_specificare_un, MsgBoxStyle.Information, My.Resources.Attenzione)
        Exit Sub
      End If

      'Vedo se l'accumulo selezionato non è usato da un solare
      Dim GUID_accumulo As String = CType(cmbAccumulo.SelectedItem, cl_Accumulo).GUID

      ' A tank already used by a solar thermal system cannot also serve this generator. Any solar
      ' system that has a tank with the same GUID blocks OK.
      Dim s As Integer
      For s = 0 To Edificio.SolariTermici.Count - 1
        'Stesso accumulo:
        If Edificio.SolariTermici(s).boolHoAccumulo Then
          If Edificio.SolariTermici(s).GUID_ACCUMULO = GUID_accumulo Then
            MsgBox(My.Resources.Attenzione_hai_selezionato_un_, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
          End If
        End If
      Next

    End If

    ' Both numeric checks put focus back on the offending box so it can be corrected.
    If Not IsNumeric(txtWauxGS.Text) Then
      MsgBox("Valore non valido per la potenza ausiliaria.", vbInformation, My.Resources.Attenzione)
      txtWauxGS.Focus()
      Exit Sub
    End If

    If Not IsNumeric(txtFiGS.Text) Then
      MsgBox("Valore numerico non valido.", MsgBoxStyle.Information, My.Resources.Attenzione)
      txtFiGS.Focus()
      Exit Sub
    End If

    ' Registra runs only after every check has passed.
    Registra()

    Me.DialogResult = System.Windows.Forms.DialogResult.OK

    Me.Close()

  End Sub

  ''' <summary>
  ''' 46 and 44 are the character codes of '.' and ','. Either key becomes the program's decimal
  ''' separator, so with ',' as separator, typing 10.5 enters 10,5.
  ''' </summary>
  Private Sub frm_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
    If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
      If Not e.KeyChar.ToString.Equals(Strumenti.Programma.Sep_Dec) Then e.KeyChar = CChar(Strumenti.Programma.Sep_Dec)
    End If
  End Sub

  ''' <summary>
  ''' Enables the tank choice and the circuit panel only while a tank is present.
  ''' </summary>
  Private Sub chkAccumuloPresente_CheckedChanged(sender As Object, e As EventArgs) Handles chkAccumuloPresente.CheckedChanged
    On Error Resume Next
    lblAccumulo.Enabled = chkAccumuloPresente.Checked
    cmbAccumulo.Enabled = chkAccumuloPresente.Checked
    Panel_CircuitoGS.Enabled = chkAccumuloPresente.Checked

    ' Unchecking the tank also unchecks the circuit, whose own handler then disables the circuit
    ' details panel.
    If chkAccumuloPresente.Checked = False Then chkHoCircuito_GS.Checked = False

    ' The inertial option exists only for plain biomass generators and is visible only while a
    ' tank is present.
    If gen_XML.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA Then
      chkAccumuloInerziale.Visible = chkAccumuloPresente.Checked
    End If
  End Sub

  Private Sub cmbTipoGS_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoGS.SelectedIndexChanged
    ' Index 0, a short circuit with insulated pipes, needs no pipe list, so the pipe panel is
    ' enabled only for the other two types.
    PanelTubi.Enabled = cmbTipoGS.SelectedIndex > 0
  End Sub

  Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
    On Error Resume Next

    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

    Me.Close()

  End Sub

  Private Sub chkHoCircuito_GS_CheckedChanged(sender As Object, e As EventArgs) Handles chkHoCircuito_GS.CheckedChanged
    Panel_CircuitoGS_Dettagli.Enabled = chkHoCircuito_GS.Checked
  End Sub

#Region "TUBAZIONE GENERAZIONE"

  ''' <summary>
  ''' The toolbar buttons, double-click and the Delete key all lead to the same tubo_* routines.
  ''' </summary>
  Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
    tubo_add()
  End Sub

  Private Sub OpenToolStripButton_Click(sender As Object, e As EventArgs) Handles OpenToolStripButton.Click
    tubo_modifica()
  End Sub

  Private Sub CopyToolStripButton_Click(sender As Object, e As EventArgs) Handles CopyToolStripButton.Click
    tubo_duplica()
  End Sub

  Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
    tubo_elimina()
  End Sub

  Private Sub DeleteAllToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteAllToolStripButton.Click
    tubo_eliminaTutti()
  End Sub

  Private Sub tubo_add()
    On Error Resume Next
    ' A new pipe is tied to this generator's GUID_XML, the heating service and the
    ' generation–storage circuit. It joins collTubi only if the pipe dialog returns OK.
    Dim tmpTubo As New clTubazione(gen_XML.GUID_XML, ClGlobal.E_SERVIZIO.H, clTubazione.E_APPARTENENZA_2013.Di_Circuito_GS, "")
    Dim frm As New frm_Tubo(Edificio, tmpTubo, progettoCorrente, folderTemp)
    If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
      tmpTubo = frm.IlTubo
      collTubi.Add(tmpTubo)
      Mostra_Tubazioni()
    End If
    frm.Dispose()
    tmpTubo = Nothing
  End Sub

  Private Sub GridTubazioni_DoubleClick(sender As Object, e As EventArgs) Handles GridTubazioni.DoubleClick
    tubo_modifica()
  End Sub

  Private Sub GridTubazioni_KeyDown(sender As Object, e As KeyEventArgs) Handles GridTubazioni.KeyDown
    If e.KeyCode = Keys.Delete Then
      tubo_elimina()
      e.Handled = True
    End If
  End Sub

  ''' <summary>
  ''' Draws a silver border around the grid.
  ''' </summary>
  Private Sub GridTubazioni_Paint(sender As Object, e As PaintEventArgs) Handles GridTubazioni.Paint
    e.Graphics.DrawRectangle(Pens.Silver, 0, 0, GridTubazioni.Width - 1, GridTubazioni.Height - 1)
  End Sub

  ''' <summary>
  ''' Grid column indexes. Column 0 is hidden, and Item is a hidden column holding each row's index
  ''' in collTubi.
  ''' </summary>
  Private Enum E_COL_TUBO As Integer
    Descrizione = 1
    Lunghezza = 2
    Disposizione = 3
    U = 4
    Item = 5
  End Enum

  Private Sub tubo_duplica()
    On Error Resume Next
    ' The row's hidden Item cell gives the collTubi index; rows start at 1 under the header, so
    ' row 3 holds index 2. The placeholder row of an empty list has a blank Item cell, which this
    ' check rejects.
    Dim riga As Integer = GridTubazioni.CurrentCell.RowIndex
    If GridTubazioni.RowCount = 0 Or riga > GridTubazioni.RowCount Or GridTubazioni(riga, E_COL_TUBO.Item).Text = "" Then
      MsgBox(My.Resources.Selezionare_un_tubo_prima_di_p, MsgBoxStyle.Information, My.Resources.Attenzione)
      Exit Sub
    End If

    Dim itemTubo As clTubazione = collTubi(CType(GridTubazioni(riga, E_COL_TUBO.Item).CellValue, Integer))
    ' The duplicate is a clone edited in the pipe dialog and appended only on OK, so the original
    ' stays as it was.
    Dim tmpTubo As clTubazione = CType(itemTubo.Clone, clTubazione)

    Dim frm As New frm_Tubo(Edificio, tmpTubo, progettoCorrente, folderTemp)
    If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
      tmpTubo = frm.IlTubo
      collTubi.Add(tmpTubo)
      Mostra_Tubazioni()
    End If
    frm.Dispose()

    tmpTubo = Nothing
    itemTubo = Nothing
  End Sub

  Private Sub tubo_modifica()
    On Error Resume Next
    Dim riga As Integer = GridTubazioni.CurrentCell.RowIndex
    If GridTubazioni.RowCount = 0 Or riga > GridTubazioni.RowCount Or GridTubazioni(riga, E_COL_TUBO.Item).Text = "" Then
      MsgBox(My.Resources.Selezionare_un_tubo_prima_di_p, MsgBoxStyle.Information, My.Resources.Attenzione)
      Exit Sub
    End If

    Dim itemTubo As clTubazione = collTubi(CType(GridTubazioni(riga, E_COL_TUBO.Item).CellValue, Integer))
    ' The pipe held in collTubi is handed to the dialog, and on OK the grid is rebuilt from
    ' collTubi.
    Dim frm As New frm_Tubo(Edificio, itemTubo, progettoCorrente, folderTemp)
    If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
      itemTubo = frm.IlTubo
      Mostra_Tubazioni()
    End If
    frm.Dispose()
    itemTubo = Nothing
  End Sub

  Private Sub tubo_elimina()
    On Error Resume Next
    Dim riga As Integer = GridTubazioni.CurrentCell.RowIndex
    If GridTubazioni.RowCount = 0 Or riga > GridTubazioni.RowCount Or GridTubazioni(riga, E_COL_TUBO.Item).Text = "" Then
      MsgBox(My.Resources.Selezionare_un_tubo_prima_di_p, MsgBoxStyle.Information, My.Resources.Attenzione)
      Exit Sub
    End If

    ' The question is the resource prefix followed by the trimmed description and a closing "] ?".
    ' Answering No leaves the list unchanged.
    If MsgBox(My.Resources.Elimino_il_tubo & Trim(GridTubazioni(riga, E_COL_TUBO.Descrizione).Text) & "] ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub
    ' Removing a pipe shifts every later pipe down by one index. The rebuild below renumbers the
    ' Item cells before any other action reads them.
    collTubi.RemoveAt(CType(GridTubazioni(riga, E_COL_TUBO.Item).CellValue, Integer))

    Mostra_Tubazioni()
  End Sub

  Private Sub tubo_eliminaTutti()
    On Error Resume Next
    If GridTubazioni.RowCount = 0 Then Exit Sub
    ' After confirmation, every pipe in the working copy is removed and the grid falls back to its
    ' placeholder row.
    If MsgBox(My.Resources.Elimino_tutti_i_tubi, MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub
    collTubi.Clear()
    Mostra_Tubazioni()
  End Sub

  ''' <summary>
  ''' Rebuilds the grid layout on each redraw: base styles, no horizontal scrolling, hidden column
  ''' 0, five columns, and the header row only.
  ''' </summary>
  Private Sub InizializzaTabellaTubazioni()
    On Error Resume Next

    Strumenti.Griglia.initGriglia(GridTubazioni, Color.White, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(224, 224, 224)))
    Strumenti.Griglia.GrigliaDefaultAlignRight(GridTubazioni)
    Strumenti.Griglia.PulisciGriglia(GridTubazioni)
    GridTubazioni.HScrollBar.Maximum = 1
    If GridTubazioni.HScrollBar.InnerScrollBar IsNot Nothing Then
      GridTubazioni.HScrollBar.InnerScrollBar.Visible = False
    End If

    GridTubazioni.HScrollPixel = False
    GridTubazioni.HorizontalThumbTrack = False
    GridTubazioni.HScrollIncrement = 0

    GridTubazioni.NumberedRowHeaders = False

    GridTubazioni.HideCols.SetRange(0, 0, True)
    GridTubazioni.ColCount = 5
    GridTubazioni.RowCount = 1

    GridTubazioni(0, 1).Text = "Descrizione"
    GridTubazioni.ColStyles(1).CellValueType = GetType(String)
    GridTubazioni.ColStyles(1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

    GridTubazioni(0, 2).Text = "L [m]"
    GridTubazioni.ColStyles(2).CellValueType = GetType(Single)
    GridTubazioni.ColStyles(2).Format = "0.00"

    GridTubazioni(0, 3).Text = "Disposizione"
    GridTubazioni.ColStyles(3).CellValueType = GetType(String)
    GridTubazioni.ColStyles(3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

    GridTubazioni(0, 4).Text = "U [W/(mK)]"
    GridTubazioni.ColStyles(4).CellValueType = GetType(String)


    GridTubazioni(0, 5).Text = "Item"
    GridTubazioni.ColStyles(5).CellValueType = GetType(Integer)
    GridTubazioni.HideCols.SetRange(5, 5, True)

    ' Static cells are display-only, so pipes change only through the pipe dialog.
    GridTubazioni.BaseStylesMap.Item("Standard").StyleInfo.CellType = "Static"

    GridTubazioni.RowStyles(0).Font.Bold = True
    GridTubazioni.RowStyles(0).TextColor = Color.Gray


  End Sub

  Private Sub Mostra_Tubazioni()
    On Error Resume Next

    ' Painting is suspended until EndUpdate, after the rows, sizes and header styles are all set.
    GridTubazioni.BeginUpdate()

    InizializzaTabellaTubazioni()
    Dim riga As Integer = 0

    ' An empty list gets a single italic placeholder row with no Item value, then jumps straight
    ' to sizing and header styling.
    If collTubi.Count = 0 Then
      riga += 1
      GridTubazioni.RowCount = riga
      GridTubazioni(riga, 1).Text = My.Resources.Nessuna_tubazione_presente
      GridTubazioni(riga, 1).Font.Italic = True
      GoTo conclusione
    End If

    For i = 0 To collTubi.Count - 1

      Dim itemTubo As clTubazione = collTubi(i)

      riga += 1
      GridTubazioni.RowCount = riga

      GridTubazioni(riga, E_COL_TUBO.Descrizione).Text = itemTubo.Descrizione
      GridTubazioni(riga, E_COL_TUBO.Descrizione).Font.Italic = False

      ' The displayed length adds allowances to the stored length: ×1.1 for line supports, then
      ' +0.6 for a mixing valve, +0.3 for a circulation pump and +0.1 for a flange. A 10 m pipe
      ' with all four shows 10×1.1+0.6+0.3+0.1 = 12.00 m, while the pipe itself keeps 10.
      Dim L As Double = itemTubo.Lunghezza
      If itemTubo.chkStaffaggiLinea Then L *= 1.1
      If itemTubo.chkValvolaMiscelatrice Then L += 0.6
      If itemTubo.chkPompaCircolazione Then L += 0.3
      If itemTubo.chkFlangiaBocchettone Then L += 0.1

      GridTubazioni(riga, E_COL_TUBO.Lunghezza).CellValue = L
      GridTubazioni(riga, E_COL_TUBO.Disposizione).Text = clTubazione.E_Disposizione_2013_DaEnum_aString(itemTubo.Disposizione_2013)
      ' This pipe type shows "variabile" instead of a U value; every other type shows Uutente with
      ' four decimals.
      If itemTubo.Tipo = clTubazione.E_TIPO_TUBAZ.Tubazione_non_isolata_corrente_in_aria_all_interno_dell_edificio Then
        GridTubazioni(riga, E_COL_TUBO.U).Text = "variabile"
      Else
        GridTubazioni(riga, E_COL_TUBO.U).CellValue = Format(itemTubo.Uutente, "0.0000")
      End If

      'Colonna item
      GridTubazioni(riga, E_COL_TUBO.Item).CellValue = i

    Next

conclusione:
    ResizeGridTubazioni()

    Dim c = GridTubazioni.ColCount
    ' Reapplies bold gray text to each header cell after the rows are filled.
    For j = 1 To c
      GridTubazioni(0, j).Font.Bold = True
      GridTubazioni(0, j).TextColor = Color.Gray
    Next

    GridTubazioni.EndUpdate()
    GridTubazioni.Refresh()

  End Sub

  Private Sub ResizeGridTubazioni()
    On Error Resume Next
    ' The grid is hidden while sizing. Columns 2 to 4 take 70+250+80 = 400 px, and column 1
    ' (Descrizione, first set to 10) then takes the remaining width minus 1, e.g. 299 px when the
    ' grid bounds are 700 px wide.
    GridTubazioni.Visible = False
    GridTubazioni.ColWidths.SetSize(1, 10)
    GridTubazioni.ColWidths.SetSize(2, 70)
    GridTubazioni.ColWidths.SetSize(3, 250)
    GridTubazioni.ColWidths.SetSize(4, 80)
    GridTubazioni.ColWidths.SetSize(E_COL_TUBO.Descrizione, GridTubazioni.GridBounds.Width - 400 - 1)
    GridTubazioni.UpdateScrollBars()

    GridTubazioni.Visible = True

  End Sub

#End Region

End Class
