' A dialog that adds thermal bridges of up to seven categories (the ones passed to MostraPonti) to
' the project's dispersion records in one step. The constructor fills each category combo from the
' bridge archive in pNomeDB, and fills the zone combo from the project's zones. Choosing a zone
' refills the room combo, and the zone and room then drive the default lengths. On OK, Registra
' saves the dispersion table and then calls RegistraAltro for each ticked row, which writes one
' record per target zone or room, numbered from a shared seed. The ticks, bridge ids, counts and
' lengths are also written to wizardponti.txt beside the database, and Load restores them from
' there the next time the dialog opens.
Imports System.Data.SqlServerCe
Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Computi

Public Class frmWizard_PontiTermici

    ''' <summary>
    ''' Supplies the zones through IstanzaProprieta: gb_Zone is read from 1 to gb_numZone, with
    ''' their rooms and heights. Combo indexes are mapped straight onto these arrays.
    ''' </summary>
    Private pProgettoCorrente As clProgetto
    Private pEdificio As TERMOLOG.Archivi.Edificio.Edificio
    ''' <summary>
    ''' Handed only to the zone collection built in initForm.
    ''' </summary>
    Private pFolderTemp As String = ""
    ''' <summary>
    ''' Held only while initForm runs, then set to Nothing.
    ''' </summary>
    Private ZoneRiscaldate As clCollezione_ZoneRiscaldate
    ''' <summary>
    ''' Must be set by the caller before OK, because Registra saves its dispersion table first. If
    ''' it is Nothing, that call fails silently under On Error Resume Next.
    ''' </summary>
    Public ctrDispersioni1 As ctrDispersioni


    ''' <summary>
    ''' The database path is used for the bridge archive and for the dispersion records, and its
    ''' folder also holds wizardponti.txt.
    ''' </summary>
    Property NomeDB() As String
        Get
            Return Me.pNomeDB
        End Get
        Set(ByVal value As String)
            Me.pNomeDB = value
        End Set
    End Property

