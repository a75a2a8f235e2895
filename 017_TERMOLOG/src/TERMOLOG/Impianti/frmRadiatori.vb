' Lets the user edit, for each radiator of one room, its load percentage and its increase
' percentage, and shows the total of the load percentages. The constructor sets up a three-column
' grid. Load fills the combo with the rooms of the given level and selects the current room, which
' raises SelectedIndexChanged. That handler saves the grid through Registra, switches the room and
' rebuilds the grid with Mostra, which appends a total row filled by Calcola. OK saves the last
' edits; Cancel does not save again, but edits already saved on earlier room changes stay in the
' plant object.
Namespace TERMOLOG.Impianti
Public Class frmRadiatori
    Inherits RensaTra.LogicalForm

    Private pEsci As Boolean
    Private pGUIDLivello As String
    Private pGUIDLocale As String
    ''' <summary>
    ''' Registra writes straight into the radiator objects held in this plant's collOggetti.
    ''' </summary>
    Private pImpianto As TERMOLOG.Archivi.clImpianto2

    Sub New(ByVal lImpianto As TERMOLOG.Archivi.clImpianto2, ByVal Loguidlocale As String, ByVal ILguidLivello As String)

        ' With Resume Next, a failing setup step is skipped and the remaining steps still run.
        On Error Resume Next

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        pGUIDLocale = Loguidlocale
        pImpianto = lImpianto
        pGUIDLivello = ILguidLivello
        gridRisultati.ListBoxSelectionMode = SelectionMode.One
        gridRisultati.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        TERMOLOG.Strumenti.Griglia.initGriglia(gridRisultati, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        TERMOLOG.Strumenti.Griglia.PulisciGriglia(gridRisultati)
        gridRisultati.ColCount = 3
        gridRisultati.Properties.RowHeaders = False
        ' Column 1 takes the width left over after the two 100-pixel number columns and a further
        ' 26 pixels.
        gridRisultati.ColWidths(1) = gridRisultati.Width - 26 - 200
        gridRisultati.ColWidths(2) = 100
        gridRisultati.ColWidths(3) = 100
        gridRisultati(0, 1).Text = "Radiatore"
        gridRisultati(0, 2).Text = "% carico"
        gridRisultati(0, 3).Text = "% maggior."

    End Sub

    Public Property GUIDLivello() As String
        Get
            Return pGUIDLivello
        End Get
        Set(ByVal Value As String)
            pGUIDLivello = Value
        End Set
    End Property

    Public Property GUIDLocale() As String
        Get
            Return pGUIDLocale
        End Get
        Set(ByVal Value As String)
            pGUIDLocale = Value
        End Set
    End Property

    Public Property Impianto() As TERMOLOG.Archivi.clImpianto2
        Get
            Return pImpianto
        End Get
        Set(ByVal value As TERMOLOG.Archivi.clImpianto2)
            pImpianto = value
        End Set
    End Property

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        On Error Resume Next

        ' Saves before closing so that the last edits of the current room reach the radiator
        ' objects.
        Call Registra()

        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' Runs only the designer setup, so the grid layout and the plant, room and level fields stay
    ''' unset.
    ''' </summary>
    Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

    End Sub

    Public Sub Mostra()

        On Error Resume Next

        ' Row 0 is the header, so a RowCount of 0 clears every data row before the refill.
        gridRisultati.RowCount = 0

        For i As Integer = 0 To pImpianto.collOggetti.Count - 1
            If pImpianto.collOggetti(i).TipoOggetto = TERMOLOG.Archivi.clClasseBase.E_TIPO_OGGETTO.Radiatore Then
                If CType(pImpianto.collOggetti(i), TERMOLOG.Archivi.clRadiatore).GUID_Locale = Me.GUIDLocale Then
                    With CType(pImpianto.collOggetti(i), TERMOLOG.Archivi.clRadiatore)
                        gridRisultati.RowCount = gridRisultati.RowCount + 1
                        gridRisultati(gridRisultati.RowCount, 1).Text = .codice
                        ' Values are shown with their stored precision, and Registra writes the
                        ' shown text back.
                        gridRisultati(gridRisultati.RowCount, 2).Text = .Percentuale.ToString()
                        gridRisultati(gridRisultati.RowCount, 3).Text = .Maggiorazione.ToString()
                        ' The Tag keeps the radiator's index in collOggetti, and Registra uses it
                        ' to find the object to update.
                        gridRisultati(gridRisultati.RowCount, 1).Tag = i
                    End With
                End If
            End If
        Next

        If gridRisultati.RowCount > 0 Then
            ' One extra row holds the total, and the loops in Calcola and Registra stop before it.
            ' For example, two radiators fill rows 1 and 2, and the total goes in row 3.
            gridRisultati.RowCount = gridRisultati.RowCount + 1
            Call Calcola()
        Else
            ' When the room has no radiators, the grid stays empty and the form closes after the
            ' notice.
            MsgBox(My.Resources.Nessun_radiatore_è_associato_a, MsgBoxStyle.Information, My.Resources.Attenzione0)
            Me.Close()
        End If

    End Sub

    Private Sub frmRadiatori_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        On Error Resume Next

        gridRisultati.RowCount = 0
        ' pEsci is true only while the combo is being filled. Setting SelectedIndex below raises
        ' SelectedIndexChanged, which saves the grid and shows the matched room.
        pEsci = True
        For i As Integer = 0 To pImpianto.collLocali.Count - 1
            If pImpianto.collLocali(i).GUIDLivello = pGUIDLivello Then
                ComboBox1.Items.Add(pImpianto.collLocali(i))
                If pImpianto.collLocali(i).GUID = pGUIDLocale Then
                    ComboBox1.SelectedIndex = ComboBox1.Items.Count - 1
                End If
            End If
        Next
        ComboBox1.DisplayMember = "NomeLocale"
        pEsci = False

    End Sub

    Sub Calcola()

        On Error Resume Next

        gridRisultati.ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Dim Calc As Single
        ' Adds up column 2 over the radiator rows only and skips non-numeric text. For example, 60
        ' and 45.4 give 105.4, which the "0" format shows as "105 %".
        For i As Integer = 1 To gridRisultati.RowCount - 1
            If IsNumeric(gridRisultati(i, 2).Text) Then Calc = Calc + gridRisultati(i, 2).Text
        Next
        ' The Static cell type makes the name column and the total row display-only, so only
        ' columns 2 and 3 of radiator rows can be edited.
        gridRisultati.ColStyles(1).CellType = "Static"
        gridRisultati(gridRisultati.RowCount, 2).CellType = "Static"
        gridRisultati(gridRisultati.RowCount, 3).CellType = "Static"

        gridRisultati(gridRisultati.RowCount, 1).Text = My.Resources.TOTALE
        gridRisultati(gridRisultati.RowCount, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        gridRisultati(gridRisultati.RowCount, 2).Text = Calc.ToString("0") + " %"
        gridRisultati.RowStyles(gridRisultati.RowCount).Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle), Color.Black, CType(4, Syncfusion.Windows.Forms.Grid.GridBorderWeight))

    End Sub

    Sub Registra()

        On Error Resume Next

        Dim Riga As Integer

        For i As Integer = 1 To gridRisultati.RowCount - 1
            ' Reads the collOggetti index stored by Mostra; a negative index skips the row.
            Riga = gridRisultati(i, 1).Tag
            If Riga >= 0 Then
                ' Only numeric text is written back, so an empty or non-numeric cell leaves the
                ' stored value unchanged.
                If IsNumeric(gridRisultati(i, 2).Text) Then CType(pImpianto.collOggetti(Riga), TERMOLOG.Archivi.clRadiatore).Percentuale = gridRisultati(i, 2).Text
                If IsNumeric(gridRisultati(i, 3).Text) Then CType(pImpianto.collOggetti(Riga), TERMOLOG.Archivi.clRadiatore).Maggiorazione = gridRisultati(i, 3).Text
            End If
        Next

    End Sub

    Private Sub gridRisultati_CurrentCellEditingComplete(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gridRisultati.CurrentCellEditingComplete

        ' Recomputes the total after each cell edit without saving; edits reach the radiator
        ' objects only through Registra.
        Call Calcola()

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged

        On Error Resume Next

        ' Registra must run before GUIDLocale changes, because the grid still shows the rows of
        ' the previous room. Mostra then rebuilds the grid for the new room.
        Call Registra()

        Me.GUIDLocale = CType(ComboBox1.SelectedItem, TERMOLOG.Archivi.clLocaleImpianti).GUID

        Call Mostra()
    End Sub

    Private Sub frmRadiatori_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        On Error Resume Next

        If pEsci Then Exit Sub
        ' If no room in the combo matched pGUIDLocale, SelectedIndexChanged never ran and the grid
        ' is still empty, so the form closes with the same notice that Mostra gives.
        If gridRisultati.RowCount = 0 Then
            MsgBox(My.Resources.Nessun_radiatore_è_associato_a, MsgBoxStyle.Information, My.Resources.Attenzione0)
            Me.Close()
        End If

    End Sub
End Class
End Namespace
