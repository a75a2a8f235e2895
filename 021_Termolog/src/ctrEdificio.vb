' A WinForms user control that edits one building's name and address and, when the project uses
' Superbonus, the cadastral data shared by the project (sezione, foglio, particella and subalterno
' ranges). The host sets lEdificio, or leaves it Nothing for a new building, and then calls
' New_Load. That resets the DataChangeListener and calls Mostra, which fills the fields while the
' listener is suspended. Registra validates through Controlla, creates or updates the building,
' keeps the global list of buildings sorted by name, writes the cadastral fields and raises
' HoRegistrato. The link handlers change which global units point at this building's GUID and
' raise Aggiorna so the host can refresh.
Option Explicit On

Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.Archivi.helper
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Contabilizzazione
Imports RensaTra.Controlli

Public Class ctrEdificio
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Raised only at the end of a successful Registra, after the listener has been reset.
    ''' </summary>
    Public Event HoRegistrato()
    ''' <summary>
    ''' Raised after the association links change units' Edificio values, so the host can reload
    ''' whatever shows those associations.
    ''' </summary>
    Public Event Aggiorna()

    ''' <summary>
    ''' Nothing means the control is editing a building that does not exist yet; Registra then
    ''' creates the object, stores it here and adds it to the global list.
    ''' </summary>
    Public Property lEdificio As Archivi.Contabilizzazione.Edificio

    ''' <summary>
    ''' Watches the controls registered in the constructor; its DataChanged event is forwarded as
    ''' inModifica, and its reset state backs Modificato.
    ''' </summary>
    Private WithEvents dataListener As DataChangeListener

    ''' <summary>
    ''' Reports edits since the last ResetListener call; Mostra suspends the listener while it fills
    ''' the fields, so loaded values are not counted as edits.
    ''' </summary>
    Public ReadOnly Property Modificato As Boolean
        Get
            If dataListener Is Nothing Then Return False
            Return dataListener.IsDataChanged
        End Get
    End Property

    Public Property Nome As String
        Set(value As String)
            txtNomeEdificio.Text = value
        End Set
        Get
            Return txtNomeEdificio.Text
        End Get
    End Property

    Public Sub New()
        ' With Resume Next, a failing setup step is skipped and the following steps still run.
        On Error Resume Next
        InitializeComponent()

        initExpandable(ExpPanelDatiEdificio, True, True)
        ' Both panels have the expand button and title-click expansion turned off, so the user
        ' cannot collapse them.
        ExpPanelDatiEdificio.ExpandButtonVisible = False
        ExpPanelDatiEdificio.ExpandOnTitleClick = False

        initExpandable(ExpPanelSuperbonus, True, True)
        ExpPanelSuperbonus.ExpandButtonVisible = False
        ExpPanelSuperbonus.ExpandOnTitleClick = False

        ' The listener is created after InitializeComponent, so the child controls already exist
        ' when the control registers itself.
        dataListener = New DataChangeListener
        dataListener.RegistraControllo(Me)
    End Sub

    Private Sub LinkAssocia_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkAssocia.LinkClicked
        On Error Resume Next
        ' Registra must succeed first, which also guarantees lEdificio is set and saved; every
        ' unit in the global list is then pointed at this building's GUID, replacing any earlier
        ' association.
        If Registra() Then
            For c = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                ClGlobal.edificio.UnitàImmobiliari.Item(c).Edificio = lEdificio.GUID
            Next
            RaiseEvent Aggiorna()
        Else
            ' Validation failed; Controlla has already shown the message, so no unit is changed.
            Exit Sub
        End If
    End Sub

    Private Sub LinkDisassocia_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkDisassocia.LinkClicked
        On Error Resume Next
        ' A building that was never saved has no GUID that any unit could reference.
        If lEdificio Is Nothing Then Exit Sub
        For c = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
            ' Only units linked to this building are cleared; units of other buildings keep their
            ' link. Aggiorna is raised even when no unit matched.
            If ClGlobal.edificio.UnitàImmobiliari.Item(c).Edificio = lEdificio.GUID Then
                ClGlobal.edificio.UnitàImmobiliari.Item(c).Edificio = ""
            End If
        Next
        RaiseEvent Aggiorna()
    End Sub

    Private Sub LinkAggiorna_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkAggiorna.LinkClicked
        On Error Resume Next
        ' With several buildings, and only after the user confirms, the project address is copied
        ' into every building, lEdificio included. With one building, or on "No", no building
        ' object changes.
        If ClGlobal.edificio.Edifici.Count > 1 Then
            If MsgBox(My.Resources.Aggiorno_tutti_gli_edifici, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                For c = 0 To ClGlobal.edificio.Edifici.Count - 1
                    ClGlobal.edificio.Edifici.Item(c).Città.Indirizzo = ClGlobal.prog.Indirizzo
                    ClGlobal.edificio.Edifici.Item(c).Città.Nome = ClGlobal.prog.Comune
                    ClGlobal.edificio.Edifici.Item(c).Città.Provincia = ClGlobal.prog.istanzaComune.Provincia
                    ClGlobal.edificio.Edifici.Item(c).Città.CAP = ClGlobal.prog.istanzaComune.CAP
                    ClGlobal.edificio.Edifici.Item(c).Città.NCivico = ClGlobal.prog.NCivico
                Next
            End If
        End If

        ' The text boxes are refreshed from the project address in every case; with one building,
        ' that value reaches lEdificio only when Registra is called.
        txtIndirizzo.Text = ClGlobal.prog.Indirizzo
        txtCitta.Text = ClGlobal.prog.Comune
        txtProv.Text = ClGlobal.prog.istanzaComune.Provincia
        txtCAP.Text = ClGlobal.prog.istanzaComune.CAP
        txtCivico.Text = ClGlobal.prog.NCivico
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The dialog is modal, and Using disposes it when it closes.
        Using SSuV As New frmSsuV
            SSuV.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Entry point the host calls after setting lEdificio. "And" does not short-circuit, so
    ''' Programma.isLogical() runs even when SuperBonus is false; the panel appears only when both
    ''' are true.
    ''' </summary>
    Public Sub New_Load()
        dataListener.ResetListener()
        ExpPanelSuperbonus.Visible = ClGlobal.prog.SuperBonus And Programma.isLogical()
        Mostra()
    End Sub

    ''' <summary>
    ''' Clears the modified state without saving anything.
    ''' </summary>
    Public Sub FlipModificato()
        dataListener.ResetListener()
    End Sub

    Private Sub Mostra()
        On Error Resume Next
        ' The listener is suspended before the fill and activated at the end; under Resume Next,
        ' AttivaListener is still reached after a failing assignment.
        dataListener.SospendiListener()
        If lEdificio Is Nothing Then
            ' A new building gets a proposed name from GetNomeNuovo and the project's address as
            ' defaults.
            txtNomeEdificio.Text = ClGlobal.edificio.Edifici.GetNomeNuovo("")
            txtIndirizzo.Text = ClGlobal.prog.Indirizzo
            txtCitta.Text = ClGlobal.prog.Comune
            txtProv.Text = ClGlobal.prog.istanzaComune.Provincia
            txtCAP.Text = ClGlobal.prog.istanzaComune.CAP
            txtCivico.Text = ClGlobal.prog.NCivico
        Else
            txtNomeEdificio.Text = lEdificio.Nome
            txtIndirizzo.Text = lEdificio.Città.Indirizzo
            txtCitta.Text = lEdificio.Città.Nome
            txtProv.Text = lEdificio.Città.Provincia
            txtCAP.Text = lEdificio.Città.CAP
            txtCivico.Text = lEdificio.Città.NCivico
        End If

        If ClGlobal.prog.SuperBonus Then
            ' The subalterno lists are rebuilt from the units on every display. Values typed into
            ' these boxes and saved by Registra are replaced here the next time Mostra runs.
            ScomponiSubalterni()
            lblComuneCatastale.Text = ClGlobal.prog.ComuneCatastale
            With ClGlobal.prog.Dati_Aggiuntivi_Edificio
                txtSezUrb.Text = .SezUrbana
                txtFoglio.Text = .Foglio
                txtParticella.Text = .Particella

                ' Only four Da/A pairs and nineteen Altro boxes exist. Entries past those counts
                ' are not shown, and boxes without an entry are cleared so values from a previous
                ' display do not remain.
                If .Subalterni.DaSub.Count > 0 Then txtDa1.Text = .Subalterni.DaSub(0) Else txtDa1.Text = String.Empty
                If .Subalterni.DaSub.Count > 1 Then txtDa2.Text = .Subalterni.DaSub(1) Else txtDa2.Text = String.Empty
                If .Subalterni.DaSub.Count > 2 Then txtDa3.Text = .Subalterni.DaSub(2) Else txtDa3.Text = String.Empty
                If .Subalterni.DaSub.Count > 3 Then txtDa4.Text = .Subalterni.DaSub(3) Else txtDa4.Text = String.Empty

                If .Subalterni.ASub.Count > 0 Then txtA1.Text = .Subalterni.ASub(0) Else txtA1.Text = String.Empty
                If .Subalterni.ASub.Count > 1 Then txtA2.Text = .Subalterni.ASub(1) Else txtA2.Text = String.Empty
                If .Subalterni.ASub.Count > 2 Then txtA3.Text = .Subalterni.ASub(2) Else txtA3.Text = String.Empty
                If .Subalterni.ASub.Count > 3 Then txtA4.Text = .Subalterni.ASub(3) Else txtA4.Text = String.Empty


                If .Subalterni.AltriSub.Count > 0 Then txtAltro1.Text = .Subalterni.AltriSub(0) Else txtAltro1.Text = String.Empty
                If .Subalterni.AltriSub.Count > 1 Then txtAltro2.Text = .Subalterni.AltriSub(1) Else txtAltro2.Text = String.Empty
                If .Subalterni.AltriSub.Count > 2 Then txtAltro3.Text = .Subalterni.AltriSub(2) Else txtAltro3.Text = String.Empty
                If .Subalterni.AltriSub.Count > 3 Then txtAltro4.Text = .Subalterni.AltriSub(3) Else txtAltro4.Text = String.Empty
                If .Subalterni.AltriSub.Count > 4 Then txtAltro5.Text = .Subalterni.AltriSub(4) Else txtAltro5.Text = String.Empty
                If .Subalterni.AltriSub.Count > 5 Then txtAltro6.Text = .Subalterni.AltriSub(5) Else txtAltro6.Text = String.Empty
                If .Subalterni.AltriSub.Count > 6 Then txtAltro7.Text = .Subalterni.AltriSub(6) Else txtAltro7.Text = String.Empty
                If .Subalterni.AltriSub.Count > 7 Then txtAltro8.Text = .Subalterni.AltriSub(7) Else txtAltro8.Text = String.Empty
                If .Subalterni.AltriSub.Count > 8 Then txtAltro9.Text = .Subalterni.AltriSub(8) Else txtAltro9.Text = String.Empty
                If .Subalterni.AltriSub.Count > 9 Then txtAltro10.Text = .Subalterni.AltriSub(9) Else txtAltro10.Text = String.Empty
                If .Subalterni.AltriSub.Count > 10 Then txtAltro11.Text = .Subalterni.AltriSub(10) Else txtAltro11.Text = String.Empty
                If .Subalterni.AltriSub.Count > 11 Then txtAltro12.Text = .Subalterni.AltriSub(11) Else txtAltro12.Text = String.Empty
                If .Subalterni.AltriSub.Count > 12 Then txtAltro13.Text = .Subalterni.AltriSub(12) Else txtAltro13.Text = String.Empty
                If .Subalterni.AltriSub.Count > 13 Then txtAltro14.Text = .Subalterni.AltriSub(13) Else txtAltro14.Text = String.Empty
                If .Subalterni.AltriSub.Count > 14 Then txtAltro15.Text = .Subalterni.AltriSub(14) Else txtAltro15.Text = String.Empty
                If .Subalterni.AltriSub.Count > 15 Then txtAltro16.Text = .Subalterni.AltriSub(15) Else txtAltro16.Text = String.Empty
                If .Subalterni.AltriSub.Count > 16 Then txtAltro17.Text = .Subalterni.AltriSub(16) Else txtAltro17.Text = String.Empty
                If .Subalterni.AltriSub.Count > 17 Then txtAltro18.Text = .Subalterni.AltriSub(17) Else txtAltro18.Text = String.Empty
                If .Subalterni.AltriSub.Count > 18 Then txtAltro19.Text = .Subalterni.AltriSub(18) Else txtAltro19.Text = String.Empty

            End With

        End If

        ' The address panel is shown only when the project has more than one building.
        PanelIndirizzo.Visible = ClGlobal.edificio.Edifici.Count > 1
        dataListener.AttivaListener()
    End Sub

    ''' <summary>
    ''' Builds the project's subalterno summary from the units' Subalterno text. Numeric values are
    ''' collected into sdlDaA, and consecutive runs become up to four Da/A ranges. Non-numeric
    ''' values, and numbers left over after the fourth range, go into AltriSub without duplicates.
    ''' The method is shared and reads and writes only global state.
    ''' </summary>
    Public Shared Sub ScomponiSubalterni()
        On Error Resume Next
        ' smin starts very high so the first number replaces it; smax starts at 0, so only
        ' positive numbers can raise it.
        Dim smin As Integer = 10000000
        Dim smax As Integer
        Dim sa As Archivi.Edificio.UnitàImmobiliare
        Dim slA As New List(Of String)
        Dim sliDaA1 As New List(Of String)
        Dim sliDaA2 As New List(Of String)
        Dim sliDaA3 As New List(Of String)
        Dim sliDaA4 As New List(Of String)
        Dim sliAggiuntivo As List(Of String)
        Dim sdlDaA As New SortedList(Of Integer, Integer)
        Dim k As Integer

        ' Fresh lists replace the existing ones, so results from earlier runs are discarded.
        ClGlobal.prog.Dati_Aggiuntivi_Edificio.Subalterni.AltriSub = New List(Of String)
        ClGlobal.prog.Dati_Aggiuntivi_Edificio.Subalterni.ASub = New List(Of String)
        ClGlobal.prog.Dati_Aggiuntivi_Edificio.Subalterni.DaSub = New List(Of String)

        For c = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
            sa = ClGlobal.edificio.UnitàImmobiliari.Item(c)
            ' With Superbonus active, only units marked for the Superbonus intervention
            ' contribute.
            If ClGlobal.prog.SuperBonus AndAlso Not sa.Dati_Aggiuntivi.InterventoSuperBonus Then Continue For

            If IsNumeric(sa.Dati_Aggiuntivi.Subalterno) Then
                smin = Math.Min(CInt(sa.Dati_Aggiuntivi.Subalterno), smin)
                smax = Math.Max(CInt(sa.Dati_Aggiuntivi.Subalterno), smax)
                ' The string is converted to an Integer key, which dedupes repeated numbers such
                ' as "05" and "5".
                If Not sdlDaA.ContainsKey(sa.Dati_Aggiuntivi.Subalterno) Then sdlDaA.Add(sa.Dati_Aggiuntivi.Subalterno, sa.Dati_Aggiuntivi.Subalterno)
            Else
                ' Comma-separated text, where each part may also contain semicolons. Example "3,
                ' 5;6, B": 3, 5 and 6 go to sdlDaA and "B" goes to AltriSub. Empty parts are
                ' skipped.
                If sa.Dati_Aggiuntivi.Subalterno.Contains(",") Then
                    Dim sa1() = sa.Dati_Aggiuntivi.Subalterno.Split(",")
                    For c1 = 0 To sa1.Length - 1
                        sa1(c1) = sa1(c1).Trim
                        If sa1(c1) = "" Then
                            Continue For
                        ElseIf sa1(c1).Contains(";") Then
                            Dim sa11() = sa1(c1).Trim.Split(";")
                            For c2 = 0 To sa11.Length - 1
                                sa11(c2) = sa11(c2).Trim
                                If sa11(c2) = "" Then
                                    Continue For
                                ElseIf Not IsNumeric(sa11(c2)) Then
                                    If ClGlobal.prog.Dati_Aggiuntivi_Edificio.Subalterni.AltriSub.Contains(sa11(c2)) Then
                                        Continue For
                                    Else
                                        ClGlobal.prog.Dati_Aggiuntivi_Edificio.Subalterni.AltriSub.Add(sa11(c2))
                                    End If
                                Else
                                    smin = Math.Min(CInt(sa11(c2)), smin)
                                    smax = Math.Max(CInt(sa11(c2)), smax)
                                    If Not sdlDaA.ContainsKey(sa11(c2)) Then sdlDaA.Add(sa11(c2), sa11(c2))

                                End If
                            Next
                        Else
                            If Not IsNumeric(sa1(c1)) Then
                                If ClGlobal.prog.Dati_Aggiuntivi_Edificio.Subalterni.AltriSub.Contains(sa1(c1)) Then
                                    Continue For
                                Else
                                    ClGlobal.prog.Dati_Aggiuntivi_Edificio.Subalterni.AltriSub.Add(sa1(c1))
                                End If
                            Else
                                smin = Math.Min(CInt(sa1(c1)), smin)
                                smax = Math.Max(CInt(sa1(c1)), smax)
                                If Not sdlDaA.ContainsKey(sa1(c1)) Then sdlDaA.Add(sa1(c1), sa1(c1))
                            End If
                        End If
                    Next
                Else
                    ' Semicolons without commas are split the same way, one level deep.
                    If sa.Dati_Aggiuntivi.Subalterno.Contains(";") Then
                        Dim sa1() = sa.Dati_Aggiuntivi.Subalterno.Trim.Split(";")
                        For c1 = 0 To sa1.Length - 1
                            sa1(c1) = sa1(c1).Trim
                            If sa1(c1) = "" Then
                                Continue For
                            ElseIf Not IsNumeric(sa1(c1)) Then
                                If ClGlobal.prog.Dati_Aggiuntivi_Edificio.Subalterni.AltriSub.Contains(sa1(c1)) Then
                                    Continue For
                                Else
                                    ClGlobal.prog.Dati_Aggiuntivi_Edificio.Subalterni.AltriSub.Add(sa1(c1))
                                End If
                            Else
                                smin = Math.Min(CInt(sa1(c1)), smin)
                                smax = Math.Max(CInt(sa1(c1)), smax)
                                If Not sdlDaA.ContainsKey(sa1(c1)) Then sdlDaA.Add(sa1(c1), sa1(c1))

                            End If
                        Next
                    Else
                        ' A single non-numeric value is kept as is in AltriSub, unless it is blank
                        ' or already present.
                        If String.IsNullOrWhiteSpace(sa.Dati_Aggiuntivi.Subalterno) OrElse ClGlobal.prog.Dati_Aggiuntivi_Edificio.Subalterni.AltriSub.Contains(sa.Dati_Aggiuntivi.Subalterno) Then
                            Continue For
                        Else
                            ClGlobal.prog.Dati_Aggiuntivi_Edificio.Subalterni.AltriSub.Add(sa.Dati_Aggiuntivi.Subalterno)
                        End If
                    End If
                End If
            End If
        Next

        If sdlDaA.Count > 0 Then
            ' Walks every integer from smin to smax. Each number present is appended to the
            ' current run, and when the next integer is missing the run closes and the next list
            ' becomes current. Example with 1,2,3,5,7,8,10,12: the runs are 1-3, 5, 7-8 and 10.
            ' Closing the fourth run (k=3) hits Case Else and leaves 12 in sdlDaA.
            sliAggiuntivo = sliDaA1
            For i = smin To smax
                If sdlDaA.ContainsKey(i) Then
                    ' The Integer is stored as text in the string list.
                    sliAggiuntivo.Add(i)
                    sdlDaA.Remove(i)
                    ' Stops as soon as every collected number has been placed, rather than
                    ' scanning up to smax.
                    If sdlDaA.Count = 0 Then Exit For

                    If Not sdlDaA.ContainsKey(i + 1) Then
                        Select Case k
                            Case 0
                                sliAggiuntivo = sliDaA2
                            Case 1
                                sliAggiuntivo = sliDaA3
                            Case 2
                                sliAggiuntivo = sliDaA4
                            Case Else
                                Exit For
                        End Select
                        k += 1
                    End If
                Else
                    Continue For
                End If
            Next

            ' Numbers beyond the fourth run are added to AltriSub in ascending key order, skipping
            ' any already present.
            If sdlDaA.Count > 0 Then
                For Each di In sdlDaA
                    If ClGlobal.prog.Dati_Aggiuntivi_Edificio.Subalterni.AltriSub.Contains(di.Value.ToString) Then
                        Continue For
                    Else
                        ClGlobal.prog.Dati_Aggiuntivi_Edificio.Subalterni.AltriSub.Add(di.Value.ToString)
                    End If
                Next
            End If

            ' Each run adds its first value to DaSub and its last to ASub, so both lists share the
            ' same index. For the example above, DaSub is 1,5,7,10 and ASub is 3,5,8,10.
            If sliDaA1.Count > 0 Then
                ClGlobal.prog.Dati_Aggiuntivi_Edificio.Subalterni.DaSub.Add(sliDaA1(0))
                ClGlobal.prog.Dati_Aggiuntivi_Edificio.Subalterni.ASub.Add(sliDaA1(sliDaA1.Count - 1))
            End If

            If sliDaA2.Count > 0 Then
                ClGlobal.prog.Dati_Aggiuntivi_Edificio.Subalterni.DaSub.Add(sliDaA2(0))
                ClGlobal.prog.Dati_Aggiuntivi_Edificio.Subalterni.ASub.Add(sliDaA2(sliDaA2.Count - 1))
            End If
            If sliDaA3.Count > 0 Then
                ClGlobal.prog.Dati_Aggiuntivi_Edificio.Subalterni.DaSub.Add(sliDaA3(0))
                ClGlobal.prog.Dati_Aggiuntivi_Edificio.Subalterni.ASub.Add(sliDaA3(sliDaA3.Count - 1))
            End If
            If sliDaA4.Count > 0 Then
                ClGlobal.prog.Dati_Aggiuntivi_Edificio.Subalterni.DaSub.Add(sliDaA4(0))
                ClGlobal.prog.Dati_Aggiuntivi_Edificio.Subalterni.ASub.Add(sliDaA4(sliDaA4.Count - 1))
            End If
        End If

        ' Sezione, foglio and particella come from the first unit in the list, whether or not that
        ' unit passed the Superbonus filter.
        ClGlobal.prog.Dati_Aggiuntivi_Edificio.SezUrbana = ClGlobal.edificio.UnitàImmobiliari.Item(0).Dati_Aggiuntivi.SezUrbana
        ClGlobal.prog.Dati_Aggiuntivi_Edificio.Foglio = ClGlobal.edificio.UnitàImmobiliari.Item(0).Dati_Aggiuntivi.Foglio
        ClGlobal.prog.Dati_Aggiuntivi_Edificio.Particella = ClGlobal.edificio.UnitàImmobiliari.Item(0).Dati_Aggiuntivi.Particella
    End Sub

    ''' <summary>
    ''' Returns False only when Controlla rejects the input; otherwise it saves, resets the modified
    ''' state and returns True.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next
        Dim nuovo As Boolean
        ' Validation runs before lEdificio is created, so a rejected new building leaves lEdificio
        ' Nothing.
        If Not Controlla() Then Return False

        If lEdificio Is Nothing Then
            lEdificio = New Archivi.Contabilizzazione.Edificio
            nuovo = True
        End If

        lEdificio.Nome = txtNomeEdificio.Text
        lEdificio.Città.Indirizzo = txtIndirizzo.Text
        lEdificio.Città.Nome = txtCitta.Text
        lEdificio.Città.Provincia = txtProv.Text
        lEdificio.Città.CAP = txtCAP.Text
        lEdificio.Città.NCivico = txtCivico.Text

        Dim inserito As Boolean
        Dim c As Integer
        Dim c1 As Integer
        Dim act As Integer
        Dim posNew As Integer

        ' Inserts before the first building whose name sorts after the new one, ignoring case,
        ' which keeps the list sorted. Example: [Alfa, Gamma] plus "beta" is inserted at index 1.
        ' If no name sorts after it, the building is appended.
        If nuovo Then
            For c = 0 To ClGlobal.edificio.Edifici.Count - 1
                If String.Compare(ClGlobal.edificio.Edifici(c).Nome, lEdificio.Nome, True) > 0 Then
                    ClGlobal.edificio.Edifici.Insert(c, lEdificio)
                    inserito = True
                    Exit For
                End If
            Next
            If Not inserito Then ClGlobal.edificio.Edifici.Add(lEdificio)
        Else
            ' After a rename the building may need to move. posNew is computed while the building
            ' is still in the list, and removal shifts later items left, hence the -1 when moving
            ' down. Example: [A, C, D, E] with A renamed "Dz": posNew=3, removal gives [C, D, E],
            ' insert at 2 gives [C, D, Dz, E].
            act = ClGlobal.edificio.Edifici.IndexOf(lEdificio)
            posNew = ClGlobal.edificio.Edifici.Count
            For c1 = 0 To ClGlobal.edificio.Edifici.Count - 1
                If String.Compare(ClGlobal.edificio.Edifici(c1).Nome, lEdificio.Nome, True) > 0 Then
                    posNew = c1
                    Exit For
                End If
            Next

            If act <> posNew Then
                ClGlobal.edificio.Edifici.RemoveAt(act)
                If act < posNew Then posNew -= 1
                ClGlobal.edificio.Edifici.Insert(posNew, lEdificio)
            End If
        End If

        ' The cadastral data belongs to the project, not to lEdificio, so every building shares
        ' it. The lists are rebuilt with exactly 4, 4 and 19 entries, empty boxes included.
        If ClGlobal.prog.SuperBonus Then
            With ClGlobal.prog.Dati_Aggiuntivi_Edificio
                .SezUrbana = txtSezUrb.Text
                .Foglio = txtFoglio.Text
                .Particella = txtParticella.Text


                .Subalterni.DaSub.Clear()
                .Subalterni.DaSub.Add(txtDa1.Text)
                .Subalterni.DaSub.Add(txtDa2.Text)
                .Subalterni.DaSub.Add(txtDa3.Text)
                .Subalterni.DaSub.Add(txtDa4.Text)

                .Subalterni.ASub.Clear()
                .Subalterni.ASub.Add(txtA1.Text)
                .Subalterni.ASub.Add(txtA2.Text)
                .Subalterni.ASub.Add(txtA3.Text)
                .Subalterni.ASub.Add(txtA4.Text)

                .Subalterni.AltriSub.Clear()
                .Subalterni.AltriSub.Add(txtAltro1.Text)
                .Subalterni.AltriSub.Add(txtAltro2.Text)
                .Subalterni.AltriSub.Add(txtAltro3.Text)
                .Subalterni.AltriSub.Add(txtAltro4.Text)
                .Subalterni.AltriSub.Add(txtAltro5.Text)
                .Subalterni.AltriSub.Add(txtAltro6.Text)
                .Subalterni.AltriSub.Add(txtAltro7.Text)
                .Subalterni.AltriSub.Add(txtAltro8.Text)
                .Subalterni.AltriSub.Add(txtAltro9.Text)
                .Subalterni.AltriSub.Add(txtAltro10.Text)
                .Subalterni.AltriSub.Add(txtAltro11.Text)
                .Subalterni.AltriSub.Add(txtAltro12.Text)
                .Subalterni.AltriSub.Add(txtAltro13.Text)
                .Subalterni.AltriSub.Add(txtAltro14.Text)
                .Subalterni.AltriSub.Add(txtAltro15.Text)
                .Subalterni.AltriSub.Add(txtAltro16.Text)
                .Subalterni.AltriSub.Add(txtAltro17.Text)
                .Subalterni.AltriSub.Add(txtAltro18.Text)
                .Subalterni.AltriSub.Add(txtAltro19.Text)
            End With
        End If
        ' The modified state is reset only after all values are written, so Modificato reads False
        ' once HoRegistrato fires.
        dataListener.ResetListener()
        RaiseEvent HoRegistrato()
        Return True
    End Function

    ''' <summary>
    ''' Returns False after showing a message and focusing the name box; the host's data is
    ''' untouched on failure.
    ''' </summary>
    Private Function Controlla() As Boolean
        On Error Resume Next
        ' A name made only of spaces counts as empty.
        If txtNomeEdificio.Text.Trim = "" Then
            MsgBox(My.Resources.Il_nome_è_necessario, MsgBoxStyle.Information, My.Resources.Attenzione)
            txtNomeEdificio.Focus()
            Return False
        End If

        ' The case-insensitive duplicate check runs only for new buildings; renaming an existing
        ' building to another building's name is not checked here.
        If lEdificio Is Nothing Then
            For c = 0 To ClGlobal.edificio.Edifici.Count - 1
                If String.Compare(ClGlobal.edificio.Edifici(c).Nome, txtNomeEdificio.Text, True) = 0 Then
                    MsgBox(My.Resources.Esiste_già_un_edificio_con_que,
                           MsgBoxStyle.Information, My.Resources.Attenzione)
                    txtNomeEdificio.Focus()
                    Return False
                End If
            Next
        End If

        Return True
    End Function

    ''' <summary>
    ''' Raised for every DataChanged notification; the changed control and the modificato flag are
    ''' not passed on.
    ''' </summary>
    Public Event inModifica(sender As Object, e As EventArgs)

    Private Sub dataListener_DataChanged(controllo As System.Windows.Forms.Control, modificato As Boolean) Handles dataListener.DataChanged
        RaiseEvent inModifica(Me, New EventArgs)
    End Sub

End Class
