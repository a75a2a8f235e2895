' Lets the user pick a structure category, a subtype and an allowed thickness set from three
' chained combo boxes, then builds the resulting opaque structure, lists its materials and draws
' it. Setting SelectedIndex on each combo fires the next handler: the constructor selects the
' first category, which fills and selects the first subtype, which fills and selects the first
' thickness set. The thickness handler reads the adjustable range, shows U, Km and Y and calls
' Crea, which rebuilds Struttura and then calls Disegna. Struttura, ascendente and the range
' fields are the state these handlers share, and OK rebuilds Struttura once more before closing.
Imports System.Windows.Forms
Imports RensaTra
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Public Class frm_Progetta_CTIR15


    ''' <summary>
    ''' Lower and upper bound of the adjustable layer, parsed from the selected thickness set and
    ''' used only to configure NumericSpessore.
    ''' </summary>
    Private pMin As Double
    Private pMax As Double

    ''' <summary>
    ''' Passed only to Crea_COP; every other factory ignores it.
    ''' </summary>
    Public ascendente As Boolean

    ''' <summary>
    ''' Structure rebuilt on every Crea call, so after OK it holds the last build.
    ''' </summary>
    Public Struttura As Archivi.Elementi.Opaca

    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Selecting index 0 starts the handler chain that fills subtypes and thicknesses and
        ' builds the first structure; any error in filling or selecting is skipped so the form
        ' still opens.
        On Error Resume Next
        Archivi.Elementi.clCTI_r15.RiempiComboCategorie(Me.cmbTipologia)
        Me.cmbTipologia.SelectedIndex = 0
    End Sub

    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Character codes 46 and 44 are '.' and ','; either one is swapped for the program's
        ' decimal separator, so typing 2.5 or 2,5 gives the same text.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec()) Then
                e.KeyChar = Programma.Sep_Dec
            End If
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.Crea()
        ' Crea already warns when no thickness set is selected; returning here keeps the dialog
        ' open instead of closing with OK.
        If cmbSpessori.SelectedIndex = -1 Then Exit Sub
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmbSottoTipo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSottoTipo.SelectedIndexChanged
        On Error Resume Next

        ' The subtype's ListViewItem Tag carries its structure code.
        Dim cellaTipologia As Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA = CType(CType(cmbSottoTipo.SelectedItem, System.Windows.Forms.ListViewItem).Tag, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA)

        Me.cmbSpessori.Items.Clear()

        Dim spessori As New List(Of String)

        Archivi.Elementi.clCTI_r15.SpessoriAmmessi(cellaTipologia, spessori)

        For i As Integer = 0 To spessori.Count - 1
            ' The allowed sets come back with ';' between layers and are shown with '-', so
            ' "4;8/12;10" is listed as "4-8/12-10".
            Me.cmbSpessori.Items.Add(spessori(i).Replace(";", "-"))
        Next

        ' Selecting the first set fires cmbSpessori_SelectedIndexChanged, which builds and draws
        ' the structure.
        Me.cmbSpessori.SelectedIndex = 0

    End Sub

    Private Sub cmbTipologia_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipologia.SelectedIndexChanged
        ' Refilling the subtypes and selecting the first one cascades into a new thickness list
        ' and a new build.
        Archivi.Elementi.clCTI_r15.RiempiComboTipiInBaseACategoria(Me.cmbSottoTipo, CType(CType(cmbTipologia.SelectedItem, System.Windows.Forms.ListViewItem).Tag, Archivi.Elementi.clCTI_r15.E_CATEGORIA))
        Me.cmbSottoTipo.SelectedIndex = 0
    End Sub

    Private Sub PictureBox1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        ' Width and height minus one keep the right and bottom edges of the border inside the
        ' control.
        e.Graphics.DrawRectangle(System.Drawing.Pens.Silver, 0, 0, Me.PictureBox1.Width - 1, Me.PictureBox1.Height - 1)
    End Sub

    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericSpessore.ValueChanged
        Crea()
    End Sub

    Private Sub cmbSpessori_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSpessori.SelectedIndexChanged

        On Error Resume Next

        'Alimento le variabili pMin e pMax
        Dim spessoriStringa As String = cmbSpessori.SelectedItem.ToString

        ' A '/' marks the one layer whose thickness is adjustable; sets without it have fixed
        ' layers only.
        If spessoriStringa.Contains("/") Then

            '0-4-6-8/12-14-16-18-20

            ' 0-4-6-8

            Dim strati_min As String = spessoriStringa.Split("/")(0)

            '12-14-16-18-20

            Dim strati_max As String = spessoriStringa.Split("/")(1)

            Dim parti As String() = strati_min.Split("-")

            ' For "0-4-6-8/12-14-16-18-20" the part before '/' is "0-4-6-8" and its last value, 8,
            ' is the minimum; Val reads only '.' as a decimal point.
            pMin = Val(parti(parti.Length - 1))

            parti = strati_max.Split("-")

            ' The part after '/' is "12-14-16-18-20" and its first value, 12, is the maximum, so
            ' the layer ranges from 8 to 12.
            pMax = Val(parti(0))

            Me.NumericSpessore.Enabled = True
            ' Maximum is set before Minimum and Value last, so the value is placed after the range
            ' is in place; setting Value may fire ValueChanged and run Crea.
            Me.NumericSpessore.Maximum = pMax
            Me.NumericSpessore.Minimum = pMin
            Me.NumericSpessore.Value = pMin
            Me.NumericSpessore.Increment = 0.1

            ' With the example the label reads "(8.0 - 12.0)", formatted with the current culture.
            Me.lblSpessori.Text = "(" & pMin.ToString("0.0") & " - " & pMax.ToString("0.0") & ")"
            Me.lblSpessori.Visible = True
        Else
            ' Fixed sets disable the spinner; Crea then never reads its value.
            Me.NumericSpessore.Enabled = False
            Me.lblSpessori.Visible = False
        End If

        'Vediamo se trovo i valori di scambio
        Dim parametri As String = ""

        Dim cellaTipologia As TERMOLOG.Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA = CType(CType(cmbSottoTipo.SelectedItem, System.Windows.Forms.ListViewItem).Tag, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA)

        Select Case cellaTipologia

            Case Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MLP01, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MLP02, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MLP03
                ' The lookup key is the family prefix plus a two-digit index counted from the
                ' family's first code, so MLP02 gives "MLP02"; this relies on each family's codes
                ' being numbered consecutively.
                parametri = "MLP" & (cellaTipologia - Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MLP01 + 1).ToString("00")

            Case Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MPI01, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MPI02, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MPI03, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MPI04, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MPI05
                parametri = "MPI" & (cellaTipologia - Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MPI01 + 1).ToString("00")

            Case Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCO01, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCO02, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCO03, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCO04, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCO05
                parametri = "MCO" & (cellaTipologia - Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCO01 + 1).ToString("00")

            Case Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCV01, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCV02, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCV03, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCV04, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCV05, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCV06
                parametri = "MCV" & (cellaTipologia - Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCV01 + 1).ToString("00")

            Case Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MPF01, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MPF02, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MPF03, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MPF04
                parametri = "MPF" & (cellaTipologia - Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MPF01 + 1).ToString("00")

            Case Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.COP01, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.COP02, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.COP03, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.COP04, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.COP05
                parametri = "COP" & (cellaTipologia - Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.COP01 + 1).ToString("00")

            Case Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.CIN01, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.CIN02, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.CIN03, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.CIN04, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.CIN05
                parametri = "CIN" & (cellaTipologia - Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.CIN01 + 1).ToString("00")

            Case Else
                ' Any other code is counted from 23, so a code with value 23 gives "SOL01" and 24
                ' gives "SOL02".
                parametri = "SOL" & (cellaTipologia - 23 + 1).ToString("00")

        End Select

        ' The lookup takes the set back in its ';'-separated form.
        Dim spessori As String = cmbSpessori.SelectedItem.ToString.Replace("-", ";")

        Dim Km As Double
        Dim Y As Double
        Dim U As Double

        ' When the lookup succeeds, U, Km and Y are shown to three decimals; otherwise a row of
        ' question marks shows that no values were found.
        If Archivi.Elementi.clCTI_r15.GetValoriStruttura(parametri, spessori, U, Km, Y, Nothing) Then
            lblTitoloSpessori.Text = "U=" + U.ToString("0.000") + " - Km=" + Km.ToString("0.000") + " - Y=" + Y.ToString("0.000")
        Else
            lblTitoloSpessori.Text = "????????????????????????"
        End If

        Crea()

    End Sub

    Private Sub Crea()
        On Error Resume Next


        ' Also the guard OK_Button_Click relies on: with no set selected nothing is built and the
        ' message is shown.
        If cmbSpessori.SelectedIndex = -1 Then
            MsgBox(My.Resources.Seleziona_gli_spessori, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        Dim specificheSpessori As String = cmbSpessori.SelectedItem.ToString
        Dim numStrati() As String

        If specificheSpessori.Contains("/") Then
            ' Splitting on '-' leaves the adjustable layer as one token such as "8/12", which is
            ' replaced by the spinner value, so "20-8/12-30" with 9.5 becomes "20-9.5-30-".
            numStrati = specificheSpessori.Split("-")
            specificheSpessori = ""

            Dim i As Integer
            For i = 0 To numStrati.Length - 1
                If numStrati(i).Contains("/") Then
                    specificheSpessori = specificheSpessori + NumericSpessore.Value.ToString() + "-"
                Else
                    specificheSpessori = specificheSpessori + numStrati(i) + "-"
                End If
            Next
        Else
            ' Parentheses group layers joined with '+'; they are dropped and each group is summed,
            ' so "(4+4)-10" becomes "8-10-".
            specificheSpessori = specificheSpessori.Replace("(", "")
            specificheSpessori = specificheSpessori.Replace(")", "")
            numStrati = specificheSpessori.Split("-")
            specificheSpessori = ""

            Dim i As Integer
            For i = 0 To numStrati.Length - 1
                If numStrati(i).Contains("+") Then
                    Dim layer() As String
                    layer = Split(numStrati(i), "+")
                    Dim somma As Integer = 0
                    Dim j As Integer
                    For j = 0 To layer.Length - 1
                        ' Each part is converted from text and added to an Integer total.
                        somma = somma + layer(j)
                    Next
                    specificheSpessori = specificheSpessori + somma.ToString() + "-"
                Else
                    specificheSpessori = specificheSpessori + numStrati(i) + "-"
                End If

            Next

        End If

        ' Every branch appends a trailing '-', removed here so the factories get only layer
        ' values.
        If specificheSpessori.EndsWith("-") Then
            specificheSpessori = specificheSpessori.Substring(0, specificheSpessori.Length - 1)
        End If

        ' Dots from the list text become the program's decimal separator before the string reaches
        ' the factories.
        specificheSpessori = specificheSpessori.Replace(".", Programma.Sep_Dec)

        Dim cellaTipologia As TERMOLOG.Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA = CType(CType(cmbSottoTipo.SelectedItem, System.Windows.Forms.ListViewItem).Tag, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA)

        Select Case cellaTipologia
            Case Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MLP01, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MLP02, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MLP03
                ' Each family has its own factory; all receive the code, the database name and the
                ' joined thickness string.
                Struttura = Archivi.Elementi.clCTI_r15.Crea_MLP(cellaTipologia, Programma.Nome_db, specificheSpessori)

            Case Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MPI01, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MPI02, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MPI03, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MPI04, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MPI05
                Struttura = Archivi.Elementi.clCTI_r15.Crea_MPI(cellaTipologia, Programma.Nome_db, specificheSpessori)

            Case Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCO01, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCO02, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCO03, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCO04, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCO05
                Struttura = Archivi.Elementi.clCTI_r15.Crea_MCO(cellaTipologia, Programma.Nome_db, specificheSpessori)

            Case Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCV01, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCV02, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCV03, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCV04, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCV05, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MCV06
                Struttura = Archivi.Elementi.clCTI_r15.Crea_MCV(cellaTipologia, Programma.Nome_db, specificheSpessori)

            Case Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MPF01, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MPF02, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MPF03, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.MPF04
                Struttura = Archivi.Elementi.clCTI_r15.Crea_MPF(cellaTipologia, Programma.Nome_db, specificheSpessori)

            Case Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.COP01, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.COP02, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.COP03, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.COP04, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.COP05
                ' Only the COP family takes the ascendente flag.
                Struttura = Archivi.Elementi.clCTI_r15.Crea_COP(cellaTipologia, Programma.Nome_db, specificheSpessori, Me.ascendente)

            Case Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.CIN01, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.CIN02, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.CIN03, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.CIN04, Archivi.Elementi.clCTI_r15.E_CODICE_STRUTTURA.CIN05
                Struttura = Archivi.Elementi.clCTI_r15.Crea_CIN(cellaTipologia, Programma.Nome_db, specificheSpessori)

            Case Else

                ' Every code outside the listed families is built by Crea_SOL with its flag set to
                ' False.
                Struttura = Archivi.Elementi.clCTI_r15.Crea_SOL(cellaTipologia, Programma.Nome_db, specificheSpessori, False)

        End Select

        ' The enum name, such as "MPI03", becomes the structure's code.
        Struttura.Codice = cellaTipologia.ToString

        Me.gridMateriali.Mostra(Struttura.Materiali)

        Me.lblTotale.Text = "Spessore totale della struttura [mm]: " + Struttura.Spessore.ToString("N2")
        ' The total label is right-aligned under the grid: with the grid ending at x 400 and a
        ' label 250 wide, it starts at x 150, just below the grid's bottom edge.
        Me.lblTotale.Location = New Point(Me.gridMateriali.Right - lblTotale.Width, Me.gridMateriali.Bottom)

        Me.Disegna()

    End Sub

    Private Sub Disegna()
        On Error Resume Next

        Dim w, h As Single
        w = PictureBox1.Width
        h = PictureBox1.Height

        ' The bitmap matches the PictureBox size, so the drawing fills the whole rectangle passed
        ' to the drawer.
        Dim bmp As New Bitmap(w, h, System.Drawing.Imaging.PixelFormat.Format24bppRgb)

        Dim g As Graphics = Graphics.FromImage(bmp)

        g.Clear(Color.White)

        Dim disegnatore As New Archivi.Draw.DrawOpaca(Struttura)
        disegnatore.DrawFreccia = False
        disegnatore.Ghost = False
        disegnatore.NoFill = False
        disegnatore.Distanziatore = False
        disegnatore.Colore = Color.FromArgb(32, 32, 32)
        disegnatore.OverRideColor = False
        ' Draws Struttura with arrow, ghost, spacer and color override turned off and a fixed dark
        ' grey.
        disegnatore.Disegna(g, New Rectangle(0, 0, w, h), 0.75, False, False)
        g.Dispose()

        PictureBox1.SizeMode = PictureBoxSizeMode.CenterImage
        Dim vecchia As Image = PictureBox1.Image
        PictureBox1.Image = bmp
        ' The old image is disposed only after the new one is assigned, so the PictureBox never
        ' paints a disposed image, and each redraw frees the previous bitmap.
        If vecchia IsNot Nothing Then vecchia.Dispose()


    End Sub

End Class
