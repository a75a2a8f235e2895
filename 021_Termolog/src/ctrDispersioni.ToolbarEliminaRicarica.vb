' Members of the envelope table that its pieces and the main window call and no piece holds: written from
' their callers, names and the neighbouring table code (rigaTab, TabellaDispersioni_AbilitaDisabilitaPulsantiInAlto_e_
' SelezionaDispersioneIntera, PossoDetrarre_ControlloTipologieStrutture, TabellaDispersioni_ModificaRiga).
Imports TERMOLOG.Archivi

Partial Public Class ctrDispersioni

    ''' <summary>Set by the main window when it makes the table (only the favourite structures listed); nothing reads it yet.</summary>
    Public Property MostraSoloPreferite As Boolean

    ''' <summary>
    ''' The toolbar's row commands work only on a row of the table (the current cell on one of its rows).
    ''' </summary>
    Private Function Toolstrip_PossoFunzionare() As Boolean
        On Error Resume Next
        If GridDispersioni.CurrentCell Is Nothing Then Return False
        Dim r As Integer = GridDispersioni.CurrentCell.RowIndex
        Return r >= 1 AndAlso r <= GridDispersioni.RowCount
    End Function

    ''' <summary>
    ''' Deletes the selected dispersion: a main structure with its deductions goes as a whole group (rigaStart to
    ''' rigaEnd), any other structure row alone; title, total and legend rows are never deleted. Unless silente, the
    ''' user confirms first. The table is then saved as the toolbar's save does.
    ''' </summary>
    Public Sub EliminaDispersione(ByVal silente As Boolean)
        On Error Resume Next
        If Toolstrip_PossoFunzionare() = False Then Exit Sub

        Dim r As Integer = GridDispersioni.CurrentCell.RowIndex
        Dim riga As STR_RIGADISP = rigaTab(r)
        Dim rigaInizio As Integer = r
        Dim rigaFine As Integer = r

        Select Case riga.tipo
            Case E_TIPO_RIGA.E_STRUTTURA_PRINCIPALE_CON_STRUTTURE_IN_DETRAZIONE
                rigaInizio = riga.gruppo.rigaStart
                rigaFine = riga.gruppo.rigaEnd
            Case E_TIPO_RIGA.E_STRUTTURA_PRINCIPALE, E_TIPO_RIGA.E_STRUTTURA_IN_DETRAZIONE_PRIMA,
                 E_TIPO_RIGA.E_STRUTTURA_IN_DETRAZIONE_INMEZZO, E_TIPO_RIGA.E_STRUTTURA_IN_DETRAZIONE_ULTIMA
            Case Else
                Exit Sub
        End Select

        If Not silente Then
            If MsgBox(GridDispersioni(r, 1).Text & " - " & GridDispersioni(r, 2).Text & vbCrLf & My.Resources.Attenzione & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) <> MsgBoxResult.Yes Then Exit Sub
        End If

        GridDispersioni.BeginUpdate()
        GridDispersioni.Rows.RemoveRange(rigaInizio, rigaFine)
        GridDispersioni.EndUpdate()
        GridDispersioni.Refresh()

        If Not silente Then Salva_Tabellare_Grafico_e_AggiornaDati()
    End Sub

    ''' <summary>
    ''' The row made current in the table: its whole dispersion selected (and the toolbar set), and its structure selected
    ''' in the drawing (the row's GUID, last column), so switching to the drawing shows it.
    ''' </summary>
    Private Sub SelezionaIG()
        On Error Resume Next
        If Toolstrip_PossoFunzionare() = False Then Exit Sub
        Dim r As Integer = GridDispersioni.CurrentCell.RowIndex
        Dim guid As String = GridDispersioni(r, nColonneTotali).Text
        If guid = "" Then Exit Sub
        Ig1.Selezione_SelezionaTutto(False)
        Ig1.Zoom_StrutturaSelezionata(guid, True)
    End Sub

    ''' <summary>
    ''' The table and the structure tree read again from the report (after opening it or when the control loads).
    ''' </summary>
    Public Sub Ricarica()
        On Error Resume Next
        If foldertemp = "" OrElse progettoCorrente Is Nothing Then Exit Sub
        TabellaDispersioni_Mostra()
        AggiornaElencoStrutture()
    End Sub

    ''' <summary>The drawing's toolbar shown again (ridisegna: the drawing too, e.g. after the wall alignment changed).</summary>
    Public Sub AggiornaToolbar(Optional ByVal ridisegna As Boolean = False)
        On Error Resume Next
        If ctrToolbar1 IsNot Nothing Then ctrToolbar1.Refresh()
        If ridisegna Then Ig1.Refresh()
    End Sub

    ''' <summary>
    ''' A shading element (node "O" tipo id) dropped on a row: the row's structure opens with its solar gains, where the
    ''' element is set; rows without a structure take none.
    ''' </summary>
    Private Sub DragDrop_Aggetto(ByVal nodo As TreeNode, ByVal r As Integer)
        On Error Resume Next
        If nodo Is Nothing OrElse r < 1 Then Exit Sub
        GridDispersioni.CurrentCell.Activate(r, 1)
        TabellaDispersioni_AbilitaDisabilitaPulsantiInAlto_e_SelezionaDispersioneIntera(r)
        TabellaDispersioni_ModificaRiga(r, True)
    End Sub

    ''' <summary>
    ''' Whether the structure dropped can go as a deduction of the current row: the row is a structure of the table
    ''' (not a title, total or legend row) and the kinds allow it (PossoDetrarre_ControlloTipologieStrutture).
    ''' </summary>
    Private Function possoDetrarreDallaRigaSuCuiHoDroppato(ByVal struttura As clProprietaProgetto.STRUTTURA_STRUTTURE) As Boolean
        On Error Resume Next
        If Toolstrip_PossoFunzionare() = False Then Return False
        Dim r As Integer = GridDispersioni.CurrentCell.RowIndex
        Select Case rigaTab(r).tipo
            Case E_TIPO_RIGA.E_STRUTTURA_PRINCIPALE, E_TIPO_RIGA.E_STRUTTURA_PRINCIPALE_CON_STRUTTURE_IN_DETRAZIONE
                Return PossoDetrarre_ControlloTipologieStrutture(struttura, r)
        End Select
        Return False
    End Function

    ''' <summary>
    ''' By the zone's id (the table keeps unheated zones as negative ids): whether it is an unheated zone (zonaNon) and,
    ''' if so, whether that zone is a sunspace (serraSolare).
    ''' </summary>
    Private Sub EUnaZonaNON_EUnaSerraSolare_TramiteIDZona(ByVal idZona As Integer, ByRef zonaNon As Boolean, ByRef serraSolare As Boolean)
        On Error Resume Next
        zonaNon = idZona < 0
        serraSolare = False
        If Not zonaNon Then Exit Sub
        Dim zone As New Edificio.clCollezione_ZoneConfinanti(progettoCorrente, foldertemp)
        zone.RetrieveFromDB(Nothing, False, True, False)
        Dim zona As Edificio.clZonaConfinante = zone.Find(Math.Abs(idZona))
        If zona IsNot Nothing Then serraSolare = zona.EUnaSerraSolare
    End Sub

End Class
