' Provides a Windows Forms editor for one condominium record held in unCondominio. Mostra copies
' its name, tax code, POD, address and description into text boxes, and hands its administrator
' and installations-manager persons to two embedded ctrPersona controls. Registra validates and
' writes everything back. A DataChangeListener registered on the control tracks user edits;
' loading suspends it and then resets it, so Modificato reports only later changes. A shared
' context menu, rebuilt from the person archive, fills either person control, and the menu's Tag
' chooses which.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Contabilizzazione.Condominio
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Imports RensaTra.Controlli

Namespace Global.TERMOLOG.Archivi

Public Class ctrCondominio
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Raised at the end of a successful Registra, carrying unCondominio.GUID.
    ''' </summary>
    Public Event Registrato(ByVal guid As String)

    ''' <summary>
    ''' initForm docks these into Panel1 and Panel2, and menu choices target one of them according
    ''' to ContextMenuStrip1.Tag.
    ''' </summary>
    Friend WithEvents CtrAmministratore As New ctrPersona
    Friend WithEvents CtrResponsabileImpianti As New ctrPersona

    ''' <summary>
    ''' Must be assigned before New_Load, Registra or the link click, which read and write it
    ''' directly.
    ''' </summary>
    Public unCondominio As Archivi.Contabilizzazione.Condominio

    Private WithEvents dataListener As DataChangeListener

    ''' <summary>
    ''' Covers changes the listener does not see: it is set by menu choices and by Modified from
    ''' either person control, and cleared by Mostra and Registra.
    ''' </summary>
    Private pModificato As Boolean

    Public ReadOnly Property Modificato() As Boolean
        Get
            ' False whenever no listener exists, even if pModificato is set.
            Return If(Me.dataListener Is Nothing, False, Me.dataListener.IsDataChanged OrElse pModificato)
        End Get
    End Property

    Public Sub New()

        MyBase.New()

        InitializeComponent()
        ' Every method that uses dataListener relies on this branch having run, since the listener
        ' exists only when it does.
        If Not Me.DesignMode Then
            dataListener = New RensaTra.Controlli.DataChangeListener()
            dataListener.RegistraControllo(Me)

            initForm()
        End If


    End Sub

    ''' <summary>
    ''' Only the source scheme matters. From UNI_10200_2015 every value above 1 shifts up, so 2
    ''' becomes 3. From any other scheme 2 stays 2 and larger values shift down, so 3 becomes 2.
    ''' Values of 1 or less pass through unchanged either way.
    ''' </summary>
    Public Shared Function ConvertiRad(da As Archivi.Contabilizzazione.Condominio.E_NORMATIVA, a As Archivi.Contabilizzazione.Condominio.E_NORMATIVA, valore As Integer) As Integer
        On Error Resume Next

        If da = Archivi.Contabilizzazione.Condominio.E_NORMATIVA.UNI_10200_2015 Then
            Return If(valore > 1, valore + 1, valore)
        Else
            If valore = 2 Then Return 2
            Return If(valore > 1, valore - 1, valore)
        End If

    End Function
    ''' <summary>
    ''' Clears whichever of the two boxes raised the button click, through late binding on sender.
    ''' </summary>
    Private Sub txtCondominio_ButtonCustomClick(sender As Object, e As EventArgs) Handles txtCondominio.ButtonCustomClick, txtCF.ButtonCustomClick

        sender.Text = ""

    End Sub


    ''' <summary>
    ''' Shows the box's own tooltip just under it, 2 pixels in from the left and 2 below its bottom
    ''' edge.
    ''' </summary>
    Private Sub txtCAP_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCAP.GotFocus, txtComune.GotFocus, txtProv.GotFocus, txtIndirizzo.GotFocus, txtCondominio.GotFocus, txtCF.GotFocus, txtPOD.GotFocus, txtDescrizione.GotFocus
        On Error Resume Next

        ToolTip1.Hide(sender)
        ToolTip1.Show(ToolTip1.GetToolTip(sender), sender, New Point(2, sender.height + 2))

    End Sub
    Private Sub txtCAP2_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCAP.LostFocus, txtComune.LostFocus, txtProv.LostFocus, txtIndirizzo.LostFocus, txtCondominio.LostFocus, txtCF.LostFocus, txtPOD.LostFocus, txtDescrizione.LostFocus
        On Error Resume Next

        ToolTip1.Hide(sender)

    End Sub
    ''' <summary>
    ''' Runs alongside the shared LostFocus handler above. It is skipped while the listener is
    ''' suspended, so text set by Mostra triggers no lookup. Only non-empty lookup results overwrite
    ''' the town and province boxes.
    ''' </summary>
    Private Sub txtCAP_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCAP.LostFocus
        On Error Resume Next

        If dataListener.IsSospeso Then Exit Sub

        Dim citta As String = ""
        Dim prov As String = ""

        Comune.GetProvinciaeComuneFromCAP_SqlCE(Programma.Nome_db(), txtCAP.Text, citta, prov)
        If citta <> "" Then txtComune.Text = citta
        If prov <> "" Then txtProv.Text = prov

    End Sub
    ''' <summary>
    ''' Reverse of the CAP lookup: fills CAP and province from the town name, keeping existing text
    ''' when a result is empty.
    ''' </summary>
    Private Sub txtCitta_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtComune.LostFocus
        On Error Resume Next

        If dataListener.IsSospeso Then Exit Sub

        Dim uncap As String = ""
        Dim uprov As String = ""

        Comune.GetCAPeProvincia_SqlCE(txtComune.Text, uncap, uprov)
        If uncap <> "" Then txtCAP.Text = uncap
        If uprov <> "" Then txtProv.Text = uprov

    End Sub
    Private Sub menuArchivio_Click(ByVal sender As System.Object, ByVal e As EventArgs)
        On Error Resume Next

        ' Tag -1 stores the targeted control's person as a new archive entry with ID 0, and Tag -2
        ' opens the archive search. Both rebuild the menu afterwards. ContextMenuStrip1.Tag "1"
        ' targets the installations manager; any other value targets the administrator.
        Select Case CStr(sender.tag)
            Case -1
                'Selezionato crea nuova persona

                If ContextMenuStrip1.Tag = "1" Then
                    Me.CtrResponsabileImpianti.Registra()
                    Me.CtrResponsabileImpianti.Persona.ID = 0
                    Me.CtrResponsabileImpianti.Persona.WriteOnDBSqlce(Programma.Nome_db(), False, False)
                Else
                    Me.CtrAmministratore.Registra()
                    Me.CtrAmministratore.Persona.ID = 0
                    Me.CtrAmministratore.Persona.WriteOnDBSqlce(Programma.Nome_db(), False, False)
                End If

                Me.init_Form_Anagrafiche()

            Case -2
                'Selezionato ricerca e modifica

                Anagrafiche.helperPersone.MostraRicercaEModificaAnagrafica(True)
                Me.init_Form_Anagrafiche()

        End Select

        ' Every menu choice marks the control modified, whichever case ran.
        pModificato = True

    End Sub
    Private Sub menuPersona_Click(ByVal sender As System.Object, ByVal e As EventArgs)
        On Error Resume Next

        ' If Tag is not a clAnagrafica, the assignment fails and Resume Next leaves una_persona
        ' Nothing, so nothing is copied.
        Dim una_persona As Archivi.Elementi.clAnagrafica = sender.tag

        If una_persona IsNot Nothing Then
            If ContextMenuStrip1.Tag = "1" Then
                Me.CtrResponsabileImpianti.Persona = una_persona
                ' The chosen archive person is taken with ID reset to 0 and then redisplayed.
                Me.CtrResponsabileImpianti.Persona.ID = 0
                Me.CtrResponsabileImpianti.New_Load()

            Else
                Me.CtrAmministratore.Persona = una_persona
                Me.CtrAmministratore.Persona.ID = 0
                Me.CtrAmministratore.New_Load()

            End If
        End If

        pModificato = True

    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next

        ' Saves first so the condominium address matches the text boxes before it is copied.
        Registra()

        ' Copies the condominium address to every building, and to both the home and office
        ' address of each apartment occupant.
        For Each unEdificio In Me.unCondominio.Edifici

            unEdificio.Città = Me.unCondominio.Città

            For Each unAppartamento In unEdificio.Appartamenti
                unAppartamento.Occupante.citta_abitazione = unEdificio.Città.Nome
                unAppartamento.Occupante.indirizzo_abitazione = unEdificio.Città.Indirizzo
                unAppartamento.Occupante.cap_abitazione = unEdificio.Città.CAP
                unAppartamento.Occupante.prov_abitazione = unEdificio.Città.Provincia

                unAppartamento.Occupante.citta_studio = unEdificio.Città.Nome
                unAppartamento.Occupante.indirizzo_studio = unEdificio.Città.Indirizzo
                unAppartamento.Occupante.cap_studio = unEdificio.Città.CAP
                unAppartamento.Occupante.prov_studio = unEdificio.Città.Provincia
            Next
        Next


    End Sub

    ''' <summary>
    ''' A change in either person control marks the whole control modified.
    ''' </summary>
    Private Sub CtrAmministratore_Modified() Handles CtrAmministratore.Modified, CtrResponsabileImpianti.Modified

        pModificato = True

    End Sub

    Private Sub initForm()

        ' Suspending the listener keeps the autocomplete setup and menu building from counting as
        ' user edits.
        dataListener.SospendiListener()

        Me.BackColor = Color.White

        Comune.elencaProvincieAutoComplete_SqlCE(txtProv)
        Comune.elencaCAPAutoComplete_SqlCE(txtCAP)
        Comune.elencaComuniAutoComplete_SqlCE(txtComune)

        init_Form_Anagrafiche()

        dataListener.AttivaListener()

        Me.CtrAmministratore.Dock = DockStyle.Top
        Me.Panel1.Controls.Add(Me.CtrAmministratore)
        Me.CtrAmministratore.BringToFront()


        Me.CtrResponsabileImpianti.Dock = DockStyle.Top
        Me.Panel2.Controls.Add(Me.CtrResponsabileImpianti)
        Me.CtrResponsabileImpianti.BringToFront()

    End Sub
    Private Sub init_Form_Anagrafiche()
        On Error Resume Next

        ' Items 0 to 2 are archive commands. When RiempiAnagrafiche returns 1, handlers go on the
        ' drop-down entries of each tagged ToolStripMenuItem from index 3 on. Otherwise they go on
        ' the tagged top-level items themselves.
        If ctrPersona.RiempiAnagrafiche(ContextMenuStrip1) = 1 Then
            For i As Integer = 0 To 2
                AddHandler ContextMenuStrip1.Items(i).Click, AddressOf menuArchivio_Click
            Next

            For j As Integer = 3 To ContextMenuStrip1.Items.Count - 1

                If ContextMenuStrip1.Items(j).Tag Is Nothing Then Continue For
                If TypeOf ContextMenuStrip1.Items(j) IsNot ToolStripMenuItem Then Continue For

                For k As Integer = 0 To DirectCast(ContextMenuStrip1.Items(j), ToolStripMenuItem).DropDownItems.Count - 1
                    AddHandler DirectCast(ContextMenuStrip1.Items(j), ToolStripMenuItem).DropDownItems(k).Click, AddressOf menuPersona_Click
                Next

            Next

        Else
            For i As Integer = 0 To 2
                AddHandler ContextMenuStrip1.Items(i).Click, AddressOf menuArchivio_Click
            Next

            For j As Integer = 3 To ContextMenuStrip1.Items.Count - 1
                If ContextMenuStrip1.Items(j).Tag Is Nothing Then Continue For

                AddHandler ContextMenuStrip1.Items(j).Click, AddressOf menuPersona_Click

            Next

        End If

    End Sub

    ''' <summary>
    ''' Public entry point for displaying unCondominio, which must already be set.
    ''' </summary>
    Public Sub New_Load()
        Mostra()
    End Sub

    Private Sub Mostra()
        On Error Resume Next

        ' Loaded text is neither counted as an edit nor looked up on LostFocus. After loading, the
        ' reset and the cleared pModificato make Modificato False.
        dataListener.SospendiListener()

        With Me.unCondominio
            txtCondominio.Text = .Nome
            txtCF.Text = .CodiceFiscale

            txtPOD.Text = .POD

            txtComune.Text = .Città.Nome
            txtCAP.Text = .Città.CAP
            txtIndirizzo.Text = .Città.Indirizzo
            txtProv.Text = .Città.Provincia
            txtDescrizione.Text = .Descrizione

            Me.CtrAmministratore.Persona = .Amministratore
            Me.CtrAmministratore.New_Load()

            Me.CtrResponsabileImpianti.Persona = .ResponsabileImpianti
            Me.CtrResponsabileImpianti.New_Load()


        End With

        dataListener.AttivaListener()
        dataListener.ResetListener()

        pModificato = False


    End Sub

    Public Function Registra() As Boolean
        On Error Resume Next

        ' A blank name returns False before the record is touched.
        If Not Controlla() Then Return False

        With Me.unCondominio
            .Nome = txtCondominio.Text
            .CodiceFiscale = txtCF.Text
            .Città.CAP = txtCAP.Text
            .Città.Indirizzo = txtIndirizzo.Text
            .Città.Provincia = txtProv.Text
            .Descrizione = txtDescrizione.Text
            .Città.Nome = txtComune.Text
            .POD = txtPOD.Text

            ' Each person control is bound to the record's person object before its own Registra
            ' runs.
            Me.CtrAmministratore.Persona = .Amministratore
            Me.CtrAmministratore.Registra()

            Me.CtrResponsabileImpianti.Persona = .ResponsabileImpianti
            Me.CtrResponsabileImpianti.Registra()


        End With

        ' A building with an empty street takes the condominium's full address; a building that
        ' has a street keeps its own.
        For Each unEdificio In unCondominio.Edifici
            If unEdificio.Città.Indirizzo = "" Then
                unEdificio.Città.Indirizzo = unCondominio.Città.Indirizzo
                unEdificio.Città.CAP = unCondominio.Città.CAP
                unEdificio.Città.Provincia = unCondominio.Città.Provincia
                unEdificio.Città.Nome = unCondominio.Città.Nome
            End If
        Next

        ' Both change flags are cleared before Registrato is raised, so handlers see Modificato as
        ' False.
        dataListener.ResetListener()
        pModificato = False
        RaiseEvent Registrato(unCondominio.GUID)

        Return True

    End Function
    Private Function Controlla()
        On Error Resume Next

        ' Only the trimmed name is required; on failure the user is told and focus returns to the
        ' name box.
        If txtCondominio.Text.Trim = "" Then
            MsgBox("Il nome del condominio è obbligatorio", MsgBoxStyle.Information, "Attenzione")
            txtCondominio.Focus()
            Return False
        End If

        Return True

    End Function

End Class
End Namespace
