' A user control that shows one opaque structure from the wizard as a check box, a drawn
' cross-section and four rows, each pairing a verso with a total thickness. New_Load must run
' first: it stores the structure in the shared Struttura field and prepares the grid, combos,
' thickness boxes and preview. Checking the box enables the verso rows and gives row 1 a default
' verso. Controlla confirms a checked structure that has no verso, and GetStruttureSelezionate
' turns each distinct filled row into a clone carrying that verso and its editable-layer
' thickness.
Imports TERMOLOG

Public Class ctrStrutture_Wizard_Struttura

    ''' <summary>
    ''' Template structure, set only by New_Load and Nothing before it. Each selected row is built
    ''' from a clone of it, and GetSpessore, GetOpaca and Controlla all read it.
    ''' </summary>
    Private Struttura As Archivi.Elementi.clWizardStrutture_Opaca

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        InitForm()

    End Sub

    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(False)> _
    <System.ComponentModel.Description("Indica se la strutture è stata selezionata.")> _
    Public Property Selezionata As Boolean
        Get
            Return chkStruttura.Checked
        End Get
        Set(ByVal value As Boolean)
            chkStruttura.Checked = value
        End Set
    End Property

#Region "INIT - LOAD"

    ''' <summary>
    ''' Runs once from the constructor. Because of On Error Resume Next, a step that fails is
    ''' skipped and the following steps still run.
    ''' </summary>
    Private Sub InitForm()
        On Error Resume Next

        chkStruttura.Checked = False


        CtrGrigliaMateriali1.ShowColumnHeaders = False
        CtrGrigliaMateriali1.ShowUnitaMisura = True

        ' The rows stay disabled until the box is checked; chkStruttura_CheckedChanged keeps the
        ' panel in step with the check box.
        PanelVerso.Enabled = False

        ' Index 0 is the empty "no verso" entry. Indices 1 to 5 must keep this order,
        ' because InitCmbVersoe and GetVerso rely on the same numbers.
        Dim lEls() As String = {String.Empty, _
                                Archivi.ClGlobal.VERSO_DaEnumAStringa(Archivi.ClGlobal.E_VERSO.ESTERNO), _
                                Archivi.ClGlobal.VERSO_DaEnumAStringa(Archivi.ClGlobal.E_VERSO.TERRENO), _
                                Archivi.ClGlobal.VERSO_DaEnumAStringa(Archivi.ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE), _
                                Archivi.ClGlobal.VERSO_DaEnumAStringa(Archivi.ClGlobal.E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO), _
                                Archivi.ClGlobal.VERSO_DaEnumAStringa(Archivi.ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA)}
        ' All four combos get the same array, so one index means the same verso in every row.
        cmbVerso1.Items.AddRange(lEls)
        cmbVerso2.Items.AddRange(lEls)
        cmbVerso3.Items.AddRange(lEls)
        cmbVerso4.Items.AddRange(lEls)

        ' One decimal place matches the N1 format used in the duplicate key in
        ' GetStruttureSelezionate.
        txtS1.DecimalPlaces = 1
        txtS1.Increment = 1
        txtS2.DecimalPlaces = 1
        txtS2.Increment = 1
        txtS3.DecimalPlaces = 1
        txtS3.Increment = 1
        txtS4.DecimalPlaces = 1
        txtS4.Increment = 1

    End Sub

    ''' <summary>
    ''' Collects the combo indices of the versos that the structure code does not permit. The same
    ''' list object is then assigned to all four combos. For example, if only TERRENO is refused,
    ''' the list is {2}, and that entry is disabled in every row.
    ''' </summary>
    Private Sub InitCmbVersoe(ByVal codice As Archivi.Elementi.clWizardStrutture_Opaca.CODICE_STRUTTURA)
        On Error Resume Next
        Dim lst As New List(Of Integer)

        If Not Archivi.Elementi.clWizardStrutture_Opaca.PermetteVerso(codice, Archivi.ClGlobal.E_VERSO.ESTERNO) Then
            lst.Add(1)
        End If
        If Not Archivi.Elementi.clWizardStrutture_Opaca.PermetteVerso(codice, Archivi.ClGlobal.E_VERSO.TERRENO) Then
            lst.Add(2)
        End If
        If Not Archivi.Elementi.clWizardStrutture_Opaca.PermetteVerso(codice, Archivi.ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE) Then
            lst.Add(3)
        End If
        If Not Archivi.Elementi.clWizardStrutture_Opaca.PermetteVerso(codice, Archivi.ClGlobal.E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO) Then
            lst.Add(4)
        End If
        If Not Archivi.Elementi.clWizardStrutture_Opaca.PermetteVerso(codice, Archivi.ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA) Then
            lst.Add(5)
        End If

        cmbVerso1.DisabledItems = lst
        cmbVerso2.DisabledItems = lst
        cmbVerso3.DisabledItems = lst
        cmbVerso4.DisabledItems = lst
    End Sub

    ''' <summary>
    ''' The boxes hold the whole structure thickness, not the editable layer. The bounds are shared
    ''' by all four rows, and each box starts at the template thickness.
    ''' </summary>
    Private Sub InitTxtSpessore(ByVal struttura As Archivi.Elementi.clWizardStrutture_Opaca)
        On Error Resume Next

        Dim SpessoreDefault As Single = struttura.Spessore
        ' At this minimum, GetSpessore gives the editable layer exactly 20. For example, with a
        ' thickness of 300 and a layer of 100, the minimum is 220. If the layer is already under
        ' 20, the minimum would exceed the default, so it drops to the default.
        Dim SpessoreMin As Double = SpessoreDefault - struttura.SpessoreMaterialeModificabile + 20
        If SpessoreDefault < SpessoreMin Then
            SpessoreMin = SpessoreDefault
        End If

        ' The upper bound is 1000 unless the template is already thicker, in which case the
        ' template thickness becomes the bound.
        Dim SpessoreMax As Single = 1000
        If SpessoreDefault > SpessoreMax Then
            SpessoreMax = SpessoreDefault
        End If

        ' Minimum and Maximum are set before Value, so that the default falls inside the new
        ' range.
        txtS1.Minimum = SpessoreMin
        txtS1.Maximum = SpessoreMax
        txtS1.Value = SpessoreDefault

        txtS2.Minimum = SpessoreMin
        txtS2.Maximum = SpessoreMax
        txtS2.Value = SpessoreDefault

        txtS3.Minimum = SpessoreMin
        txtS3.Maximum = SpessoreMax
        txtS3.Value = SpessoreDefault

        txtS4.Minimum = SpessoreMin
        txtS4.Maximum = SpessoreMax
        txtS4.Value = SpessoreDefault
    End Sub

    ''' <summary>
    ''' Order matters: Struttura must be stored before Disegna, because GetOpaca reads it. The
    ''' disabled versos must also be set before the user checks the box, so that the automatic pick
    ''' skips them.
    ''' </summary>
    Public Sub New_Load(ByVal struttura As Archivi.Elementi.clWizardStrutture_Opaca)
        On Error Resume Next

        Me.Struttura = struttura
        ' The label reads "code - name", the same pair that Controlla shows in its message.
        chkStruttura.Text = String.Format("{0} - {1}", struttura.CodiceToString, struttura.Nome)

        CtrGrigliaMateriali1.Mostra(struttura.Materiali)
        InitCmbVersoe(struttura.Codice)
        InitTxtSpessore(struttura)

        Disegna()

    End Sub

