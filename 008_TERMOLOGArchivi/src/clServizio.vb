''' <summary>
''' Maps the standard solar-thermal collector types and photovoltaic panel technologies to display
''' strings and default efficiencies, and fills DotNetBar combo boxes with them. The two fill
''' routines clear a box and add one clElementoCombo per standard type. Each entry takes its Text
''' from the enum-to-string functions and has Campo3 set to "Standard"; photovoltaic entries also
''' take Campo2 from the efficiency table. The standard entries fill the first positions, so the two
''' selection checks decide from SelectedIndex alone whether the chosen item was appended after
''' them. Those checks therefore rely on the fill routines having run first and on how many entries
''' they add.
''' </summary>
Public Module clServizio

#Region "*** COLLETTORI STANDARD TERMICI ***"
    Enum E_COLLETTORE_STANDARD As Int32
        Collettore_piano_vetrato = -1
        Collettore_a_tubi_sottovuoto_con_assorbitore_piano = -2
        Collettore_a_tubi_sottovuoto_con_assorbitore_circolare = -3
        Collettore_piano_non_vetrato = -4
    End Enum
    Public Enum E_COLLETTORE_STANDARD_fv As Int32
        Silicio_monocristallino = -1
        Silicio_policristallino = -2
        Film_sottile_di_silicio_amorfo = -3
        Altri_strati_di_film_sottile = -4
        Film_sottile_di_diseleniuro_di_indio_rame_gallio_CIGS = -5
        Film_sottile_di_telluro_di_cadmio_CdTe = -6
        ' the generic panel 028's wizard falls back to; appended
        FV_Generico = -7
    End Enum

    ''' <summary>
    ''' Any value without a case, such as an integer outside -1 to -4 cast to the enum, returns an
    ''' empty string.
    ''' </summary>
    Public Function COLLETTORE_STANDARD_DaEnumAString(ByVal e As E_COLLETTORE_STANDARD) As String
        Select Case e
            Case E_COLLETTORE_STANDARD.Collettore_piano_vetrato
                Return "Collettore piano vetrato"
            Case E_COLLETTORE_STANDARD.Collettore_a_tubi_sottovuoto_con_assorbitore_piano
                Return "Collettore a tubi sottovuoto con assorbitore piano"
            Case E_COLLETTORE_STANDARD.Collettore_a_tubi_sottovuoto_con_assorbitore_circolare
                Return "Collettore a tubi sottovuoto con assorbitore circolare"
            Case E_COLLETTORE_STANDARD.Collettore_piano_non_vetrato
                Return "Collettore piano non vetrato"
            Case Else
                Return ""
        End Select
    End Function
    ''' <summary>
    ''' FV_Generico has no case here, so it maps to an empty string, like any other unlisted value.
    ''' </summary>
    Public Function COLLETTORE_STANDARD_DaEnumAString_fv(ByVal e As E_COLLETTORE_STANDARD_fv) As String
        Select Case e
            Case E_COLLETTORE_STANDARD_fv.Silicio_monocristallino
                Return "Silicio monocristallino"
            Case E_COLLETTORE_STANDARD_fv.Silicio_policristallino
                Return "Silicio policristallino"
            Case E_COLLETTORE_STANDARD_fv.Film_sottile_di_silicio_amorfo
                Return "Film sottile di silicio amorfo"
            Case E_COLLETTORE_STANDARD_fv.Altri_strati_di_film_sottile
                Return "Altri strati di film sottile"
            Case E_COLLETTORE_STANDARD_fv.Film_sottile_di_diseleniuro_di_indio_rame_gallio_CIGS
                Return "Film sottile di diseleniuro di indio-rame-gallio (CIGS)"
            Case E_COLLETTORE_STANDARD_fv.Film_sottile_di_telluro_di_cadmio_CdTe
                Return "Film sottile di telluro di cadmio (CdTe)"
            Case Else
                Return ""
        End Select
    End Function
    ''' <summary>
    ''' This inverts the function above by comparing whole strings, so the input must match those
    ''' texts exactly; no trimming or normalisation is done.
    ''' </summary>
    Public Function COLLETTORE_STANDARD_DaStringAEnum_fv(ByVal e As String) As E_COLLETTORE_STANDARD_fv
        Select Case e
            Case "Silicio monocristallino"
                Return E_COLLETTORE_STANDARD_fv.Silicio_monocristallino
            Case "Silicio policristallino"
                Return E_COLLETTORE_STANDARD_fv.Silicio_policristallino
            Case "Film sottile di silicio amorfo"
                Return E_COLLETTORE_STANDARD_fv.Film_sottile_di_silicio_amorfo
            Case "Altri strati di film sottile"
                Return E_COLLETTORE_STANDARD_fv.Altri_strati_di_film_sottile
            Case "Film sottile di diseleniuro di indio-rame-gallio (CIGS)"
                Return E_COLLETTORE_STANDARD_fv.Film_sottile_di_diseleniuro_di_indio_rame_gallio_CIGS
            Case "Film sottile di telluro di cadmio (CdTe)"
                Return E_COLLETTORE_STANDARD_fv.Film_sottile_di_telluro_di_cadmio_CdTe
            Case Else
                ' Nothing converts to the enum's default value 0, which is not one of the declared
                ' members (they run from -1 to -7).
                Return Nothing
        End Select
    End Function


    ''' <summary>
    ''' Results are fractions, not percentages: 0.15 means 15 %. FV_Generico and unlisted values
    ''' fall to the Else branch and get 0.
    ''' </summary>
    Public Function DEFAULT_Eff_per_COLLETTORE_STANDARD_FV(ByVal e As E_COLLETTORE_STANDARD_fv) As Double
        Select Case e
            Case E_COLLETTORE_STANDARD_fv.Silicio_monocristallino
                Return 0.15
            Case E_COLLETTORE_STANDARD_fv.Silicio_policristallino
                Return 0.13
            Case E_COLLETTORE_STANDARD_fv.Film_sottile_di_silicio_amorfo
                Return 0.06
            Case E_COLLETTORE_STANDARD_fv.Altri_strati_di_film_sottile
                Return 0.035
            Case E_COLLETTORE_STANDARD_fv.Film_sottile_di_diseleniuro_di_indio_rame_gallio_CIGS
                Return 0.105
            Case E_COLLETTORE_STANDARD_fv.Film_sottile_di_telluro_di_cadmio_CdTe
                Return 0.095
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Turns decimal hours into an "hours e minutes'" text; for example, 2.75 gives 2 hours and
    ''' 0.75 × 60 = 45 minutes, so the result is "2 e 45'".
    ''' </summary>
    Public Function ConvertiInOre(ByVal valore As Single) As String
        ' With On Error Resume Next, a statement that raises an error is skipped and execution
        ' carries on with the next one.
        On Error Resume Next
        ' Floor rounds downward even for negative input: -1.5 gives -2 here, the remainder is 0.5,
        ' and the result is "-2 e 30'".
        Dim oreInt As Int32 = Math.Floor(valore)
        Dim minuti As Double = valore - oreInt
        ' Minutes are truncated, not rounded, so 0.999 hours gives 59 minutes and never 60. Being
        ' a whole number, the value prints without decimals.
        minuti = CInt(Math.Floor(minuti * 60))

        Return oreInt.ToString & " e " & minuti.ToString & "'"
    End Function

    ''' <summary>
    ''' This adds the six photovoltaic technologies in enum order, from -1 to -6; FV_Generico is not
    ''' added.
    ''' </summary>
    Public Sub CollettoriPhv_Standard(ByVal cmbDaRiempire As DevComponents.DotNetBar.Controls.ComboBoxEx)
        On Error Resume Next
        ' Clearing first stops repeated calls from duplicating entries, and it keeps the standard
        ' items at indices 0 to 5, which SelezionatoCollettorePhv_DaArchivio relies on.
        cmbDaRiempire.Items.Clear()
        Dim c As TERMOLOG.Strumenti.clElementoCombo
        c = New TERMOLOG.Strumenti.clElementoCombo
        c.Text = COLLETTORE_STANDARD_DaEnumAString_fv(E_COLLETTORE_STANDARD_fv.Silicio_monocristallino)
        c.Id = E_COLLETTORE_STANDARD_fv.Silicio_monocristallino
        c.Campo1 = 1
        ' Campo2 reads c.Id, so Id must already be set on the line above. For monocrystalline
        ' silicon, 0.15 × 1000 gives 150.
        c.Campo2 = DEFAULT_Eff_per_COLLETTORE_STANDARD_FV(c.Id) * 1000
        c.Campo3 = "Standard"
        cmbDaRiempire.Items.Add(c)

        c = New TERMOLOG.Strumenti.clElementoCombo
        c.Text = COLLETTORE_STANDARD_DaEnumAString_fv(E_COLLETTORE_STANDARD_fv.Silicio_policristallino)
        c.Id = E_COLLETTORE_STANDARD_fv.Silicio_policristallino
        c.Campo1 = 1
        c.Campo2 = DEFAULT_Eff_per_COLLETTORE_STANDARD_FV(c.Id) * 1000
        c.Campo3 = "Standard"
        cmbDaRiempire.Items.Add(c)

        c = New TERMOLOG.Strumenti.clElementoCombo
        c.Text = COLLETTORE_STANDARD_DaEnumAString_fv(E_COLLETTORE_STANDARD_fv.Film_sottile_di_silicio_amorfo)
        c.Id = E_COLLETTORE_STANDARD_fv.Film_sottile_di_silicio_amorfo
        c.Campo1 = 1
        c.Campo2 = DEFAULT_Eff_per_COLLETTORE_STANDARD_FV(c.Id) * 1000
        c.Campo3 = "Standard"
        cmbDaRiempire.Items.Add(c)

        c = New TERMOLOG.Strumenti.clElementoCombo
        c.Text = COLLETTORE_STANDARD_DaEnumAString_fv(E_COLLETTORE_STANDARD_fv.Altri_strati_di_film_sottile)
        c.Id = E_COLLETTORE_STANDARD_fv.Altri_strati_di_film_sottile
        c.Campo1 = 1
        c.Campo2 = DEFAULT_Eff_per_COLLETTORE_STANDARD_FV(c.Id) * 1000
        c.Campo3 = "Standard"
        cmbDaRiempire.Items.Add(c)

        c = New TERMOLOG.Strumenti.clElementoCombo
        c.Text = COLLETTORE_STANDARD_DaEnumAString_fv(E_COLLETTORE_STANDARD_fv.Film_sottile_di_diseleniuro_di_indio_rame_gallio_CIGS)
        c.Id = E_COLLETTORE_STANDARD_fv.Film_sottile_di_diseleniuro_di_indio_rame_gallio_CIGS
        c.Campo1 = 1
        c.Campo2 = DEFAULT_Eff_per_COLLETTORE_STANDARD_FV(c.Id) * 1000
        c.Campo3 = "Standard"
        cmbDaRiempire.Items.Add(c)

        c = New TERMOLOG.Strumenti.clElementoCombo
        c.Text = COLLETTORE_STANDARD_DaEnumAString_fv(E_COLLETTORE_STANDARD_fv.Film_sottile_di_telluro_di_cadmio_CdTe)
        c.Id = E_COLLETTORE_STANDARD_fv.Film_sottile_di_telluro_di_cadmio_CdTe
        c.Campo1 = 1
        c.Campo2 = DEFAULT_Eff_per_COLLETTORE_STANDARD_FV(c.Id) * 1000
        c.Campo3 = "Standard"
        cmbDaRiempire.Items.Add(c)

        ' Setting DisplayMember makes the list show each entry's Text property.
        cmbDaRiempire.DisplayMember = "Text"
    End Sub

    ''' <summary>
    ''' This fills the box with the four thermal collector types, in enum order from -1 to -4. Only
    ''' Text, Id and Campo3 are set here; Campo1 and Campo2 are left untouched.
    ''' </summary>
    Public Sub CollettoriSol_Standard(ByVal cmbDaRiempire As DevComponents.DotNetBar.Controls.ComboBoxEx)
        On Error Resume Next
        ' Clearing keeps the four standard entries at indices 0 to 3, which
        ' SelezionatoCollettoreSol_DaArchivio relies on.
        cmbDaRiempire.Items.Clear()
        Dim c As TERMOLOG.Strumenti.clElementoCombo

        c = New TERMOLOG.Strumenti.clElementoCombo
        c.Text = COLLETTORE_STANDARD_DaEnumAString(E_COLLETTORE_STANDARD.Collettore_piano_vetrato)
        c.Id = E_COLLETTORE_STANDARD.Collettore_piano_vetrato
        c.Campo3 = "Standard"
        cmbDaRiempire.Items.Add(c)

        c = New TERMOLOG.Strumenti.clElementoCombo
        c.Text = COLLETTORE_STANDARD_DaEnumAString(E_COLLETTORE_STANDARD.Collettore_a_tubi_sottovuoto_con_assorbitore_piano)
        c.Id = E_COLLETTORE_STANDARD.Collettore_a_tubi_sottovuoto_con_assorbitore_piano
        c.Campo3 = "Standard"
        cmbDaRiempire.Items.Add(c)

        c = New TERMOLOG.Strumenti.clElementoCombo
        c.Text = COLLETTORE_STANDARD_DaEnumAString(E_COLLETTORE_STANDARD.Collettore_a_tubi_sottovuoto_con_assorbitore_circolare)
        c.Id = E_COLLETTORE_STANDARD.Collettore_a_tubi_sottovuoto_con_assorbitore_circolare
        c.Campo3 = "Standard"
        cmbDaRiempire.Items.Add(c)

        c = New TERMOLOG.Strumenti.clElementoCombo
        c.Text = COLLETTORE_STANDARD_DaEnumAString(E_COLLETTORE_STANDARD.Collettore_piano_non_vetrato)
        c.Id = E_COLLETTORE_STANDARD.Collettore_piano_non_vetrato
        c.Campo3 = "Standard"
        cmbDaRiempire.Items.Add(c)

        ' As in the photovoltaic routine, the combo shows each entry's Text property.
        cmbDaRiempire.DisplayMember = "Text"
    End Sub

    ''' <summary>
    ''' Indices 0 to 5 hold the six entries added by CollettoriPhv_Standard, so only items after
    ''' them return True. No selection (-1) returns False. Adding a standard entry means raising
    ''' this threshold.
    ''' </summary>
    Public Function SelezionatoCollettorePhv_DaArchivio(ByVal cmbCollettore As DevComponents.DotNetBar.Controls.ComboBoxEx) As Boolean
        Return cmbCollettore.SelectedIndex > 5
    End Function
    ''' <summary>
    ''' Indices 0 to 3 hold the four entries added by CollettoriSol_Standard, so only items after
    ''' them return True. A SelectedIndex of -1 returns False. This threshold must follow that
    ''' routine's entry count.
    ''' </summary>
    Public Function SelezionatoCollettoreSol_DaArchivio(ByVal cmbCollettore As DevComponents.DotNetBar.Controls.ComboBoxEx) As Boolean
        Return cmbCollettore.SelectedIndex > 3
    End Function

#End Region

End Module
