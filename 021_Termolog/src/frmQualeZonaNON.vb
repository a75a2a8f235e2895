' Dialog for choosing the adjoining zone to use, either an existing one from the combo or a new
' one via its first entry, and for setting its drawing colours. RiempiZone fills the combo in the
' constructor, and each selection change reloads the single ctrZONENON editor hosted in
' PanelNuovo. Load copies the colour properties into CtrColore1. OK saves the zone through the
' editor, reads the colours back and stores the chosen name in a temp file, which RiempiZone uses
' the next time to restore the selection.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti

Public Class frmQualeZonaNON
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Null until the first selection change, when initControlli_ZonaNon creates it;
    ''' OK_Button_Click relies on it existing.
    ''' </summary>
    Private WithEvents CtrZONENON1 As ctrZONENON

    ''' <summary>
    ''' The caller sets these before showing the form, since Load pushes them into CtrColore1; after
    ''' OK they hold the values read back from CtrColore1.
    ''' </summary>
    Public Property Colore As System.Drawing.Color
    Public Property Spessore As Single
    Public Property ColoreFill As System.Drawing.Color
    Public Property TipoFill As System.Drawing.Drawing2D.HatchStyle

    ''' <summary>
    ''' Updated when an existing zone is selected, and again after saving, from the editor's idZona.
    ''' </summary>
    Public Property idZona() As Long

    ''' <summary>
    ''' Set from the selected item for an existing zone, or from the editor's GUID when a new zone
    ''' was created.
    ''' </summary>
    Public Property GUIDZona() As String

    Public Sub New()


        On Error Resume Next

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        RibbonControl.initExpandable(ExpandablePanel1, True, False, True)
        RibbonControl.initExpandable(ExpandablePanel2, True, False, True)
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        RiempiZone() ' Riempe la combo delle zone confinanti

    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click


        On Error Resume Next

        ' Index -1 means nothing is selected; index 0 is the "create" entry, not a real zone.
        If cmbZoneNon.SelectedIndex = -1 Then
            MsgBox(My.Resources.Non_hai_selezionato_la_zona_te, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If


        idZona = CType(cmbZoneNon.SelectedItem, clElementoComboZona).ID

        ' Salviamo la zona corrente
        If CtrZONENON1.Registra() = False Then Exit Sub

        ' Se ha creato una nuova zona, saranno cambiati i dati
        idZona = CtrZONENON1.idZona
        ' Only the creation path needs this, because for existing zones GUIDZona was already set
        ' by cmbzonenon_SelectedIndexChanged.
        If cmbZoneNon.SelectedIndex = 0 Then GUIDZona = CtrZONENON1.GUID

        ' Prendiamo i colori correntemente selezionati
        Colore = CtrColore1.ColoreBordo
        Spessore = CtrColore1.Spessore
        ColoreFill = CtrColore1.ColoreRiempiemento
        TipoFill = CType(CtrColore1.Stile, Drawing2D.HatchStyle)


        ' Only the name of an existing zone is remembered; the creation entry's text is never
        ' written, so RiempiZone never restores it.
        If cmbZoneNon.SelectedIndex <> 0 Then
            Dim fileultimazona As String = IO.Path.Combine(ClGlobal.folderTemp, "ultimazona.txt")
            IO.File.WriteAllText(fileultimazona, cmbZoneNon.Text)
        End If

        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub frmLocale_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        cmbZoneNon.Focus()

    End Sub

    Private Sub frmLocale_Load(sender As Object, e As EventArgs) Handles Me.Load
        On Error Resume Next

        ' mostro i colori nel controllo
        MostraIColori()

    End Sub

    Private Sub frm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress

        ' 46 and 44 are the ASCII codes of '.' and ','; either one is rewritten to
        ' Programma.Sep_Dec, so decimals are typed with a single separator.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then ' premuto il punto o la virgola
            If e.KeyChar.ToString.Equals(Programma.Sep_Dec) = False Then e.KeyChar = CType(Programma.Sep_Dec, Char)
            Exit Sub
        End If

    End Sub


#Region "Gruppo di piani"
    Public Sub SetGruppo(gruppo As String)

        On Error Resume Next

        TokenEditor1.Tokens.Clear()

        ' Tokens was just cleared, so this is always true and the five default tokens are always
        ' present.
        If TokenEditor1.Tokens.Count = 0 Then
            TokenEditor1.Tokens.Add(New DevComponents.DotNetBar.Controls.EditToken("Facciata N"))
            TokenEditor1.Tokens.Add(New DevComponents.DotNetBar.Controls.EditToken("Facciata S"))
            TokenEditor1.Tokens.Add(New DevComponents.DotNetBar.Controls.EditToken("Facciata W"))
            TokenEditor1.Tokens.Add(New DevComponents.DotNetBar.Controls.EditToken("Facciata E"))
            TokenEditor1.Tokens.Add(New DevComponents.DotNetBar.Controls.EditToken("Copertura"))
        End If


        ' Each non-empty ';'-separated part becomes a selected token; for "Facciata N;;Copertura;"
        ' the empty parts are skipped, giving two selections.
        If gruppo = "" Then Exit Sub

        Dim pi As String() = gruppo.Split(";"c)

        For i = 0 To pi.Length - 1
            If pi(i) = "" Then Continue For
            TokenEditor1.SelectedTokens.Add(New DevComponents.DotNetBar.Controls.EditToken(pi(i)))
        Next


    End Sub

    Public Function GetGruppo() As String

        GetGruppo = TokenEditor1.Text

    End Function
#End Region

#Region "Seleziona zona"
    Private Sub RiempiZone()
        On Error Resume Next

        ' Without a database file the combo stays empty, so OK shows the "not selected" message.
        If ClGlobal.File_DB = "" Then Exit Sub

        Dim col As New Archivi.Edificio.clCollezione_ZoneConfinanti(ClGlobal.prog, ClGlobal.folderTemp)
        col.RetrieveFromDB(Nothing, False, False, False)

        Dim cmb As DevComponents.DotNetBar.Controls.ComboBoxEx = cmbZoneNon

        cmb.BeginUpdate()
        cmb.Items.Clear()

        ' aggiungo come prima voce "Nuova zona..."
        Dim cel As New clElementoComboZona
        ' This entry has no ID or GUID set; the rest of the form treats index 0 as "create a new
        ' zone".
        cel.Text = "Crea un nuovo ambiente confinante..."
        cmb.Items.Add(cel)

        For i As Integer = 0 To col.Count - 1
            cel = New clElementoComboZona
            cel.Text = col(i).Descrizione
            cel.ID = col(i).Id
            cel.GUID = col(i).GUID
            cmb.Items.Add(cel)

            If idZona <> 0 AndAlso cel.ID = idZona Then cmb.SelectedIndex = cmb.Items.Count - 1

            cel = Nothing
        Next


        cmb.DisplayMember = "Text"
        cmb.EndUpdate()

        Dim UltimaZona As String = ""
        Dim fileultimazona As String = IO.Path.Combine(ClGlobal.folderTemp, "ultimazona.txt")
        ' Puts the name saved by the last OK_Button_Click into the combo's text.
        If IO.File.Exists(fileultimazona) Then
            UltimaZona = IO.File.ReadAllText(fileultimazona)
            cmb.Text = UltimaZona
        End If

    End Sub

    Private Sub cmbzonenon_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbZoneNon.SelectedIndexChanged

        On Error Resume Next
        ' For the creation entry idZona and GUIDZona keep their earlier values; the editor is
        ' loaded with id 0 instead.
        If cmbZoneNon.SelectedIndex = 0 Then
        Else
            idZona = CType(cmbZoneNon.SelectedItem, clElementoComboZona).ID
            GUIDZona = CType(cmbZoneNon.SelectedItem, clElementoComboZona).GUID
        End If

        initControlli_ZonaNon()
    End Sub

    Private Sub initControlli_ZonaNon()

        On Error Resume Next

        ' The editor is built only once and then reused; later selections only reload it through
        ' New_Load.
        If CtrZONENON1 Is Nothing Then
            PanelNuovo.SuspendLayout()
            Cursor = Cursors.WaitCursor

            CtrZONENON1 = New ctrZONENON()


            PanelNuovo.Visible = True

            PanelNuovo.AutoSize = True
            PanelNuovo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
            PanelNuovo.Controls.Add(CtrZONENON1)
            CtrZONENON1.AutoSize = True
            CtrZONENON1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
            CtrZONENON1.BackColor = System.Drawing.Color.White
            CtrZONENON1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            CtrZONENON1.Location = New System.Drawing.Point(661, 501)
            CtrZONENON1.Modificato = False
            CtrZONENON1.Name = "CtrZONENON1"
            CtrZONENON1.Size = New Size(PanelNuovo.Width, 300)
            CtrZONENON1.TabIndex = 8

            ' Docking to the top overrides the Location given above.
            CtrZONENON1.Dock = DockStyle.Top


            CtrZONENON1.BringToFront()

        End If
        ' Reset on every call, because both the first-creation path and the reuse path end here.
        Cursor = Cursors.Arrow

        ' A new zone is loaded with id 0 and then gets ObbligaIG; an existing zone is loaded with
        ' its id narrowed to Integer.
        If cmbZoneNon.SelectedIndex = 0 Then
            CtrZONENON1.New_Load(Me.Owner, False, ClGlobal.folderTemp, Nothing, ClGlobal.edificio, 0)
            CtrZONENON1.ObbligaIG()
        Else
            CtrZONENON1.New_Load(Me.Owner, False, ClGlobal.folderTemp, Nothing, ClGlobal.edificio, CInt(idZona))
        End If


        ' This pairs with the SuspendLayout that runs only when the editor is first created.
        PanelNuovo.ResumeLayout()

    End Sub
#End Region

    ''' <summary>
    ''' Runs from Load, after the caller has set the colour properties.
    ''' </summary>
    Private Sub MostraIColori()

        On Error Resume Next
        ' mostro i colori nel controllo

        CtrColore1.ColoreBordo = Colore
        CtrColore1.ColoreRiempiemento = ColoreFill
        CtrColore1.Spessore = Spessore
        CtrColore1.Stile = TipoFill
        ' Solido is true only when the style equals 53.
        CtrColore1.Solido = (CtrColore1.Stile = 53)

        CtrColore1.NoSalva = True

    End Sub

End Class
