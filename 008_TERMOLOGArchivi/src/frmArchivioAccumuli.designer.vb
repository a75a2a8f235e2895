<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmArchivioAccumuli
    Inherits RensaTra.LogicalForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmArchivioAccumuli))
        Me.PanelCerca = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtRicerca = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblRicerca = New DevComponents.DotNetBar.LabelX()
        Me.btnDuplica = New DevComponents.DotNetBar.ButtonX()
        Me.btnMostraTutto = New DevComponents.DotNetBar.ButtonX()
        Me.btnFiltraPreferiti = New DevComponents.DotNetBar.ButtonX()
        Me.btnSeleziona = New DevComponents.DotNetBar.ButtonX()
        Me.btnElimina = New DevComponents.DotNetBar.ButtonX()
        Me.btnNuovo = New DevComponents.DotNetBar.ButtonX()
        Me.PanelScelta = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnAccumuli = New DevComponents.DotNetBar.ButtonX()
        Me.pnlTabAccumuli = New System.Windows.Forms.Panel()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.UcRicercaBollitori1 = New UcRicercaBollitori()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.components = New System.ComponentModel.Container()
        Me.ContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripNuovo = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeparatoreNuovo = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripModifica = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripElimina = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripDuplica = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeparatoreModifica = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripCondividi = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeparatoreCondividi = New System.Windows.Forms.ToolStripSeparator()
        Me.AnnullaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanelCerca.SuspendLayout()
        Me.PanelScelta.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        Me.ContextMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelCerca
        '
        Me.PanelCerca.BackColor = System.Drawing.Color.White
        Me.PanelCerca.Controls.Add(Me.Panel2)
        Me.PanelCerca.Controls.Add(Me.txtRicerca)
        Me.PanelCerca.Controls.Add(Me.lblRicerca)
        Me.PanelCerca.Controls.Add(Me.btnDuplica)
        Me.PanelCerca.Controls.Add(Me.btnMostraTutto)
        Me.PanelCerca.Controls.Add(Me.btnFiltraPreferiti)
        Me.PanelCerca.Controls.Add(Me.btnSeleziona)
        Me.PanelCerca.Controls.Add(Me.btnElimina)
        Me.PanelCerca.Controls.Add(Me.btnNuovo)
        Me.PanelCerca.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelCerca.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.PanelCerca.Location = New System.Drawing.Point(19, 10)
        Me.PanelCerca.Name = "PanelCerca"
        Me.PanelCerca.Size = New System.Drawing.Size(1070, 48)
        Me.PanelCerca.TabIndex = 2
        '
        'Panel2
        '
        Me.Panel2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BackgroundImage = CType(resources.GetObject("Panel2.BackgroundImage"), System.Drawing.Image)
        Me.Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Panel2.Location = New System.Drawing.Point(762, 14)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(22, 22)
        Me.Panel2.TabIndex = 12
        '
        'txtRicerca
        '
        Me.txtRicerca.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtRicerca.BackColor = System.Drawing.Color.White
        Me.txtRicerca.Border.Class = "TextBoxBorder"
        Me.txtRicerca.Border.CornerDiameter = 0
        Me.txtRicerca.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtRicerca.DisabledBackColor = System.Drawing.Color.White
        Me.txtRicerca.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.txtRicerca.ForeColor = System.Drawing.Color.Black
        Me.txtRicerca.Location = New System.Drawing.Point(329, 10)
        Me.txtRicerca.Name = "txtRicerca"
        Me.txtRicerca.PreventEnterBeep = True
        Me.txtRicerca.Size = New System.Drawing.Size(460, 29)
        Me.txtRicerca.TabIndex = 11
        '
        'lblRicerca
        '
        Me.lblRicerca.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblRicerca.AutoSize = True
        Me.lblRicerca.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblRicerca.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblRicerca.ForeColor = System.Drawing.Color.DimGray
        Me.lblRicerca.Location = New System.Drawing.Point(281, 12)
        Me.lblRicerca.Name = "lblRicerca"
        Me.lblRicerca.Size = New System.Drawing.Size(42, 26)
        Me.lblRicerca.TabIndex = 10
        Me.lblRicerca.Text = "Cerca"
        '
        'btnDuplica
        '
        Me.btnDuplica.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDuplica.AutoCheckOnClick = True
        Me.btnDuplica.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnDuplica.Image = My.Resources.duplica_24
        Me.btnDuplica.Location = New System.Drawing.Point(51, 12)
        Me.btnDuplica.Name = "btnDuplica"
        Me.btnDuplica.Size = New System.Drawing.Size(30, 25)
        Me.btnDuplica.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDuplica.TabIndex = 9
        Me.btnDuplica.Tooltip = "Duplica l'accumulo selezionato"
        Me.btnDuplica.Visible = False
        '
        'btnMostraTutto
        '
        Me.btnMostraTutto.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnMostraTutto.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnMostraTutto.Location = New System.Drawing.Point(205, 10)
        Me.btnMostraTutto.Name = "btnMostraTutto"
        Me.btnMostraTutto.Size = New System.Drawing.Size(30, 25)
        Me.btnMostraTutto.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnMostraTutto.TabIndex = 5
        Me.btnMostraTutto.Tooltip = "Mostra solo le frasi preferite"
        Me.btnMostraTutto.Visible = False
        '
        'btnFiltraPreferiti
        '
        Me.btnFiltraPreferiti.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnFiltraPreferiti.AutoCheckOnClick = True
        Me.btnFiltraPreferiti.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnFiltraPreferiti.Image = My.Resources.FavoriteStar_24
        Me.btnFiltraPreferiti.Location = New System.Drawing.Point(129, 12)
        Me.btnFiltraPreferiti.Name = "btnFiltraPreferiti"
        Me.btnFiltraPreferiti.Size = New System.Drawing.Size(30, 25)
        Me.btnFiltraPreferiti.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnFiltraPreferiti.TabIndex = 4
        Me.btnFiltraPreferiti.Tooltip = "Mostra solo gli accumuli preferite"
        Me.btnFiltraPreferiti.Visible = False
        '
        'btnSeleziona
        '
        Me.btnSeleziona.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSeleziona.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnSeleziona.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnSeleziona.Image = My.Resources.esporta_24
        Me.btnSeleziona.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnSeleziona.Location = New System.Drawing.Point(780, 12)
        Me.btnSeleziona.Name = "btnSeleziona"
        Me.btnSeleziona.Size = New System.Drawing.Size(170, 23)
        Me.btnSeleziona.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnSeleziona.TabIndex = 4
        Me.btnSeleziona.Text = "Seleziona Accumulo"
        Me.btnSeleziona.Visible = False
        '
        'btnElimina
        '
        Me.btnElimina.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnElimina.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnElimina.Image = My.Resources.elimina_24_2
        Me.btnElimina.Location = New System.Drawing.Point(90, 12)
        Me.btnElimina.Name = "btnElimina"
        Me.btnElimina.Size = New System.Drawing.Size(30, 25)
        Me.btnElimina.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnElimina.TabIndex = 3
        Me.btnElimina.Tooltip = "Elimina dall'archivio l'accumulo selezionato"
        Me.btnElimina.Visible = False
        '
        'btnNuovo
        '
        Me.btnNuovo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNuovo.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnNuovo.Image = My.Resources.nuovo_24
        Me.btnNuovo.Location = New System.Drawing.Point(12, 12)
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.Size = New System.Drawing.Size(30, 25)
        Me.btnNuovo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnNuovo.TabIndex = 2
        Me.btnNuovo.Tooltip = "Aggiune all'archivio un nuovo accumulo"
        Me.btnNuovo.Visible = False
        '
        'PanelScelta
        '
        Me.PanelScelta.Controls.Add(Me.TableLayoutPanel1)
        Me.PanelScelta.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelScelta.Location = New System.Drawing.Point(19, 58)
        Me.PanelScelta.Name = "PanelScelta"
        Me.PanelScelta.Size = New System.Drawing.Size(222, 574)
        Me.PanelScelta.TabIndex = 35
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnAccumuli, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabAccumuli, 1, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 24
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 3.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 3.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 3.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 3.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 3.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 3.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 3.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(222, 574)
        Me.TableLayoutPanel1.TabIndex = 104
        '
        'btnAccumuli
        '
        Me.btnAccumuli.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAccumuli.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnAccumuli.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAccumuli.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnAccumuli.FocusCuesEnabled = False
        Me.btnAccumuli.Font = New System.Drawing.Font("Segoe UI Semilight", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnAccumuli.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnAccumuli.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnAccumuli.Location = New System.Drawing.Point(10, 22)
        Me.btnAccumuli.Margin = New System.Windows.Forms.Padding(0)
        Me.btnAccumuli.Name = "btnAccumuli"
        Me.btnAccumuli.Size = New System.Drawing.Size(212, 26)
        Me.btnAccumuli.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnAccumuli.TabIndex = 114
        Me.btnAccumuli.Tag = ""
        Me.btnAccumuli.Text = "Accumuli"
        Me.btnAccumuli.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'pnlTabAccumuli
        '
        Me.pnlTabAccumuli.BackColor = System.Drawing.Color.Lime
        Me.pnlTabAccumuli.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTabAccumuli.Location = New System.Drawing.Point(10, 48)
        Me.pnlTabAccumuli.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlTabAccumuli.Name = "pnlTabAccumuli"
        Me.pnlTabAccumuli.Size = New System.Drawing.Size(212, 3)
        Me.pnlTabAccumuli.TabIndex = 103
        '
        'PanelMain
        '
        Me.PanelMain.Controls.Add(Me.UcRicercaBollitori1)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Location = New System.Drawing.Point(241, 58)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Padding = New System.Windows.Forms.Padding(20, 45, 0, 0)
        Me.PanelMain.Size = New System.Drawing.Size(848, 574)
        Me.PanelMain.TabIndex = 36
        '
        'UcRicercaBollitori1
        '
        Me.UcRicercaBollitori1.BackColor = System.Drawing.Color.White
        Me.UcRicercaBollitori1.DettaglioOrientation = System.Windows.Forms.Orientation.Vertical
        Me.UcRicercaBollitori1.DettaglioVisible = False
        Me.UcRicercaBollitori1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcRicercaBollitori1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.UcRicercaBollitori1.GraficaEnabled = True
        Me.UcRicercaBollitori1.GraficaVisible = False
        Me.UcRicercaBollitori1.Location = New System.Drawing.Point(20, 45)
        Me.UcRicercaBollitori1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.UcRicercaBollitori1.MinimumSize = New System.Drawing.Size(734, 150)
        Me.UcRicercaBollitori1.Name = "UcRicercaBollitori1"
        Me.UcRicercaBollitori1.OrdinaVisible = True
        Me.UcRicercaBollitori1.PreferitiVisible = False
        Me.UcRicercaBollitori1.PreferitoEnabled = True
        Me.UcRicercaBollitori1.Size = New System.Drawing.Size(828, 529)
        Me.UcRicercaBollitori1.TabIndex = 3
        Me.UcRicercaBollitori1.TrovaVisible = True
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonX1.AutoSize = True
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.ButtonX1.FocusCuesEnabled = False
        Me.ButtonX1.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.ButtonX1.HoverImage = CType(resources.GetObject("ButtonX1.HoverImage"), System.Drawing.Image)
        Me.ButtonX1.Image = CType(resources.GetObject("ButtonX1.Image"), System.Drawing.Image)
        Me.ButtonX1.Location = New System.Drawing.Point(964, 235)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Size = New System.Drawing.Size(106, 23)
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ButtonX1.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.ButtonX1.TabIndex = 105
        Me.ButtonX1.Tooltip = "Nuovo elemento"
        '
        'ContextMenu
        '
        Me.ContextMenu.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripNuovo, Me.SeparatoreNuovo, Me.ToolStripModifica, Me.ToolStripElimina, Me.ToolStripDuplica, Me.SeparatoreModifica, Me.ToolStripCondividi, Me.SeparatoreCondividi, Me.AnnullaToolStripMenuItem})
        Me.ContextMenu.Name = "ContextMenuStrip1"
        Me.ContextMenu.Size = New System.Drawing.Size(133, 154)
        '
        'ToolStripNuovo
        '
        Me.ToolStripNuovo.Image = CType(resources.GetObject("ToolStripNuovo.Image"), System.Drawing.Image)
        Me.ToolStripNuovo.Name = "ToolStripNuovo"
        Me.ToolStripNuovo.Size = New System.Drawing.Size(132, 22)
        Me.ToolStripNuovo.Text = "Nuovo"
        '
        'SeparatoreNuovo
        '
        Me.SeparatoreNuovo.Name = "SeparatoreNuovo"
        Me.SeparatoreNuovo.Size = New System.Drawing.Size(129, 6)
        '
        'ToolStripModifica
        '
        Me.ToolStripModifica.Image = CType(resources.GetObject("ToolStripModifica.Image"), System.Drawing.Image)
        Me.ToolStripModifica.Name = "ToolStripModifica"
        Me.ToolStripModifica.Size = New System.Drawing.Size(132, 22)
        Me.ToolStripModifica.Text = "Modifica"
        '
        'ToolStripElimina
        '
        Me.ToolStripElimina.Image = CType(resources.GetObject("ToolStripElimina.Image"), System.Drawing.Image)
        Me.ToolStripElimina.Name = "ToolStripElimina"
        Me.ToolStripElimina.Size = New System.Drawing.Size(132, 22)
        Me.ToolStripElimina.Text = "Elimina"
        '
        'ToolStripDuplica
        '
        Me.ToolStripDuplica.Image = CType(resources.GetObject("ToolStripDuplica.Image"), System.Drawing.Image)
        Me.ToolStripDuplica.Name = "ToolStripDuplica"
        Me.ToolStripDuplica.Size = New System.Drawing.Size(132, 22)
        Me.ToolStripDuplica.Text = "Duplica"
        '
        'SeparatoreModifica
        '
        Me.SeparatoreModifica.Name = "SeparatoreModifica"
        Me.SeparatoreModifica.Size = New System.Drawing.Size(129, 6)
        '
        'ToolStripCondividi
        '
        Me.ToolStripCondividi.Image = CType(resources.GetObject("ToolStripCondividi.Image"), System.Drawing.Image)
        Me.ToolStripCondividi.Name = "ToolStripCondividi"
        Me.ToolStripCondividi.Size = New System.Drawing.Size(132, 22)
        Me.ToolStripCondividi.Text = "Condividi..."
        Me.ToolStripCondividi.ToolTipText = "Condivide l'elemento selezionato con la community"
        Me.ToolStripCondividi.Visible = False
        '
        'SeparatoreCondividi
        '
        Me.SeparatoreCondividi.Name = "SeparatoreCondividi"
        Me.SeparatoreCondividi.Size = New System.Drawing.Size(129, 6)
        Me.SeparatoreCondividi.Visible = False
        '
        'AnnullaToolStripMenuItem
        '
        Me.AnnullaToolStripMenuItem.Name = "AnnullaToolStripMenuItem"
        Me.AnnullaToolStripMenuItem.Size = New System.Drawing.Size(132, 22)
        Me.AnnullaToolStripMenuItem.Text = "Annulla"
        '
        'frmArchivioAccumuli
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1108, 684)
        Me.Controls.Add(Me.ButtonX1)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.PanelScelta)
        Me.Controls.Add(Me.PanelCerca)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MinimizeBox = False
        Me.Name = "frmArchivioAccumuli"
        Me.Padding = New System.Windows.Forms.Padding(19, 10, 19, 52)
        Me.ShowMinimizeBox = False
        Me.Text = "Archivio degli accumuli"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.PanelCerca.ResumeLayout(False)
        Me.PanelCerca.PerformLayout()
        Me.PanelScelta.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.PanelMain.ResumeLayout(False)
        Me.ContextMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelCerca As System.Windows.Forms.Panel
    Friend WithEvents btnMostraTutto As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnFiltraPreferiti As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnSeleziona As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnElimina As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnNuovo As DevComponents.DotNetBar.ButtonX
    Friend WithEvents UcRicercaBollitori1 As UcRicercaBollitori
    Friend WithEvents btnDuplica As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelScelta As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnAccumuli As DevComponents.DotNetBar.ButtonX
    Friend WithEvents pnlTabAccumuli As System.Windows.Forms.Panel
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtRicerca As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblRicerca As DevComponents.DotNetBar.LabelX
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripNuovo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeparatoreNuovo As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripModifica As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripElimina As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripDuplica As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeparatoreModifica As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripCondividi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeparatoreCondividi As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AnnullaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