#Region "controlli di form"

    ''' <summary>
    ''' Registra runs before the dialog closes, so the records and the saved choices exist once the
    ''' caller sees OK. Errors inside Registra are absorbed there and do not stop the close.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next

        Me.Registra()

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel writes neither records nor wizardponti.txt, so the next opening restores the choices
    ''' saved by the last OK.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        On Error Resume Next

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it acts only on text boxes whose KeyPress is wired to it
    ''' elsewhere. The helper's Boolean becomes e.Handled, so True discards the typed character. The
    ''' separator passed is the first character of the trimmed program setting.
    ''' </summary>
    Private Sub KeyPress_NumericTextBox(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = TERMOLOG.Strumenti.Decimali.txtNumbersWithDecimalOnly(e.KeyChar, DirectCast(sender, TextBox).Text(), CChar(Trim(TERMOLOG.Strumenti.Programma.Sep_Dec)))
    End Sub

    ''' <summary>
    ''' Shared by all seven checkboxes. It finds the combo, count and length controls of the
    ''' sender's row by its lowercased name and enables them to match the tick. It then makes sure
    ''' the row holds usable defaults, and these are written on untick as well. Registra reads no
    ''' control of an unticked row.
    ''' </summary>
    Private Sub chk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAngoloInterno.CheckedChanged, chkAngoloEsterno.CheckedChanged, chkPilastro.CheckedChanged, chkSerramento.CheckedChanged, chkPavimento.CheckedChanged, chkBalcone.CheckedChanged, chkPareteInterna.CheckedChanged
        On Error Resume Next

        Dim cmb As DevComponents.DotNetBar.Controls.ComboBoxEx = Nothing
        Dim txtn As NumericUpDown = Nothing
        Dim txtl As TextBox = Nothing

        ' Each case must name a checkbox listed in Handles. Any other name leaves cmb, txtn and
        ' txtl as Nothing, and On Error Resume Next then skips the lines below one by one.
        Select Case DirectCast(sender, CheckBox).Name.ToLower
            Case "chkAngoloInterno".ToLower
                cmb = cmbAngoloInterno
                txtn = txtNAngoloInterno
                txtl = txtLAngoloInterno

            Case "chkAngoloEsterno".ToLower
                cmb = cmbAngoloEsterno
                txtn = txtNAngoloEsterno
                txtl = txtLAngoloEsterno

            Case "chkBalcone".ToLower
                cmb = cmbBalcone
                txtn = txtNbalcone
                txtl = txtLBalcone

            Case "chkPareteInterna".ToLower
                cmb = cmbPareteInterna
                txtn = txtNPareteInterna
                txtl = txtLPareteInterna

            Case "chkPilastro".ToLower
                cmb = cmbPilastro
                txtn = txtNPilastro
                txtl = txtLPilastro

            Case "chkSerramento".ToLower
                cmb = cmbSerramento
                txtn = txtNSerramento
                txtl = txtLSerramento
                ' Only the window row drives lblWarning, which stays visible while that row is
                ' ticked.
                lblWarning.Visible = chkSerramento.Checked

            Case "chkPavimento".ToLower
                cmb = cmbPavimento
                txtn = txtNPavimento
                txtl = txtLPavimento

        End Select

        cmb.Enabled = DirectCast(sender, CheckBox).Checked
        txtn.Enabled = DirectCast(sender, CheckBox).Checked
        txtl.Enabled = DirectCast(sender, CheckBox).Checked

        ' A count of zero or less becomes 1, so a spinner left at 0 shows 1 after ticking.
        Dim n As Integer = System.Convert.ToInt32(txtn.Value)
        If (n <= 0) Then
            txtn.Value = "1"
        End If

        ' CSng keeps the fraction, so only a length of zero or less becomes 1. Empty or non-numeric text leaves d at
        ' 0, because On Error Resume Next skips the assignment, and that text is replaced too.
        Dim d As Single = CSng(txtl.Text)
        If (d <= 0) Then
            txtl.Text = "1"
        End If

        ' With no bridge chosen, the first one is selected. On an empty combo the assignment
        ' throws and is skipped, so the row keeps no bridge, and RegistraAltro then rejects it
        ' through ids = 0.
        If (cmb.SelectedIndex = -1) Then
            cmb.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Turns both '.' (code 46) and ',' (code 44) into the program's decimal separator, so either
    ''' key gives a valid decimal in any culture. A form sees keys typed in its child controls only
    ''' while KeyPreview is on.
    ''' </summary>
    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If (Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44) Then
            If (Not e.KeyChar.ToString.Equals(TERMOLOG.Strumenti.Programma.Sep_Dec)) Then
                e.KeyChar = TERMOLOG.Strumenti.Programma.Sep_Dec
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clicking the label toggles its checkbox, which runs chk_CheckedChanged just as a direct
    ''' click would; the other label handlers below work the same way.
    ''' </summary>
    Private Sub lblAngolo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblAngolo.Click
        chkAngoloInterno.Checked = Not chkAngoloInterno.Checked
    End Sub

    Private Sub lblAngoloEsterno_Click(sender As System.Object, e As System.EventArgs) Handles lblAngoloEsterno.Click
        chkAngoloEsterno.Checked = Not chkAngoloEsterno.Checked
    End Sub

    Private Sub lblPilastro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPilastro.Click
        chkPilastro.Checked = Not chkPilastro.Checked
    End Sub

    Private Sub lblSerramento_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSerramento.Click
        chkSerramento.Checked = Not chkSerramento.Checked
    End Sub

    Private Sub lblPavimento_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPavimento.Click
        chkPavimento.Checked = Not chkPavimento.Checked
    End Sub

    Private Sub lblBalcone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblBalcone.Click
        chkBalcone.Checked = Not chkBalcone.Checked
    End Sub

    Private Sub lblPareteInterna_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPareteInterna.Click
        chkPareteInterna.Checked = Not chkPareteInterna.Checked
    End Sub

    ''' <summary>
    ''' The tooltip carries the full bridge name, which can be wider than the closed combo;
    ''' MostraPonti only widens the drop-down list, to 600.
    ''' </summary>
    Private Sub cmbAngolo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAngoloInterno.SelectedIndexChanged, cmbPilastro.SelectedIndexChanged, cmbPareteInterna.SelectedIndexChanged, cmbSerramento.SelectedIndexChanged, cmbPavimento.SelectedIndexChanged, cmbAngoloEsterno.SelectedIndexChanged, cmbBalcone.SelectedIndexChanged
        On Error Resume Next

        Dim combo As ComboBoxEx = DirectCast(sender, ComboBoxEx)
        ToolTip1.SetToolTip(combo, combo.Text)
    End Sub

#End Region

