<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportaDBDaCENED2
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportaDBDaCENED2))
        Me.StyleManagerAmbient1 = New DevComponents.DotNetBar.StyleManagerAmbient(Me.components)
        Me.txtTrova = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.lblFileArchivio = New System.Windows.Forms.Label
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.TabPagePareti = New Syncfusion.Windows.Forms.Tools.TabPageAdv
        Me.TabControlAdv2 = New Syncfusion.Windows.Forms.Tools.TabControlAdv
        Me.TabPagePavSofCop = New Syncfusion.Windows.Forms.Tools.TabPageAdv
        Me.TabPageSerramenti = New Syncfusion.Windows.Forms.Tools.TabPageAdv
        Me.TabPageGeneratori = New Syncfusion.Windows.Forms.Tools.TabPageAdv
        Me.TabPageVetri = New Syncfusion.Windows.Forms.Tools.TabPageAdv
        Me.TabPageMateriali = New Syncfusion.Windows.Forms.Tools.TabPageAdv
        Me.TabPageAnagrafiche = New Syncfusion.Windows.Forms.Tools.TabPageAdv
        Me.TabPagePorte = New Syncfusion.Windows.Forms.Tools.TabPageAdv
        Me.TabPagePrecalcolate = New Syncfusion.Windows.Forms.Tools.TabPageAdv
        Me.TabPagePontiTermici = New Syncfusion.Windows.Forms.Tools.TabPageAdv
        Me.TabPageCassonetti = New Syncfusion.Windows.Forms.Tools.TabPageAdv
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.lstElenco = New System.Windows.Forms.ListView
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.TabControlAdv2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlAdv2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtTrova
        '
        resources.ApplyResources(Me.txtTrova, "txtTrova")
        Me.txtTrova.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtTrova.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtTrova.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtTrova.Border.Class = "TextBoxBorder"
        Me.txtTrova.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtTrova.ButtonCustom.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.chiudi_ricerca
        Me.txtTrova.ButtonCustom.Visible = True
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.txtTrova, DevComponents.DotNetBar.eAmbientSettings.ColorTable Or DevComponents.DotNetBar.eAmbientSettings.Font)
        Me.txtTrova.ForeColor = System.Drawing.Color.Black
        Me.txtTrova.Name = "txtTrova"
        '
        'lblFileArchivio
        '
        resources.ApplyResources(Me.lblFileArchivio, "lblFileArchivio")
        Me.lblFileArchivio.Name = "lblFileArchivio"
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'TabPagePareti
        '
        Me.TabPagePareti.Image = Nothing
        Me.TabPagePareti.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPagePareti, "TabPagePareti")
        Me.TabPagePareti.Name = "TabPagePareti"
        Me.TabPagePareti.ShowCloseButton = True
        Me.TabPagePareti.ThemesEnabled = False
        '
        'TabControlAdv2
        '
        Me.TabControlAdv2.ActiveTabColor = System.Drawing.Color.Silver
        Me.TabControlAdv2.ActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv2.AdjustTopGap = 2
        resources.ApplyResources(Me.TabControlAdv2, "TabControlAdv2")
        Me.TabControlAdv2.BeforeTouchSize = New System.Drawing.Size(952, 27)
        Me.TabControlAdv2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TabControlAdv2.BorderWidth = 2
        Me.TabControlAdv2.CloseButtonForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv2.CloseButtonHoverForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv2.CloseButtonPressedForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv2.CloseTabOnMiddleClick = False
        Me.TabControlAdv2.Controls.Add(Me.TabPagePareti)
        Me.TabControlAdv2.Controls.Add(Me.TabPagePavSofCop)
        Me.TabControlAdv2.Controls.Add(Me.TabPageSerramenti)
        Me.TabControlAdv2.Controls.Add(Me.TabPageGeneratori)
        Me.TabControlAdv2.Controls.Add(Me.TabPageVetri)
        Me.TabControlAdv2.Controls.Add(Me.TabPageMateriali)
        Me.TabControlAdv2.Controls.Add(Me.TabPageAnagrafiche)
        Me.TabControlAdv2.Controls.Add(Me.TabPagePorte)
        Me.TabControlAdv2.Controls.Add(Me.TabPagePrecalcolate)
        Me.TabControlAdv2.Controls.Add(Me.TabPagePontiTermici)
        Me.TabControlAdv2.Controls.Add(Me.TabPageCassonetti)
        Me.TabControlAdv2.FocusOnTabClick = False
        Me.TabControlAdv2.InactiveTabColor = System.Drawing.Color.White
        Me.TabControlAdv2.InActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv2.Name = "TabControlAdv2"
        Me.TabControlAdv2.SeparatorColor = System.Drawing.SystemColors.ControlDark
        Me.TabControlAdv2.ShowSeparator = False
        Me.TabControlAdv2.TabPanelBackColor = System.Drawing.Color.White
        Me.TabControlAdv2.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererMetro)
        Me.TabControlAdv2.ThemeName = "TabRendererMetro"
        '
        'TabPagePavSofCop
        '
        Me.TabPagePavSofCop.Image = Nothing
        Me.TabPagePavSofCop.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPagePavSofCop, "TabPagePavSofCop")
        Me.TabPagePavSofCop.Name = "TabPagePavSofCop"
        Me.TabPagePavSofCop.ShowCloseButton = True
        Me.TabPagePavSofCop.ThemesEnabled = False
        '
        'TabPageSerramenti
        '
        Me.TabPageSerramenti.Image = Nothing
        Me.TabPageSerramenti.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageSerramenti, "TabPageSerramenti")
        Me.TabPageSerramenti.Name = "TabPageSerramenti"
        Me.TabPageSerramenti.ShowCloseButton = True
        Me.TabPageSerramenti.ThemesEnabled = False
        '
        'TabPageGeneratori
        '
        Me.TabPageGeneratori.Image = Nothing
        Me.TabPageGeneratori.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageGeneratori, "TabPageGeneratori")
        Me.TabPageGeneratori.Name = "TabPageGeneratori"
        Me.TabPageGeneratori.ShowCloseButton = True
        Me.TabPageGeneratori.TabVisible = False
        Me.TabPageGeneratori.ThemesEnabled = False
        '
        'TabPageVetri
        '
        Me.TabPageVetri.Image = Nothing
        Me.TabPageVetri.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageVetri, "TabPageVetri")
        Me.TabPageVetri.Name = "TabPageVetri"
        Me.TabPageVetri.ShowCloseButton = True
        Me.TabPageVetri.TabVisible = False
        Me.TabPageVetri.ThemesEnabled = False
        '
        'TabPageMateriali
        '
        Me.TabPageMateriali.Image = Nothing
        Me.TabPageMateriali.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageMateriali, "TabPageMateriali")
        Me.TabPageMateriali.Name = "TabPageMateriali"
        Me.TabPageMateriali.ShowCloseButton = True
        Me.TabPageMateriali.ThemesEnabled = False
        '
        'TabPageAnagrafiche
        '
        Me.TabPageAnagrafiche.Image = Nothing
        Me.TabPageAnagrafiche.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAnagrafiche, "TabPageAnagrafiche")
        Me.TabPageAnagrafiche.Name = "TabPageAnagrafiche"
        Me.TabPageAnagrafiche.ShowCloseButton = True
        Me.TabPageAnagrafiche.ThemesEnabled = False
        '
        'TabPagePorte
        '
        Me.TabPagePorte.Image = Nothing
        Me.TabPagePorte.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPagePorte, "TabPagePorte")
        Me.TabPagePorte.Name = "TabPagePorte"
        Me.TabPagePorte.ShowCloseButton = True
        Me.TabPagePorte.ThemesEnabled = False
        '
        'TabPagePrecalcolate
        '
        Me.TabPagePrecalcolate.Image = Nothing
        Me.TabPagePrecalcolate.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPagePrecalcolate, "TabPagePrecalcolate")
        Me.TabPagePrecalcolate.Name = "TabPagePrecalcolate"
        Me.TabPagePrecalcolate.ShowCloseButton = True
        Me.TabPagePrecalcolate.ThemesEnabled = False
        '
        'TabPagePontiTermici
        '
        Me.TabPagePontiTermici.Image = Nothing
        Me.TabPagePontiTermici.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPagePontiTermici, "TabPagePontiTermici")
        Me.TabPagePontiTermici.Name = "TabPagePontiTermici"
        Me.TabPagePontiTermici.ShowCloseButton = True
        Me.TabPagePontiTermici.ThemesEnabled = False
        '
        'TabPageCassonetti
        '
        Me.TabPageCassonetti.Image = Nothing
        Me.TabPageCassonetti.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageCassonetti, "TabPageCassonetti")
        Me.TabPageCassonetti.Name = "TabPageCassonetti"
        Me.TabPageCassonetti.ShowCloseButton = True
        Me.TabPageCassonetti.ThemesEnabled = False
        '
        'ColumnHeader1
        '
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        '
        'lstElenco
        '
        resources.ApplyResources(Me.lstElenco, "lstElenco")
        Me.lstElenco.CheckBoxes = True
        Me.lstElenco.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lstElenco.FullRowSelect = True
        Me.lstElenco.HideSelection = False
        Me.lstElenco.Name = "lstElenco"
        Me.lstElenco.UseCompatibleStateImageBehavior = False
        Me.lstElenco.View = System.Windows.Forms.View.Details
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'frmImportaDBDaCENED2
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.lblFileArchivio)
        Me.Controls.Add(Me.txtTrova)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.TabControlAdv2)
        Me.Controls.Add(Me.lstElenco)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportaDBDaCENED2"
        CType(Me.TabControlAdv2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlAdv2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StyleManagerAmbient1 As DevComponents.DotNetBar.StyleManagerAmbient
    Friend WithEvents txtTrova As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents TabPagePareti As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabControlAdv2 As Syncfusion.Windows.Forms.Tools.TabControlAdv
    Friend WithEvents TabPagePavSofCop As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageSerramenti As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageVetri As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageMateriali As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageGeneratori As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageAnagrafiche As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPagePorte As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPagePrecalcolate As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPagePontiTermici As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lstElenco As System.Windows.Forms.ListView
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblFileArchivio As System.Windows.Forms.Label
    Friend WithEvents TabPageCassonetti As Syncfusion.Windows.Forms.Tools.TabPageAdv

End Class
