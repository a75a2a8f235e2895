' Lets the user choose archive generators for a heating station and a cooling station. The choice
' is either separate heat pumps for heating and cooling or one reversible pump, optionally with a
' backup combustion generator and a cut-off temperature. On Shown the form sets its header and
' starts a background load of the generator archive. When the load completes, the collection is
' kept in GeneratoriDB and CaricaComboGeneratori refills every combo, filtered by CentraleRisc,
' CentraleRaff, richiediACS and the favourites setting. The radio handlers keep the heating and
' cooling choices in step and exclusive with the reversible choice, enabling only the matching
' combos, and the read-only id properties read whichever combos are enabled.
Imports Termolog.Strumenti
Imports Termolog.Archivi
Imports Termolog.Archivi.Elementi
Imports Termolog.ArchiviUI

Partial Public Class frmIbrido
    Inherits RensaTra.LogicalForm

#Region "PROPRIETA'"
    ''' <summary>
    ''' Re-entry guard for the linked radio handler. It is True only while that handler checks the
    ''' counterpart radio, so the CheckedChanged this raises returns at once instead of mirroring
    ''' back again.
    ''' </summary>
    Private pAntiLoop As Boolean

    ''' <summary>
    ''' Full generator archive, loaded once either on the worker thread or synchronously. Every
    ''' combo is filled from a filtered subset of it, and it stays Nothing until a load has
    ''' finished.
    ''' </summary>
    Private GeneratoriDB As clCollezioneGeneratori

    ''' <summary>
    ''' Maps straight onto the Enabled state of the cooling panel, so the caller switches the whole
    ''' cooling section on or off with one value.
    ''' </summary>
    Public Property Raffrescamento As Boolean
        Get
            Return TableLayoutPanel_Raff.Enabled
        End Get
        Set(value As Boolean)
            TableLayoutPanel_Raff.Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' Installation year held in a numeric up-down whose range InitNumericUpDownAnno sets in
    ''' InitForm. CInt rounds the decimal Value.
    ''' </summary>
    Public Property Anno As Integer
        Get
            Return CInt(txtAnnoInstallazione.Value)
        End Get
        Set(value As Integer)
            txtAnnoInstallazione.Value = value
        End Set
    End Property

    ''' <summary>
    ''' Id of the backup generator. The heating combo is read first and the reversible one second,
    ''' so if both are enabled and selected the reversible one wins. The result is 0 when neither is
    ''' usable, because the property starts at the Integer default.
    ''' </summary>
    Public ReadOnly Property idCaldaia As Integer
        Get
            On Error Resume Next
            If cmbRisc_IdronicoRisc.Enabled AndAlso Not cmbRisc_IdronicoRisc.SelectedItem Is Nothing Then
                idCaldaia = CType(cmbRisc_IdronicoRisc.SelectedItem, Archivi.Elementi.Generatore).Id
            End If
            If cmbRisc_IdronicoRev.Enabled AndAlso Not cmbRisc_IdronicoRev.SelectedItem Is Nothing Then
                idCaldaia = CType(cmbRisc_IdronicoRev.SelectedItem, Archivi.Elementi.Generatore).Id
            End If
        End Get
    End Property

    'Riscaldamento
    Public ReadOnly Property CategoriaPDC_H As clGeneratoreBase_XML.E_CATEGORIA_GENERATORE
        Get
            If RadioPompaCompressioneVaporeRisc.Checked OrElse RadioPompaCompressioneVaporeRev.Checked Then
                Return clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
            Else
                Return clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
            End If
        End Get
    End Property

    ''' <summary>
    ''' Derived only from CategoriaPDC_H, so it changes whenever the radios behind that property
    ''' change.
    ''' </summary>
    Public ReadOnly Property TipoPompa_H As clPompaDiCalore.E_TipoPompa
        Get
            If CategoriaPDC_H = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
                Return clPompaDiCalore.E_TipoPompa.Compressione
            Else
                Return clPompaDiCalore.E_TipoPompa.Assorbimento
            End If
        End Get
    End Property

    'Raffrescamento
    Public ReadOnly Property CategoriaPDC_C As clGeneratoreBase_XML.E_CATEGORIA_GENERATORE
        Get
            If RadioPompaCompressioneVaporeRaff.Checked OrElse RadioPompaCompressioneVaporeRev.Checked Then
                Return clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
            Else
                Return clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
            End If
        End Get
    End Property

    Public ReadOnly Property TipoPompa_C As clPompaDiCalore.E_TipoPompa
        Get
            If CategoriaPDC_C = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
                Return clPompaDiCalore.E_TipoPompa.Compressione
            Else
                Return clPompaDiCalore.E_TipoPompa.Assorbimento
            End If
        End Get
    End Property


    ''' <summary>
    ''' Heating pump id, built in two passes. The heating radio picks cmbPDC1Risc or cmbPDC2Risc,
    ''' then the reversible radio picks cmbPDC1Rev or cmbPDC2Rev and overwrites the value. Only
    ''' enabled combos count. Example: with the reversible compression radio checked, the heating
    ''' combos are disabled by that radio's handler, so the result is the id in cmbPDC1Rev. The
    ''' result is 0 when no enabled combo has a selection.
    ''' </summary>
    Public ReadOnly Property idPDCH As Integer
        Get
            On Error Resume Next
            If RadioPompaCompressioneVaporeRisc.Checked Then
                If cmbPDC1Risc.Enabled AndAlso Not cmbPDC1Risc.SelectedItem Is Nothing Then
                    idPDCH = CType(cmbPDC1Risc.SelectedItem, Archivi.Elementi.Generatore).Id
                End If
            Else
                If cmbPDC2Risc.Enabled AndAlso Not cmbPDC2Risc.SelectedItem Is Nothing Then
                    idPDCH = CType(cmbPDC2Risc.SelectedItem, Archivi.Elementi.Generatore).Id
                End If
            End If
            If RadioPompaCompressioneVaporeRev.Checked Then
                If cmbPDC1Rev.Enabled AndAlso Not cmbPDC1Rev.SelectedItem Is Nothing Then
                    idPDCH = CType(cmbPDC1Rev.SelectedItem, Archivi.Elementi.Generatore).Id
                End If
            Else
                If cmbPDC2Rev.Enabled AndAlso Not cmbPDC2Rev.SelectedItem Is Nothing Then
                    idPDCH = CType(cmbPDC2Rev.SelectedItem, Archivi.Elementi.Generatore).Id
                End If
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same two-pass lookup as idPDCH, but over the cooling combos and then the reversible ones.
    ''' </summary>
    Public ReadOnly Property idPDCC As Integer
        Get
            On Error Resume Next
            If RadioPompaCompressioneVaporeRaff.Checked Then
                If cmbPDC1Raff.Enabled AndAlso Not cmbPDC1Raff.SelectedItem Is Nothing Then
                    idPDCC = CType(cmbPDC1Raff.SelectedItem, Archivi.Elementi.Generatore).Id
                End If
            Else
                If cmbPDC2Raff.Enabled AndAlso Not cmbPDC2Raff.SelectedItem Is Nothing Then
                    idPDCC = CType(cmbPDC2Raff.SelectedItem, Archivi.Elementi.Generatore).Id
                End If
            End If
            If RadioPompaCompressioneVaporeRev.Checked Then
                If cmbPDC1Rev.Enabled AndAlso Not cmbPDC1Rev.SelectedItem Is Nothing Then
                    idPDCC = CType(cmbPDC1Rev.SelectedItem, Archivi.Elementi.Generatore).Id
                End If
            Else
                If cmbPDC2Rev.Enabled AndAlso Not cmbPDC2Rev.SelectedItem Is Nothing Then
                    idPDCC = CType(cmbPDC2Rev.SelectedItem, Archivi.Elementi.Generatore).Id
                End If
            End If
        End Get
    End Property

    ''' <summary>
    ''' Heating station supplied by the caller. It is read on Shown and by every combo refill, so it
    ''' must be set before the form is shown.
    ''' </summary>
    Public Property CentraleRisc As cl_CentraleTermica

    ''' <summary>
    ''' Cooling station supplied by the caller. Only its Servizio is read, to filter the two cooling
    ''' pump lists.
    ''' </summary>
    Public Property CentraleRaff As cl_CentraleTermica


    ''' <summary>
    ''' The heating cut-off field is preferred, then the reversible one; each is enabled only while
    ''' its hybrid checkbox is checked. -1000 is returned when neither field is enabled. The setter
    ''' writes only to an enabled field, so set Ibrido first or the value is dropped.
    ''' </summary>
    Public Property TetaCutOff As Double
        Get
            If txtTetaCutOffRisc.Enabled Then
                Return txtTetaCutOffRisc.Value
            ElseIf txtTetaCutOffRev.Enabled Then
                Return txtTetaCutOffRev.Value
            Else
                Return -1000
            End If
        End Get
        Set(value As Double)
            If txtTetaCutOffRisc.Enabled Then
                txtTetaCutOffRisc.Value = value
            ElseIf txtTetaCutOffRev.Enabled Then
                txtTetaCutOffRev.Value = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The reversible radios take precedence over the heating radios when reading, and the result
    ''' is False when no radio in either group is checked. The setter writes to every group whose
    ''' radio is checked. Changing a checkbox runs its handler, which enables the backup combo and
    ''' cut-off field.
    ''' </summary>
    Public Property Ibrido As Boolean
        Get
            If RadioPompaCompressioneVaporeRev.Checked OrElse RadioPompaAssorbimentoFuocoDirettoRev.Checked Then
                Return chkIbridoRev.Checked
            ElseIf RadioPompaCompressioneVaporeRisc.Checked OrElse RadioPompaAssorbimentoFuocoDirettoRisc.Checked Then
                Return chkIbridoRisc.Checked
            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            If RadioPompaCompressioneVaporeRev.Checked OrElse RadioPompaAssorbimentoFuocoDirettoRev.Checked Then
                chkIbridoRev.Checked = value
            End If
            If RadioPompaCompressioneVaporeRisc.Checked OrElse RadioPompaAssorbimentoFuocoDirettoRisc.Checked Then
                chkIbridoRisc.Checked = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Passed to both reversible pump queries, so it must be set before the archive load completes
    ''' to take effect.
    ''' </summary>
    Public Property richiediACS As Boolean = False

