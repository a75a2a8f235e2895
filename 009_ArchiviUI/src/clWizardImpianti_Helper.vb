''' <summary>
''' Shared helpers for a plant-setup wizard: they label and fill DotNetBar combo boxes, map combo
''' indexes to stored codes, check chosen services against the project's not-equipped flags, pick
''' terminal types and Tf/Tr temperatures, and reset the building's plant data. Generator and
''' accumulator lists are filled with five-field tuples whose second field is the database id, which
''' the find routines later match to restore a selection. The terminal routines all take their
''' allowed type pair from getT1T2 and keep the terminal collection aligned with the zone
''' connections. Several routines read shared state from ClGlobal.prog and ClGlobal.edificio. Most
''' routines run under On Error Resume Next, so a failing step is skipped rather than reported.
''' </summary>
Public Class clWizardImpianti_Helper

    ''' <summary>
    ''' Converts the index chosen in cmbUI into the stored value. When cmb is on its first entry,
    ''' the index passes through unchanged; otherwise it is shifted up by one. For example, cmb at 1
    ''' and cmbUI at 2 give 3.
    ''' </summary>
    Public Shared Function MappaUI(ByVal cmb As DevComponents.DotNetBar.Controls.ComboBoxEx, ByVal cmbUI As DevComponents.DotNetBar.Controls.ComboBoxEx) As Integer
        '### CORPO FUNZIONE ###
        If cmb.SelectedIndex = 0 Then
            MappaUI = cmbUI.SelectedIndex
        Else
            MappaUI = cmbUI.SelectedIndex + 1
        End If
    End Function

    ''' <summary>
    ''' Undoes MappaUI for the same cmb state. With cmb at index 1, valore 3 gives 2, so
    ''' deMappaUI(cmb, MappaUI(cmb, cmbUI)) returns cmbUI's index as long as cmb does not change in
    ''' between.
    ''' </summary>
    Public Shared Function deMappaUI(ByVal cmb As DevComponents.DotNetBar.Controls.ComboBoxEx, ByVal valore As Integer) As Integer
        '### CORPO FUNZIONE ###
        If cmb.SelectedIndex = 0 Then
            deMappaUI = valore
        Else
            deMappaUI = valore - 1
        End If
    End Function

    ''' <summary>
    ''' Returns an empty string when the chosen service code fits the building. Otherwise it returns
    ''' a message naming a service that the project flags as not equipped.
    ''' </summary>
    Public Shared Function ControllaServizi(ByVal servizi As Integer) As String
        '### CORPO FUNZIONE ###
        On Error Resume Next
        'Controlla servizi vs edificio
        Dim ris As String = ""

        ' Each flag says whether the code includes that service. Code 2 sets bRIS and bACS, code 4
        ' sets bRIS and bRAFF, and code 5 sets all three. Any code of 6 or more sets bRIS and
        ' bRAFF only.
        Dim bRIS As Boolean = (servizi = 0 Or servizi = 2 Or servizi >= 4)
        Dim bRAFF As Boolean = (servizi >= 3)
        Dim bACS As Boolean = (servizi = 1 Or servizi = 2 Or servizi = 5)

        ris = ""
        ' The three checks run in this order and each one overwrites ris. When several services
        ' clash, the ACS message therefore wins over cooling, and cooling wins over heating.
        If TERMOLOG.Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013 And bRIS Then ris = "L'edificio corrente non ha il servizio di Riscaldamento attivo, non puoi scegliere il Riscaldamento tra i servizi gestiti dalla centrale termica"
        If TERMOLOG.Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 And bRAFF Then ris = "L'edificio corrente non ha il servizio di Raffrescamento attivo, non puoi scegliere il Raffrescamento tra i servizi gestiti dalla centrale termica"
        If TERMOLOG.Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 And bACS Then ris = "L'edificio corrente non ha il servizio di ACS attivo, non puoi scegliere l'ACS tra i servizi gestiti dalla centrale termica"
        ControllaServizi = ris
    End Function

    Public Shared Function controllaCombo(ByVal cmb As DevComponents.DotNetBar.Controls.ComboBoxEx) As Boolean
        '### CORPO FUNZIONE ###
        On Error Resume Next
        ' SelectedIndex -1 means nothing is chosen. Focus is moved to the combo so the user lands
        ' on the field still to be filled.
        If cmb.SelectedIndex = -1 Then
            cmb.Focus()
            Return False
        End If
        Return True
    End Function

    Public Shared Sub Avverti(ByVal testo As String)
        '### CORPO FUNZIONE ###
        On Error Resume Next
        ' Shows testo in a modal box. SoloOk is applied before ShowDialog so the box already has
        ' its final buttons when it appears, and the call blocks until the user closes it.
        Dim f As New RensaTra.Controlli.LogicalMsgBox(testo, MsgBoxStyle.OkOnly)
        f.SoloOk()
        f.ShowDialog()
    End Sub

    Public Shared Function Domanda(ByVal testo As String) As MsgBoxResult
        '### CORPO FUNZIONE ###
        On Error Resume Next
        ' The dialog result is passed straight back to the caller.
        Dim f As New RensaTra.Controlli.LogicalMsgBox(testo, MsgBoxStyle.OkOnly)
        Return f.ShowDialog()
    End Function

    ''' <summary>
    ''' Intended as a mouse-wheel handler for combo boxes. While the drop-down is closed it marks
    ''' the wheel event handled, so the wheel does not change the selection; while the list is open,
    ''' the wheel scrolls it as usual.
    ''' </summary>
    Public Shared Sub EvitaRotella(ByRef sender As Object, e As System.EventArgs)
        '### CORPO FUNZIONE ###
        On Error Resume Next
        Dim c As DevComponents.DotNetBar.Controls.ComboBoxEx = sender
        If c.IsPopupOpen Then Exit Sub
        ' The cast succeeds only for wheel events, which arrive as HandledMouseEventArgs. Any
        ' other argument type raises an error, which On Error Resume Next discards.
        CType(e, System.Windows.Forms.HandledMouseEventArgs).Handled = True
    End Sub

    ''' <summary>
    ''' Relabels the first four entries of the unit-scope combo. The combo must already hold at
    ''' least four ComboItem entries.
    ''' </summary>
    Public Shared Sub sistemaUI(ByVal combo As DevComponents.DotNetBar.Controls.ComboBoxEx)
        '### CORPO FUNZIONE ###
        On Error Resume Next
        Dim k As DevComponents.Editors.ComboItem
        For i As Integer = 0 To 3
            k = combo.Items(i)
            Select Case i
                Case 0
                    k.Text = "Serve tutte le unità"
                Case 1
                    k.Text = "Serve una sola unità o zona"
                Case 2
                    k.Text = "Serve un gruppo di unità o zone"
                Case 3
                    k.Text = "Si ripete identica in più unità"
            End Select
        Next
        If TERMOLOG.Archivi.ClGlobal.edificio.UnitàImmobiliari.Count = 1 Then
        End If
    End Sub

    ''' <summary>
    ''' Copies the watermark text of each combo and text box into its tooltip, so the hint can still
    ''' be read after the field is filled and the watermark is hidden.
    ''' </summary>
    Public Shared Sub sistemaTooltip(ByVal ToolTip1 As System.Windows.Forms.ToolTip, ByVal controllo As System.Windows.Forms.UserControl)
        '### CORPO FUNZIONE ###
        Dim ComboBoxEx1 As DevComponents.DotNetBar.Controls.ComboBoxEx
        Dim TextBoxX1 As DevComponents.DotNetBar.Controls.TextBoxX
        ' Only the direct children of controllo are visited. Controls nested inside panels or
        ' other containers are not reached.
        For Each v As System.Windows.Forms.Control In controllo.Controls
            Select Case True
                Case TypeOf v Is DevComponents.DotNetBar.Controls.ComboBoxEx
                    ComboBoxEx1 = v
                    ToolTip1.SetToolTip(ComboBoxEx1, ComboBoxEx1.WatermarkText)
                Case TypeOf v Is DevComponents.DotNetBar.Controls.TextBoxX
                    TextBoxX1 = v
                    ToolTip1.SetToolTip(TextBoxX1, TextBoxX1.WatermarkText)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Labels the three entries of the short service combo. Each entry whose service the project
    ''' flags as not equipped is greyed and gets a "(non attivo)" suffix.
    ''' </summary>
    Public Shared Sub sistemaServiziRidotto(ByVal combo As DevComponents.DotNetBar.Controls.ComboBoxEx)
        '### CORPO FUNZIONE ###
        On Error Resume Next
        Dim k As DevComponents.Editors.ComboItem
        k = combo.Items(0)
        ' Text and colour are reset before the flag check. Calling this again after a flag changes
        ' therefore neither stacks the suffix nor leaves an entry grey.
        k.Text = "Riscaldamento"
        k.ForeColor = Drawing.Color.Black
        If TERMOLOG.Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013 Then
            k.ForeColor = Drawing.Color.Gray
            k.Text &= " (non attivo)"
        End If

        k = combo.Items(1)
        k.Text = "Raffrescamento"
        k.ForeColor = Drawing.Color.Black
        If TERMOLOG.Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then
            k.ForeColor = Drawing.Color.Gray
            k.Text &= " (non attivo)"
        End If

        ' The combined entry is greyed by the cooling flag alone.
        k = combo.Items(2)
        k.Text = "Riscaldamento e raffrescamento"
        k.ForeColor = Drawing.Color.Black
        If TERMOLOG.Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then
            k.ForeColor = Drawing.Color.Gray
            k.Text &= " (non attivo)"
        End If
    End Sub

    ''' <summary>
    ''' Labels the full service combo in the same way. Entries 0 and 1 are always set; entries 3 and
    ''' 4 only when the list has more than three items, and entry 5 only when it has more than five.
    ''' </summary>
    Public Shared Sub sistemaServizi(ByVal combo As DevComponents.DotNetBar.Controls.ComboBoxEx)
        '### CORPO FUNZIONE ###
        On Error Resume Next
        Dim k As DevComponents.Editors.ComboItem
        k = combo.Items(0)
        k.Text = "Riscaldamento"
        k.ForeColor = Drawing.Color.Black
        If TERMOLOG.Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013 Then
            k.ForeColor = Drawing.Color.Gray
            k.Text &= " (non attivo)"
        End If

        k = combo.Items(1)
        k.Text = "ACS"
        k.ForeColor = Drawing.Color.Black
        If TERMOLOG.Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 Then
            k.ForeColor = Drawing.Color.Gray
            k.Text &= " (non attivo)"
        End If

        ' The count guard keeps a shorter list from being indexed past its end.
        If combo.Items.Count > 3 Then
            k = combo.Items(3)
            k.Text = "Raffrescamento"
            k.ForeColor = Drawing.Color.Black
            If TERMOLOG.Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                k.ForeColor = Drawing.Color.Gray
                k.Text &= " (non attivo)"
            End If

            k = combo.Items(4)
            k.Text = "Riscaldamento e raffrescamento"
            k.ForeColor = Drawing.Color.Black
            ' The combined entries follow the cooling flag only, whatever the heating and ACS
            ' flags are.
            If TERMOLOG.Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                k.ForeColor = Drawing.Color.Gray
                k.Text &= " (non attivo)"
            End If
        End If

        If combo.Items.Count > 5 Then
            k = combo.Items(5)
            k.Text = "Riscaldamento, ACS e raffrescamento"
            k.ForeColor = Drawing.Color.Black
            If TERMOLOG.Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                k.ForeColor = Drawing.Color.Gray
                k.Text &= " (non attivo)"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws the symbol in black at alpha 190 when the control is enabled and at alpha 40 when it
    ''' is disabled, which gives the disabled state a faded look. sender must be a SymbolBox.
    ''' </summary>
    Public Shared Sub sistemaColoriSymbolBox(ByVal sender As Object)
        '### CORPO FUNZIONE ###
        Dim a As DevComponents.DotNetBar.Controls.SymbolBox = sender
        ' enabled is read late-bound from sender rather than from the typed variable.
        If sender.enabled Then
            a.SymbolColor = Drawing.Color.FromArgb(190, 0, 0, 0)
        Else
            a.SymbolColor = Drawing.Color.FromArgb(40, 0, 0, 0)
        End If
    End Sub


    ''' <summary>
    ''' Connections are asked for unless the project has exactly one zone and the building exactly
    ''' one unit. One zone with two units gives True; one zone with one unit gives False.
    ''' </summary>
    Public Shared Function attivaRichiestaConnessioni() As Boolean
        '### CORPO FUNZIONE ###
        Return Not (TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone = 1 And TERMOLOG.Archivi.ClGlobal.edificio.UnitàImmobiliari.Count = 1)
    End Function

    ''' <summary>
    ''' Builds a default terminal on the "-" placeholder zone for terminal choices 0 to 5. Choices 0
    ''' to 3 get assente as the second type, and the mixed choices 4 and 5 get radiatore. Any other
    ''' value returns Nothing.
    ''' </summary>
    Public Shared Function Dammiterminale(ByVal sceltaTerminale As Integer) As clWizardImpianti_TerminaleDiGeneratore
        '### CORPO FUNZIONE ###
        Select Case sceltaTerminale
            Case 0
                Return New clWizardImpianti_TerminaleDiGeneratore("-", clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.radiatore, clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.assente)
            Case 1
                Return New clWizardImpianti_TerminaleDiGeneratore("-", clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.pannello, clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.assente)
            Case 2
                Return New clWizardImpianti_TerminaleDiGeneratore("-", clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.fancoil, clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.assente)
            Case 3
                Return New clWizardImpianti_TerminaleDiGeneratore("-", clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.termoconvettore, clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.assente)
            Case 4
                Return New clWizardImpianti_TerminaleDiGeneratore("-", clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.pannello, clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.radiatore)
            Case 5
                Return New clWizardImpianti_TerminaleDiGeneratore("-", clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.fancoil, clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.radiatore)
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Aggiorna le temperature del generatore in base al servizio e al terminale di riferimento
    ''' </summary>
    ''' <param name="servizio"></param>
    ''' <param name="terminale"></param>
    ''' <param name="generatore"></param>
    ''' <remarks></remarks>
    Public Shared Sub getTemperatureMandataRitorno(ByVal servizio As Integer,
                                                   ByVal terminale As Integer,
                                                   ByRef generatore As clWizardImpianti_Generatore)

        ' Service 1 fixes Tf at 60 and Tr at 50 whatever the terminal. For other services, the
        ' pair comes from the terminal choice and, for choices that include radiators, also from
        ' the generator type.
        If servizio = 1 Then
            'acs
            generatore.Tf = 60
            generatore.Tr = 50
        Else
            'In base al terminale
            Select Case terminale
                Case 0 'Radiatore
                    ' PDC, Geotermia and AriaPrimaria generators get 55/50 with radiators; every
                    ' other generator type gets 80/65.
                    If generatore.Tipo = clWizardImpianti_Generatori.E_GENERATORI.PDC OrElse generatore.Tipo = clWizardImpianti_Generatori.E_GENERATORI.Geotermia OrElse generatore.Tipo = clWizardImpianti_Generatori.E_GENERATORI.AriaPrimaria Then
                        generatore.Tf = 55
                        generatore.Tr = 50
                    Else
                        generatore.Tf = 80
                        generatore.Tr = 65
                    End If
                Case 1 'Pannello
                    ' Panels get 35/30 for every generator type, and fancoils or convectors get
                    ' 50/45.
                    generatore.Tf = 35
                    generatore.Tr = 30
                Case 2, 3 'Fancoil, termoconvettore
                    generatore.Tf = 50
                    generatore.Tr = 45
                Case 4 'Pannelli e radiatori
                    If generatore.Tipo = clWizardImpianti_Generatori.E_GENERATORI.PDC OrElse generatore.Tipo = clWizardImpianti_Generatori.E_GENERATORI.Geotermia OrElse generatore.Tipo = clWizardImpianti_Generatori.E_GENERATORI.AriaPrimaria Then
                        generatore.Tf = 55
                        generatore.Tr = 50
                    Else
                        ' For other generator types, Tf 80 matches the radiator value and Tr 30
                        ' matches the panel value. Case 5 does the same with 80 and the fancoil's
                        ' 45.
                        generatore.Tf = 80
                        generatore.Tr = 30
                    End If
                Case 5 'Fancoil e radiatori
                    If generatore.Tipo = clWizardImpianti_Generatori.E_GENERATORI.PDC OrElse generatore.Tipo = clWizardImpianti_Generatori.E_GENERATORI.Geotermia OrElse generatore.Tipo = clWizardImpianti_Generatori.E_GENERATORI.AriaPrimaria Then
                        generatore.Tf = 55
                        generatore.Tr = 50
                    Else
                        generatore.Tf = 80
                        generatore.Tr = 45
                    End If
                ' Any other terminal value leaves Tf and Tr as they were.
                Case Else
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Loads the accumulator catalogue from the database named by Programma.Nome_db. Because errors
    ''' are resumed, a failed load still returns the collection object.
    ''' </summary>
    Public Shared Function leggiAccumuliDaDB(ByVal forza As Boolean) As TERMOLOG.Archivi.cl_CollezioneAccumulo
        On Error Resume Next

        Dim accumuli As New TERMOLOG.Archivi.cl_CollezioneAccumulo
        accumuli.retrieveFromDBFastWizard(TERMOLOG.Strumenti.Programma.Nome_db(), False)

        Return accumuli

    End Function


    ''' <summary>
    ''' Loads the generator catalogue from the same database. Because errors are resumed, the
    ''' collection object is returned even if the read fails.
    ''' </summary>
    Public Shared Function leggiGeneratoriDaDB(ByVal forza As Boolean) As TERMOLOG.Archivi.Elementi.clCollezioneGeneratori
        '### CORPO FUNZIONE ###
        On Error Resume Next

        Dim generatori As New TERMOLOG.Archivi.Elementi.clCollezioneGeneratori
        generatori.retrieveFromDBFastWizard(TERMOLOG.Strumenti.Programma.Nome_db(), False, False)

        Return generatori
    End Function

    ''' <summary>
    ''' Fills cmbGeneratore with the generators that match both fluido and sistema. Unless Servizio
    ''' is left at 99, a generator must also have a use code equal to Servizio.
    ''' </summary>
    Public Shared Sub riempiComboGeneratori(ByVal cmbGeneratore As DevComponents.DotNetBar.Controls.ComboBoxEx,
                                            ByVal generatori As TERMOLOG.Archivi.Elementi.clCollezioneGeneratori,
                                            ByVal fluido As TERMOLOG.Archivi.Elementi.Generatore.E_FLUIDO,
                                            ByVal sistema As TERMOLOG.Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE,
                                            Optional ByVal Servizio As Integer = 99
                                        )
        '### CORPO FUNZIONE ###
        On Error Resume Next

        ' BeginUpdate and EndUpdate suspend repainting while the list is rebuilt. Clear runs first
        ' so that repeated calls do not duplicate entries.
        cmbGeneratore.BeginUpdate()
        cmbGeneratore.Items.Clear()

        '##

        Dim lst As New List(Of Tuple(Of String, Integer, Integer, Integer, Single))

        ' 99 is the default of the optional argument and means no service filter.
        Dim filtraServizio As Boolean = (Servizio <> 99)

        '###  Riscaldamento = 0,
        '###ACS = 1,
        '###CombinatoInverno_RiscAcs = 2,
        '###Climatizzazione = 3,
        '###Riscaldamento_Climatizzazione = 4,
        '###CombinatoInverno_RiscAcs_Clima = 5,
        '###Cogenerativo = 6


        For i = 0 To generatori.Count - 1
            If Not generatori(i).Fluido = fluido Then Continue For
            If Not generatori(i).SistemaGenerazione = sistema Then Continue For

            If filtraServizio Then
                If Not CInt(generatori(i).Utilizzo) = Servizio Then Continue For
            End If

            ' Each entry is a tuple. Item1 is the name shown in the list, Item2 the generator id
            ' matched by trovaGeneratoreInCombo, Item3 the type code, Item4 the use code and Item5
            ' Potenza1 rounded to two decimals.
            lst.Add(New Tuple(Of String, Integer, Integer, Integer, Single)(
                    generatori(i).Text,
                    generatori(i).Id,
                    CInt(generatori(i).Tipo).ToString,
                    CInt(generatori(i).Utilizzo).ToString,
                    Math.Round(generatori(i).Dati100.Potenza1, 2)
                    )
                    )
        Next

        ' All tuples are added in one batch. DisplayMember Item1 makes the list show the name
        ' field.
        cmbGeneratore.Items.AddRange(lst.ToArray)
        cmbGeneratore.DisplayMember = "Item1"

        ''seleziona il primo elemento
        If cmbGeneratore.Items.Count > 0 Then cmbGeneratore.SelectedIndex = 0

        cmbGeneratore.EndUpdate()
    End Sub

    ''' <summary>
    ''' Works like riempiComboGeneratori, but Servizio is matched by coverage: a generator is listed
    ''' when its use covers every service that Servizio contains. A non-zero soloCondensazione also
    ''' drops generators whose Tipo is 0.
    ''' </summary>
    Public Shared Sub riempiComboGeneratori2(ByVal cmbGeneratore As DevComponents.DotNetBar.Controls.ComboBoxEx,
                                            ByVal generatori As TERMOLOG.Archivi.Elementi.clCollezioneGeneratori,
                                            ByVal fluido As TERMOLOG.Archivi.Elementi.Generatore.E_FLUIDO,
                                            ByVal sistema As TERMOLOG.Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE,
                                            Optional ByVal Servizio As Integer = 99,
                                            Optional ByVal soloCondensazione As Integer = 0)
        '### CORPO FUNZIONE ###
        On Error Resume Next

        cmbGeneratore.BeginUpdate()
        cmbGeneratore.Items.Clear()

        '##

        Dim lst As New List(Of Tuple(Of String, Integer, Integer, Integer, Single))

        ' As in the other fill routine, leaving Servizio at 99 skips the whole service test.
        Dim filtraServizio As Boolean = (Servizio <> 99)

        '###  Riscaldamento = 0,
        '###ACS = 1,
        '###CombinatoInverno_RiscAcs = 2,
        '###Climatizzazione = 3,
        '###Riscaldamento_Climatizzazione = 4,
        '###CombinatoInverno_RiscAcs_Clima = 5,
        '###Cogenerativo = 6

        Dim combinatoRisc As Boolean
        Dim combinatoAcs As Boolean
        Dim combinatoRaff As Boolean

        Dim privato1 As Boolean
        Dim privato2 As Boolean
        Dim privato3 As Boolean

        ' Any non-zero soloCondensazione turns the type filter on.
        Dim filtraCondense As Boolean = (soloCondensazione <> 0)

        ' These three Selects split Servizio into the services it contains, following the code
        ' list above: 2 includes heating and ACS, 4 includes heating and cooling, and 5 includes
        ' all three.
        Select Case Servizio
            Case 0, 2, 4, 5
                combinatoRisc = True
            Case Else
                combinatoRisc = False
        End Select
        Select Case Servizio
            Case 1, 2, 5
                combinatoAcs = True
            Case Else
                combinatoAcs = False
        End Select
        Select Case Servizio
            Case 3, 4, 5
                combinatoRaff = True
            Case Else
                combinatoRaff = False
        End Select


        For i = 0 To generatori.Count - 1
            If Not generatori(i).Fluido = fluido Then Continue For
            If Not generatori(i).SistemaGenerazione = sistema Then Continue For

            ' With the filter on, generators whose type code is 0 are skipped before the service
            ' test.
            If filtraCondense Then
                ''''filtro condensazione
                If generatori(i).Tipo = 0 Then Continue For
            End If

            If filtraServizio Then
                ' privato1 is True when the generator's use includes heating: Riscaldamento,
                ' Riscaldamento_ACS, Riscaldamento_Raffrescamento or
                ' RISCALDAMENTO_RAFFRESCAMENTO_ACS. privato2 and privato3 do the same for ACS and
                ' for cooling.
                privato1 = Not ((generatori(i).Utilizzo <> TERMOLOG.Archivi.Elementi.Generatore.E_UTILIZZO.Riscaldamento) AndAlso (generatori(i).Utilizzo <> TERMOLOG.Archivi.Elementi.Generatore.E_UTILIZZO.Riscaldamento_ACS) AndAlso (generatori(i).Utilizzo <> TERMOLOG.Archivi.Elementi.Generatore.E_UTILIZZO.Riscaldamento_Raffrescamento)) OrElse (generatori(i).Utilizzo = TERMOLOG.Archivi.Elementi.Generatore.E_UTILIZZO.RISCALDAMENTO_RAFFRESCAMENTO_ACS)
                privato2 = Not ((generatori(i).Utilizzo <> TERMOLOG.Archivi.Elementi.Generatore.E_UTILIZZO.ACS) AndAlso (generatori(i).Utilizzo <> TERMOLOG.Archivi.Elementi.Generatore.E_UTILIZZO.Riscaldamento_ACS)) OrElse (generatori(i).Utilizzo = TERMOLOG.Archivi.Elementi.Generatore.E_UTILIZZO.RISCALDAMENTO_RAFFRESCAMENTO_ACS)
                privato3 = Not ((generatori(i).Utilizzo <> TERMOLOG.Archivi.Elementi.Generatore.E_UTILIZZO.RAFFRESCAMENTO) AndAlso (generatori(i).Utilizzo <> TERMOLOG.Archivi.Elementi.Generatore.E_UTILIZZO.Riscaldamento_Raffrescamento)) OrElse (generatori(i).Utilizzo = TERMOLOG.Archivi.Elementi.Generatore.E_UTILIZZO.RISCALDAMENTO_RAFFRESCAMENTO_ACS)

                ' A generator is dropped when it lacks any service that Servizio asks for. For
                ' Servizio 2, only Riscaldamento_ACS and RISCALDAMENTO_RAFFRESCAMENTO_ACS pass. A
                ' code such as 6 sets none of the flags and lets every generator through.
                If combinatoRisc And Not privato1 Then Continue For
                If combinatoAcs And Not privato2 Then Continue For
                If combinatoRaff And Not privato3 Then Continue For
            End If

            ' The tuple layout is the same as in riempiComboGeneratori, so trovaGeneratoreInCombo
            ' works on either list.
            lst.Add(New Tuple(Of String, Integer, Integer, Integer, Single)(
                    generatori(i).Text,
                    generatori(i).Id,
                    CInt(generatori(i).Tipo).ToString,
                    CInt(generatori(i).Utilizzo).ToString,
                    Math.Round(generatori(i).Dati100.Potenza1, 2)
                    )
                    )
        Next

        cmbGeneratore.Items.AddRange(lst.ToArray)
        cmbGeneratore.DisplayMember = "Item1"

        ''seleziona il primo elemento
        If cmbGeneratore.Items.Count > 0 Then cmbGeneratore.SelectedIndex = 0

        cmbGeneratore.EndUpdate()
    End Sub

    ''' <summary>
    ''' Fills combo with accumulators, optionally keeping only those whose service code equals
    ''' Servizio. 99 turns the filter off.
    ''' </summary>
    Public Shared Sub riempiComboAccumuli(ByVal combo As DevComponents.DotNetBar.Controls.ComboBoxEx,
                                          ByVal accumuli As TERMOLOG.Archivi.cl_CollezioneAccumulo,
                                          Optional ByVal Servizio As Integer = 99)
        '### CORPO FUNZIONE ###
        On Error Resume Next

        combo.BeginUpdate()
        combo.Items.Clear()

        '##

        Dim lst As New List(Of Tuple(Of String, Integer, Integer, Integer, Single))

        Dim filtraServizio As Boolean = (Servizio <> 99)

        For i = 0 To accumuli.Count - 1
            If filtraServizio Then
                If Not CInt(accumuli(i).Servizio) = Servizio Then Continue For
            End If

            ' Item2 carries IDdb for trovaAccumuloInCombo. Item3 holds the service code, Item4 the
            ' volume and Item5 Kboll rounded to five decimals.
            lst.Add(New Tuple(Of String, Integer, Integer, Integer, Single)(
                    accumuli(i).Text,
                    accumuli(i).IDdb,
                    CInt(accumuli(i).Servizio).ToString,
                    CInt(accumuli(i).VolumeAccumulo).ToString,
                    Math.Round(accumuli(i).Kboll, 5)
                    )
                    )
        Next

        combo.Items.AddRange(lst.ToArray)
        combo.DisplayMember = "Item1"

        ''seleziona il primo elemento
        If combo.Items.Count > 0 Then combo.SelectedIndex = 0

        combo.EndUpdate()
    End Sub


    ''' <summary>
    ''' Selects the entry whose Item2 equals id. The list must have been filled with the five-field
    ''' tuples built above, because each item is cast to that type.
    ''' </summary>
    Public Shared Sub trovaGeneratoreInCombo(ByVal id As Integer,
                                             ByVal cmbGeneratore As DevComponents.DotNetBar.Controls.ComboBoxEx)
        '### CORPO FUNZIONE ###
        On Error Resume Next

        ' The selection is cleared first, so an id missing from the list leaves nothing selected.
        cmbGeneratore.SelectedIndex = -1

        cmbGeneratore.BeginUpdate()

        ' The scan stops at the first match, so if an id appears twice, the earlier entry is
        ' selected.
        For i = 0 To cmbGeneratore.Items.Count - 1
            If CType(cmbGeneratore.Items(i), Tuple(Of String, Integer, Integer, Integer, Single)).Item2 = id Then
                cmbGeneratore.SelectedIndex = i
                Exit For
            End If
        Next

        cmbGeneratore.EndUpdate()
    End Sub

    ''' <summary>
    ''' Runs the same search for accumulators, but without clearing the selection first. An id that
    ''' is not found keeps whatever was selected before, such as the first entry set by
    ''' riempiComboAccumuli.
    ''' </summary>
    Public Shared Sub trovaAccumuloInCombo(ByVal id As Integer,
                                           ByVal combo As DevComponents.DotNetBar.Controls.ComboBoxEx)
        '### CORPO FUNZIONE ###
        On Error Resume Next

        combo.BeginUpdate()

        For i = 0 To combo.Items.Count - 1
            If CType(combo.Items(i), Tuple(Of String, Integer, Integer, Integer, Single)).Item2 = id Then
                combo.SelectedIndex = i
                Exit For
            End If
        Next

        combo.EndUpdate()
    End Sub


    ''' <summary>
    ''' Opens the terminal dialog preset for terminale and edits terminali and connessioni through
    ''' their ByRef arguments. Both receive the dialog's collections after it closes.
    ''' </summary>
    Public Shared Sub UIModifica(ByVal iterminali As Boolean,
                           ByVal terminale As Integer,
                           ByRef terminali As clWizardImpianti_TerminaliDiGeneratore,
                           ByRef connessioni As clWizardImpianti_Connessioni,
                           ByVal sceltaConnessione As Integer, Optional ByVal TA As Boolean = False)
        '### CORPO FUNZIONE ###
        On Error Resume Next

        Dim fTerm As New frmWizardImpianti_Terminali
        'sceglie terminali di default
        clWizardImpianti_Helper.getT1T2(terminale,
                                        fTerm.CtrWizardImpianti_Terminali1.tipo1,
                                        fTerm.CtrWizardImpianti_Terminali1.tipo2)
        ' With iterminali False, both the form and its inner control are put into connection-only
        ' mode.
        fTerm.sceltaConnessione = sceltaConnessione
        fTerm.CtrWizardImpianti_Terminali1.SoloConnessione = Not iterminali

        ' The collections and TA are assigned before ShowDialog so the dialog opens on the current
        ' data.
        fTerm.Terminali = terminali
        fTerm.TA = TA
        fTerm.Connessioni = connessioni

        fTerm.soloconnessione = Not iterminali
        fTerm.ShowDialog()
        ' The results are read back before Dispose releases the form.
        terminali = fTerm.Terminali
        connessioni = fTerm.Connessioni
        fTerm.Dispose()
    End Sub

    ''' <summary>
    ''' Maps a terminal choice to its pair of allowed types. Choices 0 to 3 put the same type in
    ''' both outputs, 4 gives pannello and radiatore, and 5 gives fancoil and radiatore. Other
    ''' values leave tipo1 and tipo2 untouched.
    ''' </summary>
    Public Shared Sub getT1T2(ByVal terminale As Integer,
                              ByRef tipo1 As clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE,
                              ByRef tipo2 As clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE)
        '### CORPO FUNZIONE ###
        On Error Resume Next

        'sceglie terminali di default
        Select Case terminale
            Case 0
                tipo1 = clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.radiatore
                tipo2 = tipo1
            Case 1
                tipo1 = clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.pannello
                tipo2 = tipo1
            Case 2
                tipo1 = clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.fancoil
                tipo2 = tipo1
            Case 3
                tipo1 = clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.termoconvettore
                tipo2 = tipo1
            Case 4
                tipo1 = clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.pannello
                tipo2 = clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.radiatore
            Case 5
                tipo1 = clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.fancoil
                tipo2 = clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.radiatore
        End Select

    End Sub

    ''' <summary>
    ''' Rebuilds terminali and connessioni to match the unit scope ui and the terminal choice. When
    ''' connections are asked for, there is one terminal per connection; otherwise there is a single
    ''' terminal and a single connection on the "-" placeholder.
    ''' </summary>
    Public Shared Sub Terminali_CoerenzaUI(ByVal ui As Integer,
                                           ByVal terminale As Integer,
                                           ByRef terminali As clWizardImpianti_TerminaliDiGeneratore,
                                           ByRef connessioni As clWizardImpianti_Connessioni)
        '### CORPO FUNZIONE ###
        On Error Resume Next
        ' Makes sure a collection exists even if a later step fails before reassigning it.
        If terminali Is Nothing Then
            terminali = New clWizardImpianti_TerminaliDiGeneratore
        End If

        If attivaRichiestaConnessioni() = True Then

            'Richiesta connessione
            Select Case ui
                ' For scope 0 with a single-type terminal, the connections are reset to one "-"
                ' entry. For the mixed choices 4 and 5, and for scopes 1 to 3, the existing
                ' connections are kept.
                Case 0
                    If terminale < 4 Then
                        terminali = New clWizardImpianti_TerminaliDiGeneratore
                        terminali.Add(Dammiterminale(terminale))

                        connessioni = New clWizardImpianti_Connessioni
                        connessioni.Add(New clWizardImpianti_Connessione("-"))
                    Else
                        'puo scegliere solo dp
                    End If
                Case 1, 2, 3
            End Select

            ' The terminal list is then rebuilt from the connections that exist, one terminal per
            ' zone guid, each with the getT1T2 pair. Terminale 4 gives each zone pannello plus
            ' radiatore. Terminale 2 gives fancoil twice, which Terminali_ControllaCoerenza
            ' reduces to fancoil plus assente.
            Dim t1 As clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE, t2 As clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE
            getT1T2(terminale, t1, t2)

            terminali = New clWizardImpianti_TerminaliDiGeneratore
            For Each con As clWizardImpianti_Connessione In connessioni
                terminali.Add(New clWizardImpianti_TerminaleDiGeneratore(con.guidZona, t1, t2))
            Next
        Else
            'Non richiesta connessione
            terminali = New clWizardImpianti_TerminaliDiGeneratore
            ' Without connections, the result is the default terminal from Dammiterminale on a
            ' single "-" connection.
            terminali.Add(Dammiterminale(terminale))
            connessioni = New clWizardImpianti_Connessioni
            connessioni.Add(New clWizardImpianti_Connessione("-"))
        End If
    End Sub

    ''' <summary>
    ''' Forces each terminal's two types into the pair allowed by terminale, then collapses
    ''' duplicates. Terminals are changed in place; none are added or removed.
    ''' </summary>
    Public Shared Sub Terminali_ControllaCoerenza(ByVal terminale As Integer,
                                  ByRef terminali As clWizardImpianti_TerminaliDiGeneratore)
        '### CORPO FUNZIONE ###
        On Error Resume Next

        Dim t1 As clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE, t2 As clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE
        getT1T2(terminale, t1, t2)


        For Each rm As clWizardImpianti_TerminaleDiGeneratore In terminali
            ' A type is kept if it is assente or one of the allowed pair; otherwise T1 becomes the
            ' first allowed type and T2 the second. For example, terminale 5 allows fancoil and
            ' radiatore, so a T1 of pannello becomes fancoil and a T2 of pannello becomes
            ' radiatore.
            If Not (rm.T1 = clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.assente Or
                    rm.T1 = t1 Or
                    rm.T1 = t2
                ) Then
                'qui controlla anche che t1 sia fra i due terminali del generatore
                rm.T1 = t1
            End If

            If Not (rm.T2 = clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.assente Or
                    rm.T2 = t1 Or
                    rm.T2 = t2
                ) Then
                'qui controlla anche che t2 sia fra i due terminali del generatore
                rm.T2 = t2
            End If

            ' Two equal real types become one: T1 radiatore with T2 radiatore ends as T1 radiatore
            ' and T2 assente. Two assente values stay as they are.
            If rm.T1 = rm.T2 AndAlso rm.T1 <> clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.assente Then
                rm.T2 = clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.assente
            End If
        Next
    End Sub

    ''' <summary>
    ''' Applies the same type checks as Terminali_ControllaCoerenza and also syncs terminals with
    ''' connections. Each connected zone guid ends up with a terminal, terminals of zones no longer
    ''' connected are removed, and terminals on "-" are kept.
    ''' </summary>
    Public Shared Sub Terminali_ControllaCoerenzaConConnessioni(ByVal terminale As Integer,
                                                                ByRef terminali As clWizardImpianti_TerminaliDiGeneratore,
                                                                ByRef connessioni As clWizardImpianti_Connessioni)
        '### CORPO FUNZIONE ###
        On Error Resume Next

        Dim t1 As clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE, t2 As clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE
        getT1T2(terminale, t1, t2)

        'costruisce una lista dei guid connessione da collegare e gestire
        Dim lookConn As New List(Of String)
        ' lookConn starts with every connection's zone guid and loses one entry for each terminal
        ' that matches. What remains are the zones that still have no terminal.
        For Each conn As clWizardImpianti_Connessione In connessioni
            lookConn.Add(conn.guidZona)
        Next

        ' Removals are collected and applied after the loop, because removing from terminali while
        ' enumerating it would break the For Each.
        Dim lstRemove As New List(Of clWizardImpianti_TerminaleDiGeneratore)
        For Each rm As clWizardImpianti_TerminaleDiGeneratore In terminali
            'controlla e controllerebbe anche validità
            If lookConn.Contains(rm.guidZona) Then
                ' List.Remove drops only the first copy of a guid. If two terminals share one
                ' connected guid, the second finds it gone and is queued for removal.
                lookConn.Remove(rm.guidZona)
            Else
                'non in lista, viene cancellato (o resettato)
                If rm.guidZona <> "-" Then lstRemove.Add(rm)
            End If

            If Not (rm.T1 = clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.assente Or
                rm.T1 = t1 Or
                rm.T1 = t2
            ) Then
                'qui controlla anche che t1 sia fra i due terminali del generatore
                rm.T1 = t1
            End If

            If Not (rm.T2 = clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.assente Or
                    rm.T2 = t1 Or
                    rm.T2 = t2
                ) Then
                'qui controlla anche che t2 sia fra i due terminali del generatore
                rm.T2 = t2
            End If

            If rm.T1 = rm.T2 AndAlso rm.T1 <> clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.assente Then
                rm.T2 = clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.assente
            End If
        Next

        'remove terminali che non ci sono piu
        For Each rm As clWizardImpianti_TerminaleDiGeneratore In lstRemove
            terminali.Remove(rm)
        Next
        'add terminali nuovi
        For Each z In lookConn
            ' New terminals for zones without one take the getT1T2 pair directly, without the
            ' duplicate collapse applied above.
            terminali.Add(New clWizardImpianti_TerminaleDiGeneratore(z, t1, t2))
        Next
    End Sub

    ''' <summary>
    ''' Removes the building's plant data service by service, keeping whatever belongs to a service
    ''' whose escludi flag is True. It returns the heated zones with their cleared branches already
    ''' saved. CircularProgress1 may be Nothing; otherwise it advances by one at each of five
    ''' checkpoints.
    ''' </summary>
    Public Shared Function CancellaTutto(pEdificio As TERMOLOG.Archivi.Edificio.Edificio, ByVal pProgettoCorrente As TERMOLOG.Archivi.clProgetto, ByVal pFolderTemp As String, ByVal escludih As Boolean, ByVal escludiw As Boolean, ByVal escludic As Boolean, ByVal cancellasolare As Boolean, ByVal NonEliminareInterventi As Boolean, CircularProgress1 As Object) As TERMOLOG.Archivi.Edificio.clCollezione_ZoneRiscaldate
        '### CORPO FUNZIONE ###
        On Error Resume Next


        ''''intervneti
        If Not NonEliminareInterventi Then
            ' REN3 and REN4 scenarios are removed first from the building and then from every
            ' unit, unless interventions are to be kept or the project is SuperBonus.
            If Not pProgettoCorrente.SuperBonus Then
                Dim sce As TERMOLOG.Archivi.Certificazione.Scenari = New TERMOLOG.Archivi.Certificazione.Scenari(pEdificio.GUID, pFolderTemp)
                sce.Carica(True, "")

                ' The loop runs backwards so that RemoveAt(K) does not shift the items still to be
                ' checked.
                For K = sce.Count - 1 To 0 Step -1
                    ' Each matching scenario first drops its replacement and accessory files while
                    ' it is still in the list, and is then removed from the collection.
                    If sce.Item(K).TipoDiIntervento = TERMOLOG.Archivi.Certificazione.Scenario.E_TIPO_REN.REN3 OrElse
                        sce.Item(K).TipoDiIntervento = TERMOLOG.Archivi.Certificazione.Scenario.E_TIPO_REN.REN4 Then

                        '---------------------------------------------------
                        ' PERDITA SINCRONIA DEI GENERATORI
                        '---------------------------------------------------
                        sce.Item(K).Remove_Sostituzioni_Con_File_accessori(pEdificio)

                        '---------------------------------------------------
                        sce.RemoveAt(K)
                    End If
                Next
                ' Salva(True) writes the reduced scenario list back before the next owner's
                ' scenarios are loaded.
                sce.Salva(True)
                sce = Nothing

                ' Each unit has its own scenario set, keyed by the unit GUID in the same temp
                ' folder.
                For Each unitaImmobiliare In pEdificio.UnitàImmobiliari
                    sce = New TERMOLOG.Archivi.Certificazione.Scenari(unitaImmobiliare.GUID, pFolderTemp)
                    sce.Carica(True, "")

                    For K = sce.Count - 1 To 0 Step -1
                        If sce.Item(K).TipoDiIntervento = TERMOLOG.Archivi.Certificazione.Scenario.E_TIPO_REN.REN3 OrElse
                        sce.Item(K).TipoDiIntervento = TERMOLOG.Archivi.Certificazione.Scenario.E_TIPO_REN.REN4 Then

                            '---------------------------------------------------
                            ' PERDITA SINCRONIA DEI GENERATORI
                            '---------------------------------------------------
                            sce.Item(K).Remove_Sostituzioni_Con_File_accessori(pEdificio)

                            '---------------------------------------------------
                            sce.RemoveAt(K)

                        End If
                    Next
                    sce.Salva(True)
                    sce = Nothing
                Next
            End If 'superbonus
        End If 'nonelimareinterventi

        ' CircularProgress1 is typed Object, so Value and Update are late-bound and any object
        ' that exposes them can be passed.
        If Not CircularProgress1 Is Nothing Then
            With CircularProgress1
                .Value += 1
                .Update()
            End With
        End If

        '''zoneh w c
        Dim ZR = New TERMOLOG.Archivi.Edificio.clCollezione_ZoneRiscaldate(pProgettoCorrente, pFolderTemp, False)
        ' The zones are loaded here and edited in memory. Their branches are written back only at
        ' the end, by Salva_Ramificazioni_2013.
        ZR.RetrieveFromDB(Nothing, 3, pEdificio, "", False, False, False)

        For Each z In ZR
            ' A service's branches are cleared only when that service is not excluded and the
            ' project does not flag it as not equipped.
            If Not escludih Then
                If Not pProgettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013 Then
                    z.Ramificazioni_H.Clear()
                End If
            End If

            If Not escludiw Then
                If Not pProgettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 Then
                    z.Ramificazioni_W.Clear()
                End If
            End If

            If Not escludic Then
                If Not pProgettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                    z.Ramificazioni_C.Clear()
                End If
            End If
        Next

        If Not CircularProgress1 Is Nothing Then
            With CircularProgress1
                .Value += 1
                .Update()
            End With
        End If

        Dim listacg1 As New List(Of String)
        Dim listacg2 As New List(Of String)

        ' Central plants are scanned backwards so that RemoveAt(i) is safe. daCancellare starts as
        ' True, so a plant whose service is not H, W, C or HW is always deleted.
        For i = pEdificio.CentraliTermiche.Count - 1 To 0 Step -1
            Dim daCancellare As Boolean = True
            Select Case pEdificio.CentraliTermiche(i).Servizio
                Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                    ' A heating plant that will be deleted and has a hybrid link adds its
                    ' GuidIbrida to listacg1.
                    If escludih Then daCancellare = False
                    If pEdificio.CentraliTermiche(i).GuidIbrida <> "" AndAlso daCancellare Then
                        listacg1.Add(pEdificio.CentraliTermiche(i).GuidIbrida)
                    End If
                Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                    If escludiw Then daCancellare = False

                Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                    If escludic Then daCancellare = False

                    ' A cooling plant with a hybrid link is kept whatever escludic says. Its
                    ' GUID_SI_C goes into listacg2 so that its cooling system survives the system
                    ' clean-up further down.
                    If pEdificio.CentraliTermiche(i).GuidIbrida <> "" Then
                        daCancellare = False
                        listacg2.Add(pEdificio.CentraliTermiche(i).GUID_SI_C)
                    End If

                Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                    ' An HW plant is kept if either heating or ACS is excluded.
                    If escludih Then daCancellare = False
                    If escludiw Then daCancellare = False
                    If pEdificio.CentraliTermiche(i).GuidIbrida <> "" AndAlso daCancellare Then
                        listacg1.Add(pEdificio.CentraliTermiche(i).GuidIbrida)
                    End If
            End Select

            ' Generator records and XML files for the STATODIFATTO case are deleted before the
            ' plant itself is dropped from the building.
            If daCancellare Then
                '---------------------------------------------------
                ' PERDITA SINCRONIA DEI GENERATORI
                '---------------------------------------------------
                TERMOLOG.Archivi.clCollezioneGeneratore_DB.CancellaTuttiIGeneratori_RecordDB_FileXML(
                    pEdificio.CentraliTermiche(i).GUID, True, pFolderTemp, False, "STATODIFATTO")

                '---------------------------------------------------

                pEdificio.CentraliTermiche.RemoveAt(i)
            End If
        Next
        ' When any hybrid heating plant was deleted, every plant still left is also removed with
        ' its generators, including plants kept above for exclusions. Their GUID_SI_C values leave
        ' listacg2, so those cooling systems are no longer spared.
        If listacg1.Count > 0 Then
            For i = pEdificio.CentraliTermiche.Count - 1 To 0 Step -1
                '---------------------------------------------------
                ' PERDITA SINCRONIA DEI GENERATORI
                '---------------------------------------------------
                TERMOLOG.Archivi.clCollezioneGeneratore_DB.CancellaTuttiIGeneratori_RecordDB_FileXML(
                   pEdificio.CentraliTermiche(i).GUID, True, pFolderTemp, False, "STATODIFATTO")

                '---------------------------------------------------

                If listacg2.Contains(pEdificio.CentraliTermiche(i).GUID_SI_C) Then
                    listacg2.Remove(pEdificio.CentraliTermiche(i).GUID_SI_C)
                End If
                pEdificio.CentraliTermiche.RemoveAt(i)
            Next

        End If


        If Not CircularProgress1 Is Nothing Then
            With CircularProgress1
                .Value += 1
                .Update()
            End With
        End If

        ' Heating and ACS system lists are cleared as a whole.
        If Not escludih Then
            If Not pProgettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013 Then
                pEdificio.SistemiImpiantistici_H.Clear()
            End If
        End If
        If Not escludiw Then
            If Not pProgettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 Then
                pEdificio.SistemiImpiantistici_W.Clear()
            End If
        End If
        ' Cooling systems are removed one by one, backwards, sparing those whose GUID is still in
        ' listacg2.
        If Not escludic Then
            If Not pProgettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                For i = pEdificio.SistemiImpiantistici_C.Count - 1 To 0 Step -1
                    If Not listacg2.Contains(pEdificio.SistemiImpiantistici_C(i).GUID) Then
                        pEdificio.SistemiImpiantistici_C.RemoveAt(i)
                    End If
                Next
            End If
        End If
        If Not CircularProgress1 Is Nothing Then
            With CircularProgress1
                .Value += 1
                .Update()
            End With
        End If
        ' UTA is cleared in every case, whatever the exclusion flags.
        pEdificio.UTA.Clear()

        'Eliminiamo i solari 
        Dim listacAccumuli = New List(Of TERMOLOG.Archivi.cl_Accumulo)
        Dim listacSolari = New List(Of TERMOLOG.Archivi.cl_SolareTermico)

        ' When cancellasolare is False, solar thermal panels, accumulators not linked to a
        ' remaining panel, and all photovoltaic systems are removed. When it is True, only
        ' accumulators are removed and all panels stay.
        If cancellasolare = False Then
            '--------------------------------------------------------------------------------------------------------------------------
            ' Eliminiamo i solari termici
            '--------------------------------------------------------------------------------------------------------------------------
            For x As Integer = 0 To pEdificio.SolariTermici.Count - 1
                ' Se dobbiamo eliminare i solari del x corrispondente, saltiamo
                If escludih AndAlso pEdificio.SolariTermici(x).boolServoH Then
                    ' A panel is kept if it serves an excluded service. For example, with only
                    ' escludiw set, a panel with both boolServoH and boolServoW is kept by the
                    ' second check.
                    Continue For
                End If
                If escludiw AndAlso pEdificio.SolariTermici(x).boolServoW Then
                    Continue For
                End If

                ' Se dobbiamo tenerli li conserviamo nella lista temporanea
                listacSolari.Add(pEdificio.SolariTermici(x))
            Next

            ' Cicliamo la lista fino a che non rimangono temporaneamente i pannelli da salvare 
            Do While listacSolari.Count > 0
                ' Cancelliamo gli eventuali file 
                Dim FileSolare As String = getNameFileSolare(listacSolari(0).GUID, pFolderTemp)
                ' Each collected panel's file is deleted, if it exists, before the panel leaves
                ' the building. The list is drained from its head until it is empty.
                If System.IO.File.Exists(FileSolare) Then
                    System.IO.File.Delete(FileSolare)
                End If

                '---------------------------------------------------

                ' Cancelliamo il solare dall'edificio
                pEdificio.SolariTermici.Remove(listacSolari(0))

                ' Passiamo al solare successivo
                listacSolari.RemoveAt(0)
            Loop

            '--------------------------------------------------------------------------------------------------------------------------
            ' CASO 1
            ' Eliminiamo gli accumuli associati ai solari termici non piu presenti
            '--------------------------------------------------------------------------------------------------------------------------
            For i = 0 To pEdificio.Accumuli.Count - 1
                ' Se dobbiamo eliminare i solari del x corrispondente, saltiamo
                If escludih AndAlso pEdificio.Accumuli(i).Serve_H Then
                    ' An accumulator that serves any excluded service is kept.
                    Continue For
                End If
                If escludiw AndAlso pEdificio.Accumuli(i).Serve_W Then
                    Continue For
                End If
                If escludic AndAlso pEdificio.Accumuli(i).Serve_C Then
                    Continue For
                End If

                Dim lasciarlo As Boolean = False

                ' This scan runs after the panels have been removed, so only surviving panels
                ' protect an accumulator. An accumulator linked through GUID_ACCUMULO to a kept
                ' panel stays.
                For j = 0 To pEdificio.SolariTermici.Count - 1
                    If pEdificio.SolariTermici(j).GUID_ACCUMULO = pEdificio.Accumuli(i).GUID Then
                        lasciarlo = True
                        Exit For
                    End If
                Next

                If lasciarlo = False Then
                    listacAccumuli.Add(pEdificio.Accumuli(i))
                End If

            Next

            ' Removal happens after the scan so that the indexed loop over Accumuli is not
            ' disturbed.
            Do While listacAccumuli.Count > 0
                pEdificio.Accumuli.Remove(listacAccumuli(0))
                listacAccumuli.RemoveAt(0)
            Loop
            ' Each photovoltaic system's file is deleted before the whole list is cleared.
            For Each f In pEdificio.SolariFotovoltaici
                Dim FileSolarefv As String = getNameFileSolarefv(f.GUID, pFolderTemp)
                If System.IO.File.Exists(FileSolarefv) Then
                    System.IO.File.Delete(FileSolarefv)
                End If
            Next
            pEdificio.SolariFotovoltaici.Clear()

        Else
            'fix 2021/136 !!! qui non è possibile controllare solo il "Garantiscono Servizio Acs"
            '--------------------------------------------------------------------------------------------------------------------------
            ' CASO 2
            ' Eliminiamo i solo accumuli 
            '--------------------------------------------------------------------------------------------------------------------------
            For i = 0 To pEdificio.Accumuli.Count - 1
                ' Se dobbiamo eliminare i solari del x corrispondente, saltiamo
                If escludih AndAlso pEdificio.Accumuli(i).Serve_H Then
                    Continue For
                End If
                If escludiw AndAlso pEdificio.Accumuli(i).Serve_W Then
                    Continue For
                End If
                If escludic AndAlso pEdificio.Accumuli(i).Serve_C Then
                    Continue For
                End If

                ' Every accumulator not tied to an excluded service is removed here, whether or
                ' not a panel refers to it.
                listacAccumuli.Add(pEdificio.Accumuli(i))
            Next
            '0090/0092 - rimosso il controllo su acs

            ' Cicliamo la lista fino a che non rimangono temporaneamente i pannelli da salvare 
            Do While listacAccumuli.Count > 0
                pEdificio.Accumuli.Remove(listacAccumuli(0))
                listacAccumuli.RemoveAt(0)
            Loop
        End If
        If Not CircularProgress1 Is Nothing Then
            With CircularProgress1
                .Value += 1
                .Update()
            End With
        End If
        ' The branch lists cleared above are written back for each zone only now, after all other
        ' removals. The same in-memory zones are then returned.
        For Each k As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In ZR
            k.Salva_Ramificazioni_2013()
        Next

        Return ZR
    End Function


    ''' <summary>
    ''' Builds the photovoltaic file path for _guid in pFolderTemp via nomeFileSlrY_2012 with
    ''' STATODIFATTO, the name used above to delete each photovoltaic file.
    ''' </summary>
    Private Shared Function getNameFileSolarefv(ByVal _guid As String, ByVal pFolderTemp As String) As String
        '###CORPO FUNZIONE###
        On Error Resume Next
        Dim risultato = TERMOLOG.Archivi.Solare.NomiFile.nomeFileSlrY_2012(pFolderTemp, _guid, "STATODIFATTO")
        Return risultato
    End Function
    ''' <summary>
    ''' Builds the solar thermal panel file path via nomeFileSlrX_2012 with STATODIFATTO. Unlike its
    ''' companion, this one has no error handler.
    ''' </summary>
    Private Shared Function getNameFileSolare(ByVal GUIDImpianto As String, ByVal pFolderTemp As String) As String
        Dim risultato As String
        risultato = TERMOLOG.Archivi.Solare.NomiFile.nomeFileSlrX_2012(pFolderTemp, GUIDImpianto, "STATODIFATTO")
        Return risultato
    End Function


End Class
