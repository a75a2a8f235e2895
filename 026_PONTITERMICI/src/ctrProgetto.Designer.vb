<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrProgetto
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrProgetto))
        Me.txtIndirizzo = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtNCivico = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtNomePonte = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtEdificio = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtNote = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblAllegati = New System.Windows.Forms.Label()
        Me.cmbTipologia = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbComune = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkVerificaHt = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkVerificaCAM = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblVerifiche = New System.Windows.Forms.Label()
        Me.txtProvincia = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LookupAnagrafica1 = New TERMOLOG.Archivi.Lookup.ComboAnagrafica()
        Me.txtComune = New TERMOLOG.Archivi.Lookup.LookupComune()
        Me.txtCodice = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.chkDetrazioniFiscali = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.linkLabelProgettista = New System.Windows.Forms.LinkLabel()
        Me.CtrImage1 = New TERMOLOG.Archivi.ctrImage()
        Me.CtrAllegati1 = New TERMOLOG.Archivi.ctrAllegati()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtIndirizzo
        '
        Me.txtIndirizzo.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtIndirizzo.Border.Class = "TextBoxBorder"
        Me.txtIndirizzo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtIndirizzo.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtIndirizzo, "txtIndirizzo")
        Me.txtIndirizzo.ForeColor = System.Drawing.Color.Black
        Me.txtIndirizzo.Name = "txtIndirizzo"
        Me.txtIndirizzo.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtIndirizzo, resources.GetString("txtIndirizzo.ToolTip"))
        '
        'txtNCivico
        '
        Me.txtNCivico.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtNCivico.Border.Class = "TextBoxBorder"
        Me.txtNCivico.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNCivico.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtNCivico, "txtNCivico")
        Me.txtNCivico.ForeColor = System.Drawing.Color.Black
        Me.txtNCivico.Name = "txtNCivico"
        Me.txtNCivico.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtNCivico, resources.GetString("txtNCivico.ToolTip"))
        '
        'txtNomePonte
        '
        Me.txtNomePonte.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtNomePonte.Border.Class = "TextBoxBorder"
        Me.txtNomePonte.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNomePonte.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtNomePonte, "txtNomePonte")
        Me.txtNomePonte.ForeColor = System.Drawing.Color.Black
        Me.txtNomePonte.Name = "txtNomePonte"
        Me.txtNomePonte.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtNomePonte, resources.GetString("txtNomePonte.ToolTip"))
        '
        'txtEdificio
        '
        Me.txtEdificio.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtEdificio.Border.Class = "TextBoxBorder"
        Me.txtEdificio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtEdificio.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtEdificio, "txtEdificio")
        Me.txtEdificio.ForeColor = System.Drawing.Color.Black
        Me.txtEdificio.Name = "txtEdificio"
        Me.txtEdificio.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtEdificio, resources.GetString("txtEdificio.ToolTip"))
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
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
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'txtNote
        '
        Me.txtNote.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtNote.Border.Class = "TextBoxBorder"
        Me.txtNote.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNote.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtNote, "txtNote")
        Me.txtNote.ForeColor = System.Drawing.Color.Black
        Me.txtNote.Name = "txtNote"
        Me.txtNote.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtNote, resources.GetString("txtNote.ToolTip"))
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'lblAllegati
        '
        resources.ApplyResources(Me.lblAllegati, "lblAllegati")
        Me.lblAllegati.Name = "lblAllegati"
        '
        'cmbTipologia
        '
        Me.cmbTipologia.DisplayMember = "Text"
        Me.cmbTipologia.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipologia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTipologia, "cmbTipologia")
        Me.cmbTipologia.ForeColor = System.Drawing.Color.Black
        Me.cmbTipologia.FormattingEnabled = True
        Me.cmbTipologia.Name = "cmbTipologia"
        Me.cmbTipologia.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.cmbTipologia, resources.GetString("cmbTipologia.ToolTip"))
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'cmbComune
        '
        Me.cmbComune.DisplayMember = "Text"
        Me.cmbComune.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbComune.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbComune, "cmbComune")
        Me.cmbComune.ForeColor = System.Drawing.Color.Black
        Me.cmbComune.FormattingEnabled = True
        Me.cmbComune.Name = "cmbComune"
        Me.cmbComune.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkVerificaHt
        '
        resources.ApplyResources(Me.chkVerificaHt, "chkVerificaHt")
        '
        '
        '
        Me.chkVerificaHt.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkVerificaHt.Checked = True
        Me.chkVerificaHt.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkVerificaHt.CheckValue = "Y"
        Me.chkVerificaHt.Name = "chkVerificaHt"
        Me.chkVerificaHt.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkVerificaCAM
        '
        resources.ApplyResources(Me.chkVerificaCAM, "chkVerificaCAM")
        '
        '
        '
        Me.chkVerificaCAM.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkVerificaCAM.Checked = True
        Me.chkVerificaCAM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkVerificaCAM.CheckValue = "Y"
        Me.chkVerificaCAM.Name = "chkVerificaCAM"
        Me.chkVerificaCAM.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblVerifiche
        '
        resources.ApplyResources(Me.lblVerifiche, "lblVerifiche")
        Me.lblVerifiche.Name = "lblVerifiche"
        '
        'txtProvincia
        '
        Me.txtProvincia.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtProvincia.Border.Class = "TextBoxBorder"
        Me.txtProvincia.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtProvincia.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtProvincia, "txtProvincia")
        Me.txtProvincia.ForeColor = System.Drawing.Color.Black
        Me.txtProvincia.Name = "txtProvincia"
        Me.txtProvincia.PreventEnterBeep = True
        Me.txtProvincia.ReadOnly = True
        Me.ToolTip1.SetToolTip(Me.txtProvincia, resources.GetString("txtProvincia.ToolTip"))
        '
        'LookupAnagrafica1
        '
        resources.ApplyResources(Me.LookupAnagrafica1, "LookupAnagrafica1")
        Me.LookupAnagrafica1.BackColor = System.Drawing.Color.White
        Me.LookupAnagrafica1.CampoID = "IDAnagrafica"
        Me.LookupAnagrafica1.CampoRicerca = "Anagrafica"
        Me.LookupAnagrafica1.ID = -1
        Me.LookupAnagrafica1.Name = "LookupAnagrafica1"
        Me.LookupAnagrafica1.TextRicerca = "Paolo Verdi"
        Me.ToolTip1.SetToolTip(Me.LookupAnagrafica1, resources.GetString("LookupAnagrafica1.ToolTip"))
        '
        'txtComune
        '
        Me.txtComune.AbilitaAggiunta = False
        resources.ApplyResources(Me.txtComune, "txtComune")
        Me.txtComune.AutoValidazione = True
        Me.txtComune.BackColor = System.Drawing.Color.White
        Me.txtComune.CampoID = "IDComune"
        Me.txtComune.CampoRicerca = "Comune"
        Me.txtComune.ID = -1
        Me.txtComune.Name = "txtComune"
        Me.txtComune.TextRicerca = Nothing
        Me.ToolTip1.SetToolTip(Me.txtComune, resources.GetString("txtComune.ToolTip"))
        '
        'txtCodice
        '
        Me.txtCodice.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCodice.Border.Class = "TextBoxBorder"
        Me.txtCodice.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCodice.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtCodice, "txtCodice")
        Me.txtCodice.ForeColor = System.Drawing.Color.Black
        Me.txtCodice.Name = "txtCodice"
        Me.txtCodice.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtCodice, resources.GetString("txtCodice.ToolTip"))
        '
        'chkDetrazioniFiscali
        '
        resources.ApplyResources(Me.chkDetrazioniFiscali, "chkDetrazioniFiscali")
        '
        '
        '
        Me.chkDetrazioniFiscali.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkDetrazioniFiscali.Checked = True
        Me.chkDetrazioniFiscali.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDetrazioniFiscali.CheckValue = "Y"
        Me.chkDetrazioniFiscali.Name = "chkDetrazioniFiscali"
        Me.chkDetrazioniFiscali.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'linkLabelProgettista
        '
        resources.ApplyResources(Me.linkLabelProgettista, "linkLabelProgettista")
        Me.linkLabelProgettista.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.linkLabelProgettista.LinkColor = System.Drawing.Color.Black
        Me.linkLabelProgettista.Name = "linkLabelProgettista"
        Me.linkLabelProgettista.TabStop = True
        '
        'CtrImage1
        '
        Me.CtrImage1.AllowDrop = True
        Me.CtrImage1.BackColor = System.Drawing.Color.White
        Me.CtrImage1.CartellaImmagine = Nothing
        Me.CtrImage1.Copertina = True
        resources.ApplyResources(Me.CtrImage1, "CtrImage1")
        Me.CtrImage1.Modificato = False
        Me.CtrImage1.Name = "CtrImage1"
        Me.CtrImage1.NomeImmagine = ""
        '
        'CtrAllegati1
        '
        Me.CtrAllegati1.Allegati = Nothing
        Me.CtrAllegati1.Colonne = 2
        Me.CtrAllegati1.FolderTemp = Nothing
        resources.ApplyResources(Me.CtrAllegati1, "CtrAllegati1")
        Me.CtrAllegati1.Name = "CtrAllegati1"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'ctrProgetto
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.txtCodice)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.linkLabelProgettista)
        Me.Controls.Add(Me.chkDetrazioniFiscali)
        Me.Controls.Add(Me.txtProvincia)
        Me.Controls.Add(Me.chkVerificaCAM)
        Me.Controls.Add(Me.chkVerificaHt)
        Me.Controls.Add(Me.cmbComune)
        Me.Controls.Add(Me.cmbTipologia)
        Me.Controls.Add(Me.txtNote)
        Me.Controls.Add(Me.CtrAllegati1)
        Me.Controls.Add(Me.lblAllegati)
        Me.Controls.Add(Me.lblVerifiche)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtEdificio)
        Me.Controls.Add(Me.txtNCivico)
        Me.Controls.Add(Me.txtNomePonte)
        Me.Controls.Add(Me.txtIndirizzo)
        Me.Controls.Add(Me.LookupAnagrafica1)
        Me.Controls.Add(Me.txtComune)
        Me.Controls.Add(Me.CtrImage1)
        Me.Name = "ctrProgetto"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CtrImage1 As TERMOLOG.Archivi.ctrImage
    Friend WithEvents LookupAnagrafica1 As TERMOLOG.Archivi.Lookup.ComboAnagrafica
    Friend WithEvents txtComune As TERMOLOG.Archivi.Lookup.LookupComune
    Friend WithEvents txtIndirizzo As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtNomePonte As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtNCivico As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtEdificio As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CtrAllegati1 As TERMOLOG.Archivi.ctrAllegati
    Friend WithEvents txtNote As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblAllegati As System.Windows.Forms.Label
    Friend WithEvents cmbTipologia As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbComune As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkVerificaHt As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkVerificaCAM As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblVerifiche As System.Windows.Forms.Label
    Friend WithEvents txtProvincia As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkDetrazioniFiscali As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents linkLabelProgettista As System.Windows.Forms.LinkLabel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtCodice As DevComponents.DotNetBar.Controls.TextBoxX
End Class