#End Region

#Region "INIZIALIZZAZIONE"

    ''' <summary>
    ''' InitForm must follow InitializeComponent because it configures the controls the designer
    ''' creates.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        InitForm()
    End Sub
#End Region

#Region "EVENTI"

    ''' <summary>
    ''' The header shows heating alone or heating plus hot water, depending on Serve_SoloH. Hybrid
    ''' mode is disabled when the heating system is of the Aeraulico type. The archive load starts
    ''' last; if CentraleRisc is unset, On Error Resume Next skips the steps that fail and the load
    ''' still starts.
    ''' </summary>
    Private Sub frmIbrido_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        On Error Resume Next
        If CentraleRisc.Serve_SoloH Then
            Me.lblHead1.Text = My.Resources.RISCALDAMENTO1
        Else
            Me.lblHead1.Text = My.Resources.RISCALDAMENTO1 & "-" & My.Resources.ACS
        End If

        'caldo
        If (CentraleRisc.Tipologia_SI_H(ClGlobal.edificio) = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico) Then
            chkIbridoRev.Enabled = False
            chkIbridoRisc.Enabled = False
        End If

        CaricaGeneratoriArchivio(True)
    End Sub

    Private Sub cmbRisc_Idronico_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRisc_IdronicoRisc.SelectedIndexChanged
        On Error Resume Next
    End Sub

    ''' <summary>
    ''' Copies the chosen text into the matching cooling combo, and the cooling handler below copies
    ''' it back the other way, keeping the two lists on the same model. When heating hybrid mode is
    ''' on, the same text is also copied into the backup combo.
    ''' </summary>
    Private Sub cmbPDC1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPDC1Risc.SelectedIndexChanged
        On Error Resume Next
        cmbPDC1Raff.Text = cmbPDC1Risc.Text

        If chkIbridoRisc.Checked Then
            cmbRisc_IdronicoRisc.Text = cmbPDC1Risc.Text
        End If
    End Sub
    ''' <summary>
    ''' Same mirroring as above for the second pair of combos, cmbPDC2Risc and cmbPDC2Raff.
    ''' </summary>
    Private Sub cmbPDC2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPDC2Risc.SelectedIndexChanged
        On Error Resume Next
        cmbPDC2Raff.Text = cmbPDC2Risc.Text

        If chkIbridoRisc.Checked Then
            cmbRisc_IdronicoRisc.Text = cmbPDC2Risc.Text
        End If
    End Sub
    ''' <summary>
    ''' Reverse direction of the pairing: a cooling choice is copied to the heating combo, and then
    ''' to the backup combo when heating hybrid mode is on.
    ''' </summary>
    Private Sub cmbPDC1Raff_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPDC1Raff.SelectedIndexChanged
        On Error Resume Next
        cmbPDC1Risc.Text = cmbPDC1Raff.Text
        If chkIbridoRisc.Checked Then
            cmbRisc_IdronicoRisc.Text = cmbPDC1Risc.Text
        End If
    End Sub
    ''' <summary>
    ''' Reverse direction for the second pair of combos.
    ''' </summary>
    Private Sub cmbPDC2Raff_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPDC2Raff.SelectedIndexChanged
        On Error Resume Next
        cmbPDC2Risc.Text = cmbPDC2Raff.Text
        If chkIbridoRisc.Checked Then
            cmbRisc_IdronicoRisc.Text = cmbPDC2Risc.Text
        End If
    End Sub

    ''' <summary>
    ''' Shared handler for the four separate heating and cooling radios. It links the groups,
    ''' enables the matching combos and clears the reversible choice. Example: checking
    ''' RadioPompaAssorbimentoFuocoDirettoRaff sets the guard and checks
    ''' RadioPompaAssorbimentoFuocoDirettoRisc, whose own event returns at the guard. It then
    ''' enables cmbPDC2Risc and cmbPDC2Raff, disables the PDC1 combos and unchecks both reversible
    ''' radios.
    ''' </summary>
    Private Sub RadioGasCombustibileFossile_CheckedChanged(sender As Object, e As EventArgs) Handles RadioPompaCompressioneVaporeRisc.CheckedChanged, RadioPompaAssorbimentoFuocoDirettoRisc.CheckedChanged, RadioPompaCompressioneVaporeRaff.CheckedChanged, RadioPompaAssorbimentoFuocoDirettoRaff.CheckedChanged

        On Error Resume Next

        ' The nested event raised by mirroring a radio ends here, so only the outer call does the
        ' enabling work.
        If pAntiLoop Then
            Exit Sub
        End If

        pAntiLoop = True

        ' Each test checks both the sender and its Checked state, because the event also fires on
        ' the radio that is being unchecked.
        If sender Is RadioPompaCompressioneVaporeRisc And RadioPompaCompressioneVaporeRisc.Checked Then
            RadioPompaCompressioneVaporeRaff.Checked = True
        End If
        If sender Is RadioPompaAssorbimentoFuocoDirettoRisc And RadioPompaAssorbimentoFuocoDirettoRisc.Checked Then
            RadioPompaAssorbimentoFuocoDirettoRaff.Checked = True
        End If
        If sender Is RadioPompaCompressioneVaporeRaff And RadioPompaCompressioneVaporeRaff.Checked Then
            RadioPompaCompressioneVaporeRisc.Checked = True
        End If
        If sender Is RadioPompaAssorbimentoFuocoDirettoRaff And RadioPompaAssorbimentoFuocoDirettoRaff.Checked Then
            RadioPompaAssorbimentoFuocoDirettoRisc.Checked = True
        End If

        ' The guard is released before the rest of the handler so that later user clicks are
        ' handled normally.
        pAntiLoop = False

        Me.cmbPDC1Risc.Enabled = Me.RadioPompaCompressioneVaporeRisc.Checked
        Me.cmbPDC2Risc.Enabled = Me.RadioPompaAssorbimentoFuocoDirettoRisc.Checked
        Me.cmbPDC1Raff.Enabled = Me.RadioPompaCompressioneVaporeRaff.Checked
        Me.cmbPDC2Raff.Enabled = Me.RadioPompaAssorbimentoFuocoDirettoRaff.Checked

        ' sender is typed Object, so Checked is resolved late. Unchecking the reversible radios
        ' runs their own handler, which with Checked False only updates the enabled state of the
        ' reversible combos.
        If CBool(sender.Checked) Then
            Me.RadioPompaCompressioneVaporeRev.Checked = False
            Me.RadioPompaAssorbimentoFuocoDirettoRev.Checked = False
            Me.chkIbridoRev.Checked = False
        End If


    End Sub

    ''' <summary>
    ''' Enables the reversible backup combo and cut-off controls together. idCaldaia and TetaCutOff
    ''' read exactly these Enabled flags, so this state decides what the form reports. Suspending
    ''' layout batches the changes into one layout pass.
    ''' </summary>
    Private Sub chkIbridoRev_CheckedChanged(sender As Object, e As EventArgs) Handles chkIbridoRev.CheckedChanged
        On Error Resume Next

        Me.TableLayoutPanel_Rev.SuspendLayout()
        Me.lblBackupRev.Enabled = chkIbridoRev.Checked

        Me.cmbRisc_IdronicoRev.Enabled = chkIbridoRev.Checked

        Me.lblTetaCutOffRev.Enabled = chkIbridoRev.Checked
        Me.txtTetaCutOffRev.Enabled = chkIbridoRev.Checked
        Me.lblUMTetaCutOffRev.Enabled = chkIbridoRev.Checked

        Me.TableLayoutPanel_Rev.ResumeLayout()
    End Sub
    ''' <summary>
    ''' Same as the reversible handler above, for the heating backup combo and cut-off controls.
    ''' </summary>
    Private Sub chkIbrido_CheckedChanged(sender As Object, e As EventArgs) Handles chkIbridoRisc.CheckedChanged
        On Error Resume Next

        Me.TableLayoutPanel_Risc.SuspendLayout()
        Me.lblBackupRisc.Enabled = chkIbridoRisc.Checked

        Me.cmbRisc_IdronicoRisc.Enabled = chkIbridoRisc.Checked

        Me.lblTetaCutOffRisc.Enabled = chkIbridoRisc.Checked
        Me.txtTetaCutOffRisc.Enabled = chkIbridoRisc.Checked
        Me.lblUMTetaCutOffRisc.Enabled = chkIbridoRisc.Checked

        Me.TableLayoutPanel_Risc.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Registra runs before the dialog closes, and the caller then reads the public properties of
    ''' the form.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        Registra()

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the archive in selection mode limited to reversible generators. When an id is
    ''' returned, the full generator is loaded to learn whether it is a favourite and which
    ''' generation system it uses. The combos are then reloaded synchronously, so they hold their
    ''' new items before the chosen id is searched for.
    ''' </summary>
    Private Sub btnArchivio_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnArchivio.Click
        On Error Resume Next

        Dim obf As New ArchiviUI.frmGeneratoriNew(False, ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.TUTTI, Archivi.Elementi.Generatore.E_FLUIDO.Nessuno, False, False, Nothing, False)
        obf.StoSelezionandoGeneratore = True
        obf.SoloReversibili = True
        obf.ShowDialog()
        If obf.idSelezione > 0 Then
            Dim oGen As New Archivi.Elementi.Generatore
            oGen.RetrieveFromId(Strumenti.Programma.Nome_db(), obf.idSelezione)

            ' Tag "A" makes the favourites handler save the unchecked state but skip its own
            ' reload, since a full reload follows right below. This keeps a non-favourite choice
            ' from being filtered out of the lists.
            If chkPreferiti.Checked AndAlso Not oGen.Preferito Then
                Me.chkPreferiti.Tag = "A"
                Me.chkPreferiti.Checked = False
                Me.chkPreferiti.Tag = ""
            End If

            CaricaGeneratoriArchivio(False)

            ' A combustion generator is placed only in the heating backup combo. A heat pump is
            ' placed in every enabled pump combo, and disabled combos keep their selection.
            Select Case oGen.SistemaGenerazione
                Case Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.COMBUSTIONE
                    If cmbRisc_IdronicoRisc.Enabled Then TrovaElementoInCombo(obf.idSelezione, cmbRisc_IdronicoRisc)

                Case Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.POMPADICALORE
                    If cmbPDC1Rev.Enabled Then TrovaElementoInCombo(obf.idSelezione, cmbPDC1Rev)
                    If cmbPDC2Rev.Enabled Then TrovaElementoInCombo(obf.idSelezione, cmbPDC2Rev)

                    If cmbPDC1Risc.Enabled Then TrovaElementoInCombo(obf.idSelezione, cmbPDC1Risc)
                    If cmbPDC2Risc.Enabled Then TrovaElementoInCombo(obf.idSelezione, cmbPDC2Risc)

                    If cmbPDC1Raff.Enabled Then TrovaElementoInCombo(obf.idSelezione, cmbPDC1Raff)
                    If cmbPDC2Raff.Enabled Then TrovaElementoInCombo(obf.idSelezione, cmbPDC2Raff)


            End Select
        End If
    End Sub

    ''' <summary>
    ''' Linear search that selects the first item whose Id matches. When nothing matches, the
    ''' current selection is left unchanged.
    ''' </summary>
    Private Sub TrovaElementoInCombo(id As Integer, ByRef combo As DevComponents.DotNetBar.Controls.ComboBoxEx)
        On Error Resume Next
        Dim i As Integer
        For i = 0 To combo.Items.Count - 1
            If CType(combo.Items(i), Archivi.Elementi.Generatore).Id = id Then
                combo.SelectedIndex = i
                combo.Refresh()
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' The setting is saved before the Tag check, so programmatic changes marked with "A" are still
    ''' saved. Only user clicks refilter the combos, and they do so from the GeneratoriDB already in
    ''' memory without reading the database again.
    ''' </summary>
    Private Sub chkPreferiti_CheckedChanged(sender As Object, e As EventArgs) Handles chkPreferiti.CheckedChanged
        On Error Resume Next
        Application.DoEvents()

        Programma.Set_WizardSoloGeneratoriPreferiti(chkPreferiti.Checked)

        If chkPreferiti.Tag = "A" Then Exit Sub
        CaricaComboGeneratori()
    End Sub

    ''' <summary>
    ''' Shared by the three header panels. The line is drawn at Height - 1, the last visible pixel
    ''' row, to give each panel a bottom rule.
    ''' </summary>
    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlHead1.Paint, pnlHead2.Paint, pnlHead0.Paint
        Dim p As Panel = CType(sender, Panel)
        e.Graphics.DrawLine(Pens.Silver, 0, p.Height - 1, p.Width, p.Height - 1)
    End Sub

