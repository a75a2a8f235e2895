''' <summary>
''' Dialog that computes a localized loss coefficient for a chosen fitting type, diameter range and
''' temperature, and plots that coefficient over every listed temperature. Load fills the combos,
''' and each selection change recomputes through Calcola, which multiplies a base value from
''' calcolaCsi by a temperature factor from CalcolaCorr. Calcola writes the result to TextBox1 and
''' refills the chart control's two parallel lists. Changing the type first rebuilds the diameter
''' combo with RiempiCombo, so calcolaCsi reads the fresh diameter index. The pEsci flag blocks
''' computation until Shown, because setting SelectedIndex during Load already fires the change
''' handlers.
''' </summary>
Public Class frmPerditeLocalizzate
    ''' <summary>
    ''' Starts True so that Calcola returns at once while initForm is still filling the combos, and
    ''' is cleared only in the Shown handler.
    ''' </summary>
    Dim pEsci As Boolean = True
    ''' <summary>
    ''' Fills the type combo with 32 entries, indices 0 to 31, and the temperature combo with 9
    ''' entries. calcolaCsi and RiempiCombo depend on this order, so the position of an entry
    ''' matters more than its text.
    ''' </summary>
    Private Sub initForm()
        ' Any failing statement is skipped, and execution continues with the next line.
        On Error Resume Next
        cmbTipo.Items.Add("Curva stretta a 90°")
        cmbTipo.Items.Add("Curva normale a 90°")
        cmbTipo.Items.Add("Curva larga a 90°")
        cmbTipo.Items.Add("Curva stretta a U")
        cmbTipo.Items.Add("Curva normale a U")
        cmbTipo.Items.Add("Curva larga a U")
        cmbTipo.Items.Add("Allargamento")
        cmbTipo.Items.Add("Restringimento")
        cmbTipo.Items.Add("Diramazione semplice con T a squadra")
        cmbTipo.Items.Add("Confluenza semplice con T a squadra")
        cmbTipo.Items.Add("Diramazione doppia con T a squadra")
        cmbTipo.Items.Add("Confluenza doppia con T a squadra")
        cmbTipo.Items.Add("Diramazione semplice con angolo inclinato (45°- 60°)")
        cmbTipo.Items.Add("Confluenza semplice con angolo inclinato (45°- 60°)")
        cmbTipo.Items.Add("Diramazione con curve d'invito")
        cmbTipo.Items.Add("Confluenza con curve d'invito")
        cmbTipo.Items.Add("Valvola di intercettazione diritta")
        cmbTipo.Items.Add("Valvola di intercettazione inclinata")
        cmbTipo.Items.Add("Saracinesca a passaggio ridotto")
        cmbTipo.Items.Add("Saracinesca a passaggio totale")
        cmbTipo.Items.Add("Valvola a sfera a passaggio ridotto")
        cmbTipo.Items.Add("Valvola a sfera a passaggio totale")
        cmbTipo.Items.Add("Valvola a farfalla")
        cmbTipo.Items.Add("Valvola a ritegno")
        cmbTipo.Items.Add("Valvola per corpo scaldante tipo diritto")
        cmbTipo.Items.Add("Valvola per corpo scaldante tipo a squadra")
        cmbTipo.Items.Add("Detentore diritto")
        cmbTipo.Items.Add("Detentore a squadra")
        cmbTipo.Items.Add("Valvola a quattro vie")
        cmbTipo.Items.Add("Valvola a tre vie")
        cmbTipo.Items.Add("Passaggio attraverso un radiatore")
        cmbTipo.Items.Add("Passaggio attraverso una caldaia")
        ' This fires cmbTipo_SelectedIndexChanged, which runs RiempiCombo. Calcola is still
        ' blocked by pEsci at this point.
        cmbTipo.SelectedIndex = 0
        ' Produces "T=10°" through "T=90°". Calcola later parses these labels back into numbers,
        ' so their format must keep an "=" before the value and a trailing "°".
        For t As Integer = 10 To 90 Step 10
            cmbT.Items.Add(String.Format("T={0}°", t.ToString))
        Next
        ' Count is 9, so this selects index 7, which is "T=80°", where CalcolaCorr returns exactly
        ' 1.
        cmbT.SelectedIndex = cmbT.Items.Count - 2
        Label1.Text = String.Format("Perdita {0}", "ξ"c)

    End Sub
    ''' <summary>
    ''' Rebuilds the four diameter ranges on every type change. The combo is enabled only for types
    ''' whose coefficient in calcolaCsi varies with diameter.
    ''' </summary>
    Private Sub RiempiCombo()
        On Error Resume Next
        cmbDiametro.Items.Clear()
        cmbDiametro.Items.Add("3/8"" - 1/2""")
        cmbDiametro.Items.Add("3/4"" - 1""")
        cmbDiametro.Items.Add("1 1/4"" - 2""")
        cmbDiametro.Items.Add(">2""")
        ' Types 6 to 15 have a fixed coefficient, and indices 30 and 31 fall to Case Else. For
        ' those types the combo stays disabled with no selection.
        Select Case cmbTipo.SelectedIndex
            Case 0 To 5
                cmbDiametro.Enabled = True
            Case 6 To 15
                cmbDiametro.Enabled = False
            Case 16 To 27
                cmbDiametro.Enabled = True
            Case 28 To 29
                cmbDiametro.Enabled = True
            Case Else
                cmbDiametro.Enabled = False
        End Select
        ' Setting the index raises cmbDiametro_SelectedIndexChanged, so Calcola runs here and
        ' again from the type handler.
        If cmbDiametro.Enabled Then cmbDiametro.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' The outcome is delivered through TextBox1 and the chart. The handlers discard the Double
    ''' that is returned.
    ''' </summary>
    Private Function Calcola() As Double
        On Error Resume Next
        If pEsci Then Return 0
        Dim perdita, temperatura As Double
        ' Example: type 0 with diameter index 0 gives 2, and temperature index 7 gives 1, so
        ' TextBox1 shows 2.000.
        perdita = calcolaCsi() * CalcolaCorr(cmbT.SelectedIndex)
        TextBox1.Text = perdita.ToString("N3")
        ' Both lists are cleared together and then appended in the same loop, so entry i of
        ' Temperature pairs with entry i of Perdite.
        CtrGraficoPerditeTemperatura1.Perdite.Clear()
        CtrGraficoPerditeTemperatura1.Temperature.Clear()
        Dim s As String
        For i As Integer = 0 To cmbT.Items.Count - 1
            ' "T=30°" splits on "=" into "30°". Removing the degree sign leaves "30", which CDbl
            ' turns into 30.
            s = cmbT.Items(i).ToString.Split("="c)(1)
            s = s.Replace("°", "")
            temperatura = CDbl(s)
            CtrGraficoPerditeTemperatura1.Temperature.Add(temperatura)
            ' The same base coefficient is multiplied by each temperature's factor. With type 0
            ' and diameter 0, the point at 10° is 2 × 1.029 = 2.058.
            perdita = calcolaCsi() * CalcolaCorr(i)
            CtrGraficoPerditeTemperatura1.Perdite.Add(perdita)
        Next
        ' Called only after both lists are complete, so the chart reads matched pairs.
        CtrGraficoPerditeTemperatura1.New_Load()

    End Function
    ''' <summary>
    ''' Maps a temperature index from cmbT (0 = 10° through 8 = 90°) to a multiplier. The multiplier
    ''' decreases as the index rises and equals 1 at index 7. Any other index, including -1 when
    ''' nothing is selected, matches no case and returns the default 0.
    ''' </summary>
    Private Function CalcolaCorr(indice As Integer) As Double
        Select Case indice
            Case 0 : Return 1.029
            Case 1 : Return 1.027
            Case 2 : Return 1.025
            Case 3 : Return 1.021
            Case 4 : Return 1.017
            Case 5 : Return 1.012
            Case 6 : Return 1.006
            Case 7 : Return 1
            Case 8 : Return 0.993
        End Select

    End Function
    ''' <summary>
    ''' Two-level lookup: the outer Select picks the fitting type, and the inner Select picks the
    ''' diameter range. When the inner Select matches nothing, for example with a diameter index of
    ''' -1, control leaves the function without a Return, and the default 0 results.
    ''' </summary>
    Private Function calcolaCsi() As Double
        Select Case cmbTipo.SelectedIndex
            Case 0
                Select Case cmbDiametro.SelectedIndex
                    Case 0 : Return 2
                    Case 1 : Return 1.5
                    Case 2 : Return 1
                    Case 3 : Return 0.8
                End Select
            Case 1
                Select Case cmbDiametro.SelectedIndex
                    Case 0 : Return 1.5
                    Case 1 : Return 1
                    Case 2 : Return 0.5
                    Case 3 : Return 0.4
                End Select
            Case 2
                Select Case cmbDiametro.SelectedIndex
                    Case 0 : Return 1
                    Case 1 : Return 0.5
                    Case 2 : Return 0.3
                    Case 3 : Return 0.3
                End Select
            Case 3
                Select Case cmbDiametro.SelectedIndex
                    Case 0 : Return 2.5
                    Case 1 : Return 2
                    Case 2 : Return 1.5
                    Case 3 : Return 1
                End Select
            Case 4
                Select Case cmbDiametro.SelectedIndex
                    Case 0 : Return 2
                    Case 1 : Return 1.5
                    Case 2 : Return 0.8
                    Case 3 : Return 0.5
                End Select
            Case 5
                Select Case cmbDiametro.SelectedIndex
                    Case 0 : Return 1.5
                    Case 1 : Return 0.8
                    Case 2 : Return 0.4
                    Case 3 : Return 0.4
                End Select
            ' Indices 6 to 15 ignore the diameter, which matches RiempiCombo disabling the
            ' diameter combo for them.
            Case 6 : Return 1
            Case 7 : Return 0.5
            Case 8 : Return 1
            Case 9 : Return 1
            Case 10 : Return 3
            Case 11 : Return 3
            Case 12 : Return 0.5
            Case 13 : Return 0.5
            Case 14 : Return 2
            Case 15 : Return 2
            Case 16
                Select Case cmbDiametro.SelectedIndex
                    Case 0 : Return 10
                    Case 1 : Return 8
                    Case 2 : Return 7
                    Case 3 : Return 6
                End Select
            Case 17
                Select Case cmbDiametro.SelectedIndex
                    Case 0 : Return 5
                    Case 1 : Return 4
                    Case 2 : Return 3
                    Case 3 : Return 3
                End Select
            Case 18
                Select Case cmbDiametro.SelectedIndex
                    Case 0 : Return 1.2
                    Case 1 : Return 1
                    Case 2 : Return 0.8
                    Case 3 : Return 0.6
                End Select
            Case 19
                Select Case cmbDiametro.SelectedIndex
                    Case 0 : Return 0.2
                    Case 1 : Return 0.2
                    Case 2 : Return 0.1
                    Case 3 : Return 0.1
                End Select
            Case 20
                Select Case cmbDiametro.SelectedIndex
                    Case 0 : Return 1.6
                    Case 1 : Return 1
                    Case 2 : Return 0.8
                    Case 3 : Return 0.6
                End Select
            Case 21
                Select Case cmbDiametro.SelectedIndex
                    Case 0 : Return 0.2
                    Case 1 : Return 0.2
                    Case 2 : Return 0.1
                    Case 3 : Return 0.1
                End Select
            Case 22
                Select Case cmbDiametro.SelectedIndex
                    Case 0 : Return 3.5
                    Case 1 : Return 2
                    Case 2 : Return 1.5
                    Case 3 : Return 1
                End Select
            Case 23
                Select Case cmbDiametro.SelectedIndex
                    Case 0 : Return 3
                    Case 1 : Return 2
                    Case 2 : Return 1
                    Case 3 : Return 1
                End Select
            ' For types 24 to 27, the ">2"" range (index 3) gives 0, so the displayed loss and
            ' every plotted point are 0.
            Case 24
                Select Case cmbDiametro.SelectedIndex
                    Case 0 : Return 8.5
                    Case 1 : Return 7
                    Case 2 : Return 6
                    Case 3 : Return 0
                End Select
            Case 25
                Select Case cmbDiametro.SelectedIndex
                    Case 0 : Return 4
                    Case 1 : Return 4
                    Case 2 : Return 3
                    Case 3 : Return 0
                End Select
            Case 26
                Select Case cmbDiametro.SelectedIndex
                    Case 0 : Return 1.5
                    Case 1 : Return 1.5
                    Case 2 : Return 1
                    Case 3 : Return 0
                End Select
            Case 27
                Select Case cmbDiametro.SelectedIndex
                    Case 0 : Return 1
                    Case 1 : Return 1
                    Case 2 : Return 0.5
                    Case 3 : Return 0
                End Select
            Case 28
                Select Case cmbDiametro.SelectedIndex
                    Case 0 : Return 6
                    Case 1 : Return 6
                    Case 2 : Return 4
                    Case 3 : Return 4
                End Select
            Case 29
                Select Case cmbDiametro.SelectedIndex
                    Case 0 : Return 10
                    Case 1 : Return 10
                    Case 2 : Return 8
                    Case 3 : Return 8
                End Select
            ' Reached by indices 30 and 31, which use a fixed 3 regardless of diameter.
            Case Else
                Return 3
        End Select

    End Function
    ''' <summary>
    ''' Closes the dialog with DialogResult OK so the caller can tell it apart from Cancel.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes the dialog with DialogResult Cancel.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' RiempiCombo must run first so that the enabled state and selection of the diameter combo
    ''' match the new type before the coefficient is looked up.
    ''' </summary>
    Private Sub cmbTipo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipo.SelectedIndexChanged
        RiempiCombo()
        Calcola()

    End Sub

    ''' <summary>
    ''' Recomputes when the diameter range changes, including the change made inside RiempiCombo.
    ''' </summary>
    Private Sub cmbDiametro_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDiametro.SelectedIndexChanged
        Calcola()

    End Sub

    ''' <summary>
    ''' Recomputes when a different temperature is selected. Only TextBox1 changes, because the
    ''' chart always covers all temperatures.
    ''' </summary>
    Private Sub cmbT_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbT.SelectedIndexChanged
        Calcola()
    End Sub

    ''' <summary>
    ''' Only fills the combos. Computation waits for Shown through pEsci.
    ''' </summary>
    Private Sub frmPerditeLocalizzate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        initForm()
    End Sub

    Private Sub frmPerditeLocalizzate_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Must be cleared before the call below, or Calcola would return without updating TextBox1
        ' or the chart.
        pEsci = False
        Calcola()
    End Sub
End Class
