''' <summary>
''' Shows a monthly table for one entry picked from frmMain.ilProgetto.RisultatiPost.Colonnine.
''' MostraCaldaie fills the combo and selects index 0, which raises SelectedIndexChanged and so runs
''' New_Load. New_Load also fills the combo itself when it is empty. It builds twelve month rows
''' plus a total row into TabellaH, binds them to the grid, then resizes the control to its visible
''' content.
''' </summary>
Public Class ctrTabella_Colonnina
    Public Event Chiudi(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Modificato As Boolean
    Public TabellaH As cl_tabellaColonnina
    Private pEsci As Boolean
    Private ReadOnly pFontTotale As New Font("segoe ui", 8, FontStyle.Italic)
#Region "Init"
    Public Sub New()
        InitializeComponent()
        initForm()
    End Sub
    Private Sub initForm()
        On Error Resume Next
        ' Sizes the grid so its thirteen rows (twelve months plus the total) fit under the header
        ' without scrolling.
        DataGridViewX1.Height = 13 * DataGridViewX1.RowTemplate.Height + DataGridViewX1.ColumnHeadersHeight + 1
        ' RicalcolaLayout later replaces this height when called after a load.
        Me.Height = PanelInfo.Height + PanelCombo.Height + PanelElemento.Height
    End Sub
#End Region

    Public Sub Registra()
        Me.Modificato = False
    End Sub

    Public Sub New_Load()
        On Error Resume Next
        If cmbElemento.Items.Count = 0 Then
            MostraCaldaie()
        End If
        Dim currentRisultati = frmMain.ilProgetto.RisultatiPost
        ' If indexing fails, On Error Resume Next skips the assignment and leaves
        ' selectedColonnina as Nothing, so the check below exits.
        Dim selectedColonnina = currentRisultati.Colonnine(cmbElemento.SelectedIndex)
        If selectedColonnina Is Nothing Then
            Exit Sub
        End If

        TabellaH = New cl_tabellaColonnina
        Dim tr As New cl_tabella_Riga_Colonnina()
        Dim s_Q As Single
        Dim s_E As Single
        For i = 0 To 11
            Dim trMese As New cl_tabella_Riga_Colonnina
            trMese.mese = MonthName(i + 1, True)
            ' Each value passes through an N2 string before it is stored in a Single, so the
            ' totals are summed from two-decimal values.
            trMese.Q = selectedColonnina.Q(i).ToString("N2")
            trMese.T = selectedColonnina.tRic(i).ToString("N2")
            trMese.E = selectedColonnina.Energia(i).ToString("N2")
            s_Q += trMese.Q
            s_E += trMese.E
            TabellaH.Add(trMese)
        Next
        ' The total row holds the sums of Q and E; T is set to 0 because times are not summed.
        tr.mese = "tot"
        tr.Q = s_Q
        tr.E = s_E
        tr.T = 0
        TabellaH.Add(tr)
        ' Clearing the source first makes the grid rebuild its columns from the new list.
        Me.DataGridViewX1.DataSource = Nothing
        Me.DataGridViewX1.DataSource = TabellaH
        DataGridViewX1.RowHeadersVisible = False
        DataGridViewX1.RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        For Each dc As DataGridViewColumn In DataGridViewX1.Columns
            dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dc.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Next
        ' Row 12 is the total row added last, shown in the italic font.
        DataGridViewX1.Rows(12).DefaultCellStyle.Font = pFontTotale

        ' Columns follow the property order mese, Q, T, E, so index 0 is the month.
        DataGridViewX1.Columns(1).HeaderText = "Potenza"
        DataGridViewX1.Columns(2).HeaderText = "Tempo"
        DataGridViewX1.Columns(3).HeaderText = "Energia"
        DataGridViewX1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        initForm()
        ' Freshly loaded data counts as unmodified, as after Registra.
        Me.Modificato = False
        RicalcolaLayout()
    End Sub

    ''' <summary>
    ''' Sets the height to the bottom of the lowest visible child, never below 280: a bottom of 250
    ''' gives 280, and 310 gives 310.
    ''' </summary>
    Public Sub RicalcolaLayout()
        On Error Resume Next
        Dim TopControl As Single
        For i = 0 To Me.Controls.Count - 1
            If Not Me.Controls(i).Visible Then Continue For
            TopControl = Math.Max(TopControl, Me.Controls(i).Top + Me.Controls(i).Height)
        Next
        TopControl = Math.Max(TopControl, 280)
        Me.Height = TopControl
    End Sub

#Region "Menu"

    Public Sub MostraCaldaie()
        On Error Resume Next
        Dim currentRisultati = frmMain.ilProgetto.RisultatiPost

        cmbElemento.DropDownStyle = ComboBoxStyle.DropDownList
        cmbElemento.BeginUpdate()
        cmbElemento.Items.Clear()
        cmbElemento.Items.AddRange(currentRisultati.Colonnine.ToArray)
        cmbElemento.DisplayMember = "Text"
        cmbElemento.EndUpdate()
        ' Selecting index 0 raises SelectedIndexChanged and runs New_Load; with no items this
        ' throws and On Error Resume Next skips it.
        cmbElemento.SelectedIndex = 0
        ' The combo panel is shown only when there is more than one entry to choose from.
        PanelCombo.Visible = cmbElemento.Items.Count > 1

    End Sub

    Private Sub cmbElemento_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbElemento.SelectedIndexChanged
        New_Load()
    End Sub
#End Region
End Class

Public Class cl_tabellaColonnina
    Inherits List(Of cl_tabella_Riga_Colonnina)

End Class

''' <summary>
''' One grid row; its properties become the columns in declared order.
''' </summary>
Public Class cl_tabella_Riga_Colonnina
    Public Property mese As String
    Public Property Q As Single
    Public Property T As Single
    Public Property E As Single

End Class