#End Region

#Region "METODI"

    ''' <summary>
    ''' Restores the saved favourites state with Tag "A" so the handler does not refill the combos,
    ''' since GeneratoriDB has not been loaded yet. It then sets the radio captions from the
    ''' category text for the cooling (C) or heating (H) service and sets the year range.
    ''' </summary>
    Private Sub InitForm()
        On Error Resume Next

        chkPreferiti.CheckBoxImageChecked = Archivi.My.Resources.Resources.preferiti_16
        chkPreferiti.CheckBoxImageUnChecked = Archivi.My.Resources.Resources.preferiti2_16
        chkPreferiti.Tag = "A"
        chkPreferiti.Checked = Programma.Get_WizardSoloGeneratoriPreferiti
        chkPreferiti.Tag = ""

        RadioPompaAssorbimentoFuocoDirettoRaff.Text = clGeneratoreBase_XML.DaEnumAStringa_E_CATEGORIA_GENERATORE(clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C)
        RadioPompaCompressioneVaporeRaff.Text = clGeneratoreBase_XML.DaEnumAStringa_E_CATEGORIA_GENERATORE(clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C)

        RadioPompaAssorbimentoFuocoDirettoRisc.Text = clGeneratoreBase_XML.DaEnumAStringa_E_CATEGORIA_GENERATORE(clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
        RadioPompaCompressioneVaporeRisc.Text = clGeneratoreBase_XML.DaEnumAStringa_E_CATEGORIA_GENERATORE(clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)

        Strumenti.clStrumenti.InitNumericUpDownAnno(txtAnnoInstallazione)
    End Sub

    Public Sub New_Load()
    End Sub

    Private Sub Mostra()
    End Sub

    Private Sub Registra()
    End Sub

    ''' <summary>
    ''' True when the plant system linked to the station is not hydronic. The system is looked up by
    ''' GUID in the cooling or heating collection of ClGlobal.edificio, chosen by the station's
    ''' Servizio. Any other service leaves the function at its default, False.
    ''' </summary>
    Private Function AriaCaldaFredda(centrale As cl_CentraleTermica) As Boolean
        On Error Resume Next
        Select Case centrale.Servizio
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                Dim oSIC As cl_SistemaImpiantistico_C
                oSIC = ClGlobal.edificio.SistemiImpiantistici_C.Find(centrale.GUID_SI_C)
                Return Not oSIC.IsIdronico

            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC
                Dim oSIR As cl_SistemaImpiantistico_H
                oSIR = ClGlobal.edificio.SistemiImpiantistici_H.Find(centrale.GUID_SI_H)
                Return Not oSIR.IsIdronico

            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                Dim oSIv As cl_SistemaImpiantistico_W
                oSIv = ClGlobal.edificio.SistemiImpiantistici_W.Find(centrale.GUID_SI_W)
                Return Not oSIv.IsIdronico
        End Select

    End Function

    ''' <summary>
    ''' With asynch True the load is handed to the BackgroundWorker, and its completion handler
    ''' stores the result and fills the combos. Otherwise everything runs on the UI thread under a
    ''' wait cursor. If the worker is still busy, RunWorkerAsync raises an error that On Error
    ''' Resume Next discards, so no second load starts.
    ''' </summary>
    Private Sub CaricaGeneratoriArchivio(asynch As Boolean)
        On Error Resume Next
        If asynch Then
            Me.BackgroundWorkerGeneratori.RunWorkerAsync()
        Else
            Me.UseWaitCursor = True
            GeneratoriDB = CaricaGeneratoriArchivio()
            CaricaComboGeneratori()
            Me.UseWaitCursor = False
        End If
    End Sub

    ''' <summary>
    ''' Builds a new collection each time and touches no controls, so it can run on the worker
    ''' thread.
    ''' </summary>
    Private Function CaricaGeneratoriArchivio() As clCollezioneGeneratori
        On Error Resume Next
        Dim GeneratoriDB As New clCollezioneGeneratori
        'vedere load e SpostaCampiInInterfaccia
        GeneratoriDB.retrieveFromDBFastWizard(Programma.Nome_db, False, False)
        Return GeneratoriDB
    End Function

    ''' <summary>
    ''' Each combo is refilled the same way. The old selected index is saved (or 0 if there was
    ''' none), the items are replaced with a filtered subset of GeneratoriDB, and the index is
    ''' restored. The index is kept by position, not by id. Example: index 3 before, but only 2
    ''' items after a stricter favourites filter; setting index 3 raises an error that is discarded,
    ''' and the combo is left empty after Clear.
    ''' </summary>
    Private Sub CaricaComboGeneratori()
        On Error Resume Next
        Dim oColl As clCollezioneGeneratori
        Dim selIx As Integer

        ' One query feeds both backup combos. The AriaCaldaFredda result for the heating station
        ' is passed in as a filter.
        oColl = GeneratoriDB.GetGeneratori_Fossili(True, CentraleRisc, Programma.Get_WizardSoloGeneratoriPreferiti, AriaCaldaFredda(CentraleRisc), 0.0F, 1000000.0F)

        If cmbRisc_IdronicoRev.SelectedIndex >= 0 Then
            selIx = cmbRisc_IdronicoRev.SelectedIndex
        Else
            selIx = 0
        End If

        cmbRisc_IdronicoRev.BeginUpdate()
        Me.cmbRisc_IdronicoRev.Items.Clear()
        cmbRisc_IdronicoRev.Items.AddRange(oColl.ToArray())
        cmbRisc_IdronicoRev.DisplayMember = "Text"

        If cmbRisc_IdronicoRev.Items.Count > 0 Then
            ' Setting SelectedIndex raises the SelectedIndexChanged handlers above. Filling a
            ' heating pump combo therefore also copies its text into the matching cooling combo
            ' before that combo is refilled.
            cmbRisc_IdronicoRev.SelectedIndex = selIx
        End If
        cmbRisc_IdronicoRev.EndUpdate()

        If cmbRisc_IdronicoRisc.SelectedIndex >= 0 Then
            selIx = cmbRisc_IdronicoRisc.SelectedIndex
        Else
            selIx = 0
        End If
        cmbRisc_IdronicoRisc.BeginUpdate()
        Me.cmbRisc_IdronicoRisc.Items.Clear()
        cmbRisc_IdronicoRisc.Items.AddRange(oColl.ToArray())
        cmbRisc_IdronicoRisc.DisplayMember = "Text"

        If cmbRisc_IdronicoRisc.Items.Count > 0 Then
            cmbRisc_IdronicoRisc.SelectedIndex = selIx
        End If
        cmbRisc_IdronicoRisc.EndUpdate()

        'SCELTA PDC REVERSIBILI

        oColl = GeneratoriDB.GetGeneratori_PDC_Reversibili(True, False, richiediACS, Programma.Get_WizardSoloGeneratoriPreferiti, 0.0F, 1000000.0F)

        If cmbPDC1Rev.SelectedIndex >= 0 Then
            selIx = cmbPDC1Rev.SelectedIndex
        Else
            selIx = 0
        End If

        cmbPDC1Rev.BeginUpdate()
        Me.cmbPDC1Rev.Items.Clear()
        cmbPDC1Rev.Items.AddRange(oColl.ToArray())
        cmbPDC1Rev.DisplayMember = "Text"

        If cmbPDC1Rev.Items.Count > 0 Then
            cmbPDC1Rev.SelectedIndex = selIx
        End If
        cmbPDC1Rev.EndUpdate()

        oColl = GeneratoriDB.GetGeneratori_PDC_Reversibili(True, True, richiediACS, Programma.Get_WizardSoloGeneratoriPreferiti, 0.0F, 1000000.0F)

        If cmbPDC2Rev.SelectedIndex >= 0 Then
            selIx = cmbPDC2Rev.SelectedIndex
        Else
            selIx = 0
        End If

        cmbPDC2Rev.BeginUpdate()
        Me.cmbPDC2Rev.Items.Clear()
        cmbPDC2Rev.Items.AddRange(oColl.ToArray())
        cmbPDC2Rev.DisplayMember = "Text"

        If cmbPDC2Rev.Items.Count > 0 Then
            cmbPDC2Rev.SelectedIndex = selIx
        End If
        cmbPDC2Rev.EndUpdate()

        'SCELTA PDC - RISCALDAMENTO
        oColl = GeneratoriDB.GetGeneratori_PDC(True, CentraleRisc.Servizio, False, False, Programma.Get_WizardSoloGeneratoriPreferiti, 0.0F, 1000000.0F)

        If cmbPDC1Risc.SelectedIndex >= 0 Then
            selIx = cmbPDC1Risc.SelectedIndex
        Else
            selIx = 0
        End If

        cmbPDC1Risc.BeginUpdate()
        Me.cmbPDC1Risc.Items.Clear()
        cmbPDC1Risc.Items.AddRange(oColl.ToArray())
        cmbPDC1Risc.DisplayMember = "Text"

        If cmbPDC1Risc.Items.Count > 0 Then
            cmbPDC1Risc.SelectedIndex = selIx
        End If
        cmbPDC1Risc.EndUpdate()

        oColl = GeneratoriDB.GetGeneratori_PDC(True, CentraleRisc.Servizio, True, False, Programma.Get_WizardSoloGeneratoriPreferiti, 0.0F, 1000000.0F)

        If cmbPDC2Risc.SelectedIndex >= 0 Then
            selIx = cmbPDC2Risc.SelectedIndex
        Else
            selIx = 0
        End If

        cmbPDC2Risc.BeginUpdate()
        Me.cmbPDC2Risc.Items.Clear()
        cmbPDC2Risc.Items.AddRange(oColl.ToArray())
        cmbPDC2Risc.DisplayMember = "Text"

        If cmbPDC2Risc.Items.Count > 0 Then
            cmbPDC2Risc.SelectedIndex = selIx
        End If
        cmbPDC2Risc.EndUpdate()

        'SCELTA PDC - RAFFRESCAMENTO
        oColl = GeneratoriDB.GetGeneratori_PDC(True, CentraleRaff.Servizio, False, True, Programma.Get_WizardSoloGeneratoriPreferiti, 0.0F, 1000000.0F)

        If cmbPDC1Raff.SelectedIndex >= 0 Then
            selIx = cmbPDC1Raff.SelectedIndex
        Else
            selIx = 0
        End If

        cmbPDC1Raff.BeginUpdate()
        Me.cmbPDC1Raff.Items.Clear()
        cmbPDC1Raff.Items.AddRange(oColl.ToArray())
        cmbPDC1Raff.DisplayMember = "Text"

        If cmbPDC1Raff.Items.Count > 0 Then
            cmbPDC1Raff.SelectedIndex = selIx
        End If
        cmbPDC1Raff.EndUpdate()

        oColl = GeneratoriDB.GetGeneratori_PDC(True, CentraleRaff.Servizio, True, True, Programma.Get_WizardSoloGeneratoriPreferiti, 0.0F, 1000000.0F)

        If cmbPDC2Raff.SelectedIndex >= 0 Then
            selIx = cmbPDC2Raff.SelectedIndex
        Else
            selIx = 0
        End If

        cmbPDC2Raff.BeginUpdate()
        Me.cmbPDC2Raff.Items.Clear()
        cmbPDC2Raff.Items.AddRange(oColl.ToArray())
        cmbPDC2Raff.DisplayMember = "Text"

        If cmbPDC2Raff.Items.Count > 0 Then
            cmbPDC2Raff.SelectedIndex = selIx
        End If
        cmbPDC2Raff.EndUpdate()

    End Sub

    ''' <summary>
    ''' Runs on the worker thread. The local variable shadows the field, so GeneratoriDB is assigned
    ''' only on the UI thread in RunWorkerCompleted, and the result travels there through e.Result.
    ''' </summary>
    Private Sub BackgroundWorkerGeneratori_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerGeneratori.DoWork
        On Error Resume Next
        Dim GeneratoriDB As clCollezioneGeneratori
        GeneratoriDB = CaricaGeneratoriArchivio()
        e.Result = GeneratoriDB
    End Sub

    ''' <summary>
    ''' Runs after the worker finishes. Storing the result before CaricaComboGeneratori matters
    ''' because that method reads the field.
    ''' </summary>
    Private Sub BackgroundWorkerGeneratori_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerGeneratori.RunWorkerCompleted
        On Error Resume Next
        GeneratoriDB = e.Result
        CaricaComboGeneratori()
    End Sub

#End Region

    ''' <summary>
    ''' Shared handler for the two reversible radios. Checking one clears all four separate radios,
    ''' disables their combos and turns off heating hybrid mode, so the separate and reversible
    ''' choices never coexist. The handler runs on uncheck too, so the combo of the radio being
    ''' unchecked is disabled as well.
    ''' </summary>
    Private Sub RadioPompaCompressioneVaporeRev_CheckedChanged(sender As Object, e As EventArgs) Handles RadioPompaCompressioneVaporeRev.CheckedChanged, RadioPompaAssorbimentoFuocoDirettoRev.CheckedChanged
        On Error Resume Next

        If CBool(sender.Checked) Then
            Me.RadioPompaCompressioneVaporeRisc.Checked = False
            Me.RadioPompaAssorbimentoFuocoDirettoRisc.Checked = False
            Me.RadioPompaCompressioneVaporeRaff.Checked = False
            Me.RadioPompaAssorbimentoFuocoDirettoRaff.Checked = False

            Me.cmbPDC1Risc.Enabled = False
            Me.cmbPDC2Risc.Enabled = False
            Me.cmbPDC1Raff.Enabled = False
            Me.cmbPDC2Raff.Enabled = False
            Me.chkIbridoRisc.Checked = False
        End If

        Me.cmbPDC1Rev.Enabled = Me.RadioPompaCompressioneVaporeRev.Checked
        Me.cmbPDC2Rev.Enabled = Me.RadioPompaAssorbimentoFuocoDirettoRev.Checked

    End Sub
End Class
