' Edits a yearly period chosen by month and day, with Dal as the start and Al as the end. The
' caller sets both, Shown loads them into the combos through Mostra, and OK reads them back
' through Registra before checking them. Every date uses year 2010, so only month and day count.
Namespace Comune
Public Class frm_Comune_PeriodoH
    Inherits RensaTra.LogicalForm
    Public Property Dal As Date
    Public Property Al As Date

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        InitForm()
    End Sub

    Private Sub frm_Comune_PeriodoH_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Mostra()
    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        Registra()
        ' Only Dal after Al passes, as in 15 October to 15 April; equal or ordered dates keep the
        ' dialog open.
        If Dal <= Al Then
            MsgBox(My.Resources.Resources.Il_periodo_selezionato_non_è_c, vbInformation, "Attenzione")
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Refills the matching day combo with one item per day of the month in 2010, so February
    ''' (index 1) gives 28 items, then shows 15.
    ''' </summary>
    Private Sub cmbAccensione_Mese_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cmbSpegnimento_Mese.SelectionChangeCommitted, cmbAccensione_Mese.SelectionChangeCommitted
        On Error Resume Next
        Dim intIndex As Integer = DirectCast(sender, DevComponents.DotNetBar.Controls.ComboBoxEx).SelectedIndex
        intIndex += 1
        Dim GiorniXMese As Integer = DateTime.DaysInMonth(2010, intIndex)
        Dim cmb As DevComponents.DotNetBar.Controls.ComboBoxEx
        If sender Is cmbSpegnimento_Mese Then
            cmb = cmbSpegnimento_Giorno
        Else
            cmb = cmbAccensione_Giorno
        End If
        cmb.Items.Clear()
        For i As Integer = 1 To GiorniXMese
            cmb.Items.Add(i.ToString)
        Next
        cmb.Text = "15"
    End Sub

    Private Sub InitForm()
        On Error Resume Next
        'Mesi
        For i As Integer = 1 To 12
            Me.cmbAccensione_Mese.Items.Add(MonthName(i))
            Me.cmbSpegnimento_Mese.Items.Add(MonthName(i))
        Next
        ' Defaults: October start, April end.
        cmbAccensione_Mese.SelectedIndex = 9
        cmbSpegnimento_Mese.SelectedIndex = 3

    End Sub

    Private Sub Mostra()
        On Error Resume Next
        ' The day list must be rebuilt before a day index is picked. The handler is called
        ' directly because setting SelectedIndex in code does not raise SelectionChangeCommitted.
        cmbAccensione_Mese.SelectedIndex = Dal.Month - 1
        cmbAccensione_Mese_SelectionChangeCommitted(cmbAccensione_Mese, Nothing)
        cmbAccensione_Giorno.SelectedIndex = Dal.Day - 1

        cmbSpegnimento_Mese.SelectedIndex = Al.Month - 1
        cmbAccensione_Mese_SelectionChangeCommitted(cmbSpegnimento_Mese, Nothing)
        cmbSpegnimento_Giorno.SelectedIndex = Al.Day - 1
    End Sub

    Private Sub Registra()
        On Error Resume Next
        '2010 è un anno scelto sempre uguale per evitare problemi col 29 febbraio
        Dal = New Date(2010, cmbAccensione_Mese.SelectedIndex + 1, cmbAccensione_Giorno.SelectedIndex + 1)
        Al = New Date(2010, cmbSpegnimento_Mese.SelectedIndex + 1, cmbSpegnimento_Giorno.SelectedIndex + 1)
    End Sub

End Class
End Namespace
