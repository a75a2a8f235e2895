' Connects the contact records (clAnagrafica) to the interface. It fills a combo box or a context
' menu from the SQL CE database, opens the shared search, edit and select dialogs, and creates
' records. Each menu item carries a Tag that identifies it: negative numbers for the fixed
' commands and the letter submenus, 0 for the separator, and the clAnagrafica itself for a
' contact. The dialog helpers return -1 when the user cancels or when an error is logged.
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Namespace Anagrafiche
Public Class helperPersone

    ''' <summary>
    ''' On Error Resume Next skips any failing step, and the collection is returned with whatever
    ''' was loaded. BeginUpdate and EndUpdate keep the combo from repainting for each added item,
    ''' and DisplayMember shows each record's Text property.
    ''' </summary>
    Public Shared Function RiempiAnagrafiche(cmb As DevComponents.DotNetBar.Controls.ComboBoxEx) As clCollezione_Anagrafica
        On Error Resume Next

        cmb.BeginUpdate()
        cmb.Items.Clear()
        Dim collAnagrafiche As New clCollezione_Anagrafica
        collAnagrafiche.RetrieveFromDbSqlce(False)

        cmb.Items.AddRange(collAnagrafiche.ToArray)
        cmb.DisplayMember = "Text"

        cmb.EndUpdate()

        Return collAnagrafiche
    End Function

    ''' <summary>
    ''' Returns 1 when contacts are grouped under letter submenus and 2 when they are listed
    ''' directly. Either way, "Nuovo contatto" (Tag -1), "Visualizza archivio..." (Tag -2) and a
    ''' separator (Tag 0) come first.
    ''' </summary>
    Public Shared Function RiempiAnagrafiche(ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip) As Integer
        On Error Resume Next
        ContextMenuStrip1.Items.Clear()
        ContextMenuStrip1.Items.Add("Nuovo contatto")
        ContextMenuStrip1.Items.Item(ContextMenuStrip1.Items.Count - 1).Tag = -1
        ContextMenuStrip1.Items.Item(ContextMenuStrip1.Items.Count - 1).ToolTipText = My.Resources.Registra_nell_anagrafica_un_nu
        ContextMenuStrip1.Items.Item(ContextMenuStrip1.Items.Count - 1).Image = My.Resources.nuovo_

        ContextMenuStrip1.Items.Add("Visualizza archivio...")
        ContextMenuStrip1.Items.Item(ContextMenuStrip1.Items.Count - 1).Tag = -2
        ContextMenuStrip1.Items.Item(ContextMenuStrip1.Items.Count - 1).ToolTipText = My.Resources.Visualizza_l_archivio_delle_an
        ContextMenuStrip1.Items.Add("-")
        ContextMenuStrip1.Items.Item(ContextMenuStrip1.Items.Count - 1).Tag = 0

        'Poi carico le anagrafiche
        Dim collAnagrafiche As New clCollezione_Anagrafica
        collAnagrafiche.RetrieveFromDbSqlce(True)
        ' 21 or more contacts are grouped by initial. 20 or fewer are added straight after the
        ' separator.
        If collAnagrafiche.Count > 20 Then

            Dim Iniziale As String = ""
            ' There are 27 slots, 0 to 26: the letters A to Z (Chr 65 to 90) and "?" in slot 26.
            ' Items.Add(String) on a ContextMenuStrip creates ToolStripMenuItem instances.
            Dim Submenu(26) As System.Windows.Forms.ToolStripMenuItem
            For i As Integer = 0 To 25
                Submenu(i) = ContextMenuStrip1.Items.Add(Chr(65 + i))
                Submenu(i).Tag = -3
            Next
            Submenu(26) = ContextMenuStrip1.Items.Add("?")
            Submenu(26).Tag = -4

            Dim pos As Integer
            For Each persona As clAnagrafica In collAnagrafiche
                ' A blank initial goes straight to the "?" submenu without the letter arithmetic.
                If persona.Iniziale = " " Then
                    Submenu(26).DropDownItems.Add(persona.ToString())
                    Submenu(26).DropDownItems.Item(Submenu(26).DropDownItems.Count - 1).Tag = persona
                    Submenu(26).DropDownItems.Item(Submenu(26).DropDownItems.Count - 1).ToolTipText = My.Resources.Clicca_per_compilare_automatic & persona.ToString
                    Submenu(26).DropDownItems.Item(Submenu(26).DropDownItems.Count - 1).Image = My.Resources.anagrafica_16
                Else
                    ' The initial is taken uppercase, e.g. "c" gives 67 - 65 = 2. Digits, accented
                    ' letters and other signs fall outside A to Z and go to the "?" submenu.
                    pos = Asc(persona.Iniziale.ToUpper) - 65
                    If pos < 0 Or pos > 25 Then pos = 26
                    Submenu(pos).DropDownItems.Add(persona.ToString())
                    Submenu(pos).DropDownItems.Item(Submenu(pos).DropDownItems.Count - 1).Tag = persona
                    Submenu(pos).DropDownItems.Item(Submenu(pos).DropDownItems.Count - 1).ToolTipText = My.Resources.Clicca_per_compilare_automatic & persona.ToString
                    Submenu(pos).DropDownItems.Item(Submenu(pos).DropDownItems.Count - 1).Image = My.Resources.anagrafica_16
                End If
            Next

            ' Letter submenus that received no contact are removed, so a letter no contact starts
            ' with does not appear in the menu.
            For i As Integer = 0 To 26
                If Submenu(i).DropDownItems.Count = 0 Then
                    ContextMenuStrip1.Items.Remove(Submenu(i))
                End If
            Next
            Return 1
        Else
            For Each persona As clAnagrafica In collAnagrafiche
                ContextMenuStrip1.Items.Add(persona.ToString())
                ContextMenuStrip1.Items.Item(ContextMenuStrip1.Items.Count - 1).Tag = persona
                ContextMenuStrip1.Items.Item(ContextMenuStrip1.Items.Count - 1).ToolTipText = My.Resources.Clicca_per_compilare_automatic & persona.ToString
                ContextMenuStrip1.Items.Item(ContextMenuStrip1.Items.Count - 1).Image = My.Resources.anagrafica_16
            Next
            Return 2
        End If
    End Function

    Public Shared Sub ModificaDatiStudio()
        Try
            Dim CreatoEScritto As Boolean = False
            Dim anag As New clAnagrafica
            anag.RetrieveFromDbSqlce(0, True)
            ' If no studio record is found, one flagged DatiStudio is written first so that the
            ' dialog edits a stored ID. If that write fails, no dialog is opened.
            If Not anag.RetrieveFromDbSqlce(0, True) Then
                CreatoEScritto = True
                anag.DatiStudio = True
                If Not anag.WriteOnDBSqlce(Programma.Nome_db, False, False) Then
                    Exit Sub
                End If
            End If
            Dim titolo As String = "Nuova anagrafica"
            Using ff As New RensaTra.SearchAndEdit.FormEdit(titolo, New UcEditAnagrafica, anag.ID)
                ' Cancelling deletes the record only when this call created it, so an existing
                ' studio record is never removed here.
                If ff.ShowDialog() = DialogResult.Cancel Then
                    If CreatoEScritto Then
                        ArchivioGenerale.DAAnagrafica.Delete(Programma.Nome_db, anag.ID)
                    End If
                End If
            End Using
            anag = Nothing
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' The cloud control is created and attached only when mostraCloud is True.
    ''' </summary>
    Public Shared Sub MostraRicercaEModificaAnagrafica(Optional ByVal mostraCloud As Boolean = True)
        Dim searchCtr As New UcRicercaAnagrafica
        searchCtr.nascondiBordi()
        Using form As New RensaTra.SearchAndEdit.FormSearchAndEdit("Archivio Anagrafiche", searchCtr, New UcEditAnagrafica)
            form.CloudVisible = mostraCloud

            If mostraCloud Then
                form.SetControlloCloud(New ctrCloud)
            End If

            form.ShowDialog()
        End Using
    End Sub
    ''' <summary>
    ''' Returns the ID reported by the dialog after OK. It returns -1 after a cancel or a logged
    ''' error.
    ''' </summary>
    Public Shared Function NuovaAnagrafica() As Integer
        Dim newid As Integer = -1
        Try
            Dim titolo As String = "Nuova anagrafica"
            Using ff As New RensaTra.SearchAndEdit.FormEdit(titolo, New UcEditAnagrafica, -1)
                If ff.ShowDialog() = DialogResult.OK Then
                    newid = ff.IDElemento
                End If
            End Using

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
        Return newid
    End Function
    Public Shared Sub ModificaAnagrafica(id As Integer)
        Try
            Dim titolo As String = "Modifica anagrafica"
            Using ff As New RensaTra.SearchAndEdit.FormEdit(titolo, New UcEditAnagrafica, id)
                ff.ShowDialog()
            End Using

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub
    Public Shared Function SelezionaAnagrafica(Optional ByRef persona As clAnagrafica = Nothing) As Integer
        Dim idSelezionato As Integer = -1
        ' persona is replaced with an empty clAnagrafica on every call and filled from the
        ' selected row only after OK, so a caller's object is swapped even when the user cancels.
        persona = New clAnagrafica
        Try
            Dim titolo As String = "Seleziona anagrafica"
            Using ff As New RensaTra.SearchAndEdit.FormSearchAndSelect(titolo, New UcRicercaAnagrafica)
                If ff.ShowDialog() = DialogResult.OK Then
                    idSelezionato = ff.IDElemento()
                    persona.RecuperaDatiFromRow(ff.Elemento, Nothing, True)
                End If
            End Using


        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
        Return idSelezionato
    End Function

    ''' <summary>
    ''' Looks for an existing record by company name when one is given, otherwise by first and last
    ''' name. A positive ID is returned as found, with none of the other arguments written to it.
    ''' </summary>
    Public Shared Function CreoAnagrafica(ragionesociale As String, nome As String, cognome As String, indirizzo As String, telefono As String, email As String, Optional titolo As String = "", Optional cf As String = "", Optional civico As String = "", Optional idTitolo As Integer = -1) As Integer
        ' If a lookup throws, the assignment is skipped and idAnagrafica keeps its default 0,
        ' which leads to the creation branch.
        On Error Resume Next

        Dim idAnagrafica As Integer
        If ragionesociale <> "" Then
            idAnagrafica = ArchivioGenerale.DAAnagrafica.EsisteRagioneSociale(Programma.Nome_db, ragionesociale)
        Else
            idAnagrafica = ArchivioGenerale.DAAnagrafica.EsisteNomeCognome(Programma.Nome_db, nome, cognome)
        End If
        If idAnagrafica <= 0 Then
            'Creo e carico l'anagrafica
            Dim anagN As New TERMOLOG.Archivi.Elementi.clAnagrafica
            ' A non-empty company name marks the record as a company.
            anagN.Impresa = ragionesociale <> ""

            anagN.RagioneSociale = ragionesociale

            anagN.Nome = nome
            anagN.Cognome = cognome
            ' The single address, telephone and street number each fill both the studio field and
            ' the home field.
            anagN.indirizzo_studio = indirizzo
            anagN.indirizzo_abitazione = indirizzo
            anagN.tel_abitazione = telefono
            anagN.tel_studio = telefono
            anagN.email = email
            anagN.titolo = titolo
            ' The default -1 leaves TitoloStudio as the new record has it.
            If Not idTitolo = -1 Then anagN.TitoloStudio = idTitolo
            If String.IsNullOrEmpty(cf) Then cf = ""
            anagN.cf = cf
            anagN.CivicoAbitazione = civico
            anagN.CivicoStudio = civico

            anagN.WriteOnDBSqlce(Programma.Nome_db, False, False)
            ' The ID is read after the write and returned for the new record.
            idAnagrafica = anagN.ID
        End If
        Return idAnagrafica
    End Function
End Class
End Namespace