#Region "metodi di form"

    ''' <summary>
    ''' Rebuilds the room list for the chosen zone. Index 0 means all zones and disables cmbLocale.
    ''' Index j &gt; 0 maps to gb_Zone(j), because MostraZone added the zones in that order after
    ''' the leading item.
    ''' </summary>
    Private Sub cmbZonaRiscaldata_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbZonaRiscaldata.SelectedIndexChanged
        On Error Resume Next

        Me.cmbLocale.Enabled = Me.cmbZonaRiscaldata.SelectedIndex > 0

        Me.cmbLocale.BeginUpdate()
        Me.cmbLocale.Items.Clear()
        Me.cmbLocale.Items.Add("Tutti i locali")

        ' Rooms are gathered from every zone whose id equals the chosen zone's id. Item r of
        ' cmbLocale must stay room r of the chosen zone, because RegistraAltro and
        ' CalcolaDimensioni read idLocale at cmbLocale.SelectedIndex.
        Dim idz As Integer = Me.pProgettoCorrente.IstanzaProprieta.gb_Zone(Me.cmbZonaRiscaldata.SelectedIndex).id
        Dim count As Integer = Me.pProgettoCorrente.IstanzaProprieta.gb_numZone
        For j As Integer = 1 To count
            If (Me.pProgettoCorrente.IstanzaProprieta.gb_Zone(j).id = idz) Then
                Dim numLoc As Integer = Me.pProgettoCorrente.IstanzaProprieta.gb_Zone(j).numLoc
                For r As Integer = 1 To numLoc
                    Me.cmbLocale.Items.Add(Me.pProgettoCorrente.IstanzaProprieta.gb_Zone(j).Locali_Nomi(r))
                Next
            End If
        Next

        ' Selects the first room rather than "Tutti i locali", and the change fires
        ' cmbLocale_SelectedIndexChanged and so CalcolaDimensioni. When there are no rooms there
        ' is no item 1, so the assignment throws and is skipped.
        Me.cmbLocale.SelectedIndex = 1

        Me.cmbLocale.EndUpdate()

        ' For an idz of 0 the sizes are recalculated here directly, not only through the room
        ' combo's event.
        If (idz = 0) Then Me.CalcolaDimensioni()
    End Sub

    ''' <summary>
    ''' Any room change recomputes the default lengths from the zone height, and the window length
    ''' for the zone and room pair.
    ''' </summary>
    Private Sub cmbLocale_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLocale.SelectedIndexChanged
        Me.CalcolaDimensioni()
    End Sub

#End Region

#Region "metodi privati"

    Private pNomeDB As String

    ''' <summary>
    ''' Item 0 is "Tutte le zone", followed by zones 1 to gb_numZone in array order, so the combo
    ''' index equals the gb_Zone index. Selecting item 0 fires
    ''' cmbZonaRiscaldata_SelectedIndexChanged, which fills cmbLocale. With zero zones, only item 0
    ''' is present.
    ''' </summary>
    Private Sub MostraZone()
        On Error Resume Next

        Me.cmbZonaRiscaldata.BeginUpdate()
        Me.cmbZonaRiscaldata.Items.Clear()
        Me.cmbZonaRiscaldata.Items.Add("Tutte le zone")
        Dim count As Integer = Me.pProgettoCorrente.IstanzaProprieta.gb_numZone
        For j As Integer = 1 To count
            Me.cmbZonaRiscaldata.Items.Add(Me.pProgettoCorrente.IstanzaProprieta.gb_Zone(j).Nome)
        Next

        Me.cmbZonaRiscaldata.SelectedIndex = 0
        Me.cmbZonaRiscaldata.EndUpdate()
    End Sub

    ''' <summary>
    ''' Fills one combo with the PonteTermico items of a category, reading the whole archive from
    ''' pNomeDB on every call. Each item's lowercased Categoria is matched against the names listed
    ''' for that category or the category name itself, so one item can land in several combos: a
    ''' "pilastri" item shows under PILASTRI, ANGOLI INTERNI and ANGOLI ESTERNI. A categoria
    ''' matching no case, which is compared case sensitively, lists every item.
    ''' </summary>
    Private Sub MostraPonti(ByVal categoria As String, ByVal combo As ComboBoxEx)
        On Error Resume Next

        ' Refilling must not change whether the combo is usable, so its Enabled state is saved
        ' here and restored at the end.
        Dim enabled As Boolean = combo.Enabled

        combo.BeginUpdate()
        combo.Items.Clear()

        Dim clc As New clCollezionePontiTermici
        ' The collection is read with ordering value 0, and items are added in the order it
        ' returns them.
        clc.RetrieveFromDB(Me.pNomeDB, CType(0, clCollezionePontiTermici.E_ORDINA_PONTI), "", False, False, False)
        For j As Integer = 0 To clc.Count - 1
            Select Case categoria
                Case "PILASTRI"
                    Select Case clc.Item(j).Categoria.ToLower
                        Case "parete con pilastro", "pilastri", categoria.ToLower
                            combo.Items.Add(clc.Item(j))
                    End Select

                Case "PAVIMENTI"
                    Select Case clc.Item(j).Categoria.ToLower
                        Case "parete verticale con solaio", "parete verticale con balcone", "pavimento su terreno", "balconi", "pavimenti", "pavimento su terreno", "pavimenti su vespaio", "parete su seminterrato", "parete esterna-seminterrato", "sbalzi", "pavimenti su terreno", categoria.ToLower
                            combo.Items.Add(clc.Item(j))
                    End Select

                Case "SOFFITTI"
                    Select Case clc.Item(j).Categoria.ToLower
                        Case "parete verticale con solaio", "parete verticale con balcone", "parete con copertura inclinata", "compluvi e displuvi", "parete con copertura piana", "coperture", "balconi", "pavimenti", "tetto piano con gronda", "tetto piano con parapetto", "tetto piano senza gronda", "tetto spiovente", "tetto spiovente con timpano", "sbalzi", categoria.ToLower
                            combo.Items.Add(clc.Item(j))
                    End Select

                Case "BALCONI"
                    Select Case clc.Item(j).Categoria.ToLower
                        Case "parete verticale con balcone", categoria.ToLower
                            combo.Items.Add(clc.Item(j))
                    End Select

                Case "SERRAMENTI"
                    Select Case clc.Item(j).Categoria.ToLower
                        Case "parete con serramento", "parete-cassonetto", "solaio-cassonetto", "serramenti", categoria.ToLower
                            combo.Items.Add(clc.Item(j))
                    End Select

                Case "PARETI INTERNE"
                    Select Case clc.Item(j).Categoria.ToLower
                        Case "parete esterna con parete interna", "pareti interne", categoria.ToLower
                            combo.Items.Add(clc.Item(j))
                    End Select

                Case "ANGOLI INTERNI"
                    Select Case clc.Item(j).Categoria.ToLower
                        Case "angolo rientrante con e senza pilastro", "parete esterna con altra parete", "angoli", "pilastri", "parete con pilastro", categoria.ToLower
                            combo.Items.Add(clc.Item(j))
                    End Select

                Case "ANGOLI ESTERNI"
                    Select Case clc.Item(j).Categoria.ToLower
                        Case "angolo sporgente con e senza pilastro", "parete esterna con altra parete", "angolo sporgente tra pareti diverse", "angoli", "pilastri", "parete con pilastro", categoria.ToLower
                            combo.Items.Add(clc.Item(j))
                    End Select

                Case Else
                    combo.Items.Add(clc.Item(j))

            End Select
        Next

        ' Items are PonteTermico objects shown by their Text property. Registra and Load read Id
        ' and PsiE back from the selected or listed item.
        combo.DisplayMember = "Text"
        ' The first item is preselected so a newly ticked row already has a bridge. An empty combo
        ' stays at -1.
        If (combo.Items.Count > 0) Then combo.SelectedIndex = 0
        combo.DropDownWidth = 600

        combo.EndUpdate()

        combo.Enabled = enabled

    End Sub

    ''' <summary>
    ''' Registers the ticked rows and stores the wizard's choices. The dispersion table is saved
    ''' before the seed is read from the database. Because seme is passed ByRef, every record across
    ''' all seven rows takes the next number: if getSeme returns 40, the records are numbered 41,
    ''' 42, 43 and so on.
    ''' </summary>
    Private Sub Registra()
        On Error Resume Next

        Me.ctrDispersioni1.TabellaDispersioni_Salva(True)
        ' getSeme receives the chkEliminaVecchiPonti state and the database path. The value it
        ' returns plus one numbers the first record.
        Dim seme As Integer = clCollezioneDispersioni_11300.getSeme(Me.chkEliminaVecchiPonti.Checked, Me.pNomeDB)
        seme += 1

        ' idz and idl are never assigned here and reach RegistraAltro as 0. RegistraAltro sets the
        ' zone and room ids itself for each record.
        Dim numero As Integer, nome As String, k As Double, lunghezza As Double, ids As Integer, idz As Integer, idl As Integer

        Dim builder As New System.Text.StringBuilder


        '---------------------------------------------------------------------
        ' Registra la dispersione dalle entità selezionate 
        '---------------------------------------------------------------------
        If Me.chkAngoloInterno.Checked Then
            numero = Me.txtNAngoloInterno.Value
            lunghezza = CDbl(Me.txtLAngoloInterno.Text)
            nome = Me.cmbAngoloInterno.Text
            ' k takes the bridge's PsiE and ids its archive Id, while the name passed on is the
            ' combo's text.
            k = CType(Me.cmbAngoloInterno.SelectedItem, PonteTermico).PsiE
            ids = CType(Me.cmbAngoloInterno.SelectedItem, PonteTermico).Id
            Me.RegistraAltro(numero, lunghezza, nome, k, ids, idz, idl, seme)
        End If

        ' One line per row, in the fixed order Load reads: flag|bridge id|count|length. For
        ' example, "1|12|2|3" is a ticked row with bridge 12, two items and length 3. The length
        ' uses the current culture's ToString, matching the separator the text boxes accept.
        builder.AppendLine(IIf(Me.chkAngoloInterno.Checked, "1", "0") + "|" + ids.ToString + "|" + numero.ToString + "|" + lunghezza.ToString)

        ' These are reset before each later row, so an unticked row is saved as 0|0|1|0. The first
        ' row relies on the zero defaults and is saved as 0|0|0|0 when unticked.
        numero = 1 : lunghezza = 0 : ids = 0
        If Me.chkAngoloEsterno.Checked Then
            numero = Me.txtNAngoloEsterno.Value
            lunghezza = CDbl(Me.txtLAngoloEsterno.Text)
            nome = Me.cmbAngoloEsterno.Text
            k = CType(Me.cmbAngoloEsterno.SelectedItem, PonteTermico).PsiE
            ids = CType(Me.cmbAngoloEsterno.SelectedItem, PonteTermico).Id
            Me.RegistraAltro(numero, lunghezza, nome, k, ids, idz, idl, seme)
        End If

        builder.AppendLine(IIf(Me.chkAngoloEsterno.Checked, "1", "0") + "|" + ids.ToString + "|" + numero.ToString + "|" + lunghezza.ToString)

        numero = 1 : lunghezza = 0 : ids = 0
        If Me.chkPilastro.Checked Then
            numero = CInt(Me.txtNPilastro.Text)
            lunghezza = CDbl(Me.txtLPilastro.Text)
            nome = Me.cmbPilastro.Text
            k = CType(Me.cmbPilastro.SelectedItem, PonteTermico).PsiE
            ids = CType(Me.cmbPilastro.SelectedItem, PonteTermico).Id
            Me.RegistraAltro(numero, lunghezza, nome, k, ids, idz, idl, seme)
        End If

        builder.AppendLine(IIf(Me.chkPilastro.Checked, "1", "0") + "|" + ids.ToString + "|" + numero.ToString + "|" + lunghezza.ToString)

        numero = 1 : lunghezza = 0 : ids = 0
        If Me.chkPavimento.Checked Then
            numero = CInt(Me.txtNPavimento.Text)
            lunghezza = CDbl(Me.txtLPavimento.Text)
            nome = Me.cmbPavimento.Text
            k = CType(Me.cmbPavimento.SelectedItem, PonteTermico).PsiE
            ids = CType(Me.cmbPavimento.SelectedItem, PonteTermico).Id
            Me.RegistraAltro(numero, lunghezza, nome, k, ids, idz, idl, seme)
        End If

        builder.AppendLine(IIf(Me.chkPavimento.Checked, "1", "0") + "|" + ids.ToString + "|" + numero.ToString + "|" + lunghezza.ToString)

        numero = 1 : lunghezza = 0 : ids = 0
        If Me.chkBalcone.Checked Then
            numero = CInt(Me.txtNbalcone.Text)
            lunghezza = CDbl(Me.txtLBalcone.Text)
            nome = Me.cmbBalcone.Text
            k = CType(Me.cmbBalcone.SelectedItem, PonteTermico).PsiE
            ids = CType(Me.cmbBalcone.SelectedItem, PonteTermico).Id
            Me.RegistraAltro(numero, lunghezza, nome, k, ids, idz, idl, seme)
        End If

        builder.AppendLine(IIf(Me.chkBalcone.Checked, "1", "0") + "|" + ids.ToString + "|" + numero.ToString + "|" + lunghezza.ToString)

        numero = 1 : lunghezza = 0 : ids = 0
        If Me.chkPareteInterna.Checked Then
            numero = CInt(Me.txtNPareteInterna.Text)
            lunghezza = CDbl(Me.txtLPareteInterna.Text)
            nome = Me.cmbPareteInterna.Text
            k = CType(Me.cmbPareteInterna.SelectedItem, PonteTermico).PsiE
            ids = CType(Me.cmbPareteInterna.SelectedItem, PonteTermico).Id
            Me.RegistraAltro(numero, lunghezza, nome, k, ids, idz, idl, seme)
        End If

        builder.AppendLine(IIf(Me.chkPareteInterna.Checked, "1", "0") + "|" + ids.ToString + "|" + numero.ToString + "|" + lunghezza.ToString)

        numero = 1 : lunghezza = 0 : ids = 0
        If Me.chkSerramento.Checked Then
            numero = CInt(Me.txtNSerramento.Text)
            lunghezza = CDbl(Me.txtLSerramento.Text)
            nome = Me.cmbSerramento.Text
            k = CType(Me.cmbSerramento.SelectedItem, PonteTermico).PsiE
            ids = CType(Me.cmbSerramento.SelectedItem, PonteTermico).Id
            Me.RegistraAltro(numero, lunghezza, nome, k, ids, idz, idl, seme)
        End If

        builder.AppendLine(IIf(Me.chkSerramento.Checked, "1", "0") + "|" + ids.ToString + "|" + numero.ToString + "|" + lunghezza.ToString)

        'registra le scelte del wizard
        Dim path As String = IO.Path.Combine(IO.Path.GetDirectoryName(pNomeDB), "wizardponti.txt")
        ' Overwritten on every OK with exactly seven lines, in the folder of the database.
        IO.File.WriteAllText(path, builder.ToString)

    End Sub

    Private Enum TIPO_IDRONICO
        NIENTE = 0
        RADIATORE = 1
        PANNELLO = 2
        FANCOIL = 3
    End Enum

    ''' <summary>
    ''' Writes one record through RegistraPonte per target, and only when count, length and bridge
    ''' id are all positive and the name is not empty. With "Tutte le zone", each zone gets one
    ''' record on its first room. With one zone and "Tutti i locali", each room of that zone gets
    ''' one, and with a single room chosen, only that room does. For example, a three-room zone with
    ''' all rooms writes records numbered seme, seme+1 and seme+2.
    ''' </summary>
    Private Sub RegistraAltro(ByVal numero As Integer, ByVal lunghezza As Double, ByVal nome As String, ByVal k As Double, ByVal ids As Integer, ByVal idz As Integer, ByVal idl As Integer, ByRef seme As Integer)
        On Error Resume Next

        If (numero > 0 And lunghezza > 0 And nome <> "" And ids > 0) Then
            ' -1 means all zones, 0 means all rooms of the chosen zone, and any other value is the
            ' chosen room's id, read from the zone's idLocale at the combo index.
            Dim indiceLocale As Integer
            If Me.cmbZonaRiscaldata.SelectedIndex = 0 Then
                indiceLocale = -1
            Else
                If (cmbLocale.SelectedIndex = 0) Then
                    indiceLocale = 0
                Else
                    indiceLocale = Me.pProgettoCorrente.IstanzaProprieta.gb_Zone(Me.cmbZonaRiscaldata.SelectedIndex).idLocale(Me.cmbLocale.SelectedIndex)
                End If
            End If

            ' The loop runs from 1 to the number of zone items, which equals gb_numZone because
            ' the combo holds one item per zone after the leading one. The zone at combo index i
            ' is gb_Zone(i).
            For i As Integer = 1 To cmbZonaRiscaldata.Items.Count - 1
                idz = Me.pProgettoCorrente.IstanzaProprieta.gb_Zone(i).id
                If (Me.cmbZonaRiscaldata.SelectedIndex = 0) Then
                    ' In all-zones mode the record goes to the zone's first room, idLocale(1).
                    idl = Me.pProgettoCorrente.IstanzaProprieta.gb_Zone(i).idLocale(1)
                    clCollezioneDispersioni_11300.RegistraPonte(Me.NomeDB, numero, lunghezza, nome, k, ids, idz, idl, seme)
                    seme += 1

                ElseIf Me.cmbZonaRiscaldata.SelectedIndex = i Then
                    Dim count As Integer = Me.pProgettoCorrente.IstanzaProprieta.gb_Zone(i).numLoc
                    For r As Integer = 1 To count
                        ' When a specific room is chosen, rooms with another id jump to vai, which
                        ' only ends the iteration: no record is written and the seed does not
                        ' advance. An indiceLocale of 0 lets every room through.
                        If (indiceLocale > 0) And (indiceLocale <> Me.pProgettoCorrente.IstanzaProprieta.gb_Zone(i).idLocale(r)) Then GoTo vai
                        idl = Me.pProgettoCorrente.IstanzaProprieta.gb_Zone(i).idLocale(r)
                        clCollezioneDispersioni_11300.RegistraPonte(Me.NomeDB, numero, lunghezza, nome, k, ids, idz, idl, seme)
                        seme += 1
vai:
                    Next
                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' Returns the height used for vertical bridge lengths. Index 0 averages HLorda over all zones,
    ''' so 3.00 and 2.70 give 2.85. Any other index returns that zone's HLorda.
    ''' </summary>
    Private Function GetHMedia(ByVal indiceZona As Integer, ByVal idlocale As Integer) As Double
        On Error Resume Next

        ' With no zones it returns 0, which also keeps the average from dividing by zero.
        If Me.pProgettoCorrente.IstanzaProprieta.gb_numZone = 0 Then Return 0

        Dim h As Double
        If indiceZona = 0 Then
            Dim temp As Double
            For i As Integer = 1 To Me.pProgettoCorrente.IstanzaProprieta.gb_numZone
                temp += Me.pProgettoCorrente.IstanzaProprieta.gb_Zone(i).HLorda
            Next

            h = temp / Me.pProgettoCorrente.IstanzaProprieta.gb_numZone

        Else

            h = Me.pProgettoCorrente.IstanzaProprieta.gb_Zone(indiceZona).HLorda
        End If

        Return h
    End Function

    ''' <summary>
    ''' Fills default lengths from the chosen zone and room. idzona and idlocale stay 0 when all
    ''' zones or all rooms are chosen, and those zeros reach GetLSerramenti.
    ''' </summary>
    Private Sub CalcolaDimensioni()
        On Error Resume Next

        Dim dimensione As Double

        Dim idzona As Integer
        If Me.cmbZonaRiscaldata.SelectedIndex > 0 Then
            idzona = Me.pProgettoCorrente.IstanzaProprieta.gb_Zone(Me.cmbZonaRiscaldata.SelectedIndex).id
        End If

        Dim idlocale As Integer
        Dim h As Double
        If Me.cmbLocale.SelectedIndex = 0 Then
            h = GetHMedia(Me.cmbZonaRiscaldata.SelectedIndex, 0)
        Else
            h = GetHMedia(Me.cmbZonaRiscaldata.SelectedIndex, Me.cmbLocale.SelectedIndex)
            idlocale = Me.pProgettoCorrente.IstanzaProprieta.gb_Zone(Me.cmbZonaRiscaldata.SelectedIndex).idLocale(Me.cmbLocale.SelectedIndex)
        End If

        'calcola la lunghezza degli angoli tenendo conto dell'effettiva altezza dei locali

        dimensione = CDbl(Me.txtLAngoloInterno.Text)
        ' Only empty, non-numeric or non-positive lengths are replaced, so typed or restored
        ' values survive. h is written with two decimals in the current culture, so 2.85 appears
        ' as "2.85" or "2,85".
        If dimensione <= 0 Then Me.txtLAngoloInterno.Text = h.ToString("N2")

        ' Reset first: if CDbl fails, On Error Resume Next leaves dimensione unchanged. The 0 then
        ' makes unreadable text count as empty, so it gets the height.
        dimensione = 0
        dimensione = CDbl(Me.txtLAngoloEsterno.Text)
        If dimensione <= 0 Then Me.txtLAngoloEsterno.Text = h.ToString("N2")

        dimensione = 0
        dimensione = CDbl(Me.txtLPareteInterna.Text)
        If dimensione <= 0 Then Me.txtLPareteInterna.Text = h.ToString("N2")

        dimensione = 0
        dimensione = CDbl(Me.txtLPilastro.Text)
        If dimensione <= 0 Then Me.txtLPilastro.Text = h.ToString("N2")

        ' The window length is replaced whenever GetLSerramenti returns a positive value for the
        ' zone and room pair, even over a typed value. Floor and balcony lengths are never filled
        ' here.
        dimensione = clCollezioneDispersioni_11300.GetLSerramenti(idzona, idlocale, Me.pNomeDB)
        If dimensione > 0 Then
            Me.txtLSerramento.Text = dimensione.ToString("N2")
        End If
    End Sub

#End Region

#Region "init form"

    ''' <summary>
    ''' The On Error below takes effect only after InitializeComponent, so designer errors still
    ''' surface. The fields are set before initForm because initForm reads them.
    ''' </summary>
    Public Sub New(ByVal _ProgettoCorrente As clProgetto, ByVal _Edificio As TERMOLOG.Archivi.Edificio.Edificio, ByVal _FolderTemp As String, ByVal _owner As frmTermolog, ByVal _nomeDB As String)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        On Error Resume Next

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Me.Owner = _owner

        Me.pNomeDB = _nomeDB

        Me.pProgettoCorrente = _ProgettoCorrente
        Me.pEdificio = _Edificio
        Me.pFolderTemp = _FolderTemp

        Me.initForm()
    End Sub

    Private Sub initForm()
        On Error Resume Next

        ' The zone collection is loaded and its reference cleared at once. The zone combo is
        ' filled from pProgettoCorrente.IstanzaProprieta, not from this collection.
        Me.ZoneRiscaldate = New clCollezione_ZoneRiscaldate(Me.pProgettoCorrente, Me.pFolderTemp, False)
        Me.ZoneRiscaldate.RetrieveFromDB(Nothing, clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, pEdificio, "", False, False, False)
        Me.ZoneRiscaldate = Nothing

        ' All bridge combos are filled here in the constructor, before Load, so Load can find the
        ' saved bridge ids among their items.
        Me.MostraPonti("ANGOLI INTERNI", Me.cmbAngoloInterno)
        Me.MostraPonti("ANGOLI ESTERNI", Me.cmbAngoloEsterno)
        Me.MostraPonti("PILASTRI", Me.cmbPilastro)
        Me.MostraPonti("PAVIMENTI", Me.cmbPavimento)
        Me.MostraPonti("BALCONI", Me.cmbBalcone)
        Me.MostraPonti("SERRAMENTI", Me.cmbSerramento)
        Me.MostraPonti("PARETI INTERNE", Me.cmbPareteInterna)

        ' Runs last; selecting item 0 fills cmbLocale through the zone combo's event.
        Me.MostraZone()
    End Sub

#End Region

    ''' <summary>
    ''' Restores the last saved choices from wizardponti.txt, line by line in Registra's row order,
    ''' each line being flag|bridge id|count|length. A missing file keeps the defaults. A short or
    ''' malformed file leaves the affected controls as they were, since each failing statement is
    ''' skipped.
    ''' </summary>
    Private Sub frmWizard_PontiTermici_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        On Error Resume Next

        Dim path As String = IO.Path.Combine(IO.Path.GetDirectoryName(pNomeDB), "wizardponti.txt")

        If (IO.File.Exists(path)) Then
            Dim csv As String = IO.File.ReadAllText(path)
            ' Trim removes the carriage returns, line feeds and spaces left around each line after
            ' the split, so the flag comparison and conversions see bare values.
            Dim lines() As String = csv.Split(vbCrLf)
            For i As Integer = 0 To lines.Length - 1
                lines(i) = lines(i).Trim
            Next
            ' Setting Checked runs chk_CheckedChanged, which may write a count of 1 and a length
            ' of 1. The next two lines overwrite these with the saved values.
            Me.chkAngoloInterno.Checked = lines(0).Split("|")(0) = "1"
            Me.txtNAngoloInterno.Value = lines(0).Split("|")(2)
            Me.txtLAngoloInterno.Text = lines(0).Split("|")(3)
            For i As Integer = 0 To Me.cmbAngoloInterno.Items.Count - 1
                ' The saved id is matched numerically against each item's Id. If none matches, the
                ' first bridge set by MostraPonti stays selected.
                If CType(Me.cmbAngoloInterno.Items(i), PonteTermico).Id = CDbl(lines(0).Split("|")(1)) Then
                    Me.cmbAngoloInterno.SelectedIndex = i
                    Exit For
                End If
            Next

            Me.chkAngoloEsterno.Checked = lines(1).Split("|")(0) = "1"
            Me.txtNAngoloEsterno.Value = lines(1).Split("|")(2)
            Me.txtLAngoloEsterno.Text = lines(1).Split("|")(3)
            For i As Integer = 0 To Me.cmbAngoloEsterno.Items.Count - 1
                If CType(Me.cmbAngoloEsterno.Items(i), PonteTermico).Id = CDbl(lines(1).Split("|")(1)) Then
                    Me.cmbAngoloEsterno.SelectedIndex = i
                    Exit For
                End If
            Next

            Me.chkPilastro.Checked = lines(2).Split("|")(0) = "1"
            Me.txtNPilastro.Value = lines(2).Split("|")(2)
            Me.txtLPilastro.Text = lines(2).Split("|")(3)
            For i As Integer = 0 To Me.cmbPilastro.Items.Count - 1
                If CType(Me.cmbPilastro.Items(i), PonteTermico).Id = CDbl(lines(2).Split("|")(1)) Then
                    Me.cmbPilastro.SelectedIndex = i
                    Exit For
                End If
            Next

            Me.chkPavimento.Checked = lines(3).Split("|")(0) = "1"
            Me.txtNPavimento.Value = lines(3).Split("|")(2)
            Me.txtLPavimento.Text = lines(3).Split("|")(3)
            For i As Integer = 0 To Me.cmbPavimento.Items.Count - 1
                If CType(Me.cmbPavimento.Items(i), PonteTermico).Id = CDbl(lines(3).Split("|")(1)) Then
                    Me.cmbPavimento.SelectedIndex = i
                    Exit For
                End If
            Next

            Me.chkBalcone.Checked = lines(4).Split("|")(0) = "1"
            Me.txtNbalcone.Value = lines(4).Split("|")(2)
            Me.txtLBalcone.Text = lines(4).Split("|")(3)
            For i As Integer = 0 To Me.cmbBalcone.Items.Count - 1
                If CType(Me.cmbBalcone.Items(i), PonteTermico).Id = CDbl(lines(4).Split("|")(1)) Then
                    Me.cmbBalcone.SelectedIndex = i
                    Exit For
                End If
            Next

            Me.chkPareteInterna.Checked = lines(5).Split("|")(0) = "1"
            Me.txtNPareteInterna.Value = lines(5).Split("|")(2)
            Me.txtLPareteInterna.Text = lines(5).Split("|")(3)
            For i As Integer = 0 To Me.cmbPareteInterna.Items.Count - 1
                If CType(Me.cmbPareteInterna.Items(i), PonteTermico).Id = CDbl(lines(5).Split("|")(1)) Then
                    Me.cmbPareteInterna.SelectedIndex = i
                    Exit For
                End If
            Next

            Me.chkSerramento.Checked = lines(6).Split("|")(0) = "1"
            Me.txtNSerramento.Value = lines(6).Split("|")(2)
            Me.txtLSerramento.Text = lines(6).Split("|")(3)
            For i As Integer = 0 To Me.cmbSerramento.Items.Count - 1
                If CType(Me.cmbSerramento.Items(i), PonteTermico).Id = CDbl(lines(6).Split("|")(1)) Then
                    Me.cmbSerramento.SelectedIndex = i
                    Exit For
                End If
            Next

        End If

        ' Runs after the restore, so a saved length of 0 is replaced by the zone height. A
        ' positive window length from GetLSerramenti replaces the restored one.
        Me.CalcolaDimensioni()
    End Sub

    ''' <summary>
    ''' Opens the wizard's PDF help through HelpFast.
    ''' </summary>
    Private Sub PictureBoxPDF_Click(sender As System.Object, e As System.EventArgs) Handles PictureBoxPDF.Click
        On Error Resume Next

        Call TERMOLOG.Strumenti.Supporto.HelpFast("Help_wizard_ponti_termici.pdf")
    End Sub



End Class
