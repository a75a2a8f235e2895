' Partial form logic for the bonus-fiscali intervention panel and the associations grid. The
' panel's control is created once, loaded once with the current structure's type and database id,
' and later asked to register its data. While that control reports editing, the form's OK and
' Cancel buttons and its control box stop closing the dialog. The grid rows can be filtered by a
' search box or by a toggle button, and clicking a data row raises MostraStruttura with that row's
' GUID. Other handlers keep checkboxes, the detail option and the roof-pitch coordinates in step.
Imports Syncfusion.Windows.Forms.Tools
Imports TERMOLOG.Archivi
Imports Syncfusion.Windows.Forms

Partial Public Class frmInserisciStrutturaIG
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Grid column indexes start at 1. The members after DATO_3 have no explicit value, so they
    ''' take 8 through 14 in order, as their trailing comments note.
    ''' </summary>
    Enum E_COL_APPORTI

        DESCRIZIONE = 1
        TESTO = 2
        ID_TABELLA_AGGETTI = 3
        TIPO_APPORTO = 4
        DATO_1 = 5
        DATO_2 = 6
        DATO_3 = 7

        _a '8
        _b '9
        _c '10
        _d '11
        _H '12
        _bB '13
        _angolo '14


    End Enum

    ''' <summary>
    ''' Handlers of this signature receive the structure GUID string as sender, as
    ''' GridControl1_Click passes it.
    ''' </summary>
    Public Delegate Sub MostraStrutturaEventHandler(sender As Object, e As EventArgs)

    Private Sub Intervento_creaControllo()
        On Error Resume Next
        ' The control is built only once; later calls return at once.
        If ctrConfronta_ElencoInterventi IsNot Nothing Then Exit Sub
        ' DoEvents lets the wait cursor repaint before the control is constructed.
        Cursor = Cursors.WaitCursor : System.Windows.Forms.Application.DoEvents()
        ctrConfronta_ElencoInterventi = New ctrConfronta_ElencoInterventiBonusFiscali
        ctrConfronta_ElencoInterventi.CreateControl()
        TabPageIntervento.Controls.Add(ctrConfronta_ElencoInterventi)
        ctrConfronta_ElencoInterventi.Dock = DockStyle.Fill
        Cursor = Cursors.Default
    End Sub

    Private Sub BonusFiscali_Mostra()

        On Error Resume Next
        If Not TERMOLOG.Archivi.clglobal.prog.SoloBonusFiscali Then Exit Sub
        ' pMostraBF makes the load run only once for this form.
        If pMostraBF Then Exit Sub

        ' With no GUID chosen yet, the first building unit's GUID is the default.
        If pGUIDBF = "" Then pGUIDBF = clglobal.edificio.UnitàImmobiliari(0).GUID
        ' ctrConfronta_ElencoInterventi must already exist, so Intervento_creaControllo has to run
        ' before this method.
        ctrConfronta_ElencoInterventi.GUIDPI = pGUIDBF
        ctrConfronta_ElencoInterventi.TipoStruttura = Intervento_GetTipo()
        ctrConfronta_ElencoInterventi.idDB = Struttura.idDb
        ctrConfronta_ElencoInterventi.New_Load()
        pMostraBF = True

    End Sub

    Private Sub BonusFiscali_Registra()
        On Error Resume Next
        If Not TERMOLOG.Archivi.clglobal.prog.SoloBonusFiscali Then Exit Sub
        ctrConfronta_ElencoInterventi.Registra()
    End Sub
    ''' <summary>
    ''' segno comes back as -1 only for the "KZ" table and as 1 otherwise. For example, "KZ" with
    ''' INTERPIANO returns E_SOFFITTO and sets segno to -1. When no case matches, the function
    ''' returns the enum's default value.
    ''' </summary>
    Private Function Intervento_GetTipo(Optional ByRef segno As Single = 1) As TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS

        On Error Resume Next
        segno = 1
        Select Case Struttura.TabellaDB

            Case "KF"
                Return Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA
            Case "KT"
                Return Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
            Case "KP"
                Return Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PONTE
            Case "KS", "KA"
                ' For "KS" and "KA", the structure's own object type chooses the replacement type.
                ' "KF", "KT" and "KP" map directly.
                Select Case Struttura.Tipo
                    Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PARETE_PERIMETRALE, ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PARETE_PERIMETRALE
                        Return Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE

                    Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.COPERTURA_PIANO
                        Return Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA

                    Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.INTERPIANO
                        Return Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO

                    Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PAVIMENTO_SU_TERRA, ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Pilotis

                        Return Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO

                    Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.APERTURA
                        Return Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA


                End Select

            Case "KZ"
                segno = -1
                Select Case Struttura.Tipo
                    Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PARETE_PERIMETRALE, ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PARETE_PERIMETRALE
                        Return Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE

                    Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.COPERTURA_PIANO
                        Return Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA

                    Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.INTERPIANO
                        Return Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO

                    Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PAVIMENTO_SU_TERRA, ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Pilotis

                        Return Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO

                    Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.APERTURA
                        Return Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA


                End Select

        End Select


    End Function

    ''' <summary>
    ''' While the child control is editing, neither button sets a dialog result and the control box
    ''' is hidden, so the dialog cannot be closed mid-edit.
    ''' </summary>
    Private Sub ctrConfronta_ElencoInterventi_InModifica(sender As Object, e As EventArgs) Handles ctrConfronta_ElencoInterventi.InModifica

        OK_Button.DialogResult = System.Windows.Forms.DialogResult.None
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.None
        Me.ControlBox = False

    End Sub


    ''' <summary>
    ''' Editing has ended, so the normal OK and Cancel results and the control box come back.
    ''' </summary>
    Private Sub ctrConfronta_ElencoInterventi_Finito(sender As Object, e As EventArgs) Handles ctrConfronta_ElencoInterventi.Finito
        OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ControlBox = True
    End Sub

    Private Sub frmInserisciStrutturaIG_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Any close attempt is refused while OK is disabled, including one from the close box.
        If Not OK_Button.Enabled Then e.Cancel = True
        Return
    End Sub

    Private Sub CtrFalda1_CambiatoRiferimento(sender As Object, e As EventArgs) Handles CtrFalda1.CambiatoRiferimento
        Mostra_ImmagineMuro()
    End Sub

    Private Sub Panel1_Click(sender As Object, e As EventArgs) Handles Panel1.Click

        Dim aut As Boolean = False
        Dim RispostaServer As String = ""
        ' The help page is opened only when ConnessoInternet returns True.
        If TERMOLOG.Strumenti.Programma.ConnessoInternet(aut, RispostaServer) Then
            Dim s As String = "https://video.example/guida-inserimento"
            Process.Start(s)
        End If

    End Sub

    Private Sub txtCercaPonte_GotFocus(sender As Object, e As EventArgs) Handles txtCercaPonte.GotFocus
        ' With no accept button, pressing Enter in the search box reaches txtCercaPonte_KeyDown
        ' instead of pressing OK.
        AcceptButton = Nothing
    End Sub

    Private Sub txtCercaPonte_LostFocus(sender As Object, e As EventArgs) Handles txtCercaPonte.LostFocus
        AcceptButton = OK_Button
    End Sub
    Private Sub chkComplicato_CheckedChanged(sender As Object, e As EventArgs) Handles chkComplicato.CheckedChanged
        On Error Resume Next
        ' A Tag of "A" makes the handler ignore the change, so the value can be set without
        ' redrawing or saving the option.
        If chkComplicato.Tag = "A" Then Exit Sub
        mostranascondi()
        ' The choice is stored in the general options and saved at once, so it persists.
        TERMOLOG.Strumenti.Programma.opzioniGenerali.IG.DettagliInserimentoIG = chkComplicato.Checked
        TERMOLOG.Strumenti.OpzioniNew.Salva()
    End Sub


    Private Sub LinkLabel1_LinkClicked_1(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next
        ' Toggling the checkbox fires chkComplicato_CheckedChanged. The label then offers the
        ' opposite action, for example "Mostra meno dettagli" when it becomes checked.
        chkComplicato.Checked = Not chkComplicato.Checked
        LinkLabel1.Text = "Mostra " & IIf(chkComplicato.Checked, "meno", "più") & " dettagli"
    End Sub


    ''' <summary>
    ''' One handler serves both checkboxes and reads Checked through late binding on sender. Checked
    ''' shows the free-text zone, and unchecked shows the combo.
    ''' </summary>
    Private Sub CheckBoxX1_CheckedChanged(sender As Object, e As EventArgs) Handles chkLocaleUtente.CheckedChanged, CheckBoxX1.CheckedChanged
        If sender.checked Then
            cmbLocaleUtente.Visible = False
            txtZona.Visible = True
        Else
            cmbLocaleUtente.Visible = True
            txtZona.Visible = False
        End If
    End Sub

    Private Sub txtCercaPonte_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCercaPonte.KeyDown
        On Error Resume Next
        If e.KeyCode = Keys.Enter Then
            GridControl1.BeginUpdate()
            ' A blank or whitespace-only search restores every row.
            If txtCercaPonte.Text.Trim = "" Then
                Associazioni_MostraTutteLeRighe()
            Else
                Dim s As String = txtCercaPonte.Text.ToLower
                Dim nr As Integer = GridControl1.RowCount
                ' Each row is hidden, then shown again if column 3 or column 2 contains the text.
                ' A search for "Muro" matches "muro esterno".
                For ir As Integer = 1 To nr
                    GridControl1.HideRows(ir) = True
                    If GridControl1(ir, 3).Text.ToLower.Contains(s) OrElse GridControl1(ir, 2).Text.ToLower.Contains(s) Then GridControl1.HideRows(ir) = False ' Maiuscolo/Minuscolo non tiene conto
                Next
            End If
            GridControl1.EndUpdate()
        End If
    End Sub

    Private Sub ButtonX1_CheckedChanged(sender As Object, e As EventArgs) Handles ButtonX1.CheckedChanged
        On Error Resume Next
        ' Current associations are registered before the rows are filtered.
        Associazioni_Registra()
        If ButtonX1.Checked Then
            GridControl1.BeginUpdate()
            Dim tipoCorrente As Integer
            For r As Integer = 1 To GridControl1.RowCount
                ' First pass: rows whose column-3 Tag is 3 are hidden and all others are shown.
                If GridControl1(r, 3).Tag = 3 Then
                    GridControl1.HideRows(r) = True
                Else
                    GridControl1.HideRows(r) = False
                End If
            Next
            tipoCorrente = 1
            ' Second pass, bottom-up: a visible type-1 row is hidden when the next visible row
            ' below it is also type 1, or when nothing is visible below it. With tags 1,2,1,3, row
            ' 4 is already hidden and row 3 is hidden, while row 1 stays because row 2 has tag 2.
            For r As Integer = GridControl1.RowCount To 1 Step -1
                If Not GridControl1.HideRows(r) Then
                    If tipoCorrente = 1 AndAlso GridControl1(r, 3).Tag = tipoCorrente Then
                        GridControl1.HideRows(r) = True
                    End If
                    ' tipoCorrente is updated even for a row just hidden, so a hidden type-1 row
                    ' still counts as "type 1 below" for the rows above it.
                    tipoCorrente = GridControl1(r, 3).Tag
                End If
            Next

            GridControl1.EndUpdate()
            GridControl1.Refresh()
        Else
            Associazioni_MostraTutteLeRighe()
        End If
    End Sub

    Private Sub GridControl1_Click(sender As Object, e As EventArgs) Handles GridControl1.Click
        On Error Resume Next
        Dim r As Integer = GridControl1.CurrentCell.RowIndex
        Dim c As Integer = GridControl1.CurrentCell.ColIndex
        Dim tipoRiga As Integer = GridControl1(r, 3).Tag
        ' Type-1 rows do not respond to clicks.
        If tipoRiga = 1 Then Exit Sub
        If c >= 2 AndAlso c <= 3 Then
            ' Column 2's Tag holds the structure GUID, which is raised as the event's sender.
            Dim guid As String = GridControl1(r, 2).Tag
            RaiseEvent MostraStruttura(guid, New EventArgs)
        End If
        Return

    End Sub

    Private Sub GridControl1_MouseMove(sender As Object, e As MouseEventArgs) Handles GridControl1.MouseMove
        On Error Resume Next
        Dim IRow As Integer
        Dim ICol As Integer
        GridControl1.PointToRowCol(New Point(e.X, e.Y), IRow, ICol)
        If IRow > 0 Then
            Dim tipoApporto As Integer = GridControl1(IRow, 3).Tag
            ' The hand cursor marks columns 2 and 3, the clickable ones, on data rows. Headers and
            ' other columns get the arrow.
            If ICol = 2 Or ICol = 3 Then GridControl1.Cursor = Cursors.Hand Else GridControl1.Cursor = Cursors.Arrow
        Else
            GridControl1.Cursor = Cursors.Arrow
        End If

    End Sub

    Private Sub chkCopertura_CheckedChanged(sender As Object, e As EventArgs) Handles chkCopertura.CheckedChanged
        ' The checkbox and CtrFalda1.coordinateUtente mirror each other. While pEsci is set,
        ' neither handler copies the value across.
        If pEsci Then Exit Sub
        CtrFalda1.coordinateUtente = chkCopertura.Checked
    End Sub

    Private Sub CtrFalda1_CoordinateManualiCambiate(sender As Object, e As EventArgs) Handles CtrFalda1.CoordinateManualiCambiate
        If pEsci Then Exit Sub
        chkCopertura.Checked = CtrFalda1.coordinateUtente
    End Sub
End Class
