' A wizard page where the user chooses which envelope surface types to insulate, a thickness for
' each, an insulating material and whether it goes outside or inside. The constructor only sets up
' the controls, and New_Load must run first to fill them from the shared WizardSuperbonus state,
' load the materials and build the list of suggested surfaces. Every checkbox change recomputes
' the insulated total and stores it in lblTotale.Tag, which Controlla later reads. Registra writes
' the choices back to WizardSuperbonus, so the checkbox-to-textbox pairing in New_Load and
' Registra must stay identical.
Imports Termolog.Strumenti
Imports Termolog.Archivi
Imports RensaTra
Imports Termolog.Superbonus.ctrWizard_ConfrontaSuperbonus

Namespace Superbonus
Public Class ctrWizard_ConfrontaSuperbonusInvolucro

    ''' <summary>
    ''' Format for the total label, where {0} is the summed percentage of the checked surfaces.
    ''' </summary>
    Private Const LabelTotale As String = "Totale superfici isolate: {0} %"

    Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Init()

    End Sub

    ''' <summary>
    ''' Configures the twelve thickness boxes and both combos, and starts the total at 0 so
    ''' Controlla has a number to read even before any checkbox changes.
    ''' </summary>
    Private Sub Init()
        On Error Resume Next

        HelperUserControl.HelperTextBox.InitNumericTextbox(LogicalTextBox1, 1000, 1, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(LogicalTextBox2, 1000, 1, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(LogicalTextBox3, 1000, 1, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(LogicalTextBox4, 1000, 1, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(LogicalTextBox5, 1000, 1, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(LogicalTextBox6, 1000, 1, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(LogicalTextBox7, 1000, 1, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(LogicalTextBox8, 1000, 1, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(LogicalTextBox9, 1000, 1, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(LogicalTextBox10, 1000, 1, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(LogicalTextBox11, 1000, 1, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(LogicalTextBox12, 1000, 1, 0)

        ' lblTotale.Tag holds the numeric total and the Text only shows it, so Controlla reads the
        ' Tag, not the string.
        lblTotale.Text = String.Format(LabelTotale, 0)
        lblTotale.Tag = 0

        cmbIsolante.DropDownStyle = ComboBoxStyle.DropDownList
        cmbIsolante.Items.Clear()

        ' The combo items are clElementoCombo objects, so the combo shows their Text property
        ' while Id identifies the material.
        cmbIsolante.DisplayMember = "Text"
        cmbIsolante.ValueMember = "Id"

        cmbPosizione.DropDownStyle = ComboBoxStyle.DropDownList
        cmbPosizione.Items.Clear()

        ' Index 0 means outside and 1 means inside, and both New_Load and Registra rely on that
        ' order.
        cmbPosizione.Items.Add("Esterno")
        cmbPosizione.Items.Add("Interno")

    End Sub

    ''' <summary>
    ''' Copies the stored wizard state into the controls, so it can be called again each time the
    ''' page is shown.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next

        ' The checkbox numbers do not follow the textbox numbers, for example CheckBoxX7 pairs
        ' with LogicalTextBox5 for ceilings toward ZNR, and Registra uses the same pairs.
        SettaIsolamento(CheckBoxX1, LogicalTextBox1, clSuperficie.TIPO_SUP.Parete_Esterno)
        SettaIsolamento(CheckBoxX2, LogicalTextBox2, clSuperficie.TIPO_SUP.Parete_ZNR)
        SettaIsolamento(CheckBoxX3, LogicalTextBox3, clSuperficie.TIPO_SUP.Parete_Terreno)
        SettaIsolamento(CheckBoxX4, LogicalTextBox4, clSuperficie.TIPO_SUP.Soffitto_Esterno)
        SettaIsolamento(CheckBoxX7, LogicalTextBox5, clSuperficie.TIPO_SUP.Soffitto_ZNR)
        SettaIsolamento(CheckBoxX10, LogicalTextBox6, clSuperficie.TIPO_SUP.Soffitto_Terreno)
        SettaIsolamento(CheckBoxX5, LogicalTextBox7, clSuperficie.TIPO_SUP.Pavimento_Esterno)
        SettaIsolamento(CheckBoxX8, LogicalTextBox8, clSuperficie.TIPO_SUP.Pavimento_ZNR)
        SettaIsolamento(CheckBoxX11, LogicalTextBox9, clSuperficie.TIPO_SUP.Pavimento_Terreno)
        SettaIsolamento(CheckBoxX6, LogicalTextBox10, clSuperficie.TIPO_SUP.Coperture_Esterno)
        SettaIsolamento(CheckBoxX9, LogicalTextBox11, clSuperficie.TIPO_SUP.Coperture_ZNR)
        SettaIsolamento(CheckBoxX12, LogicalTextBox12, clSuperficie.TIPO_SUP.Coperture_Terreno)

        SettaPercentuale(LogicalLabel1, clSuperficie.TIPO_SUP.Parete_Esterno)
        SettaPercentuale(LogicalLabel2, clSuperficie.TIPO_SUP.Parete_ZNR)
        SettaPercentuale(LogicalLabel3, clSuperficie.TIPO_SUP.Parete_Terreno)
        SettaPercentuale(LogicalLabel4, clSuperficie.TIPO_SUP.Soffitto_Esterno)
        SettaPercentuale(LogicalLabel5, clSuperficie.TIPO_SUP.Soffitto_ZNR)
        SettaPercentuale(LogicalLabel6, clSuperficie.TIPO_SUP.Soffitto_Terreno)
        SettaPercentuale(LogicalLabel7, clSuperficie.TIPO_SUP.Pavimento_Esterno)
        SettaPercentuale(LogicalLabel8, clSuperficie.TIPO_SUP.Pavimento_ZNR)
        SettaPercentuale(LogicalLabel9, clSuperficie.TIPO_SUP.Pavimento_Terreno)
        SettaPercentuale(LogicalLabel10, clSuperficie.TIPO_SUP.Coperture_Esterno)
        SettaPercentuale(LogicalLabel11, clSuperficie.TIPO_SUP.Coperture_ZNR)
        SettaPercentuale(LogicalLabel12, clSuperficie.TIPO_SUP.Coperture_Terreno)

        ' Each label shows the surface type's Htr next to its limit, as "Htr / limit".
        SettaHtr(LogicalLabel13, clSuperficie.TIPO_SUP.Parete_Esterno)
        SettaHtr(LogicalLabel14, clSuperficie.TIPO_SUP.Parete_ZNR)
        SettaHtr(LogicalLabel15, clSuperficie.TIPO_SUP.Parete_Terreno)
        SettaHtr(LogicalLabel16, clSuperficie.TIPO_SUP.Soffitto_Esterno)
        SettaHtr(LogicalLabel17, clSuperficie.TIPO_SUP.Soffitto_ZNR)
        SettaHtr(LogicalLabel18, clSuperficie.TIPO_SUP.Soffitto_Terreno)
        SettaHtr(LogicalLabel19, clSuperficie.TIPO_SUP.Pavimento_Esterno)
        SettaHtr(LogicalLabel20, clSuperficie.TIPO_SUP.Pavimento_ZNR)
        SettaHtr(LogicalLabel21, clSuperficie.TIPO_SUP.Pavimento_Terreno)
        SettaHtr(LogicalLabel22, clSuperficie.TIPO_SUP.Coperture_Esterno)
        SettaHtr(LogicalLabel23, clSuperficie.TIPO_SUP.Coperture_ZNR)
        SettaHtr(LogicalLabel24, clSuperficie.TIPO_SUP.Coperture_Terreno)

        ' Materials must be in the combo before the saved material can be looked up in it.
        CaricaIsolanti()

        ' A stored Id greater than 0 selects by Id. Otherwise the default material name from
        ' Programma is matched against Campo1, the bare name without the lambda suffix. With no
        ' match, the selection stays where it was.
        If WizardSuperbonus.IDIsolante > 0 Then
            For i As Integer = 0 To cmbIsolante.Items.Count - 1
                If CType(cmbIsolante.Items(i), clElementoCombo).Id = WizardSuperbonus.IDIsolante Then
                    cmbIsolante.SelectedIndex = i
                    Exit For
                End If
            Next
        Else
            Dim strDenominazione As String = Programma.Get_MaterialeCappottoConfronta()
            For i As Integer = 0 To cmbIsolante.Items.Count - 1
                If CType(cmbIsolante.Items(i), clElementoCombo).Campo1 = strDenominazione Then
                    cmbIsolante.SelectedIndex = i
                    Exit For
                End If
            Next
        End If

        ' The stored flag maps to index 0 (Esterno) when true and to 1 (Interno) when false.
        cmbPosizione.SelectedIndex = IIf(WizardSuperbonus.IsolanteEsterno, 0, 1)

        SettaConsiglio()

    End Sub

    ''' <summary>
    ''' Loads the material list only once, because New_Load can run many times and a second load
    ''' would duplicate the entries.
    ''' </summary>
    Private Sub CaricaIsolanti()

        If cmbIsolante.Items.Count > 0 Then Exit Sub

        Dim CM As New Archivi.Elementi.clCollezioneMateriali
        CM.RetrieveFromDB(ClGlobal.File_DB, False, String.Empty, True)

        cmbIsolante.BeginUpdate()
        ' Only materials with lambda below 0.05 are listed, sorted by name and then by lambda, so
        ' two materials with the same name appear from lowest lambda up.
        For Each mat As Archivi.Elementi.Materiale In From m In CM Where m.Lambda < 0.05 Order By m.Nome, m.Lambda
            Dim el As New clElementoCombo
            ' The shown text adds the lambda after the name, so Campo1 keeps the bare name that
            ' New_Load compares against.
            el.Text = mat.Nome & " λ=" & mat.Lambda.ToString(Formattazione.FormatU)
            el.Id = mat.Id
            el.Campo1 = mat.Nome
            cmbIsolante.Items.Add(el)
        Next
        cmbIsolante.EndUpdate()

    End Sub

    ''' <summary>
    ''' Sums the percentage of every checked checkbox in tbl, using the surface type stored in its
    ''' Tag by SettaIsolamento. Other controls are ignored. For example, walls toward outside at 20
    ''' % and roofs toward outside at 10 % give 30, which Controlla accepts.
    ''' </summary>
    Private Sub SettaPercentualeTotale()

        On Error Resume Next

        Dim Perc As Single = 0
        For Each c As Control In tbl.Controls
            If TypeOf c Is DevComponents.DotNetBar.Controls.CheckBoxX Then
                If (CType(c, DevComponents.DotNetBar.Controls.CheckBoxX)).Checked Then
                    Perc += WizardSuperbonus.PercentualeSuperficie(c.Tag)
                End If
            End If
        Next

        lblTotale.Text = String.Format(LabelTotale, Perc)
        lblTotale.Tag = Perc

    End Sub

    Private Sub SettaPercentuale(ByRef lbl As RensaTra.Controlli.LogicalLabel, tipo As clSuperficie.TIPO_SUP)
        lbl.Text = WizardSuperbonus.PercentualeSuperficie(tipo) & " %"
    End Sub

    Private Sub SettaHtr(ByRef lbl As RensaTra.Controlli.LogicalLabel, tipo As clSuperficie.TIPO_SUP)
        lbl.Text = WizardSuperbonus.Htr(tipo) & " / " & WizardSuperbonus.LimiteHtr(tipo)
    End Sub

    Private Sub SettaIsolamento(ByRef chk As DevComponents.DotNetBar.Controls.CheckBoxX,
                                ByRef txt As RensaTra.Controlli.LogicalTextBox,
                                tipo As clSuperficie.TIPO_SUP)

        ' The Tag is set before Checked, so any handler reacting to the check change can already
        ' read the surface type.
        chk.Tag = tipo
        chk.Checked = WizardSuperbonus.IsolamentoSelezionato(tipo)
        txt.Value = WizardSuperbonus.IsolamentoSpessore(tipo)

    End Sub

    ''' <summary>
    ''' Lists surface types in descending order of the first Htr value, adding each one's percentage
    ''' until the running sum passes 25. The surface that crosses the threshold is still listed.
    ''' With percentages 15, 8 and 6, the sums are 15, 23 and then 29, so three lines appear. If the
    ''' sum never passes 25, every surface is listed.
    ''' </summary>
    Private Sub SettaConsiglio()
        On Error Resume Next

        'ordino in ordine decrescete le superfici che hanno maggior dispersione per disperdente
        Dim spHtr = From sp In WizardSuperbonus.SuperficieDisperdente.Htr
                    Order By sp.Value(0) Descending

        Dim Perc As Single

        ' Cleared first because New_Load may run again and the text is built by appending.
        lblConsiglio.Text = String.Empty

        For Each kv In spHtr
            lblConsiglio.Text &= "  - " & clSuperficie.TipoSuperficieToString(kv.Key) & vbCrLf

            Perc += WizardSuperbonus.PercentualeSuperficie(kv.Key)
            If Perc > 25 Then
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Returns False and warns the user when the checked total is not above 25.
    ''' </summary>
    Public Function Controlla() As Boolean

        On Error Resume Next

        ' The total comes from the Tag kept current by SettaPercentualeTotale, not from the label
        ' text.
        Dim Perc As Single = lblTotale.Tag
        ' A total of exactly 25 does not pass. The check is skipped when intervention B or C is selected
        ' in WizardSuperbonus.
        If Perc <= 25 Then
            If Not WizardSuperbonus(clWizard_ConfrontaSuperbonus.TipoInterventi.B) AndAlso Not WizardSuperbonus(clWizard_ConfrontaSuperbonus.TipoInterventi.C) Then
                MsgBox("Per accedere a Superbonus 110% devi agire su più del 25% della superficie disperdente.", vbInformation, My.Resources.Attenzione)
                Return False
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Stores the page's choices into the shared wizard state, which New_Load reads back on the
    ''' next visit.
    ''' </summary>
    Public Sub Registra()
        On Error Resume Next

        ' Clearing first means surfaces that were unchecked since the last save drop out, and each
        ' checked surface appears once with its current thickness.
        WizardSuperbonus.IsolamentiSelezionati.Clear()

        If CheckBoxX1.Checked Then WizardSuperbonus.IsolamentiSelezionati.Add(New Tuple(Of clSuperficie.TIPO_SUP, Single)(clSuperficie.TIPO_SUP.Parete_Esterno, LogicalTextBox1.Value))
        If CheckBoxX2.Checked Then WizardSuperbonus.IsolamentiSelezionati.Add(New Tuple(Of clSuperficie.TIPO_SUP, Single)(clSuperficie.TIPO_SUP.Parete_ZNR, LogicalTextBox2.Value))
        If CheckBoxX3.Checked Then WizardSuperbonus.IsolamentiSelezionati.Add(New Tuple(Of clSuperficie.TIPO_SUP, Single)(clSuperficie.TIPO_SUP.Parete_Terreno, LogicalTextBox3.Value))
        If CheckBoxX4.Checked Then WizardSuperbonus.IsolamentiSelezionati.Add(New Tuple(Of clSuperficie.TIPO_SUP, Single)(clSuperficie.TIPO_SUP.Soffitto_Esterno, LogicalTextBox4.Value))
        If CheckBoxX7.Checked Then WizardSuperbonus.IsolamentiSelezionati.Add(New Tuple(Of clSuperficie.TIPO_SUP, Single)(clSuperficie.TIPO_SUP.Soffitto_ZNR, LogicalTextBox5.Value))
        If CheckBoxX10.Checked Then WizardSuperbonus.IsolamentiSelezionati.Add(New Tuple(Of clSuperficie.TIPO_SUP, Single)(clSuperficie.TIPO_SUP.Soffitto_Terreno, LogicalTextBox6.Value))
        If CheckBoxX5.Checked Then WizardSuperbonus.IsolamentiSelezionati.Add(New Tuple(Of clSuperficie.TIPO_SUP, Single)(clSuperficie.TIPO_SUP.Pavimento_Esterno, LogicalTextBox7.Value))
        If CheckBoxX8.Checked Then WizardSuperbonus.IsolamentiSelezionati.Add(New Tuple(Of clSuperficie.TIPO_SUP, Single)(clSuperficie.TIPO_SUP.Pavimento_ZNR, LogicalTextBox8.Value))
        If CheckBoxX11.Checked Then WizardSuperbonus.IsolamentiSelezionati.Add(New Tuple(Of clSuperficie.TIPO_SUP, Single)(clSuperficie.TIPO_SUP.Pavimento_Terreno, LogicalTextBox9.Value))
        If CheckBoxX6.Checked Then WizardSuperbonus.IsolamentiSelezionati.Add(New Tuple(Of clSuperficie.TIPO_SUP, Single)(clSuperficie.TIPO_SUP.Coperture_Esterno, LogicalTextBox10.Value))
        If CheckBoxX9.Checked Then WizardSuperbonus.IsolamentiSelezionati.Add(New Tuple(Of clSuperficie.TIPO_SUP, Single)(clSuperficie.TIPO_SUP.Coperture_ZNR, LogicalTextBox11.Value))
        If CheckBoxX12.Checked Then WizardSuperbonus.IsolamentiSelezionati.Add(New Tuple(Of clSuperficie.TIPO_SUP, Single)(clSuperficie.TIPO_SUP.Coperture_Terreno, LogicalTextBox12.Value))

        WizardSuperbonus.IDIsolante = CType(cmbIsolante.SelectedItem, clElementoCombo).Id
        ' True only when Esterno, index 0, is selected.
        WizardSuperbonus.IsolanteEsterno = cmbPosizione.SelectedIndex = 0

    End Sub


    ''' <summary>
    ''' One handler serves all twelve checkboxes, so the total is recomputed after every check or
    ''' uncheck.
    ''' </summary>
    Private Sub CheckBoxX1_CheckedChangedEx(sender As Object, e As DevComponents.DotNetBar.Controls.CheckBoxXChangeEventArgs) Handles CheckBoxX12.CheckedChangedEx, CheckBoxX11.CheckedChangedEx, CheckBoxX10.CheckedChangedEx, CheckBoxX9.CheckedChangedEx, CheckBoxX8.CheckedChangedEx, CheckBoxX7.CheckedChangedEx, CheckBoxX6.CheckedChangedEx, CheckBoxX5.CheckedChangedEx, CheckBoxX4.CheckedChangedEx, CheckBoxX3.CheckedChangedEx, CheckBoxX2.CheckedChangedEx, CheckBoxX1.CheckedChangedEx
        SettaPercentualeTotale()
    End Sub

End Class
End Namespace