#End Region

    ''' <summary>
    ''' Returns True when the structure is unselected or has at least one verso. Otherwise the
    ''' user is asked whether to go on.
    ''' </summary>
    Public Function Controlla() As Boolean
        On Error Resume Next

        If Not Selezionata Then
            Return True
        End If

        If cmbVerso1.SelectedIndex > 0 Then
            Return True
        End If
        If cmbVerso2.SelectedIndex > 0 Then
            Return True
        End If
        If cmbVerso3.SelectedIndex > 0 Then
            Return True
        End If
        If cmbVerso4.SelectedIndex > 0 Then
            Return True
        End If

        ' This point is reached only when the structure is checked and all four rows are still on
        ' the empty entry at index 0.
        Dim msg As String = String.Empty
        msg = String.Format("Hai selezionato la struttura [{0} - {1}] ma non hai specificato nessun verso.", Struttura.CodiceToString, Struttura.Nome) & vbCrLf & _
            "Proseguendo la struttura verrà ignorata in fase di creazione." & vbCrLf & _
            "Vuoi proseguire?"
        Using frm As New RensaTra.Controlli.LogicalMsgBox(msg, RensaTra.Controlli.LogicalMsgBox.E_TipoBottoni.YESNO)
            ' An OK result counts as yes. Unchecking the structure then makes
            ' GetStruttureSelezionate return nothing for this control, which matches what the
            ' message promises.
            If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Selezionata = False
                Return True
            End If
        End Using

        ' Returned when the user declines, and the structure stays checked.
        Return False
    End Function

    ''' <summary>
    ''' Returns an empty list when the structure is unchecked. Rows are read in order 1 to 4, rows
    ''' on index 0 are skipped, and each distinct pair of verso and thickness yields one clone.
    ''' </summary>
    Public Function GetStruttureSelezionate() As List(Of Archivi.Elementi.clWizardStrutture_Opaca)
        On Error Resume Next

        Dim l As New List(Of Archivi.Elementi.clWizardStrutture_Opaca)

        If Selezionata Then
            Dim lstSelezionati As New List(Of String)
            Dim appo As String = String.Empty
            If cmbVerso1.SelectedIndex > 0 Then
                ' The key combines the verso index with the thickness at one decimal, for
                ' example "2|300.0". Rows repeating an verso and thickness already taken add
                ' no second copy.
                appo = cmbVerso1.SelectedIndex & "|" & txtS1.Value.ToString("N1")
                If Not lstSelezionati.Contains(appo) Then
                    l.Add(GetStrutturaSelezionata(GetVerso(cmbVerso1), GetSpessore(txtS1)))
                    lstSelezionati.Add(appo)
                End If
            End If
            If cmbVerso2.SelectedIndex > 0 Then
                appo = cmbVerso2.SelectedIndex & "|" & txtS2.Value.ToString("N1")
                If Not lstSelezionati.Contains(appo) Then
                    l.Add(GetStrutturaSelezionata(GetVerso(cmbVerso2), GetSpessore(txtS2)))
                    lstSelezionati.Add(appo)
                End If
            End If
            If cmbVerso3.SelectedIndex > 0 Then
                appo = cmbVerso3.SelectedIndex & "|" & txtS3.Value.ToString("N1")
                If Not lstSelezionati.Contains(appo) Then
                    l.Add(GetStrutturaSelezionata(GetVerso(cmbVerso3), GetSpessore(txtS3)))
                    lstSelezionati.Add(appo)
                End If
            End If
            If cmbVerso4.SelectedIndex > 0 Then
                appo = cmbVerso4.SelectedIndex & "|" & txtS4.Value.ToString("N1")
                If Not lstSelezionati.Contains(appo) Then
                    l.Add(GetStrutturaSelezionata(GetVerso(cmbVerso4), GetSpessore(txtS4)))
                    lstSelezionati.Add(appo)
                End If
            End If
        End If

        Return l

    End Function

    ''' <summary>
    ''' Builds one output structure from a clone of the template, setting its verso and applying the
    ''' editable-layer thickness that GetSpessore computed.
    ''' </summary>
    Private Function GetStrutturaSelezionata(ByVal verso As Archivi.ClGlobal.E_VERSO, ByVal spessore As Single) As Archivi.Elementi.clWizardStrutture_Opaca
        On Error Resume Next

        Dim Struttura As Archivi.Elementi.clWizardStrutture_Opaca = Me.Struttura.Clone
        Struttura.Verso = verso

        ' For SOTTOTETTO_3A the given value is not stored as the editable layer. It is averaged
        ' with the last material's thickness, and the result goes to both the first and the last
        ' material. For example, 40 and 20 give 30.0 for both layers.
        If Struttura.Codice = Archivi.Elementi.clWizardStrutture_Opaca.CODICE_STRUTTURA.SOTTOTETTO_3A Then
            spessore = Math.Round((spessore + Struttura.Materiali(Struttura.Materiali.Count - 1).Spessore) / 2, 1)
            Struttura.Materiali(0).Spessore = spessore
            Struttura.Materiali(Struttura.Materiali.Count - 1).Spessore = spessore
        Else
            Struttura.SpessoreMaterialeModificabile = spessore
        End If

        Return Struttura
    End Function

    ''' <summary>
    ''' Maps a combo index to its verso using the order built in InitForm. Index 0, any other index
    ''' or a missing combo falls back to ESTERNO, but callers pass only rows whose index is above 0.
    ''' </summary>
    Private Function GetVerso(ByVal cmb As RensaTra.Controlli.LogicalComboBox) As Archivi.ClGlobal.E_VERSO
        On Error Resume Next

        If Not cmb Is Nothing Then
            Select Case cmb.SelectedIndex
                Case 1
                    Return Archivi.ClGlobal.E_VERSO.ESTERNO
                Case 2
                    Return Archivi.ClGlobal.E_VERSO.TERRENO
                Case 3
                    Return Archivi.ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE
                Case 4
                    Return Archivi.ClGlobal.E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO
                Case 5
                    Return Archivi.ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA
            End Select
        End If

        Return Archivi.ClGlobal.E_VERSO.ESTERNO
    End Function

    ''' <summary>
    ''' Converts the total thickness in the box into the editable-layer thickness: layer =
    ''' SpessoreMaterialeModificabile - (Spessore - box value). For example, with a thickness of
    ''' 300, a layer of 100 and a box value of 350, the difference is -50 and the layer is 150.
    ''' </summary>
    Private Function GetSpessore(ByVal txt As NumericUpDown) As Single
        On Error Resume Next

        If txt Is Nothing Then
            Return 0
        End If

        Dim diff As Single = Struttura.Spessore - CSng(txt.Value)
        Return Struttura.SpessoreMaterialeModificabile - diff

    End Function

    ''' <summary>
    ''' Builds an Opaca with the template's name, type and materials, used only as the input for
    ''' drawing the preview.
    ''' </summary>
    Private Function GetOpaca() As Archivi.Elementi.Opaca
        On Error Resume Next

        If Struttura Is Nothing Then
            Return Nothing
        End If

        Dim opac As New Archivi.Elementi.Opaca

        With opac
            .Nome = Struttura.Nome
            .SetTipo(Struttura.Tipo)
            .Materiali = Struttura.Materiali
        End With

        Return opac
    End Function


    ''' <summary>
    ''' Draws the template once, into a bitmap the size of the picture box with a white background.
    ''' It is called only from New_Load, so changing a thickness box does not redraw the preview.
    ''' </summary>
    Private Sub Disegna()
        On Error Resume Next

        Dim h As Single
        Dim w As Single = PictureBox1.Width
        h = PictureBox1.Height

        Dim i As New Bitmap(CInt(w), CInt(h), System.Drawing.Imaging.PixelFormat.Format24bppRgb)
        Dim g As Graphics = Graphics.FromImage(i)
        g.Clear(Color.White)

        Dim Disegno As New Archivi.Draw.DrawOpaca(GetOpaca)
        With Disegno
            .DrawFreccia = False
            .Ghost = False
            .NoFill = False
            .Distanziatore = False
            .Colore = Color.FromArgb(32, 32, 32)
            .OverRideColor = False
        End With
        Disegno.Disegna(g, New Rectangle(0, 0, CInt(w), CInt(h)), 0.9F, False, False)
        ' Only the Graphics object is released here. The bitmap stays in use as the picture box
        ' image.
        g.Dispose()

        PictureBox1.SizeMode = PictureBoxSizeMode.CenterImage
        PictureBox1.Image = i

    End Sub

    ''' <summary>
    ''' Also fires when Selezionata is set from code, so a programmatic check gets the same default
    ''' verso as a click.
    ''' </summary>
    Private Sub chkStruttura_CheckedChanged(sender As Object, e As EventArgs) Handles chkStruttura.CheckedChanged
        PanelVerso.Enabled = chkStruttura.Checked
        If chkStruttura.Checked Then
            ' An existing choice in row 1 is kept. Only an empty row 1 receives the default.
            If cmbVerso1.SelectedIndex > 0 Then
                Exit Sub
            End If
            ' Picks the first enabled verso, skipping the empty entry. If every verso
            ' is disabled, nothing is selected.
            For i As Integer = 1 To cmbVerso1.Items.Count - 1
                If cmbVerso1.DisabledItems.Contains(i) Then
                    Continue For
                End If
                cmbVerso1.SelectedIndex = i
                Exit For
            Next
        End If
    End Sub

    ''' <summary>
    ''' Draws a one-pixel silver frame. The -1 keeps the right and bottom edges on visible pixels.
    ''' </summary>
    Private Sub PictureBox1_Paint(sender As Object, e As PaintEventArgs) Handles PictureBox1.Paint
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, PictureBox1.Width - 1, PictureBox1.Height - 1)
    End Sub

End Class
