Namespace TERMOLOG.Contabilizzazione
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrTermoregolazione_TerminaliDiPiano
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrTermoregolazione_TerminaliDiPiano))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtHPiano = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbDiametro = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkTerminaleSX = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkTerminaleDX = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbAppSX = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbRadSX = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbRadDX = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbAppDX = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnValvolaTermostatica_ImpostaSx = New DevComponents.DotNetBar.ButtonX()
        Me.btnValvolaTermostatica_Imposta_CondominioSx = New DevComponents.DotNetBar.ButtonItem()
        Me.btnValvolaTermostatica_Imposta_EdificioSx = New DevComponents.DotNetBar.ButtonItem()
        Me.btnValvolaTermostatica_Imposta_AppartamentoSx = New DevComponents.DotNetBar.ButtonItem()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnValvolaTermostatica_ImpostaDx = New DevComponents.DotNetBar.ButtonX()
        Me.btnValvolaTermostatica_Imposta_CondominioDx = New DevComponents.DotNetBar.ButtonItem()
        Me.btnValvolaTermostatica_Imposta_EdificioDx = New DevComponents.DotNetBar.ButtonItem()
        Me.btnValvolaTermostatica_Imposta_AppartamentoDx = New DevComponents.DotNetBar.ButtonItem()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.lookupValvolaSx = New TERMOLOG.Archivi.Lookup.LookupValvolaTermostatica()
        Me.lookupValvolaDx = New TERMOLOG.Archivi.Lookup.LookupValvolaTermostatica()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtHPiano
        '
        resources.ApplyResources(Me.txtHPiano, "txtHPiano")
        Me.txtHPiano.Name = "txtHPiano"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'cmbDiametro
        '
        Me.cmbDiametro.DisplayMember = "Text"
        Me.cmbDiametro.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDiametro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDiametro.ForeColor = System.Drawing.Color.Black
        Me.cmbDiametro.FormattingEnabled = True
        resources.ApplyResources(Me.cmbDiametro, "cmbDiametro")
        Me.cmbDiametro.Name = "cmbDiametro"
        Me.cmbDiametro.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkTerminaleSX
        '
        resources.ApplyResources(Me.chkTerminaleSX, "chkTerminaleSX")
        '
        '
        '
        Me.chkTerminaleSX.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTerminaleSX.Name = "chkTerminaleSX"
        Me.chkTerminaleSX.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkTerminaleDX
        '
        resources.ApplyResources(Me.chkTerminaleDX, "chkTerminaleDX")
        '
        '
        '
        Me.chkTerminaleDX.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTerminaleDX.Name = "chkTerminaleDX"
        Me.chkTerminaleDX.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbAppSX
        '
        Me.cmbAppSX.DisplayMember = "Text"
        Me.cmbAppSX.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAppSX.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbAppSX, "cmbAppSX")
        Me.cmbAppSX.ForeColor = System.Drawing.Color.Black
        Me.cmbAppSX.FormattingEnabled = True
        Me.cmbAppSX.Name = "cmbAppSX"
        Me.cmbAppSX.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbRadSX
        '
        Me.cmbRadSX.DisplayMember = "Text"
        Me.cmbRadSX.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRadSX.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbRadSX, "cmbRadSX")
        Me.cmbRadSX.ForeColor = System.Drawing.Color.Black
        Me.cmbRadSX.FormattingEnabled = True
        Me.cmbRadSX.Name = "cmbRadSX"
        Me.cmbRadSX.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'cmbRadDX
        '
        Me.cmbRadDX.DisplayMember = "Text"
        Me.cmbRadDX.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRadDX.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbRadDX, "cmbRadDX")
        Me.cmbRadDX.ForeColor = System.Drawing.Color.Black
        Me.cmbRadDX.FormattingEnabled = True
        Me.cmbRadDX.Name = "cmbRadDX"
        Me.cmbRadDX.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbAppDX
        '
        Me.cmbAppDX.DisplayMember = "Text"
        Me.cmbAppDX.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAppDX.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbAppDX, "cmbAppDX")
        Me.cmbAppDX.ForeColor = System.Drawing.Color.Black
        Me.cmbAppDX.FormattingEnabled = True
        Me.cmbAppDX.Name = "cmbAppDX"
        Me.cmbAppDX.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'btnValvolaTermostatica_ImpostaSx
        '
        Me.btnValvolaTermostatica_ImpostaSx.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnValvolaTermostatica_ImpostaSx.AutoExpandOnClick = True
        Me.btnValvolaTermostatica_ImpostaSx.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnValvolaTermostatica_ImpostaSx, "btnValvolaTermostatica_ImpostaSx")
        Me.btnValvolaTermostatica_ImpostaSx.Name = "btnValvolaTermostatica_ImpostaSx"
        Me.btnValvolaTermostatica_ImpostaSx.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnValvolaTermostatica_ImpostaSx.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnValvolaTermostatica_Imposta_CondominioSx, Me.btnValvolaTermostatica_Imposta_EdificioSx, Me.btnValvolaTermostatica_Imposta_AppartamentoSx})
        '
        'btnValvolaTermostatica_Imposta_CondominioSx
        '
        Me.btnValvolaTermostatica_Imposta_CondominioSx.GlobalItem = False
        Me.btnValvolaTermostatica_Imposta_CondominioSx.Name = "btnValvolaTermostatica_Imposta_CondominioSx"
        resources.ApplyResources(Me.btnValvolaTermostatica_Imposta_CondominioSx, "btnValvolaTermostatica_Imposta_CondominioSx")
        '
        'btnValvolaTermostatica_Imposta_EdificioSx
        '
        Me.btnValvolaTermostatica_Imposta_EdificioSx.GlobalItem = False
        Me.btnValvolaTermostatica_Imposta_EdificioSx.Name = "btnValvolaTermostatica_Imposta_EdificioSx"
        resources.ApplyResources(Me.btnValvolaTermostatica_Imposta_EdificioSx, "btnValvolaTermostatica_Imposta_EdificioSx")
        '
        'btnValvolaTermostatica_Imposta_AppartamentoSx
        '
        Me.btnValvolaTermostatica_Imposta_AppartamentoSx.GlobalItem = False
        Me.btnValvolaTermostatica_Imposta_AppartamentoSx.Name = "btnValvolaTermostatica_Imposta_AppartamentoSx"
        resources.ApplyResources(Me.btnValvolaTermostatica_Imposta_AppartamentoSx, "btnValvolaTermostatica_Imposta_AppartamentoSx")
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Name = "Label8"
        '
        'btnValvolaTermostatica_ImpostaDx
        '
        Me.btnValvolaTermostatica_ImpostaDx.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnValvolaTermostatica_ImpostaDx.AutoExpandOnClick = True
        Me.btnValvolaTermostatica_ImpostaDx.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnValvolaTermostatica_ImpostaDx, "btnValvolaTermostatica_ImpostaDx")
        Me.btnValvolaTermostatica_ImpostaDx.Name = "btnValvolaTermostatica_ImpostaDx"
        Me.btnValvolaTermostatica_ImpostaDx.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnValvolaTermostatica_ImpostaDx.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnValvolaTermostatica_Imposta_CondominioDx, Me.btnValvolaTermostatica_Imposta_EdificioDx, Me.btnValvolaTermostatica_Imposta_AppartamentoDx})
        '
        'btnValvolaTermostatica_Imposta_CondominioDx
        '
        Me.btnValvolaTermostatica_Imposta_CondominioDx.GlobalItem = False
        Me.btnValvolaTermostatica_Imposta_CondominioDx.Name = "btnValvolaTermostatica_Imposta_CondominioDx"
        resources.ApplyResources(Me.btnValvolaTermostatica_Imposta_CondominioDx, "btnValvolaTermostatica_Imposta_CondominioDx")
        '
        'btnValvolaTermostatica_Imposta_EdificioDx
        '
        Me.btnValvolaTermostatica_Imposta_EdificioDx.GlobalItem = False
        Me.btnValvolaTermostatica_Imposta_EdificioDx.Name = "btnValvolaTermostatica_Imposta_EdificioDx"
        resources.ApplyResources(Me.btnValvolaTermostatica_Imposta_EdificioDx, "btnValvolaTermostatica_Imposta_EdificioDx")
        '
        'btnValvolaTermostatica_Imposta_AppartamentoDx
        '
        Me.btnValvolaTermostatica_Imposta_AppartamentoDx.GlobalItem = False
        Me.btnValvolaTermostatica_Imposta_AppartamentoDx.Name = "btnValvolaTermostatica_Imposta_AppartamentoDx"
        resources.ApplyResources(Me.btnValvolaTermostatica_Imposta_AppartamentoDx, "btnValvolaTermostatica_Imposta_AppartamentoDx")
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Name = "Label9"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.distribuzione_verticale
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'LinkLabel2
        '
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabStop = True
        '
        'lookupValvolaSx
        '
        Me.lookupValvolaSx.BackColor = System.Drawing.Color.White
        Me.lookupValvolaSx.CampoID = "IdValvola"
        Me.lookupValvolaSx.CampoRicerca = "Descrizione"
        resources.ApplyResources(Me.lookupValvolaSx, "lookupValvolaSx")
        Me.lookupValvolaSx.ID = -1
        Me.lookupValvolaSx.ModalitaDropDown = RensaTra.Controlli.LogicalLookup.Modalità.ad_Leggera
        Me.lookupValvolaSx.Name = "lookupValvolaSx"
        Me.lookupValvolaSx.TextRicerca = Nothing
        '
        'lookupValvolaDx
        '
        Me.lookupValvolaDx.BackColor = System.Drawing.Color.White
        Me.lookupValvolaDx.CampoID = "IdValvola"
        Me.lookupValvolaDx.CampoRicerca = "Descrizione"
        resources.ApplyResources(Me.lookupValvolaDx, "lookupValvolaDx")
        Me.lookupValvolaDx.ID = -1
        Me.lookupValvolaDx.ModalitaDropDown = RensaTra.Controlli.LogicalLookup.Modalità.ad_Leggera
        Me.lookupValvolaDx.Name = "lookupValvolaDx"
        Me.lookupValvolaDx.TextRicerca = Nothing
        '
        'ctrTermoregolazione_TerminaliDiPiano
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lookupValvolaDx)
        Me.Controls.Add(Me.lookupValvolaSx)
        Me.Controls.Add(Me.LinkLabel2)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.btnValvolaTermostatica_ImpostaDx)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.btnValvolaTermostatica_ImpostaSx)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.cmbRadDX)
        Me.Controls.Add(Me.cmbAppDX)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmbRadSX)
        Me.Controls.Add(Me.cmbAppSX)
        Me.Controls.Add(Me.chkTerminaleDX)
        Me.Controls.Add(Me.chkTerminaleSX)
        Me.Controls.Add(Me.cmbDiametro)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtHPiano)
        Me.Name = "ctrTermoregolazione_TerminaliDiPiano"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtHPiano As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbDiametro As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkTerminaleSX As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkTerminaleDX As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbAppSX As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbRadSX As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbRadDX As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbAppDX As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnValvolaTermostatica_ImpostaSx As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnValvolaTermostatica_Imposta_CondominioSx As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnValvolaTermostatica_Imposta_EdificioSx As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnValvolaTermostatica_Imposta_AppartamentoSx As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnValvolaTermostatica_ImpostaDx As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnValvolaTermostatica_Imposta_CondominioDx As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnValvolaTermostatica_Imposta_EdificioDx As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnValvolaTermostatica_Imposta_AppartamentoDx As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents lookupValvolaSx As TERMOLOG.Archivi.Lookup.LookupValvolaTermostatica
    Friend WithEvents lookupValvolaDx As TERMOLOG.Archivi.Lookup.LookupValvolaTermostatica

End Class
End Namespace
