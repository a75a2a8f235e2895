' A user control that lists each zone of the building's units in a grid with two terminal values,
' read from and written back to the shared Terminali collection. New_Load fills the grid from
' either one "-" entry that applies to every zone or one entry per zone GUID. Registra writes back
' a single "-" entry when all rows match, or else a per-zone collection. Terminali must be
' assigned before New_Load runs.
Imports TERMOLOG.Strumenti
Imports Syncfusion.Drawing

Public Class ctrWizardImpianti_TerminaliSuZone

    Public Terminali As clWizardImpianti_TerminaliDiGeneratore

    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initform()
    End Sub

    Private Sub initform()
        On Error Resume Next

        cmbTerminali.Items.Add("Terminali uguali in ogni zona")
        cmbTerminali.Items.Add("Terminali diversi per zona")
        cmbTerminali.SelectedIndex = 0

        ' Setting SelectedIndex in code does not raise SelectionChangeCommitted, so the height for
        ' the first option is applied here directly.
        Me.Height = PanelTerminali.Height

        InitGrid()

    End Sub

    Private Sub InitGrid()
        On Error Resume Next

        griglia.BeginUpdate()
        initGriglia(griglia, Me.BackColor, New BrushInfo(Color.FromArgb(213, 220, 226)))
        PulisciGriglia(griglia)
        griglia.ColCount = 3
        ' Starting with no rows lets New_Load grow RowCount one row at a time.
        griglia.RowCount = 0
        griglia(0, 1).Text = "Zona"
        griglia(0, 2).Text = "Terminale 1"
        griglia(0, 3).Text = "Terminale 2"

        ' Terminal columns keep a fixed width, and resizeColonne gives the zone column whatever is
        ' left.
        griglia.SetColWidth(2, 3, 100)

        resizeColonne()

        griglia.EndUpdate()

    End Sub

    Private Sub New_Load()
        On Error Resume Next

        Dim term_edificio As clWizardImpianti_TerminaleDiGeneratore = Nothing
        ' When a "-" entry exists, term_edificio keeps that value and every zone row shows the
        ' same pair.
        Dim uguali As Boolean = Terminali.TryGetTerminale("-", term_edificio)

        Dim j As Integer = 1

        griglia.BeginUpdate()

        For Each uiedificio As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In TERMOLOG.Archivi.ClGlobal.edificio.UnitàImmobiliari

            For i_zona As Integer = 1 To TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone
                Dim zona = TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(i_zona)

                ' A zone is listed under the unit whose GUID it carries, so rows follow unit
                ' order.
                If zona.GUIDUI_ZR = uiedificio.GUID Then

                    ' A zone with no entry of its own gets no row, so RowCount grows only after
                    ' the lookup, as j does.
                    If Not uguali AndAlso Not Terminali.TryGetTerminale(zona.GUIDZona, term_edificio) Then
                        Continue For
                    End If

                    griglia.RowCount = j

                    griglia(j, 1).Text = zona.Nome
                    griglia(j, 2).Text = term_edificio.T1.ToString
                    griglia(j, 3).Text = term_edificio.T2.ToString

                    ' Registra reads the Tags, not the Text, so these hold the raw GUID and
                    ' terminal values.
                    griglia(j, 1).Tag = zona.GUIDZona
                    griglia(j, 2).Tag = term_edificio.T1
                    griglia(j, 3).Tag = term_edificio.T2

                    j += 1

                End If

            Next

        Next


        griglia.EndUpdate()

        resizeColonne()

    End Sub

    Private Sub Registra()
        On Error Resume Next

        Dim uguali As Boolean = True

        Dim terminale_zone As New clWizardImpianti_TerminaliDiGeneratore

        For i As Integer = 1 To griglia.RowCount
            ' Every row is compared with row 1, so uguali stays True only if all first terminals
            ' are the same.
            If Not griglia(i, 2).Tag = griglia(1, 2).Tag Then
                uguali = False
            End If
            ' For example, two rows with the same T1 and T2 assente collapse into one "-" entry.
            If Not griglia(i, 3).Tag = clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.assente Then
                uguali = False
            End If

            terminale_zone.Add(New clWizardImpianti_TerminaleDiGeneratore(CStr(griglia(i, 1).Tag), griglia(i, 2).Tag, griglia(i, 3).Tag))
        Next
        If uguali Then
            Terminali.Clear()
            Terminali.Add(New clWizardImpianti_TerminaleDiGeneratore("-", griglia(1, 2).Tag, clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.assente))

        Else
            ' The reference is replaced, so any other holder of the old collection keeps its old
            ' contents.
            Terminali = terminale_zone

        End If

    End Sub

    Private Sub resizeColonne()
        On Error Resume Next

        ' For example, width 500, scrollbar 17 and two 100-wide columns leave 283 for column 1.
        Dim largh As Single = griglia.Width
        largh -= SystemInformation.VerticalScrollBarWidth
        largh -= griglia.ColWidths(2)
        largh -= griglia.ColWidths(3)

        griglia.ColWidths(1) = CInt(largh)

    End Sub

    Private Sub cmbTerminali_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbTerminali.SelectionChangeCommitted
        ' Only visibility and height change here; Terminali is left untouched.
        Select Case cmbTerminali.SelectedIndex
            Case 0
                griglia.Visible = False
                Me.Height = PanelTerminali.Height
            Case 1
                griglia.Visible = True
                Me.Height = PanelTerminali.Height + griglia.Height

        End Select
    End Sub


End Class
