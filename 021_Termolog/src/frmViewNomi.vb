''' <summary>
''' The list of codes and names of the project's structures (opaque, precalculated, windows, thermal bridges),
''' opened by ctrSELEZIONE_Strutture ("Elenco codici e nomi delle strutture"). A changed cell is written to the
''' project database at once; Modificato tells the caller to reload the structures and redraw its tree.
''' </summary>
Public Class frmViewNomi
    Inherits System.Windows.Forms.Form

    Private WithEvents grid As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}

    ''' <summary>True once a code or a name has been written.</summary>
    Public ReadOnly Property Modificato As Boolean

    Public Sub New()
        Text = "Elenco codici e nomi delle strutture"
        StartPosition = FormStartPosition.CenterParent
        Size = New Size(700, 500)
        grid.Columns.Add("Tipo", "Tipo")
        grid.Columns.Add("Codice", "Codice")
        grid.Columns.Add("Nome", "Nome")
        grid.Columns("Tipo").ReadOnly = True
        Controls.Add(grid)
        For Each s In Archivi.ClGlobal.prog.IstanzaProprieta.gb_Strutture
            Select Case s.Tipo
                Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA,
                     Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA,
                     Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                    Dim i = grid.Rows.Add(s.Tipo.ToString(), s.Codice, s.Nome)
                    grid.Rows(i).Tag = s
            End Select
        Next
    End Sub

    Private Sub grid_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles grid.CellValueChanged
        If e.RowIndex < 0 OrElse e.ColumnIndex < 1 Then Exit Sub
        Dim s = TryCast(grid.Rows(e.RowIndex).Tag, Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE)
        If s Is Nothing Then Exit Sub
        Dim valore As String = CStr(If(grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value, ""))
        Dim codice As Boolean = (e.ColumnIndex = 1)
        Dim db As String = Archivi.ClGlobal.File_DB
        Dim id As Integer = CInt(s.id)
        Select Case s.Tipo
            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                If codice Then Archivi.Elementi.clCollezionePrecalcolate.SetCodice(db, id, valore) Else Archivi.Elementi.clCollezionePrecalcolate.SetNome(db, id, valore)
            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                If codice Then Archivi.Elementi.clCollezioneFinestre.SetCodice(db, id, valore) Else Archivi.Elementi.clCollezioneFinestre.SetNome(db, id, valore)
            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                If codice Then Archivi.Elementi.clCollezionePontiTermici.SetCodice(db, id, valore) Else Archivi.Elementi.clCollezionePontiTermici.SetNome(db, id, valore)
            Case Else
                If codice Then Archivi.Elementi.clCollezioneOpache.SetCodice(db, id, valore) Else Archivi.Elementi.clCollezioneOpache.SetNome(db, id, valore)
        End Select
        _Modificato = True
    End Sub
End Class
