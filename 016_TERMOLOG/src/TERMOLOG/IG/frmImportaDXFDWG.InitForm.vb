' A wizard form for picking a DXF or DWG drawing, restoring the layer choices saved for that
' drawing, and checking the drawing's extent before the wizard moves on. The full path of the
' chosen drawing lives in Label3.Tag, which Sfoglia and Duplica set and which the Load, Shown and
' Next handlers read. The constructor runs InitForm. Load removes WizardPage2 and passes any
' preset path to Analizza. Shown then either opens the file picker or reloads settings from a text
' file named after the drawing. ButtonX1 and ButtonX2 act as an exclusive pair that adds or
' removes WizardPage2 and shows or hides the import controls.
Imports System.ComponentModel
Imports System.IO
Imports DevComponents.DotNetBar.Controls
Imports RensaTra
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Involucro
Imports TERMOLOG.Strumenti
Imports WW.Cad.Drawing
Imports WW.Cad.IO
Imports WW.Cad.Model
Imports WW.Math
Imports Path = System.IO.Path

Namespace TERMOLOG.IG
Partial Public Class frmImportaDXFDWG
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Set from the constructor argument in InitForm; a non-empty value starts the form with
    ''' chklayer checked.
    ''' </summary>
    Private Property pNomeLayer As String = ""
    Friend WithEvents SuperToolTip1 As Syncfusion.Windows.Forms.Tools.SuperToolTip = New Syncfusion.Windows.Forms.Tools.SuperToolTip
    Public Property LayerAccesi As New List(Of String)
    Public Property LeZone As New List(Of Tuple(Of Integer, String))



    ''' <summary>
    ''' Label3.Tag always keeps the full path, while Label3.Text may show a shortened form;
    ''' cancelling the dialog leaves both unchanged and skips Analizza.
    ''' </summary>
    Private Sub Sfoglia()
        On Error Resume Next
        OpenFileDialog1.Title = My.Resources.Resources.Seleziona_un_disegno_DXF_DWG
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = Programma.FiltroDXF("Disegno CAD")
        OpenFileDialog1.CheckFileExists = True
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Label3.Text = OpenFileDialog1.FileName
            Label3.Tag = OpenFileDialog1.FileName
            ' A 60-character path is shown as its first 30 characters, then "...\", then the bare
            ' file name; paths of 50 characters or fewer are shown whole.
            If Len(OpenFileDialog1.FileName) > 50 Then
                Label3.Text = OpenFileDialog1.FileName.Substring(0, 30) + "...\" + Path.GetFileName(OpenFileDialog1.FileName)
            End If
            Analizza(Label3.Tag)
        End If
    End Sub
    ''' <summary>
    ''' Copies the selected drawing into the same folder with the prefix "Copia di " and switches
    ''' the form to the copy; with no file selected, it prompts and opens the picker instead.
    ''' </summary>
    Private Sub Duplica()
        On Error Resume Next
        If Label3.Tag.Trim = "" Then
            MsgBox(My.Resources.Resources.Seleziona_un_file_prima_di_pre, vbInformation)
            Sfoglia()
        Else
            Dim xPath As String = Path.GetDirectoryName(Label3.Tag)
            Dim xNonePartial As String = Path.GetFileName(Label3.Tag)

            ' Under On Error Resume Next, Err is cleared first so the check below reacts only to a
            ' failed copy and not to an earlier error; on failure the form keeps pointing at the
            ' original file.
            Err.Clear()
            FileCopy(Label3.Tag, Path.Combine(xPath, "Copia di " + xNonePartial))
            If Err.Number <> 0 Then
                MsgBox(Err.Description, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
                Exit Sub
            End If
            Label3.Tag = Path.Combine(xPath, "Copia di " + xNonePartial)
            MsgBox(My.Resources.Resources.Copia_creata, vbInformation, My.Resources.Resources.Attenzione)
            Analizza(Label3.Tag)
            ' After a copy, the label shows just the copy's file name, not the shortened full path
            ' that Sfoglia builds.
            xNonePartial = Path.GetFileName(Label3.Tag)
            Label3.Text = xNonePartial

        End If
    End Sub
    ''' <summary>
    ''' Opens the drawing with whatever program the shell associates with its extension and blocks
    ''' the form until that process exits.
    ''' </summary>
    Private Sub Modifica()
        On Error Resume Next
        If Label3.Tag.Trim = "" Then
            MsgBox(My.Resources.Resources.Seleziona_un_file_prima_di_pre, vbInformation)
            Sfoglia()
        Else
            Dim xFile_Sorgente As String
            Dim X As New Process

            xFile_Sorgente = Label3.Tag
            X = Process.Start(xFile_Sorgente)
            X.WaitForExit()
        End If
    End Sub
    Public Sub abilitaSfondo(ByVal valore As Boolean)
        chkAddSfondo.Enabled = valore
    End Sub

    ''' <summary>
    ''' chkLeggiStruttureDaFile and chkAssociaAuto appear when any of the room, wall, window, floor,
    ''' ceiling or door layer checks is set. LabelX3 also appears for obstacles or horizontal
    ''' overhangs, because those two flags are ORed in only after the first two controls are
    ''' updated.
    ''' </summary>
    Private Sub altrichek()
        On Error Resume Next
        Dim xVisible As Boolean = chkLayers_Locali.Checked
        xVisible = xVisible Or chkLayers_Locali.Checked
        xVisible = xVisible Or chkLayers_Muri.Checked
        xVisible = xVisible Or chkLayers_Finestre.Checked
        xVisible = xVisible Or chkLayers_Pavimenti.Checked
        xVisible = xVisible Or chkLayers_Soffitti.Checked
        xVisible = xVisible Or chkLayers_Porte.Checked
        chkLeggiStruttureDaFile.Visible = xVisible
        chkAssociaAuto.Visible = xVisible
        xVisible = xVisible Or chklayers_Ostacoli.Checked
        xVisible = xVisible Or chkLayers_aggettiH.Checked
        LabelX3.Visible = xVisible
    End Sub

    ''' <summary>
    ''' Selects the first entry only when the combo has items and no selection; an existing choice
    ''' or an empty list is left alone.
    ''' </summary>
    Private Sub PreImposta(cmb As ComboBox)
        On Error Resume Next

        If cmb.Items.Count > 0 AndAlso cmb.SelectedIndex = -1 Then
            cmb.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' InitializeComponent has to run before InitForm, which reads and sets the designer's
    ''' controls.
    ''' </summary>
    Public Sub New(LayerDaImportare As String)
        On Error Resume Next

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        InitForm(LayerDaImportare)
    End Sub
    Private Sub InitForm(LayerDaImportare As String)
        On Error Resume Next

        SuperToolTip1.MetroColor = Color.FromArgb(17, 158, 218)


        LogicalTipBox1.Image = Archivi.My.Resources.Resources.help_16
        pNomeLayer = LayerDaImportare


        If pNomeLayer <> "" Then
            ' The Tag holds "A" only while Checked is being set here and is cleared right after,
            ' so code reacting to this change can tell it comes from initialisation.
            chklayer.Tag = "A"
            chklayer.Checked = True
            chklayer.Tag = ""
        End If
        cmbLayers.Enabled = chklayer.Checked

        ' The layer filter list comes from FiltraLayers2.txt in the INI folder when that file
        ' exists; otherwise it falls back to five default layer names, one per line.
        If File.Exists(Path.Combine(Strumenti.Programma.Folder_INI, "FiltraLayers2.txt")) Then
            txtLayers.Text = File.ReadAllText(Path.Combine(Strumenti.Programma.Folder_INI, "FiltraLayers2.txt"))
        Else
            txtLayers.Text = "quote"
            txtLayers.Text += vbCrLf + "retini"
            txtLayers.Text += vbCrLf + "finiture"
            txtLayers.Text += vbCrLf + "arredi"
            txtLayers.Text += vbCrLf + "DEFPOINTS"
        End If


        cmbLayers.Enabled = True

        chkAssociaAuto.Checked = True
        chkLeggiStruttureDaFile.Checked = False
        chkAddSfondo.Visible = True
        LogicalTipBox1.SetMsgTip(Programma.File_Tooltip, "000106_Involucro_importaDWG", Programma.Folder_ImmaginiHelp)
        ToolTip1.SetToolTip(txtLayers, My.Resources.Resources.Elenco_dei_layers_che_saranno_)

    End Sub

    ''' <summary>
    ''' If annullato is set the form closes at once. Otherwise txtHMin defaults to the current
    ''' level's hNetta plus hPav with two decimals (2.7 + 0.3 gives "3.00"). Saved settings are read
    ''' from a file named after the drawing plus ".txt" in the INI folder, for example
    ''' "pianta.dwg.txt".
    ''' </summary>
    Private Sub frmSfondo_Wiz_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        On Error Resume Next

        If annullato Then
            Me.Close()
            Exit Sub
        End If

        'controllo che non ci sia già una situazione precedente.
        txtHMin.Text = (Archivi.ClGlobal.edificio.Livelli(LivelloCorrente).hNetta + Archivi.ClGlobal.edificio.Livelli(LivelloCorrente).hPav).ToString("0.00")
        If Label3.Tag = "" OrElse Not File.Exists(Label3.Tag) Then
            Sfoglia()
        Else
            Dim IniFile As String
            IniFile = Path.GetFileName(Label3.Tag) + ".txt"
            IniFile = Path.Combine(Programma.Folder_INI, IniFile)
            If File.Exists(IniFile) Then
                ' The file is split on carriage returns only, and each entry is trimmed so the
                ' line feed of each CR LF pair is dropped.
                Dim xStringaIni() As String = File.ReadAllText(IniFile).Split(ChrW(13))
                Application.DoEvents()
                Dim k As Integer = 0
                Dim temp As Boolean
                For i = 0 To xStringaIni.Length - 1
                    xStringaIni(i) = xStringaIni(i).Trim
                Next
                ' Entries are read strictly by position: seven combo texts, seven check states,
                ' unit, scale, two more combos, the single-colour flag, four colour components,
                ' then the obstacle and overhang fields. Under On Error Resume Next a missing
                ' entry skips its assignment while k keeps advancing.
                cmbLayers.Text = xStringaIni(k)
                k += 1
                cmbLayers_Finestre.Text = xStringaIni(k)
                k += 1
                cmbLayers_Locali.Text = xStringaIni(k)
                k += 1
                cmbLayers_Muri.Text = xStringaIni(k)
                k += 1
                cmbLayers_Pavimenti.Text = xStringaIni(k)
                k += 1
                cmbLayers_Soffitti.Text = xStringaIni(k)
                k += 1
                cmbZona.Text = xStringaIni(k)

                k += 1
                chklayer.Checked = (xStringaIni(k) = "True")
                k += 1

                chkLayers_Finestre.Checked = (xStringaIni(k) = "True")
                k += 1
                chkLayers_Locali.Checked = (xStringaIni(k) = "True")
                k += 1
                chkLayers_Muri.Checked = (xStringaIni(k) = "True")
                k += 1
                chkLayers_Pavimenti.Checked = (xStringaIni(k) = "True")
                k += 1
                chkLayers_Soffitti.Checked = (xStringaIni(k) = "True")
                k += 1
                chkAssociaAuto.Checked = (xStringaIni(k) = "True")
                k += 1

                cmbUnita.Text = xStringaIni(k)
                k += 1
                ' Val reads the leading number with a dot as decimal separator, so "1.5" becomes
                ' 1.5 and "abc" becomes 0.
                txtScala.Text = Val(xStringaIni(k))
                k += 1
                cmbLayers_Fili.Text = xStringaIni(k)
                k += 1
                cmbLayers_Porte.Text = xStringaIni(k)
                k += 1
                chkUnicoColore.Checked = (xStringaIni(k) = "True")
                k += 1
                ' Four consecutive entries are taken as alpha, red, green and blue, in that order.
                btnColore.BackColor = Color.FromArgb(xStringaIni(k), xStringaIni(k + 1), xStringaIni(k + 2), xStringaIni(k + 3))
                k += 4

                chklayers_Ostacoli.Checked = (xStringaIni(k) = "True")
                k += 1
                chkLayers_aggettiH.Checked = (xStringaIni(k) = "True")
                k += 1
                ' The overhang check state read from the file is kept aside and set again after
                ' the remaining fields are loaded.
                temp = chkLayers_aggettiH.Checked
                cmbLayers_Ostacoli.Text = xStringaIni(k)
                k += 1
                cmbLayers_AggettiH.Text = xStringaIni(k)
                k += 1

                cmbLayers_Pilastri.Text = xStringaIni(k)
                k += 1
                cmbLayers_FiloCopertura.Text = xStringaIni(k)
                k += 1
                ' The last four entries are optional. A file that ends after the cover-line layer
                ' keeps the computed txtHMin and the current pillar, door and structure check
                ' states.
                If k <= xStringaIni.Length - 1 Then
                    txtHMin.Text = xStringaIni(k)
                    k += 1
                    chkLayers_pilastri.Checked = (xStringaIni(k) = "True")
                    k += 1
                    chkLayers_Porte.Checked = (xStringaIni(k) = "True")
                    k += 1
                    chkLeggiStruttureDaFile.Checked = (xStringaIni(k) = "True")
                    k = k + 1
                End If
                chkLayers_aggettiH.Checked = temp
            End If
        End If
    End Sub

    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles MyBase.KeyPress
        ' Both '.' (46) and ',' (44) are turned into Programma.Sep_Dec, so either key types the
        ' configured decimal separator.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then e.KeyChar = Programma.Sep_Dec
    End Sub

    Private Sub frmSfondo_Wiz_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next

        ' The wizard starts without WizardPage2; ButtonX1 puts it back.
        Wizard1.WizardPages.Remove(WizardPage2)


        Wizard1.HeaderImage = Archivi.My.Resources.Resources.wizard_24
        Wizard1.HeaderImageVisible = True


        If Label3.Tag <> "" Then
            Analizza(Label3.Tag)
        End If
        RiempiComboZone()

        ' The zone label and combo show only with the structure panel visible and when the project
        ' is not limited to SoloBonusFiscali.
        Label6.Visible = PanelStrutture.Visible AndAlso Not Archivi.ClGlobal.prog.SoloBonusFiscali
        cmbZona.Visible = PanelStrutture.Visible AndAlso Not Archivi.ClGlobal.prog.SoloBonusFiscali
    End Sub


    Private Sub Wizard1_HelpButtonClick(sender As Object, e As CancelEventArgs) Handles Wizard1.HelpButtonClick
        LogicalTipBox1.ShowMsgTip()
    End Sub


    ''' <summary>
    ''' The structure panel, its preview, the help label and the tip box are shown or hidden
    ''' together.
    ''' </summary>
    Private Sub chkImporta_CheckedChanged(sender As Object, e As EventArgs) Handles chkImporta.CheckedChanged
        On Error Resume Next

        PanelStrutture.Visible = chkImporta.Checked
        pctAnteprima2.Visible = chkImporta.Checked
        LabelX1.Visible = chkImporta.Checked
        LogicalTipBox1.Visible = chkImporta.Checked
    End Sub


    Private Sub Wizard1_NextButtonClick(sender As Object, e As CancelEventArgs) Handles Wizard1.NextButtonClick
        On Error Resume Next

        ' A zero scale, or text that fails to convert and leaves xScala at 0, exits without
        ' cancelling, so the wizard advances without the extent check.
        Dim xScala As Single = CSng(txtScala.Text)
        If xScala = 0 Then
            Exit Sub
        End If

        Dim Modello As DxfModel
        Dim xPathDXF As String

        xPathDXF = Label3.Tag

        ' A ".dxf" extension in any letter case goes to the DXF reader; every other extension is
        ' read as DWG. The model is disposed once its bounds are computed.
        If xPathDXF.ToLower.EndsWith(".dxf") Then
            Modello = DxfReader.Read(xPathDXF)
        Else
            Modello = DwgReader.Read(xPathDXF)
        End If


        Dim xCalcoloLimiti As BoundsCalculator = New BoundsCalculator()
        xCalcoloLimiti.GetBounds(Modello)
        Modello.Dispose()


        ' The extent limit shrinks as the scale grows: scale 1 allows 500 units per side, and
        ' scale 0.01 allows 50000.
        Dim xAreaMax As Single = 500 / xScala



        ' The warning is hidden and reset to its green style on every click, so a warning from an
        ' earlier attempt does not linger.
        WarningBox1.Visible = False
        WarningBox1.ColorScheme = DevComponents.DotNetBar.Controls.eWarningBoxColorScheme.Default
        WarningBox1.BackColor = RensaTra.CostantiColori.VERDE_CHIARO
        WarningBox1.UpdateColorScheme()

        ' When either the width or the height exceeds the limit, the warning shows both sizes with
        ' no decimals, and cancelling the event keeps the wizard on the current page.
        If (xCalcoloLimiti.Bounds.Delta.X > xAreaMax OrElse xCalcoloLimiti.Bounds.Delta.Y > xAreaMax) Then
            WarningBox1.Text = String.Format("Il disegno ha un'estensione <b>enorme</b> ({0} x {1}) e potrebbe crearti problemi", xCalcoloLimiti.Bounds.Delta.X.ToString("N0"), xCalcoloLimiti.Bounds.Delta.Y.ToString("N0"))
            WarningBox1.Visible = True
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Opens the help page on the warning in the default browser.
    ''' </summary>
    Private Sub WarningBox1_OptionsClick(sender As Object, e As EventArgs) Handles WarningBox1.OptionsClick
        Dim xAddress As String = "https://www.support.example/faq.aspx?faq=1478"
        Process.Start(xAddress)
    End Sub

    Private Sub LabelX1_Click(sender As Object, e As EventArgs) Handles LabelX1.Click
        LogicalTipBox1.ShowMsgTip()
    End Sub

    Private Sub PanelStrutture_VisibleChanged(sender As Object, e As EventArgs) Handles PanelStrutture.VisibleChanged

    End Sub

    ''' <summary>
    ''' Inserting only when the page is absent means repeated clicks never add WizardPage2 twice.
    ''' </summary>
    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click
        On Error Resume Next

        ButtonX1.Checked = True
        ButtonX2.Checked = False
        chkImporta.Checked = True
        If Not Wizard1.WizardPages.Contains(WizardPage2) Then
            Wizard1.WizardPages.Insert(2, WizardPage2)
        End If
    End Sub

    Private Sub ButtonX2_Click(sender As Object, e As EventArgs) Handles ButtonX2.Click
        On Error Resume Next

        ButtonX1.Checked = False
        ButtonX2.Checked = True
        chkImporta.Checked = False

        If Wizard1.WizardPages.Contains(WizardPage2) Then
            Wizard1.WizardPages.Remove(WizardPage2)
        End If
    End Sub

    ''' <summary>
    ''' One handler serves both buttons: ButtonX3 opens a tutorial video and ButtonX4 a tutorial
    ''' PDF, each through the shell's default handler.
    ''' </summary>
    Private Sub ButtonX3_Click(sender As Object, e As EventArgs) Handles ButtonX4.Click, ButtonX3.Click
        On Error Resume Next
        If sender Is ButtonX3 Then
            System.Diagnostics.Process.Start("https://www.youtube.com/watch?v=dRAdrVmV-Fs")
        Else
            System.Diagnostics.Process.Start("https://www.support.example/download/termolog/tutorial/03%20-%20involucro%20disperdente/01-input%20grafico/preparare_un_dwg_per_importazione_automatica.pdf")
        End If
    End Sub
End Class
End Namespace
