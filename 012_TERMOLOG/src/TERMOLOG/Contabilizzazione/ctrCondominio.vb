' Lets the user edit a condominium record (ilCondo) and its address, heating standard, image,
' administrator and plant manager, and tracks whether anything changed. New_Load calls Mostra,
' which copies the record into the controls with the change listener suspended, then clears the
' dirty state. Registra validates through Controlla, writes the controls back into the same
' record, clears the dirty state and raises Registrato. Changes the panel listener cannot see are
' recorded in pModificato instead. A shared context menu, whose Tag selects administrator or plant
' manager, picks people from the personal-data archive.
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Contabilizzazione
Imports TERMOLOG.Archivi.Anagrafiche
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Contabilizzazione
Public Class ctrCondominio
   Public Event Registrato(ByVal guid As String)
   ''' <summary>
   ''' Watches the controls of PanelCondominio; it is created only outside design mode, so it stays
   ''' Nothing in the designer.
   ''' </summary>
   Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener
   Private pModificato As Boolean
   Public ReadOnly Property Modificato As Boolean
      Get
         ' Dirty if the panel listener saw a change or pModificato was set by a combo, menu or
         ' child-control event; always False in the designer.
         If dataListener Is Nothing Then Return False Else Return dataListener.IsDataChanged OrElse pModificato
      End Get
   End Property
   Sub New()
      ' Chiamata richiesta dalla finestra di progettazione.
      InitializeComponent()
      If Me.DesignMode = False Then
         dataListener = New RensaTra.Controlli.DataChangeListener
         dataListener.RegistraControllo(Me.PanelCondominio)
         initForm()
      End If

   End Sub

   ''' <summary>
   ''' When the user commits another standard, every radiator type code is converted so the field
   ''' for the new standard gets a value. da comes from the record's stored Normativa, which only
   ''' changes in Registra, and the combo index is cast straight to E_NORMATIVA, so item order must
   ''' match the enum.
   ''' </summary>
   Private Sub cmbNormativa_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNormativa.SelectionChangeCommitted
      On Error Resume Next
      Dim da As Condominio.E_NORMATIVA = ilCondo.Normativa
      Dim a As Condominio.E_NORMATIVA = cmbNormativa.SelectedIndex
      For Each ed As Edificio In ilCondo.Edifici
         For Each app As Appartamento In ed.Appartamenti
            For Each anb As Ambiente In app.Ambienti
               For Each rad As Radiatore In anb.Radiatori
                  ' The code stored under the current standard is converted and written into the
                  ' other standard's field; the source field is left as it was.
                  If da = Condominio.E_NORMATIVA.UNI10200 Then
                     rad.TipologiaUNI10200_2018 = ConvertiRad(da, a, rad.TipologiaUNI10200)
                  Else
                     rad.TipologiaUNI10200 = ConvertiRad(da, a, rad.TipologiaUNI10200_2018)
                  End If
               Next
            Next
         Next
      Next
   End Sub
   ''' <summary>
   '''  do è la normativa corretntemente memorizzata
   '''  a è la normativa che viene richiesta la conversione
   ''' </summary>
   Public Shared Function ConvertiRad(da As Condominio.E_NORMATIVA, a As Condominio.E_NORMATIVA, ByVal valore As Integer) As Integer
      ' For UNI10200 codes, anything above PiastraRadiante moves up by one; for example
      ' PiastraRadiante+2 becomes PiastraRadiante+3, while PiastraRadiante and lower stay the
      ' same.
      On Error Resume Next
      If da = Condominio.E_NORMATIVA.UNI10200 Then
         Return If(valore > Radiatore.E_TIPO_CORPO_SCALDANTE_10200.PiastraRadiante, valore + 1, valore)
      Else
         ' For 2018 codes, Piastre_Flat_Panel is returned unchanged. Any other code above
         ' PiastraRadiante moves down by one, which reverses the shift above.
         If valore = Radiatore.E_TIPO_CORPO_SCALDANTE_10200_2018.Piastre_Flat_Panel Then Return valore
         Return If(valore > Radiatore.E_TIPO_CORPO_SCALDANTE_10200_2018.PiastraRadiante, valore - 1, valore)
      End If
   End Function

   Private Sub cmbNormativa_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbNormativa.SelectedIndexChanged
      ' Also fires when Mostra sets SelectedIndex, but Mostra sets pModificato back to False at
      ' its end.
      pModificato = True
   End Sub

   Private Sub txtCondominio_ButtonCustomClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCondominio.ButtonCustomClick, txtCF.ButtonCustomClick
      sender.Text = ""
   End Sub

   Private Sub txtCAP_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProv.GotFocus, txtCAP.GotFocus, txtIndirizzo.GotFocus, txtCondominio.GotFocus, txtCF.GotFocus, txtDescrizione.GotFocus, LookupComune.GotFocus
      On Error Resume Next
      ToolTip1.Hide(sender)
      ' Hides first, then shows the control's tooltip just below it, 2 pixels in and 2 pixels
      ' under its bottom edge.
      ToolTip1.Show(ToolTip1.GetToolTip(sender), sender, New System.Drawing.Point(2, sender.height + 2))
   End Sub
   Private Sub txtCAP2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProv.LostFocus, txtCAP.LostFocus, txtIndirizzo.LostFocus, txtCondominio.LostFocus, txtCF.LostFocus, txtDescrizione.LostFocus, LookupComune.LostFocus
      On Error Resume Next
      ToolTip1.Hide(sender)
   End Sub

   Private Sub LookupComune_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LookupComune.ValueChanged
      On Error Resume Next
      ' While the listener is suspended (during Mostra), the stored CAP and province must not be
      ' overwritten by the town's defaults.
      If dataListener.IsSospeso Then Exit Sub
      If LookupComune.ComuneSelezionato Is Nothing Then Exit Sub
      With LookupComune.ComuneSelezionato
         txtCAP.Text = .CAP
         txtProv.Text = .Provincia
      End With
   End Sub

   Private Sub menuArchivio_Click(ByVal sender As Object, ByVal e As System.EventArgs)
      On Error Resume Next
      ' Tag is compared numerically: -1 saves the shown person to the archive, -2 opens the
      ' archive search. ContextMenuStrip1.Tag "1" means plant manager, anything else means
      ' administrator.
      Dim tag As String = sender.tag
      If tag = -1 Then
         If ContextMenuStrip1.Tag = "1" Then
            CtrResponsabileImpianti.Registra()
            ' ID is set to 0 before the write, then the menu is rebuilt so it lists the archive as
            ' it now stands.
            CtrResponsabileImpianti.Persona.ID = 0
            CtrResponsabileImpianti.Persona.WriteOnDBSqlce(Programma.Nome_db, False, False)
         Else
            CtrAmministratore.Registra()
            CtrAmministratore.Persona.ID = 0
            CtrAmministratore.Persona.WriteOnDBSqlce(Programma.Nome_db, False, False)
         End If
         init_Form_Anagrafiche()
      ElseIf tag = -2 Then
         helperPersone.MostraRicercaEModificaAnagrafica(True)
         init_Form_Anagrafiche()
      End If
      pModificato = True
   End Sub

   Private Sub menuPersona_Click(ByVal sender As Object, ByVal e As System.EventArgs)
      On Error Resume Next
      ' Each person item carries its clAnagrafica in Tag; that object becomes the control's
      ' Persona with ID set to 0, and is then displayed.
      Dim p As clAnagrafica = sender.tag
      If Not p Is Nothing Then
         If ContextMenuStrip1.Tag = "1" Then
            CtrResponsabileImpianti.Persona = p
            CtrResponsabileImpianti.Persona.ID = 0
            CtrResponsabileImpianti.New_Load()
         Else
            CtrAmministratore.Persona = p
            CtrAmministratore.Persona.ID = 0
            CtrAmministratore.New_Load()
         End If
      End If
      pModificato = True
   End Sub

   Private Sub LabelX2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LabelX2.Click
      ' Tag "2" routes the menu choice to the administrator control; the label and the button
      ' below share this behaviour.
      ContextMenuStrip1.Tag = "2"
      ContextMenuStrip1.Show(LabelX2, 0, LabelX2.Height)

   End Sub
   Private Sub LabelX3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LabelX3.Click
      ContextMenuStrip1.Tag = "1"
      ContextMenuStrip1.Show(LabelX3, 0, LabelX3.Height)
   End Sub

   Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
      On Error Resume Next
      ' Nothing is copied unless the save passes validation.
      If Not Registra() Then Exit Sub

      ' Each building gets the condominium's town, and each occupant gets that town name, address,
      ' CAP and province as both home and office address.
      For Each ed As Edificio In ilCondo.Edifici
         ed.Città = ilCondo.Città
         For Each app As Appartamento In ed.Appartamenti
            app.Occupante.citta_abitazione = ed.Città.Nome
            app.Occupante.citta_studio = ed.Città.Nome
            app.Occupante.indirizzo_abitazione = ed.Città.Indirizzo
            app.Occupante.indirizzo_studio = ed.Città.Indirizzo
            app.Occupante.cap_abitazione = ed.Città.CAP
            app.Occupante.cap_studio = ed.Città.CAP
            app.Occupante.prov_abitazione = ed.Città.Provincia
            app.Occupante.prov_studio = ed.Città.Provincia
         Next
      Next
   End Sub

   ''' <summary>
   ''' Child controls report their own edits here, since the panel listener does not cover them.
   ''' </summary>
   Private Sub CtrAmministratore_Modified() Handles CtrAmministratore.Modified, CtrImage1.Modified, CtrResponsabileImpianti.Modified
      pModificato = True
   End Sub

   Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArchivioAnagrafico2.Click
      ContextMenuStrip1.Tag = "2"
      ContextMenuStrip1.Show(LabelX2, 0, LabelX2.Height)
   End Sub
   Private Sub btnArchivioAnagrafico1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArchivioAnagrafico1.Click
      ContextMenuStrip1.Tag = "1"
      ContextMenuStrip1.Show(LabelX3, 0, LabelX3.Height)
   End Sub
   Private Sub initForm()

      ' The listener is suspended so that filling autocomplete lists and menus does not count as a
      ' user edit.
      dataListener.SospendiListener()

      Me.BackColor = Color.White

      Comune.elencaProvincieAutoComplete_SqlCE(txtProv)
      Comune.elencaProvincieAutoComplete_SqlCE(txtProv)
      Comune.elencaCAPAutoComplete_SqlCE(txtCAP)
      LookupComune.AutoValidazione = False
      CtrImage1.CartellaImmagine = folderTemp
      init_Form_Anagrafiche()

      dataListener.AttivaListener()
      PanelNormativa.Visible = True
   End Sub

   Private Sub init_Form_Anagrafiche()
      On Error Resume Next
      ' A result of 1 means people are grouped in submenus. Items 0 to 2 are always the archive
      ' commands, and only items from index 3 with a Tag hold people. Errors, such as fewer than
      ' three items, are skipped.
      If RiempiAnagrafiche(ContextMenuStrip1) = 1 Then
         For i As Integer = 0 To 2
            AddHandler ContextMenuStrip1.Items(i).Click, AddressOf menuArchivio_Click
         Next
         For i As Integer = 3 To ContextMenuStrip1.Items.Count - 1
            If ContextMenuStrip1.Items(i).Tag Is Nothing Then Continue For
            If Not TypeOf ContextMenuStrip1.Items(i) Is ToolStripMenuItem Then Continue For
            Dim menu As ToolStripMenuItem = ContextMenuStrip1.Items(i)
            For j As Integer = 0 To menu.DropDownItems.Count - 1
               AddHandler menu.DropDownItems(j).Click, AddressOf menuPersona_Click
            Next
         Next
      Else
         For i As Integer = 0 To 2
            AddHandler ContextMenuStrip1.Items(i).Click, AddressOf menuArchivio_Click
         Next
         For i As Integer = 3 To ContextMenuStrip1.Items.Count - 1
            If ContextMenuStrip1.Items(i).Tag Is Nothing Then Continue For
            AddHandler ContextMenuStrip1.Items(i).Click, AddressOf menuPersona_Click
         Next
      End If
   End Sub
   Sub New_Load()
      Mostra()
   End Sub
   Private Sub Mostra()
      On Error Resume Next
      dataListener.SospendiListener()

      With ilCondo

         cmbNormativa.SelectedIndex = .Normativa
         txtCondominio.Text = .Nome
         txtCF.Text = .CodiceFiscale
         ' -1 clears any previous town first. A stored Id is used directly; otherwise the name is
         ' looked up in the database, and if it is not found the name is kept as search text only.
         LookupComune.ID = -1
         If .Città.Id > 0 Then
            LookupComune.ID = .Città.Id
         Else
            Dim ilComune As New Comune
            If ilComune.RetrieveFromDbSqlCE(.Città.Nome, Programma.Nome_db) Then
               LookupComune.ID = ilComune.ID
            Else
               LookupComune.TextRicerca = .Città.Nome
            End If
         End If

         ' Set after the lookup so the stored CAP, address and province win over the chosen town's
         ' defaults.
         txtCAP.Text = .Città.CAP
         txtIndirizzo.Text = .Città.Indirizzo
         txtProv.Text = .Città.Provincia
         txtDescrizione.Text = .Descrizione
         ' The import field is shown only when the record has a non-empty import value.
         txtImportazione.Visible = CBool(.Importazione <> "")
         txtImportazione.Text = .Importazione
         CtrImage1.ImmagineBase64 = .Immagine
         CtrImage1.Mostra()
         CtrAmministratore.Persona = .Amministratore
         CtrAmministratore.New_Load()
         CtrResponsabileImpianti.Persona = .ResponsabileImpianti
         CtrResponsabileImpianti.New_Load()
      End With
      dataListener.AttivaListener()
      ' Resetting after reactivation makes the loaded values the new baseline, so Modificato reads
      ' False.
      dataListener.ResetListener()
      pModificato = False
   End Sub
   Function Registra() As Boolean
      On Error Resume Next
      If Not Controlla() Then Return False
      With ilCondo
         .Normativa = cmbNormativa.SelectedIndex
         .Nome = txtCondominio.Text
         .CodiceFiscale = txtCF.Text
         .Città.CAP = txtCAP.Text
         .Città.Indirizzo = txtIndirizzo.Text
         .Città.Provincia = txtProv.Text
         .Descrizione = txtDescrizione.Text
         .Importazione = txtImportazione.Text

         CtrImage1.Registra()
         .Immagine = CtrImage1.ImmagineBase64
         ' The record's own person objects are handed to the child controls before Registra, so
         ' the controls write into the record.
         CtrAmministratore.Persona = .Amministratore
         CtrAmministratore.Registra()
         CtrResponsabileImpianti.Persona = .ResponsabileImpianti
         CtrResponsabileImpianti.Registra()
         If Not LookupComune.ComuneSelezionato Is Nothing Then
            .Città.Id = LookupComune.ID
            Dim comuneSel As Comune = LookupComune.ComuneSelezionato
            .Città.Nome = comuneSel.Nome
            ' If TetafComune is set, Tetaf is taken from the town's 2013 mean annual temperature,
            ' and the climate data is calculated first when it is missing.
            If .Contabilizzazione.Contabilizzazione.TetafComune Then
               If Not comuneSel.Calcolato_2013 Then Comune.Calcola_DatiClimaticiCompleti_2013(comuneSel, False)
               .Contabilizzazione.Contabilizzazione.Tetaf = comuneSel.Temperatura_MediaAnnuale_2013
            End If
         Else
            ' With no town selected, Id 0 and the typed text are stored; Mostra then resolves this
            ' by name on the next load.
            .Città.Id = 0
            .Città.Nome = LookupComune.TextRicerca
         End If

      End With
      dataListener.ResetListener()
      pModificato = False
      ' Errors in the copy steps are skipped by On Error Resume Next, so once Controlla passes the
      ' method always reaches this point and returns True.
      RaiseEvent Registrato(ilCondo.GUID)
      Return True
   End Function


   Private Function Controlla()
      On Error Resume Next
      ' A name made only of spaces counts as empty; the user is warned and focus moves back to the
      ' name field.
      If txtCondominio.Text.Trim = "" Then
         MsgBox("Il nome del condominio è obbligatorio", vbInformation, "Attenzione")
         txtCondominio.Focus()
         Return False
      End If
      Return True
   End Function

End Class
End Namespace
