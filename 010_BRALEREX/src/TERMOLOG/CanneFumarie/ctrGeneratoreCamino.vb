' Edits one GeneratoreCanne through a user control. The caller assigns Generatore, then New_Load
' has Mostra copy its fields into text boxes and combos, and Registra copies them back and raises
' Registrato. Every edit handler sets Modificato True, and Mostra and Registra reset it to False,
' so it flags edits made since the last load or save. Two buttons fill fields by calculation with
' cl_calcola, reading fuel data from a JSON file, and a third fills fields from a generator picked
' in the archive. None of these buttons touch Generatore; their values reach it only through
' Registra.
Imports System.Runtime.InteropServices

Imports TERMOLOG.Archivi
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Archivi.CanneFumarie.GeneratoreCanne
Imports TERMOLOG.Strumenti
Imports System.IO
Imports Newtonsoft.Json

Imports System.Drawing
Imports System.Drawing.Printing


Imports TERMOLOG.Archivi.CanneFumarie



Namespace TERMOLOG.CanneFumarie
Public Class ctrGeneratoreCamino


    ''' <summary>
    ''' Raised by Registra after the fields are copied into Generatore; the argument passed there is
    ''' an empty string.
    ''' </summary>
    Public Event Registrato(guid As String)


    ''' <summary>
    ''' Set True by New_Load just before Mostra runs, and set False at the end of Mostra.
    ''' </summary>
    Private pEsci As Boolean = True
    '---------------------------------------------------------
    ' Modificato implementing Data Checking
    Private pModificato As Boolean
    Public Property Modificato() As Boolean
        Get
            Return pModificato
        End Get
        Set(ByVal value As Boolean)
            pModificato = value
        End Set
    End Property

    ''' <summary>
    ''' Must be assigned before New_Load. Mostra reads it and Registra writes into it directly,
    ''' without making a copy.
    ''' </summary>
    Public Property Generatore As Archivi.CanneFumarie.GeneratoreCanne

    Public Property Depressione As Boolean

    ''' <summary>
    ''' Auto with an LPWStr argument passes the cue text as a UTF-16 string to the control's window
    ''' handle. EM_SETCUEBANNER asks a Windows edit control to show that text as a grey hint while
    ''' the box is empty.
    ''' </summary>
    Private Declare Auto Function SendMessage Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal msg As Int32, ByVal wParam As Int32, <MarshalAs(UnmanagedType.LPWStr)> ByVal lParam As String) As Int32
    Private Const EM_SETCUEBANNER As Int32 = &H1501

    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        Me.initForm()
    End Sub

    Private Sub initForm()

        ' Resume Next lets the setup carry on past any step that fails.
        On Error Resume Next

        Me.BackColor = Color.White


        '...Expandable Panels
        RibbonControl.initExpandable(Me.ExpandablePanelFumi, True, False, True)

        RibbonControl.initExpandable(Me.ExpandablePanelGeneratore, True, False, True)

        '...Comboboxes con i tipi di generatore disponibili in archivio
        For Each cod In [Enum].GetValues(GetType(Archivi.CanneFumarie.GeneratoreCanne.E_TIPO))
            Me.cmbTipoGeneratore.Items.Add(Archivi.Globale.GetEnumDescription(cod))
        Next

        '...Comboboxes con i tipi di combustibile disponibili in archivio
        For Each cod In [Enum].GetValues(GetType(Archivi.CanneFumarie.GeneratoreCanne.E_COMBUSTIBILE))
            Me.cmbCombustibile.Items.Add(Archivi.Globale.GetEnumDescription(cod))
        Next

        ' All nine numeric boxes share one key filter; name, make and model stay free text.
        AddHandler Me.txtFumi_CO2_max.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler Me.txtH.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler Me.txtFumi_diam.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler Me.txtL.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler Me.txtFumi_Pmax.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler Me.txtFumi_Portata_max.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler Me.txtFumi_TempAria.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler Me.txtFumi_Tf_max.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler Me.txtPw0_max.KeyPress, AddressOf KeyPress_NumericTextBox2

    End Sub
    ''' <summary>
    ''' Call once Generatore is assigned, and call again to reload the screen after Generatore is
    ''' replaced.
    ''' </summary>
    Public Sub New_Load()

        Me.pEsci = True
        Me.Mostra()

    End Sub

    Private Sub Mostra()

        ' With Resume Next, a Nothing Generatore or Anagrafica makes each failing line be skipped,
        ' so those boxes keep their earlier text.
        On Error Resume Next

        Me.txtNome.Text = Me.Generatore.Nome

        Me.txtMarca.Text = Me.Generatore.Anagrafica.Marca
        Me.txtModello.Text = Me.Generatore.Anagrafica.Modello

        ' The combo is enabled only around the assignment and disabled after it. The kind
        ' therefore comes from Generatore or the archive button, never from the user.
        Me.cmbTipoGeneratore.Enabled = True


        Me.cmbTipoGeneratore.SelectedIndex = Me.Generatore.Tipo
        Me.cmbTipoGeneratore.Enabled = False

        Me.cmbCombustibile.SelectedIndex = Me.Generatore.Combustibile


        Me.txtFumi_Pmax.Text = Me.Generatore.QfMax


        ' A zero value is replaced in Generatore itself, not just on screen, so the object changes
        ' even if Registra is never called. Tw_max likewise defaults to 80 below.
        If Me.Generatore.sCO2_max = 0 Then
            Me.Generatore.sCO2_max = 1
        End If
        Me.txtFumi_CO2_max.Text = Me.Generatore.sCO2_max

        If Me.Generatore.Tw_max = 0 Then
            Me.Generatore.Tw_max = "80"
        End If

        Me.txtFumi_Tf_max.Text = Me.Generatore.Tw_max

        Me.txtFumi_Portata_max.Text = Me.Generatore.mw_max
        Me.txtFumi_diam.Text = Me.Generatore.Dw
        Me.txtFumi_TempAria.Text = Me.Generatore.Tc

        Me.txtH.Text = Me.Generatore.H
        Me.txtL.Text = Me.Generatore.L

        Me.txtPw0_max.Text = Me.Generatore.PwMax

        ' Every assignment above fired a TextChanged or SelectedIndexChanged handler that set
        ' Modificato True, so the flag is cleared only after all fields are filled.
        Me.pEsci = False
        Me.Modificato = False

    End Sub

    Public Function Registra() As Boolean

        On Error Resume Next

        ' Controlla returns True unconditionally, so the copy always goes ahead.
        If Not Me.Controlla() Then Return False

        Me.Generatore.Nome = Me.txtNome.Text

        Me.Generatore.Anagrafica.Marca = Me.txtMarca.Text
        Me.Generatore.Anagrafica.Modello = Me.txtModello.Text


        ' Indexes convert straight to the enum values, relying on the numbering rule noted in
        ' initForm.
        Me.Generatore.Tipo = Me.cmbTipoGeneratore.SelectedIndex
        Me.Generatore.Combustibile = Me.cmbCombustibile.SelectedIndex

        ' Text converts implicitly to each property's type. Under Resume Next, text that fails to
        ' convert, such as an empty box, leaves that property at its earlier value and the copy
        ' continues.
        Me.Generatore.QfMax = Me.txtFumi_Pmax.Text
        Me.Generatore.sCO2_max = Me.txtFumi_CO2_max.Text
        Me.Generatore.Tw_max = Me.txtFumi_Tf_max.Text

        Me.Generatore.mw_max = Me.txtFumi_Portata_max.Text
        Me.Generatore.Dw = Me.txtFumi_diam.Text
        Me.Generatore.Tc = Me.txtFumi_TempAria.Text

        Me.Generatore.H = Me.txtH.Text
        Me.Generatore.L = Me.txtL.Text

        Me.Generatore.PwMax = Me.txtPw0_max.Text

        Me.Modificato = False

        ' Raised after Modificato is cleared, so a handler sees the control as saved.
        RaiseEvent Registrato("")
        Return True
    End Function

    ''' <summary>
    ''' With no As clause, the function returns Object; Registra applies Not to it through late
    ''' binding.
    ''' </summary>
    Private Function Controlla()
        Return True
    End Function

    '---------------------------------------------------------

    Public Sub SetFocus()
        '...Inutile
    End Sub

    Public Sub Calcola()
        '...Inutile
    End Sub


    '...permette di impostare il testo che compare nella TextBox
    Private Sub SetCueText(control As Control, text As String)
        SendMessage(control.Handle, EM_SETCUEBANNER, 0, text)
    End Sub
    Private Sub txtMarca_TextChanged(sender As Object, e As EventArgs) Handles txtMarca.TextChanged, txtModello.TextChanged
        Me.Modificato = True
    End Sub

    Private Sub cmbBruciatore_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoGeneratore.SelectedIndexChanged
        Me.Modificato = True
    End Sub

    Private Sub cmbCombustibile_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCombustibile.SelectedIndexChanged
        Me.Modificato = True
    End Sub

    Private Sub txtFumi_Pmax_TextChanged(sender As Object, e As EventArgs) Handles txtFumi_Pmax.TextChanged
        Me.Modificato = True
    End Sub

    Private Sub txtFumi_CO2_max_TextChanged(sender As Object, e As EventArgs) Handles txtFumi_CO2_max.TextChanged
        Me.Modificato = True
    End Sub

    Private Sub txtFumi_Tf_max_TextChanged(sender As Object, e As EventArgs) Handles txtFumi_Tf_max.TextChanged
        Me.Modificato = True
    End Sub

    Private Sub txtFumi_Portata_max_TextChanged(sender As Object, e As EventArgs) Handles txtFumi_Portata_max.TextChanged
        Me.Modificato = True
    End Sub

    Private Sub txtFumi_diam_TextChanged(sender As Object, e As EventArgs) Handles txtFumi_diam.TextChanged
        Me.Modificato = True
    End Sub

    Private Sub txtFumi_TempAria_TextChanged(sender As Object, e As EventArgs) Handles txtFumi_TempAria.TextChanged
        Me.Modificato = True
    End Sub

    ''' <summary>
    ''' Shared KeyPress filter for the numeric boxes, attached in initForm.
    ''' </summary>
    Private Sub KeyPress_NumericTextBox2(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)

        ' Codes 46 and 44 are the full stop and the comma, so either key counts as a decimal
        ' point.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            ' The number 1.1 is turned into text with the current culture, and its second
            ' character is that culture's decimal separator. For example, "1,1" gives a comma and
            ' "1.1" gives a full stop, so either key is rewritten to it.
            Dim punto = Mid(1.1, 2, 1)
            If Not e.KeyChar.ToString.Equals(punto) Then
                e.KeyChar = punto
            End If
        End If

        ' The helper's result becomes Handled, so a True result drops the key before it reaches
        ' the box.
        e.Handled = Strumenti.Decimali.txtNumbersWithDecimalOnly(e.KeyChar, sender.Text, Trim(Programma.Sep_Dec))

    End Sub

    Private Sub txtNome_TextChanged(sender As Object, e As EventArgs) Handles txtNome.TextChanged
        Me.Modificato = True
    End Sub

    Private Sub txtH_TextChanged(sender As Object, e As EventArgs) Handles txtH.TextChanged
        Me.Modificato = True
    End Sub

    Private Sub txtL_TextChanged(sender As Object, e As EventArgs) Handles txtL.TextChanged
        Me.Modificato = True
    End Sub

    Private Sub btmPortata_Click(sender As Object, e As EventArgs) Handles btmPortata.Click
        '....btm MEM calcola la massima portata con tiraggio nullo
        On Error Resume Next

        ' The dictionary starts empty. If the fuel file is missing it stays empty, every lookup
        ' below raises KeyNotFoundException, and Resume Next skips it, leaving calc.combustibile
        ' unassigned by this method.
        Dim calc = New cl_calcola
        Dim dict_Combustibili = New Dictionary(Of String, cl_Combustibile)

        '...provo a causa dello strano comportamento di java anche per i combustibili liquidi
        If File.Exists(frmMAIN.FileCombustibili) Then

            Dim json As String
            Dim objStreamReader As New StreamReader(frmMAIN.FileCombustibili)
            json = objStreamReader.ReadToEnd
            ' Deserialising replaces the empty dictionary with the file's fuels, keyed by the
            ' names used in the Select below.
            dict_Combustibili = JsonConvert.DeserializeObject(json, dict_Combustibili.GetType)
            objStreamReader.Close()

        End If

        calc.aperto = True
        ' The combo index, built from GeneratoreCanne.E_COMBUSTIBILE, is compared directly with
        ' cl_calcola.E_COMBUSTIBILE values, so the two enums must list fuels in the same order.
        calc.nomeCombustibile = Me.cmbCombustibile.SelectedIndex

        ' A fuel with no Case here leaves combustibile unassigned by this method.
        Select Case calc.nomeCombustibile
            Case cl_calcola.E_COMBUSTIBILE.CARBONE_ANTRACITE
                calc.combustibile = dict_Combustibili("antracite")
            Case cl_calcola.E_COMBUSTIBILE.CARBONE_COKE
                calc.combustibile = dict_Combustibili("coke")
            Case cl_calcola.E_COMBUSTIBILE.GASOLIO
                calc.combustibile = dict_Combustibili("cherosene")
            Case cl_calcola.E_COMBUSTIBILE.GPL
                calc.combustibile = dict_Combustibili("gas_liquido")
            Case cl_calcola.E_COMBUSTIBILE.LEGNA_30
                calc.combustibile = dict_Combustibili("legno_30")
            Case cl_calcola.E_COMBUSTIBILE.LEGNA_50
                calc.combustibile = dict_Combustibili("legno_50")
            Case cl_calcola.E_COMBUSTIBILE.METANO
                calc.combustibile = dict_Combustibili("gas_naturale_L")
            Case cl_calcola.E_COMBUSTIBILE.OLIO_1_S
                calc.combustibile = dict_Combustibili("RFO_1")
            Case cl_calcola.E_COMBUSTIBILE.OLIO_2_S
                calc.combustibile = dict_Combustibili("RFO_2")
            Case cl_calcola.E_COMBUSTIBILE.OLIO_4_S
                calc.combustibile = dict_Combustibili("RFO_4")
            Case cl_calcola.E_COMBUSTIBILE.PELLETS
                calc.combustibile = dict_Combustibili("pellet")
        End Select

        ' Height and length go in as the boxes' text and convert implicitly.
        calc.h = Me.txtH.Text
        calc.lf = Me.txtL.Text


        ' The result goes into the flow box rounded to four decimals. That fires its TextChanged
        ' handler and sets Modificato.
        Me.txtFumi_Portata_max.Text = Format(calc.m_aperto(), "0.0000")

    End Sub


    ''' <summary>
    ''' Prepares cl_calcola exactly as btmPortata does, then adds site altitude, air temperature and
    ''' flue section from the current project and the diameter box.
    ''' </summary>
    Private Sub btnTiraggio_Click(sender As Object, e As EventArgs) Handles btnTiraggio.Click
        '....btm PW0

        On Error Resume Next

        Dim calc = New cl_calcola
        Dim dict_Combustibili = New Dictionary(Of String, cl_Combustibile)

        '...provo a causa dello strano comportamento di java anche per i combustibili liquidi
        If File.Exists(frmMAIN.FileCombustibili) Then

            Dim json As String
            Dim objStreamReader As New StreamReader(frmMAIN.FileCombustibili)
            json = objStreamReader.ReadToEnd
            dict_Combustibili = JsonConvert.DeserializeObject(json, dict_Combustibili.GetType)
            objStreamReader.Close()

        End If

        calc.aperto = True
        calc.nomeCombustibile = Me.cmbCombustibile.SelectedIndex

        Select Case calc.nomeCombustibile
            Case cl_calcola.E_COMBUSTIBILE.CARBONE_ANTRACITE
                calc.combustibile = dict_Combustibili("antracite")
            Case cl_calcola.E_COMBUSTIBILE.CARBONE_COKE
                calc.combustibile = dict_Combustibili("coke")
            Case cl_calcola.E_COMBUSTIBILE.GASOLIO
                calc.combustibile = dict_Combustibili("cherosene")
            Case cl_calcola.E_COMBUSTIBILE.GPL
                calc.combustibile = dict_Combustibili("gas_liquido")
            Case cl_calcola.E_COMBUSTIBILE.LEGNA_30
                calc.combustibile = dict_Combustibili("legno_30")
            Case cl_calcola.E_COMBUSTIBILE.LEGNA_50
                calc.combustibile = dict_Combustibili("legno_50")
            Case cl_calcola.E_COMBUSTIBILE.METANO
                calc.combustibile = dict_Combustibili("gas_naturale_L")
            Case cl_calcola.E_COMBUSTIBILE.OLIO_1_S
                calc.combustibile = dict_Combustibili("RFO_1")
            Case cl_calcola.E_COMBUSTIBILE.OLIO_2_S
                calc.combustibile = dict_Combustibili("RFO_2")
            Case cl_calcola.E_COMBUSTIBILE.OLIO_4_S
                calc.combustibile = dict_Combustibili("RFO_4")
            Case cl_calcola.E_COMBUSTIBILE.PELLETS
                calc.combustibile = dict_Combustibili("pellet")
        End Select

        calc.h = Me.txtH.Text
        calc.lf = Me.txtL.Text

        ' Altitude and ambient temperature come from Archivi.Globale.ilProgettoCanna, so a project
        ' must be loaded for this to succeed.
        calc.hslm = Archivi.Globale.ilProgettoCanna.Città.Altitudine

        ' Converts Celsius to Kelvin; for example, 20 becomes 293.15.
        calc.Taria = Archivi.Globale.ilProgettoCanna.DatiAmbiente.T1 + 273.15

        ' Treats the diameter as millimetres: dividing by 2000 halves it and converts it to
        ' metres. For example, 200 gives a radius of 0.1 and an area of about 0.0314.
        calc.A = Math.PI * ((Me.txtFumi_diam.Text / 2000) ^ 2)

        ' Reads the flow box as it stands, so btmPortata or a typed value should come first.
        ' String plus number adds numerically in VB, so the temperature text becomes Kelvin. The
        ' result is shown to two decimals.
        Me.txtPw0_max.Text = Format(calc.PW(cl_calcola.SE_tir_min_pneg(False), Me.txtFumi_Tf_max.Text + 273.15, Me.txtFumi_Portata_max.Text), "0.00")
    End Sub

    Private Sub txtPw0_max_TextChanged(sender As Object, e As EventArgs) Handles txtPw0_max.TextChanged
        Me.Modificato = True
    End Sub

    Private Sub btnArchivio_Click(sender As Object, e As EventArgs) Handles btnArchivio.Click

        On Error Resume Next

        ' Opens the generator archive modally in selection mode.
        Dim fGen = New ArchiviUI.frmGeneratoriNew(True, frmGeneratoriNew.E_TIPO_GENERATORE.CANNE_E_FUMARIE, Archivi.Elementi.Generatore.E_FLUIDO.ACQUA, False, False, Nothing, False)
        fGen.StoSelezionandoGeneratore = True

        fGen.ShowDialog()

        ' A zero id is treated as no selection, and the fields are left untouched.
        If fGen.idSelezione <> 0 Then

            Dim gen As New Archivi.Elementi.Generatore
            ' Loads the chosen record from the database named by Programma.Nome_db.
            gen.RetrieveFromId(Programma.Nome_db, fGen.idSelezione)

            ' Filling the boxes marks Modificato, but Generatore itself changes only when Registra
            ' runs.
            Me.txtNome.Text = gen.Nome
            Me.txtMarca.Text = gen.Marca
            Me.txtModello.Text = gen.Modello

            Select Case gen.SistemaGenerazione
                Case Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.BIOMASSA
                    Me.cmbTipoGeneratore.SelectedIndex = 9
                Case Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.ALTRO
                    Me.cmbTipoGeneratore.SelectedIndex = 13
                Case Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.COMBUSTIONE
                    Me.cmbTipoGeneratore.SelectedIndex = 13
                Case Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.POMPADICALORE
                    Me.cmbTipoGeneratore.SelectedIndex = 13
                Case Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.TELERISCALDAMENTO
                    Me.cmbTipoGeneratore.SelectedIndex = 13
            End Select

            ' This pane is shown only for the open fireplace (index 0), so the kind goes back to
            ' it whatever the archive's system mapped to above.
            Me.cmbTipoGeneratore.SelectedIndex = 0

            ' Maps the archive's fuel kind to positions in the combo built from
            ' GeneratoreCanne.E_COMBUSTIBILE. A kind with no Case keeps the current selection.
            Select Case gen.Combustibile
                Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.pellet
                    Me.cmbCombustibile.SelectedIndex = 8
                Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.biomassa
                    Me.cmbCombustibile.SelectedIndex = 1
                Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.altro
                    Me.cmbCombustibile.SelectedIndex = 0
                Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.olio
                    Me.cmbCombustibile.SelectedIndex = 1
                Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.gasolio
                    Me.cmbCombustibile.SelectedIndex = 2
                Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.metano
                    Me.cmbCombustibile.SelectedIndex = 0
                Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.nd
                    Me.cmbCombustibile.SelectedIndex = 0
                Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.gpl
                    Me.cmbCombustibile.SelectedIndex = 1
                Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.busta
                    Me.cmbCombustibile.SelectedIndex = 2
            End Select

        End If

        ' ShowDialog does not dispose the form on close, so it is disposed here. Resume Next lets
        ' this line run even if an earlier step failed.
        fGen.Dispose()

    End Sub


End Class
End Namespace
