Imports TERMOLOG.Archivi.Solare
Namespace TERMOLOG.Solare
''' <summary>
''' Edits one analytic electric load (carico): description, power [W], number of appliances, days of use in the month
''' (pMeseCorrente) and the hours of use of each day of the week (a 7 x 24 table of ticks). Every change is written into
''' carico, which then recomputes its energy (clUtenzaPhv.calcola), and raises Cambiato; Aggiorna asks the owner to
''' redraw its charts once an edit is done.
''' </summary>
Public Class ctrFabbisognoElettrico_Analitico
    Inherits System.Windows.Forms.UserControl

    Public Event Cambiato(sender As Object, e As EventArgs)
    Public Event Aggiorna(sender As Object, e As EventArgs)

    Public carico As clUtenzaPhv
    Public pMeseCorrente As Integer

    Private ReadOnly txtDescrizione As New System.Windows.Forms.TextBox
    Private ReadOnly txtPotenza As New System.Windows.Forms.NumericUpDown With {.Maximum = 1000000, .DecimalPlaces = 1}
    Private ReadOnly txtNumero As New System.Windows.Forms.NumericUpDown With {.Maximum = 10000, .Minimum = 0}
    Private ReadOnly txtGiorni As New System.Windows.Forms.NumericUpDown With {.Maximum = 31, .Minimum = 0}
    Private ReadOnly lblEnergia As New System.Windows.Forms.Label With {.AutoSize = True}
    Private ReadOnly gridOre As New System.Windows.Forms.DataGridView
    Private pEsci As Boolean

    Public Sub New()
        Dim t As New System.Windows.Forms.TableLayoutPanel With {.Dock = System.Windows.Forms.DockStyle.Top, .ColumnCount = 2, .AutoSize = True}
        For Each r In {New Object() {"Descrizione", txtDescrizione}, New Object() {"Potenza [W]", txtPotenza},
                       New Object() {"Numero", txtNumero}, New Object() {"Giorni di utilizzo", txtGiorni},
                       New Object() {"Energia [kWh]", lblEnergia}}
            t.Controls.Add(New System.Windows.Forms.Label With {.Text = CStr(r(0)), .AutoSize = True})
            t.Controls.Add(CType(r(1), System.Windows.Forms.Control))
        Next
        txtDescrizione.Width = 180
        gridOre.Dock = System.Windows.Forms.DockStyle.Fill
        gridOre.AllowUserToAddRows = False
        gridOre.AllowUserToDeleteRows = False
        gridOre.RowHeadersWidth = 60
        For h As Integer = 0 To 23
            gridOre.Columns.Add(New System.Windows.Forms.DataGridViewCheckBoxColumn With {.HeaderText = h.ToString, .Width = 24})
        Next
        For g As Integer = 0 To 6
            gridOre.Rows.Add()
            gridOre.Rows(g).HeaderCell.Value = WeekdayName(g + 1, True, FirstDayOfWeek.Monday)
        Next
        Controls.Add(gridOre)
        Controls.Add(t)
        AddHandler txtDescrizione.TextChanged, AddressOf Modifica
        AddHandler txtPotenza.ValueChanged, AddressOf Modifica
        AddHandler txtNumero.ValueChanged, AddressOf Modifica
        AddHandler txtGiorni.ValueChanged, AddressOf Modifica
        AddHandler gridOre.CellValueChanged, AddressOf Modifica
        AddHandler gridOre.CurrentCellDirtyStateChanged, Sub() If gridOre.IsCurrentCellDirty Then gridOre.CommitEdit(System.Windows.Forms.DataGridViewDataErrorContexts.Commit)
        AddHandler Leave, Sub() RaiseEvent Aggiorna(Me, EventArgs.Empty)
    End Sub

    ''' <summary>Shows carico; a load without days of use takes the days of the current month.</summary>
    Public Sub New_Load()
        If carico Is Nothing Then Exit Sub
        pEsci = True
        txtDescrizione.Text = carico.Descrizione
        txtPotenza.Value = CDec(Math.Min(txtPotenza.Maximum, Math.Max(0, carico.Potenza)))
        txtNumero.Value = Math.Min(txtNumero.Maximum, Math.Max(0, carico.Numero))
        If carico.NggUtilizzo = 0 AndAlso pMeseCorrente >= 1 AndAlso pMeseCorrente <= 12 Then carico.NggUtilizzo = Date.DaysInMonth(2010, pMeseCorrente)
        txtGiorni.Value = Math.Min(31, Math.Max(0, carico.NggUtilizzo))
        For g As Integer = 0 To 6
            For h As Integer = 0 To 23
                gridOre.Rows(g).Cells(h).Value = carico.UsoSettimanale IsNot Nothing AndAlso g < carico.UsoSettimanale.Count AndAlso carico.UsoSettimanale(g)(h)
            Next
        Next
        lblEnergia.Text = carico.Energia.ToString("N2")
        pEsci = False
    End Sub

    Private Sub Modifica(sender As Object, e As EventArgs)
        If pEsci OrElse carico Is Nothing Then Exit Sub
        carico.Descrizione = txtDescrizione.Text
        carico.Potenza = txtPotenza.Value
        carico.Numero = CInt(txtNumero.Value)
        carico.NggUtilizzo = CInt(txtGiorni.Value)
        Dim uso As New List(Of Boolean())
        For g As Integer = 0 To 6
            Dim ore(23) As Boolean
            For h As Integer = 0 To 23
                ore(h) = CBool(If(gridOre.Rows(g).Cells(h).Value, False))
            Next
            uso.Add(ore)
        Next
        carico.UsoSettimanale = uso
        carico.Durata = carico.getDurataDaUso()
        carico.calcola()
        lblEnergia.Text = carico.Energia.ToString("N2")
        RaiseEvent Cambiato(Me, e)
    End Sub

End Class
End Namespace
