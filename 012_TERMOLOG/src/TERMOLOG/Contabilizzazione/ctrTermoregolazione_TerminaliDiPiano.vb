' Edits a floor terminal that can serve a left (Sx) and a right (Dx) radiator. The host sets
' Edificio and Terminale, calls New_Load to fill the form, and later calls Registra to write the
' choices back and raise Registrato. On each side, picking an apartment refills that side's
' radiator list from the apartment's rooms, and the side's checkbox turns its controls on or off.
' A DataChangeListener is suspended while the code fills controls and is reset after loading and
' saving, so Modificato reports only user edits. A thermostatic head chosen on one side can be
' copied onto every radiator of that radiator's apartment, its building, or every building in
' ilCondo.Edifici.
Imports TERMOLOG.Archivi.Contabilizzazione

Namespace TERMOLOG.Contabilizzazione
Public Class ctrTermoregolazione_TerminaliDiPiano

    ''' <summary>
    ''' Raised only by a successful Registra, after the listener is reset, and carries the GUID of
    ''' the saved terminal.
    ''' </summary>
    Public Event Registrato(ByVal guid As String)

    ''' <summary>
    ''' Created only outside design mode, so it can be Nothing; Modificato checks for that before
    ''' using it.
    ''' </summary>
    Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener

    ''' <summary>
    ''' Building whose Appartamenti fill both apartment combos in Mostra; it must be set before
    ''' New_Load, or nothing is loaded.
    ''' </summary>
    Private pEdificio As Edificio
    ''' <summary>
    ''' Terminal record that Mostra reads and Registra overwrites; it is used directly, and no copy
    ''' is made.
    ''' </summary>
    Private pTerminale As TerminaleEmissione

    ' Operazioni monitorizzabili dal Master
    Public ReadOnly Property Modificato() As Boolean
        Get
            ' With no listener, as in design mode, the control reports no pending changes.
            If dataListener Is Nothing Then Return False
            Return dataListener.IsDataChanged
        End Get
    End Property

    Public Property Edificio() As Edificio
        Get
            Return Me.pEdificio
        End Get
        Set(ByVal value As Edificio)
            Me.pEdificio = value
        End Set
    End Property
    Public Property Terminale() As TERMOLOG.Archivi.Contabilizzazione.TerminaleEmissione
        Get
            Return Me.pTerminale
        End Get
        Set(ByVal value As TERMOLOG.Archivi.Contabilizzazione.TerminaleEmissione)
            Me.pTerminale = value
        End Set
    End Property


    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent()
        If Me.DesignMode = False Then
            ' The listener is registered on the whole control here. initForm suspends it while it
            ' fills the diameter list, so that filling does not count as an edit.
            dataListener = New RensaTra.Controlli.DataChangeListener
            Me.dataListener.RegistraControllo(Me)
            initForm()
        End If

    End Sub

    ''' <summary>
    ''' One handler serves both checkboxes and always refreshes both sides, whichever box changed.
    ''' Each side's labels, combos, valve lookup and set button follow that side's Checked value.
    ''' </summary>
    Private Sub chkTerminaleSX_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTerminaleSX.CheckedChanged, chkTerminaleDX.CheckedChanged
        On Error Resume Next
        Me.Label3.Enabled = chkTerminaleSX.Checked
        Me.Label4.Enabled = chkTerminaleSX.Checked
        Me.cmbAppSX.Enabled = chkTerminaleSX.Checked
        Me.cmbRadSX.Enabled = chkTerminaleSX.Checked
        Me.Label8.Enabled = chkTerminaleSX.Checked
        Me.lookupValvolaSx.Enabled = chkTerminaleSX.Checked
        Me.btnValvolaTermostatica_ImpostaSx.Enabled = chkTerminaleSX.Checked

        Me.Label5.Enabled = chkTerminaleDX.Checked
        Me.Label6.Enabled = chkTerminaleDX.Checked
        Me.cmbAppDX.Enabled = chkTerminaleDX.Checked
        Me.cmbRadDX.Enabled = chkTerminaleDX.Checked
        Me.Label9.Enabled = chkTerminaleDX.Checked
        Me.lookupValvolaDx.Enabled = chkTerminaleDX.Checked
        Me.btnValvolaTermostatica_ImpostaDx.Enabled = chkTerminaleDX.Checked
    End Sub

    Private Sub cmbApp_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAppSX.SelectedIndexChanged, cmbAppDX.SelectedIndexChanged
        On Error Resume Next
        ' The apartment comes from whichever apartment combo fired, and the radiator combo on the
        ' same side is the one that gets refilled.
        Dim App As Appartamento = CType(CType(sender, DevComponents.DotNetBar.Controls.ComboBoxEx).SelectedItem, TERMOLOG.Archivi.Contabilizzazione.Appartamento)
        Dim cmb As DevComponents.DotNetBar.Controls.ComboBoxEx = CType(IIf(sender Is Me.cmbAppSX, cmbRadSX, cmbRadDX), DevComponents.DotNetBar.Controls.ComboBoxEx)
        cmb.BeginUpdate()
        cmb.Items.Clear()
        ' Radiators from all rooms of the apartment are flattened into one list, in room order.
        ' Mostra depends on this refill: it selects the apartment first and only then looks for
        ' the saved radiator.
        For Each amb As TERMOLOG.Archivi.Contabilizzazione.Ambiente In App.Ambienti
            For Each rad As TERMOLOG.Archivi.Contabilizzazione.Radiatore In amb.Radiatori
                cmb.Items.Add(rad)
            Next
        Next
        ' Radiators are shown by their Codice property, and apartments by Nome (set in Mostra).
        cmb.DisplayMember = "Codice"
        cmb.EndUpdate()
    End Sub

    Private Sub txtHPiano_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHPiano.KeyPress

        ' Both '.' (46) and ',' (44) are accepted as a decimal key. Converting 1.1 to text in the
        ' current culture and taking its second character gives that culture's separator, so with
        ' "1,1" the pressed key becomes ','.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            Dim separatore_decimale As String = Mid(1.1, 2, 1)
            If Not e.KeyChar.ToString.Equals(separatore_decimale) Then e.KeyChar = CChar(separatore_decimale)
        End If

        ' Setting Handled to True drops the key. The helper decides from the key, the current text
        ' and the program's separator Sep_Dec.
        e.Handled = TERMOLOG.Strumenti.Decimali.txtNumbersWithDecimalOnly _
                                        (e.KeyChar, DirectCast(sender, TextBox).Text, CChar(Trim(TERMOLOG.Strumenti.Programma.Sep_Dec)))
    End Sub

    Private Sub PictureBox1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        ' Width and height are reduced by 1 so the right and bottom edges of the silver frame fall
        ' inside the drawable area.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, PictureBox1.Width - 1, PictureBox1.Height - 1)
    End Sub

    Private Sub btn_Imposta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnValvolaTermostatica_Imposta_CondominioDx.Click, btnValvolaTermostatica_Imposta_EdificioDx.Click, _
                btnValvolaTermostatica_Imposta_AppartamentoDx.Click, btnValvolaTermostatica_Imposta_CondominioSx.Click, _
                btnValvolaTermostatica_Imposta_EdificioSx.Click, btnValvolaTermostatica_Imposta_AppartamentoSx.Click
        On Error Resume Next
        ' The Sx items apply the head chosen on the left side, the Dx items the one on the right.
        Dim lookup As TERMOLOG.Archivi.Lookup.LookupValvolaTermostatica = If(sender Is btnValvolaTermostatica_Imposta_CondominioSx OrElse sender Is btnValvolaTermostatica_Imposta_EdificioSx OrElse sender Is btnValvolaTermostatica_Imposta_AppartamentoSx, lookupValvolaSx, lookupValvolaDx)
        ' The sender picks the scope: the Condominio buttons update every building, Edificio only
        ' the building that holds the side's selected radiator, and Appartamento only its
        ' apartment.
        Select Case True
            Case sender Is btnValvolaTermostatica_Imposta_CondominioDx, sender Is btnValvolaTermostatica_Imposta_CondominioSx
                Imposta_ValvolaTermostatica(ctrRadiatore.E_IMPOSTA.CONDOMINIO, lookup)
            Case sender Is btnValvolaTermostatica_Imposta_EdificioDx, sender Is btnValvolaTermostatica_Imposta_EdificioSx
                Imposta_ValvolaTermostatica(ctrRadiatore.E_IMPOSTA.EDIFICIO, lookup)
            Case sender Is btnValvolaTermostatica_Imposta_AppartamentoDx, sender Is btnValvolaTermostatica_Imposta_AppartamentoSx
                Imposta_ValvolaTermostatica(ctrRadiatore.E_IMPOSTA.APPARTAMENTO, lookup)
        End Select
    End Sub

    Private Sub initForm()
        ' Under On Error Resume Next, any failing statement is skipped and execution continues
        ' with the next one.
        On Error Resume Next
        Me.dataListener.SospendiListener()
        Me.BackColor = Color.White
        ' The inch sizes are added first and the plain numbers after them, so the list keeps that
        ' order.
        With Me.cmbDiametro.Items
            .AddRange(New String() {"3/8""", _
                                            "1/2""", _
                                            "3/4""", _
                                            "1""", _
                                            "1-1/4""", _
                                            "1-1/2""", _
                                            "2""", _
                                            "2-1/2""", _
                                            "3""", _
                                            "3-1/2""", _
                                            "4"""})
            .AddRange(New String() {"10", "12", "14", "16"})
        End With
        ' The listener is turned back on only after the list is filled, so a freshly built control
        ' reports Modificato = False.
        Me.dataListener.AttivaListener()
    End Sub

    ''' <summary>
    ''' Public entry point for the host. It must be called after Edificio and Terminale are set,
    ''' because Mostra exits at once if either is Nothing.
    ''' </summary>
    Public Sub New_Load()
        Mostra()
    End Sub

    Private Sub Mostra()
        On Error Resume Next
        If Me.Edificio Is Nothing Then Exit Sub
        If Me.Terminale Is Nothing Then Exit Sub

        ' Suspended so that the combo, text and checkbox changes made below are not recorded as
        ' user edits.
        Me.dataListener.SospendiListener()

        Me.cmbAppSX.Items.Clear()
        Me.cmbAppDX.Items.Clear()
        For Each app As TERMOLOG.Archivi.Contabilizzazione.Appartamento In Me.Edificio.Appartamenti
            Me.cmbAppSX.Items.Add(app)
            Me.cmbAppDX.Items.Add(app)
        Next
        Me.cmbAppSX.DisplayMember = "Nome"
        Me.cmbAppDX.DisplayMember = "Nome"
        ' The radiator lists are emptied here. They are filled again only when selecting an
        ' apartment below raises cmbApp_SelectedIndexChanged.
        Me.cmbRadSX.Items.Clear()
        Me.cmbRadDX.Items.Clear()
        ' The height is shown with two decimals in the current culture, so 3.5 appears as "3.50"
        ' or "3,50".
        Me.txtHPiano.Text = Me.Terminale.HPiano.ToString("N2")
        Me.cmbDiametro.Text = Me.Terminale.Diametro
        ' A side counts as in use when its stored radiator GUID is not empty. Setting Checked
        ' fires the enable handler for both sides.
        Me.chkTerminaleSX.Checked = (Me.Terminale.GUIDRadSx <> "")

        Dim i, j As Integer
        ' Selecting the stored apartment raises the refill handler, and that is what puts
        ' radiators into cmbRadSX for the next loop to search.
        For i = 0 To Me.cmbAppSX.Items.Count - 1
            If CType(Me.cmbAppSX.Items(i), TERMOLOG.Archivi.Contabilizzazione.Appartamento).GUID = Me.Terminale.GUIDAppSx Then
                Me.cmbAppSX.SelectedIndex = i
                Exit For
            End If
        Next
        For j = 0 To Me.cmbRadSX.Items.Count - 1
            If CType(Me.cmbRadSX.Items(j), TERMOLOG.Archivi.Contabilizzazione.Radiatore).GUID = Me.Terminale.GUIDRadSx Then
                Me.cmbRadSX.SelectedIndex = j
                Exit For
            End If
        Next
        If chkTerminaleSX.Checked Then
            ' The head shown in the lookup comes from the stored radiator's TestinaTermostatica,
            ' found through ilCondo by GUID, and not from the combo.
            Dim r As TERMOLOG.Archivi.Contabilizzazione.Radiatore = DirectCast(ilCondo.GetElementoByGUID(Terminale.GUIDRadSx), TERMOLOG.Archivi.Contabilizzazione.Radiatore)
            Me.lookupValvolaSx.ID = r.TestinaTermostatica.IDDB
        Else
            ' -1 is used for the lookup's ID when the side is unused.
            Me.lookupValvolaSx.ID = -1
        End If

        ' The right side repeats the left side's sequence: check state, apartment, radiator list
        ' filled by the handler, then the head.
        Me.chkTerminaleDX.Checked = (Me.Terminale.GUIDRadDx <> "")
        For i = 0 To Me.cmbAppDX.Items.Count - 1
            If CType(Me.cmbAppDX.Items(i), TERMOLOG.Archivi.Contabilizzazione.Appartamento).GUID = Me.Terminale.GUIDAppDx Then
                Me.cmbAppDX.SelectedIndex = i
                Exit For
            End If
        Next
        For i = 0 To Me.cmbRadDX.Items.Count - 1
            If CType(Me.cmbRadDX.Items(i), TERMOLOG.Archivi.Contabilizzazione.Radiatore).GUID = Me.Terminale.GUIDRadDx Then
                Me.cmbRadDX.SelectedIndex = i
                Exit For
            End If
        Next
        If chkTerminaleDX.Checked Then
            Dim r As TERMOLOG.Archivi.Contabilizzazione.Radiatore = DirectCast(ilCondo.GetElementoByGUID(Terminale.GUIDRadDx), TERMOLOG.Archivi.Contabilizzazione.Radiatore)
            Me.lookupValvolaDx.ID = r.TestinaTermostatica.IDDB
        Else
            Me.lookupValvolaDx.ID = -1
        End If

        ' AttivaListener turns change tracking back on, and ResetListener clears anything
        ' recorded, so Modificato starts False after a load.
        Me.dataListener.AttivaListener()
        Me.dataListener.ResetListener()

    End Sub

    Public Function Registra() As Boolean
        On Error Resume Next
        ' Nothing is written unless validation passes, so a failed check leaves Terminale
        ' unchanged.
        If Not Controlla() Then Return False


        ' CDbl uses the current culture. Controlla has already checked the text with IsNumeric.
        Me.Terminale.HPiano = CDbl(Me.txtHPiano.Text)
        Me.Terminale.Diametro = Me.cmbDiametro.Text

        ' Both left GUIDs are cleared first, so an unchecked side is saved with empty GUIDs.
        ' NomeSx and the radiator's valve data are not touched in that case.
        Me.Terminale.GUIDAppSx = ""
        Me.Terminale.GUIDRadSx = ""
        Dim d As String
        Dim r As Radiatore
        If Me.chkTerminaleSX.Checked Then
            Me.Terminale.GUIDAppSx = CStr(CType(Me.cmbAppSX.SelectedItem, Appartamento).GUID)
            Me.Terminale.GUIDRadSx = CStr(CType(Me.cmbRadSX.SelectedItem, Radiatore).GUID)
            d = ilCondo.DizionarioRadiatori(Me.Terminale.GUIDRadSx)
            ' The name joins apartment, radiator code, and the second "|"-separated field of the
            ' radiator's entry in DizionarioRadiatori. For an entry "A|B|C" the last part is "B".
            Me.Terminale.NomeSx = cmbAppSX.Text & " - " & cmbRadSX.Text & " - " & d.Split(New Char() {"|"c})(1)
            ' The chosen head is written to the shared radiator object held by ilCondo, both into
            ' Valvola.Anagrafica and into TestinaTermostatica, using the same ID, brand, model and
            ' type.
            r = DirectCast(ilCondo.GetElementoByGUID(Me.Terminale.GUIDRadSx), Radiatore)
            r.Valvola.Anagrafica.IDDB = Me.lookupValvolaSx.ID
            r.Valvola.Anagrafica.Marca = Me.lookupValvolaSx.ValvolaTermostaticaSelezionato.Marca
            r.Valvola.Anagrafica.Modello = Me.lookupValvolaSx.ValvolaTermostaticaSelezionato.Modello
            r.Valvola.Anagrafica.Tipo = Me.lookupValvolaSx.ValvolaTermostaticaSelezionato.Tipo

            r.TestinaTermostatica.IDDB = Me.lookupValvolaSx.ID
            r.TestinaTermostatica.Marca = Me.lookupValvolaSx.ValvolaTermostaticaSelezionato.Marca
            r.TestinaTermostatica.Modello = Me.lookupValvolaSx.ValvolaTermostaticaSelezionato.Modello
            r.TestinaTermostatica.Tipo = Me.lookupValvolaSx.ValvolaTermostaticaSelezionato.Tipo


        End If
        Me.Terminale.TerminaleSX = Me.chkTerminaleSX.Checked

        ' The right side follows the same steps as the left, using the Dx combos and
        ' lookupValvolaDx.
        Me.Terminale.GUIDAppDx = ""
        Me.Terminale.GUIDRadDx = ""
        If Me.chkTerminaleDX.Checked Then
            Me.Terminale.GUIDAppDx = CStr(CType(Me.cmbAppDX.SelectedItem, Appartamento).GUID)
            Me.Terminale.GUIDRadDx = CStr(CType(Me.cmbRadDX.SelectedItem, Radiatore).GUID)
            d = ilCondo.DizionarioRadiatori(Me.Terminale.GUIDRadDx)
            Me.Terminale.NomeDx = cmbAppDX.Text & " - " & cmbRadDX.Text & " - " & d.Split(New Char() {"|"c})(1)
            r = DirectCast(ilCondo.GetElementoByGUID(Me.Terminale.GUIDRadDx), Radiatore)
            r.Valvola.Anagrafica.IDDB = Me.lookupValvolaDx.ID
            r.Valvola.Anagrafica.Marca = Me.lookupValvolaDx.ValvolaTermostaticaSelezionato.Marca
            r.Valvola.Anagrafica.Modello = Me.lookupValvolaDx.ValvolaTermostaticaSelezionato.Modello
            r.Valvola.Anagrafica.Tipo = Me.lookupValvolaDx.ValvolaTermostaticaSelezionato.Tipo

            r.TestinaTermostatica.IDDB = Me.lookupValvolaDx.ID
            r.TestinaTermostatica.Marca = Me.lookupValvolaDx.ValvolaTermostaticaSelezionato.Marca
            r.TestinaTermostatica.Modello = Me.lookupValvolaDx.ValvolaTermostaticaSelezionato.Modello
            r.TestinaTermostatica.Tipo = Me.lookupValvolaDx.ValvolaTermostaticaSelezionato.Tipo


        End If
        Me.Terminale.TerminaleDX = Me.chkTerminaleDX.Checked

        ' Reset after saving, so the host sees Modificato = False until the user edits again.
        Me.dataListener.ResetListener()
        RaiseEvent Registrato(Me.Terminale.GUID)
        Return True
    End Function

    Private Function Controlla()
        On Error Resume Next
        ' The height must be non-empty and numeric. Checks run in order, and the first failure
        ' shows a message, moves focus to the field at fault, and returns False.
        If Me.txtHPiano.Text.Trim = "" OrElse Not IsNumeric(Me.txtHPiano.Text) Then
            MsgBox("L'altezza di piano è obbligatoria", MsgBoxStyle.Information, "Attenzione")
            Me.txtHPiano.Focus()
            Return False
        End If

        ' For each checked side, both an apartment and a radiator must be selected. A missing
        ' apartment and a missing radiator show the same message but focus different combos.
        If Me.chkTerminaleSX.Checked Then
            If Me.cmbAppSX.SelectedIndex = -1 Then
                MsgBox("Seleziona il radiatore a sinistra", MsgBoxStyle.Information, "Attenzione")
                Me.cmbAppSX.Focus()
                Return False
            End If
            If Me.cmbRadSX.SelectedIndex = -1 Then
                MsgBox("Seleziona il radiatore a sinistra", MsgBoxStyle.Information, "Attenzione")
                Me.cmbRadSX.Focus()
                Return False
            End If
        End If

        If Me.chkTerminaleDX.Checked Then
            If Me.cmbAppDX.SelectedIndex = -1 Then
                MsgBox("Seleziona il radiatore a destra", MsgBoxStyle.Information, "Attenzione")
                Me.cmbAppDX.Focus()
                Return False
            End If
            If Me.cmbRadDX.SelectedIndex = -1 Then
                MsgBox("Seleziona il radiatore a destra", MsgBoxStyle.Information, "Attenzione")
                Me.cmbRadDX.Focus()
                Return False
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Lets the host put the cursor on the floor-height field.
    ''' </summary>
    Public Sub SetFocus()
        Me.txtHPiano.Focus()
    End Sub

    ''' <summary>
    ''' Copies the selected head's brand, model, type and ID onto every radiator in the chosen
    ''' scope; the scope is found from the radiator on the lookup's own side.
    ''' </summary>
    Private Sub Imposta_ValvolaTermostatica(ByVal come As ctrRadiatore.E_IMPOSTA, ByVal lookup As TERMOLOG.Archivi.Lookup.LookupValvolaTermostatica)
        On Error Resume Next

        ' id stays 0 when the lookup has nothing selected.
        Dim id As Integer
        Dim v As TERMOLOG.Archivi.Elementi.clValvolaTermostatica = lookup.ValvolaTermostaticaSelezionato
        If Not v Is Nothing Then
            id = lookup.ID
        End If
        ' The scope key is taken from the radiator currently selected in the combo on the lookup's
        ' side. For CONDOMINIO the key is not used.
        Dim s As String = GetGUIDToCheck(come, CType(If(lookup Is Me.lookupValvolaSx, Me.cmbRadSX, Me.cmbRadDX).SelectedItem, Radiatore).GUID)

        Dim r As Radiatore
        For Each e As Edificio In ilCondo.Edifici
            ' The building filter applies only to EDIFICIO and the apartment filter only to
            ' APPARTAMENTO. With CONDOMINIO neither applies, so every radiator in every building
            ' is updated.
            If come = ctrRadiatore.E_IMPOSTA.EDIFICIO AndAlso e.GUID <> s Then Continue For

            For Each a As Appartamento In e.Appartamenti
                If come = ctrRadiatore.E_IMPOSTA.APPARTAMENTO AndAlso a.GUID <> s Then Continue For

                For Each amb As Ambiente In a.Ambienti
                    For Each r In amb.Radiatori
                        r.TestinaTermostatica.Marca = v.Marca
                        r.TestinaTermostatica.Modello = v.Modello
                        r.TestinaTermostatica.Tipo = v.Tipo
                        r.TestinaTermostatica.IDDB = id
                    Next
                Next
            Next
        Next

    End Sub

    ''' <summary>
    ''' Returns the GUID of the building (EDIFICIO) or apartment (APPARTAMENTO) that contains the
    ''' radiator with GUID guidRAD. For any other scope, or when no radiator matches, it returns an
    ''' empty string.
    ''' </summary>
    Private Function GetGUIDToCheck(ByVal come As ctrRadiatore.E_IMPOSTA, ByVal guidRAD As String) As String
        Dim res As String = ""
        Select Case come
            Case ctrRadiatore.E_IMPOSTA.EDIFICIO
                For Each e As Edificio In ilCondo.Edifici
                    For Each a As Appartamento In e.Appartamenti
                        For Each amb As Ambiente In a.Ambienti
                            For Each r As Radiatore In amb.Radiatori
                                If r.GUID = guidRAD Then
                                    res = e.GUID
                                    ' Exit For leaves only the radiator loop. Each outer loop
                                    ' checks whether res is set and exits too, so the search stops
                                    ' at the first match.
                                    Exit For
                                End If
                            Next
                            If res <> "" Then Exit For
                        Next
                        If res <> "" Then Exit For
                    Next
                    If res <> "" Then Exit For
                Next
            Case ctrRadiatore.E_IMPOSTA.APPARTAMENTO
                For Each e As Edificio In ilCondo.Edifici
                    For Each a As Appartamento In e.Appartamenti
                        For Each amb As Ambiente In a.Ambienti
                            For Each r As Radiatore In amb.Radiatori
                                If r.GUID = guidRAD Then
                                    res = a.GUID
                                    Exit For
                                End If
                            Next
                            If res <> "" Then Exit For
                        Next
                        If res <> "" Then Exit For
                    Next
                    If res <> "" Then Exit For
                Next

        End Select
        Return res
    End Function

    ''' <summary>
    ''' LinkLabel1 opens the pre-regulation dialog for the left side and LinkLabel2 for the right.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
        Handles LinkLabel1.LinkClicked, LinkLabel2.LinkClicked
        On Error Resume Next

        Dim app As Appartamento
        Dim amb As Ambiente
        Dim edi As Edificio
        Dim rad As Radiatore
        Using fPreregolazione As New frmPreregolazione()

            fPreregolazione.Sinistro = (sender Is Me.LinkLabel1)
            If fPreregolazione.Sinistro Then
                app = CType(Me.cmbAppSX.SelectedItem, Appartamento)
                ' The apartment comes from the current combo selection, but the radiator comes
                ' from the GUID already saved in Terminale, so unsaved radiator changes are not
                ' reflected.
                rad = CType(ilCondo.GetElementoByGUID(Terminale.GUIDRadSx), Radiatore)
                fPreregolazione.Appartamento = app.Nome
            Else
                app = CType(Me.cmbAppDX.SelectedItem, Appartamento)
                rad = CType(ilCondo.GetElementoByGUID(Terminale.GUIDRadDx), Radiatore)
                fPreregolazione.Appartamento = app.Nome
            End If
            ' The dialog opens only when both the apartment and the radiator are found. Leaving
            ' here still disposes the form through the Using block.
            If app Is Nothing OrElse rad Is Nothing Then Exit Sub

            ' The room is looked up as the radiator's parent and the building as the apartment's
            ' parent, so the dialog receives the names of all three levels.
            amb = DirectCast(ilCondo.GetElementoParentByGUID(rad.GUID), TERMOLOG.Archivi.Contabilizzazione.Ambiente)
            edi = DirectCast(ilCondo.GetElementoParentByGUID(app.GUID), TERMOLOG.Archivi.Contabilizzazione.Edificio)

            fPreregolazione.Edificio = edi.Nome
            fPreregolazione.Ambiente = amb.Nome
            fPreregolazione.Terminale = Me.Terminale
            ' The dialog is modal and receives the Terminale object itself, and the form is
            ' disposed when the Using block ends.
            fPreregolazione.ShowDialog()

        End Using

    End Sub

End Class
End Namespace
