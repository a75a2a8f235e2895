<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSchemi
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form.
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSchemi))
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.PanelContenuto = New System.Windows.Forms.Panel()
        Me.ItemPanel1 = New DevComponents.DotNetBar.ItemPanel()
        Me.PanelNavigazione = New System.Windows.Forms.Panel()
        Me.txtRicerca = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.PanelDettaglio = New System.Windows.Forms.Panel()
        Me.PanelNomeEImmagine = New System.Windows.Forms.Panel()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.lblTitolo = New DevComponents.DotNetBar.LabelX()
        Me.txtDescrizione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.pctDettaglio = New System.Windows.Forms.PictureBox()
        Me.lblAutore = New DevComponents.DotNetBar.LabelX()
        Me.lblUltimaModifica = New DevComponents.DotNetBar.LabelX()
        Me.PanelBottom = New System.Windows.Forms.Panel()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.butScarica = New DevComponents.DotNetBar.ButtonX()
        Me.butVisualizza = New DevComponents.DotNetBar.ButtonX()
        Me.butAllega = New DevComponents.DotNetBar.ButtonX()
        Me.PanelMain.SuspendLayout()
        Me.PanelContenuto.SuspendLayout()
        Me.PanelNavigazione.SuspendLayout()
        Me.PanelDettaglio.SuspendLayout()
        Me.PanelNomeEImmagine.SuspendLayout()
        CType(Me.pctDettaglio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelMain
        '
        Me.PanelMain.BackColor = System.Drawing.Color.White
        Me.PanelMain.Controls.Add(Me.PanelContenuto)
        Me.PanelMain.Controls.Add(Me.PanelNavigazione)
        resources.ApplyResources(Me.PanelMain, "PanelMain")
        Me.PanelMain.Name = "PanelMain"
        '
        'PanelContenuto
        '
        Me.PanelContenuto.Controls.Add(Me.ItemPanel1)
        resources.ApplyResources(Me.PanelContenuto, "PanelContenuto")
        Me.PanelContenuto.Name = "PanelContenuto"
        '
        'ItemPanel1
        '
        resources.ApplyResources(Me.ItemPanel1, "ItemPanel1")
        '
        '
        '
        Me.ItemPanel1.BackgroundStyle.Class = "ItemPanel"
        Me.ItemPanel1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemPanel1.ContainerControlProcessDialogKey = True
        Me.ItemPanel1.DragDropSupport = True
        Me.ItemPanel1.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemPanel1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.ItemPanel1.Name = "ItemPanel1"
        '
        'PanelNavigazione
        '
        Me.PanelNavigazione.Controls.Add(Me.txtRicerca)
        Me.PanelNavigazione.Controls.Add(Me.CheckBox4)
        Me.PanelNavigazione.Controls.Add(Me.CheckBox3)
        Me.PanelNavigazione.Controls.Add(Me.CheckBox2)
        Me.PanelNavigazione.Controls.Add(Me.CheckBox1)
        resources.ApplyResources(Me.PanelNavigazione, "PanelNavigazione")
        Me.PanelNavigazione.Name = "PanelNavigazione"
        '
        'txtRicerca
        '
        resources.ApplyResources(Me.txtRicerca, "txtRicerca")
        Me.txtRicerca.AutoSelectAll = True
        '
        '
        '
        Me.txtRicerca.Border.Class = "TextBoxBorder"
        Me.txtRicerca.Border.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.txtRicerca.Name = "txtRicerca"
        Me.txtRicerca.PreventEnterBeep = True
        Me.txtRicerca.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtRicerca.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtRicerca.WatermarkImage = CType(resources.GetObject("txtRicerca.WatermarkImage"), System.Drawing.Image)
        '
        'CheckBox4
        '
        resources.ApplyResources(Me.CheckBox4, "CheckBox4")
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        resources.ApplyResources(Me.CheckBox3, "CheckBox3")
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        resources.ApplyResources(Me.CheckBox2, "CheckBox2")
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        resources.ApplyResources(Me.CheckBox1, "CheckBox1")
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'PanelDettaglio
        '
        Me.PanelDettaglio.BackColor = System.Drawing.Color.White
        Me.PanelDettaglio.Controls.Add(Me.PanelNomeEImmagine)
        Me.PanelDettaglio.Controls.Add(Me.PanelBottom)
        resources.ApplyResources(Me.PanelDettaglio, "PanelDettaglio")
        Me.PanelDettaglio.Name = "PanelDettaglio"
        '
        'PanelNomeEImmagine
        '
        Me.PanelNomeEImmagine.Controls.Add(Me.Line1)
        Me.PanelNomeEImmagine.Controls.Add(Me.LabelX3)
        Me.PanelNomeEImmagine.Controls.Add(Me.LabelX2)
        Me.PanelNomeEImmagine.Controls.Add(Me.LabelX1)
        Me.PanelNomeEImmagine.Controls.Add(Me.lblTitolo)
        Me.PanelNomeEImmagine.Controls.Add(Me.txtDescrizione)
        Me.PanelNomeEImmagine.Controls.Add(Me.pctDettaglio)
        Me.PanelNomeEImmagine.Controls.Add(Me.lblAutore)
        Me.PanelNomeEImmagine.Controls.Add(Me.lblUltimaModifica)
        resources.ApplyResources(Me.PanelNomeEImmagine, "PanelNomeEImmagine")
        Me.PanelNomeEImmagine.Name = "PanelNomeEImmagine"
        '
        'Line1
        '
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.Line1, "Line1")
        Me.Line1.Name = "Line1"
        '
        'LabelX3
        '
        resources.ApplyResources(Me.LabelX3, "LabelX3")
        '
        '
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.ForeColor = System.Drawing.Color.Black
        Me.LabelX3.Name = "LabelX3"
        '
        'LabelX2
        '
        resources.ApplyResources(Me.LabelX2, "LabelX2")
        '
        '
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.ForeColor = System.Drawing.Color.Black
        Me.LabelX2.Name = "LabelX2"
        '
        'LabelX1
        '
        resources.ApplyResources(Me.LabelX1, "LabelX1")
        '
        '
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.ForeColor = System.Drawing.Color.Black
        Me.LabelX1.Name = "LabelX1"
        '
        'lblTitolo
        '
        '
        '
        '
        Me.lblTitolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblTitolo, "lblTitolo")
        Me.lblTitolo.FontBold = True
        Me.lblTitolo.ForeColor = System.Drawing.Color.Black
        Me.lblTitolo.Name = "lblTitolo"
        '
        'txtDescrizione
        '
        Me.txtDescrizione.BackColor = System.Drawing.Color.White
        Me.txtDescrizione.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtDescrizione.Border.BorderColor = System.Drawing.Color.White
        Me.txtDescrizione.Border.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtDescrizione.Border.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtDescrizione.Border.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtDescrizione.Border.Class = "TextBoxBorder"
        Me.txtDescrizione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtDescrizione, "txtDescrizione")
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.PreventEnterBeep = True
        Me.txtDescrizione.ReadOnly = True
        '
        'pctDettaglio
        '
        resources.ApplyResources(Me.pctDettaglio, "pctDettaglio")
        Me.pctDettaglio.Name = "pctDettaglio"
        Me.pctDettaglio.TabStop = False
        '
        'lblAutore
        '
        '
        '
        '
        Me.lblAutore.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblAutore, "lblAutore")
        Me.lblAutore.FontBold = True
        Me.lblAutore.ForeColor = System.Drawing.Color.Black
        Me.lblAutore.Name = "lblAutore"
        '
        'lblUltimaModifica
        '
        '
        '
        '
        Me.lblUltimaModifica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblUltimaModifica, "lblUltimaModifica")
        Me.lblUltimaModifica.FontBold = True
        Me.lblUltimaModifica.ForeColor = System.Drawing.Color.Black
        Me.lblUltimaModifica.Name = "lblUltimaModifica"
        '
        'PanelBottom
        '
        Me.PanelBottom.Controls.Add(Me.ButtonX1)
        Me.PanelBottom.Controls.Add(Me.butScarica)
        Me.PanelBottom.Controls.Add(Me.butVisualizza)
        Me.PanelBottom.Controls.Add(Me.butAllega)
        resources.ApplyResources(Me.PanelBottom, "PanelBottom")
        Me.PanelBottom.Name = "PanelBottom"
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        resources.ApplyResources(Me.ButtonX1, "ButtonX1")
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'butScarica
        '
        Me.butScarica.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.butScarica.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        resources.ApplyResources(Me.butScarica, "butScarica")
        Me.butScarica.Name = "butScarica"
        Me.butScarica.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'butVisualizza
        '
        Me.butVisualizza.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.butVisualizza.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        resources.ApplyResources(Me.butVisualizza, "butVisualizza")
        Me.butVisualizza.Name = "butVisualizza"
        Me.butVisualizza.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'butAllega
        '
        Me.butAllega.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.butAllega.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        resources.ApplyResources(Me.butAllega, "butAllega")
        Me.butAllega.Name = "butAllega"
        Me.butAllega.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'frmSchemi
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.PanelDettaglio)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSchemi"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.PanelMain.ResumeLayout(False)
        Me.PanelContenuto.ResumeLayout(False)
        Me.PanelNavigazione.ResumeLayout(False)
        Me.PanelNavigazione.PerformLayout()
        Me.PanelDettaglio.ResumeLayout(False)
        Me.PanelNomeEImmagine.ResumeLayout(False)
        Me.PanelNomeEImmagine.PerformLayout()
        CType(Me.pctDettaglio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelMain As Panel
    Friend WithEvents PanelDettaglio As Panel
    Friend WithEvents PanelContenuto As Panel
    Friend WithEvents PanelNavigazione As Panel
    Friend WithEvents ItemPanel1 As DevComponents.DotNetBar.ItemPanel
    Friend WithEvents CheckBox3 As CheckBox
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents CheckBox4 As CheckBox
    Friend WithEvents lblUltimaModifica As DevComponents.DotNetBar.LabelX
    Friend WithEvents butAllega As DevComponents.DotNetBar.ButtonX
    Friend WithEvents butVisualizza As DevComponents.DotNetBar.ButtonX
    Friend WithEvents butScarica As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lblAutore As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblTitolo As DevComponents.DotNetBar.LabelX
    Friend WithEvents pctDettaglio As PictureBox
    Friend WithEvents PanelBottom As Panel
    Friend WithEvents txtDescrizione As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents PanelNomeEImmagine As Panel
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtRicerca As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
End Class
