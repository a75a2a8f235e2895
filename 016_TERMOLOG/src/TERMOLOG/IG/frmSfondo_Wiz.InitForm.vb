' This partial form class drives a wizard for importing a DWG or DXF drawing, whose full path is
' kept in Label3.Tag and shared by every method here. The constructor sets up the toolbar, help
' tip and the layer filter list. When the form is shown, it either calls Sfoglia when no valid
' file is set, or restores the wizard fields from a per-drawing settings file in the INI folder.
' Before leaving a page, the Next handler loads the drawing and measures its extent, and it holds
' the wizard on the current page when the drawing is larger than the scale allows.
Imports System.ComponentModel
Imports RensaTra
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports WW.Cad.Drawing
Imports WW.Cad.IO
Imports WW.Cad.Model
Imports WW.Math

Namespace TERMOLOG.IG
Partial Public Class frmSfondo_Wiz

    ''' <summary>
    ''' Copies the selected drawing next to itself with the "Copia di " prefix, for example
    ''' C:\dwg\pianta.dwg becomes C:\dwg\Copia di pianta.dwg. It then points the form at the copy,
    ''' analyses it and shows its name in the label.
    ''' </summary>
    Private Sub Duplica()


        On Error Resume Next
        If Label3.Tag.Trim = "" Then
            MsgBox(My.Resources.Resources.Seleziona_un_file_prima_di_pre, MsgBoxStyle.Information)
            Sfoglia()
        Else

            Dim p As String = IO.Path.GetDirectoryName(Label3.Tag)
            Dim fn As String = IO.Path.GetFileName(Label3.Tag)
            ' Under On Error Resume Next, an earlier error would stay in Err, so it is cleared
            ' here to make the check below reflect only the FileCopy result.
            Err.Clear()
            FileCopy(Label3.Tag, IO.Path.Combine(p, "Copia di " & fn))
            ' If the copy fails, the message is shown and Label3.Tag still points to the original
            ' file.
            If Err.Number <> 0 Then
                MsgBox(Err.Description, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
                Exit Sub
            End If
            Label3.Tag = IO.Path.Combine(p, "Copia di " & fn)
            MsgBox(My.Resources.Resources.Copia_creata, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            Analizza(Label3.Tag)
            fn = System.IO.Path.GetFileName(Label3.Tag)
            Me.Label3.Text = fn
        End If

    End Sub

    ''' <summary>
    ''' Opens the drawing with the program the system associates with it, and blocks the form until
    ''' that process ends.
    ''' </summary>
    Private Sub Modifica()

        On Error Resume Next
        If Label3.Tag.Trim = "" Then
            MsgBox(My.Resources.Resources.Seleziona_un_file_prima_di_pre, MsgBoxStyle.Information)
            Sfoglia()
        Else

            Dim fn As String = Label3.Tag
            Dim proc As New Process
            proc = Diagnostics.Process.Start(fn)
            proc.WaitForExit()

        End If


    End Sub

    Public Sub abilitaSfondo(ByVal valore As Boolean)

        chkAddSfondo.Enabled = valore

    End Sub

    Public Sub New(ByVal LayerDaImportare As String)

        ' Questa chiamata è richiesta dalla finestra di progettazione.
        On Error Resume Next
        InitializeComponent()
        InitForm(LayerDaImportare)

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

    Private Sub InitForm(LayerDaImportare As String)

        ToolStrip1.Renderer = New Strumenti.MyRendererToolbarPiatta()
        LogicalTipBox1.Image = Archivi.My.Resources.Resources.help_16

        ' Setting Tag to "A" only for the length of this programmatic check, then clearing it,
        ' lets code that reads the Tag tell this change apart from a user click.
        pNomeLayer = LayerDaImportare
        If pNomeLayer <> "" Then
            chklayer.Tag = "A"
            chklayer.Checked = True
            chklayer.Tag = ""
        End If

        cmbLayers.Enabled = chklayer.Checked

        ' The filter list is read from FiltraLayers2.txt, one layer name per line; without that
        ' file, five default names are used.
        If IO.File.Exists(IO.Path.Combine(Programma.Folder_INI(), "FiltraLayers2.txt")) Then
            txtLayers.Text = IO.File.ReadAllText(IO.Path.Combine(Programma.Folder_INI(), "FiltraLayers2.txt"))
        Else
            txtLayers.Text = "quote"
            txtLayers.Text &= vbNewLine & "retini"
            txtLayers.Text &= vbNewLine & "finiture"
            txtLayers.Text &= vbNewLine & "arredi"
            txtLayers.Text &= vbNewLine & "DEFPOINTS"
        End If

        cmbLayers.Enabled = True
        chkAssociaAuto.Checked = True
        chkLeggiStruttureDaFile.Checked = False
        chkAddSfondo.Visible = True

        LogicalTipBox1.SetMsgTip(Programma.File_Tooltip, "000106_Involucro_importaDWG", Programma.Folder_ImmaginiHelp)


        ToolTip1.SetToolTip(txtLayers, My.Resources.Resources.Elenco_dei_layers_che_saranno_)
    End Sub

    ''' <summary>
    ''' A cancelled wizard closes as soon as it appears. Otherwise the minimum height defaults to
    ''' the current level's hNetta plus hPav, so 2.70 + 0.30 gives "3.00".
    ''' </summary>
    Private Sub frmSfondo_Wiz_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        On Error Resume Next
        If annullato Then
            Me.Close()
            Exit Sub
        End If

        txtHMin.Text = (Archivi.ClGlobal.edificio.Livelli(LivelloCorrente).hNetta + Archivi.ClGlobal.edificio.Livelli(LivelloCorrente).hPav).ToString("0.00")

        If Label3.Tag = "" OrElse (Not IO.File.Exists(Label3.Tag)) Then
            Sfoglia()
            Exit Sub
        Else
            ' The settings file is named after the drawing, so pianta.dwg is paired with
            ' pianta.dwg.txt in the INI folder.
            Dim fileImpostazioni As String = System.IO.Path.GetFileName(Label3.Tag) & ".txt"
            fileImpostazioni = IO.Path.Combine(Strumenti.Programma.Folder_INI, fileImpostazioni)

            If IO.File.Exists(fileImpostazioni) Then

                Dim riga(), contenuto As String
                contenuto = IO.File.ReadAllText(fileImpostazioni)
                ' Splitting on CR alone leaves the LF of each CRLF at the start of the next line,
                ' and the trim loop below removes it.
                riga = contenuto.Split(vbCr)
                Application.DoEvents()
                Dim cont As Integer = 0

                For a As Integer = 0 To riga.Length - 1
                    riga(a) = riga(a).Trim
                Next

                cmbLayers.Text = riga(cont)
                cont += 1
                cmbLayers_Finestre.Text = riga(cont)
                cont += 1
                cmbLayers_Locali.Text = riga(cont)
                cont += 1
                cmbLayers_Muri.Text = riga(cont)
                cont += 1
                cmbLayers_Pavimenti.Text = riga(cont)
                cont += 1
                cmbLayers_Soffitti.Text = riga(cont)
                cont += 1
                cmbZona.Text = riga(cont)
                cont += 1
                chklayer.Checked = (riga(cont) = "True")
                cont += 1
                chkLayers_Finestre.Checked = (riga(cont) = "True")
                cont += 1
                chkLayers_Locali.Checked = (riga(cont) = "True")
                cont += 1
                chkLayers_Muri.Checked = (riga(cont) = "True")
                cont += 1
                chkLayers_Pavimenti.Checked = (riga(cont) = "True")
                cont += 1
                chkLayers_Soffitti.Checked = (riga(cont) = "True")
                cont += 1
                chkAssociaAuto.Checked = (riga(cont) = "True")
                cont += 1
                cmbUnita.Text = riga(cont)
                cont += 1
                ' Val parses with a dot as decimal separator, so "1.5" becomes 1.5 whatever the
                ' culture.
                txtScala.Text = Val(riga(cont))
                cont += 1
                cmbLayers_Fili.Text = riga(cont)
                cont += 1
                cmbLayers_Porte.Text = riga(cont)
                cont += 1
                chkUnicoColore.Checked = (riga(cont) = "True")
                cont += 1
                ' Four consecutive lines give alpha, red, green and blue, each converted
                ' implicitly from string to Integer.
                btnColore.BackColor = Color.FromArgb(riga(cont), riga(cont + 1), riga(cont + 2), riga(cont + 3))
                cont += 4

                chklayers_Ostacoli.Checked = (riga(cont) = "True")
                cont += 1
                chkLayers_aggettiH.Checked = (riga(cont) = "True")
                cont += 1
                'NON TOGLIERE!!!----------------------------------------------------
                Dim stato As Boolean = chkLayers_aggettiH.Checked
                'NON TOGLIERE!!!----------------------------------------------------
                cmbLayers_Ostacoli.Text = riga(cont)
                ' The aggettiH state is captured right after it is read and reassigned after the
                ' remaining fields, so any change made while those fields are set is undone.
                cont += 1
                cmbLayers_AggettiH.Text = riga(cont)
                cont += 1
                cmbLayers_Pilastri.Text = riga(cont)
                cont += 1
                cmbLayers_FiloCopertura.Text = riga(cont)
                cont += 1
                ' Files with only 29 lines stop at index 28, and the four trailing values then
                ' keep the values already set.
                If Not (cont > riga.Length - 1) Then
                    txtHMin.Text = riga(cont)
                    cont += 1

                    chkLayers_pilastri.Checked = (riga(cont) = "True")
                    cont += 1
                    chkLayers_Porte.Checked = (riga(cont) = "True")
                    cont += 1
                    chkLeggiStruttureDaFile.Checked = (riga(cont) = "True")
                    cont += 1
                End If

                'NON TOGLIERE!!!----------------------------------------------------
                chkLayers_aggettiH.Checked = stato
                'NON TOGLIERE!!!----------------------------------------------------

            End If

        End If

    End Sub


#Region "Eventi"


    ''' <summary>
    ''' Both '.' (46) and ',' (44) are turned into the program's decimal separator, so either key
    ''' types the same character into numeric fields.
    ''' </summary>
    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then
                e.KeyChar = Programma.Sep_Dec
            End If
        End If

    End Sub

    Private Sub frmSfondo_Wiz_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next

        ' The import page starts out of the sequence; chkImporta adds it back.
        Wizard1.WizardPages.Remove(WizardPage2)

        Wizard1.HeaderImage = Archivi.My.Resources.Resources.wizard_24
        Wizard1.HeaderImageVisible = True

        ' The zone label and combo are shown only when the structures panel is visible and the
        ' program is not limited to fiscal bonuses.
        If Label3.Tag <> "" Then Analizza(Label3.Tag)
        RiempiComboZone()

        Label6.Visible = PanelStrutture.Visible AndAlso (Not ClGlobal.prog.SoloBonusFiscali)
        cmbZona.Visible = PanelStrutture.Visible AndAlso (Not ClGlobal.prog.SoloBonusFiscali)

    End Sub

#End Region

    Private Sub Wizard1_HelpButtonClick(sender As Object, e As CancelEventArgs) Handles Wizard1.HelpButtonClick

        LogicalTipBox1.ShowMsgTip()

    End Sub

    Private Sub chkImporta_CheckedChanged(sender As Object, e As EventArgs) Handles chkImporta.CheckedChanged

        On Error Resume Next

        ' The page is inserted at index 1 so it directly follows the first page; the Contains
        ' checks keep it from being added twice or removed when absent.
        If chkImporta.Checked Then
            If Not Wizard1.WizardPages.Contains(WizardPage2) Then
                Wizard1.WizardPages.Insert(1, WizardPage2)
            End If
        Else
            If Wizard1.WizardPages.Contains(WizardPage2) Then
                Wizard1.WizardPages.Remove(WizardPage2)
            End If
        End If

    End Sub

    Private Sub Wizard1_NextButtonClick(sender As Object, e As CancelEventArgs) Handles Wizard1.NextButtonClick

        On Error Resume Next
        ' A warning already on screen makes this return without cancelling, so a second Next click
        ' after the warning moves on.
        If WarningBox1.Visible Then Exit Sub
        ' If the text is not a number, the conversion error is skipped, scala keeps its default 0,
        ' and the next line exits before the division.
        Dim scala As Single = CSng(txtScala.Text)
        If scala = CSng(0.0) Then Exit Sub
        Dim margine As Single
        Dim model As DxfModel
        Dim fpath As String = CStr(Label3.Tag)

        ' The reader is chosen by extension; any path not ending in .dxf is read as DWG.
        If fpath.ToLower.EndsWith(".dxf") Then
            model = DxfReader.Read(fpath)
        Else
            model = DwgReader.Read(fpath)
        End If

        Dim boundsCalc As BoundsCalculator = New BoundsCalculator()
        ' The bounds are stored on the calculator, so the model can be disposed right after.
        boundsCalc.GetBounds(model)
        model.Dispose()
        ' The allowed extent shrinks as the scale grows; scale 0.01 allows 50,000 units and scale
        ' 1 allows 500.
        margine = 500 / scala
        WarningBox1.Visible = False
        WarningBox1.ColorScheme = DevComponents.DotNetBar.Controls.eWarningBoxColorScheme.Default
        WarningBox1.BackColor = RensaTra.CostantiColori.VERDE_CHIARO
        WarningBox1.UpdateColorScheme()

        ' Exceeding the limit on either axis shows the sizes and cancels the page change.
        If (boundsCalc.Bounds.Delta.X > margine OrElse boundsCalc.Bounds.Delta.Y > margine) Then
            WarningBox1.Text = String.Format("Il disegno ha un'estensione <b>enorme</b> ({0} x {1}) e potrebbe crearti problemi", boundsCalc.Bounds.Delta.X.ToString("N0"), boundsCalc.Bounds.Delta.Y.ToString("N0"))
            WarningBox1.Visible = True
            e.Cancel = True
            Return
        End If


    End Sub

    ''' <summary>
    ''' Opens a help page with the system's default handler for web addresses.
    ''' </summary>
    Private Sub WarningBox1_OptionsClick(sender As Object, e As EventArgs) Handles WarningBox1.OptionsClick

        Dim helpStr As String = "https://www.vendor.example/faq.aspx?faq=1478"
        Process.Start(helpStr)

    End Sub


End Class
End Namespace
