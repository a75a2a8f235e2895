<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCloud_Elemento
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCloud_Elemento))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.RadioBtn_Privato = New System.Windows.Forms.RadioButton()
        Me.RadioBtn_Pubblico = New System.Windows.Forms.RadioButton()
        Me.RadioBtn_Gruppi = New System.Windows.Forms.RadioButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pctImmagineUtente = New System.Windows.Forms.PictureBox()
        Me.LinkEliminaImmagine = New System.Windows.Forms.LinkLabel()
        Me.cmbGruppo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.BannerTextProvider1 = New Syncfusion.Windows.Forms.BannerTextProvider(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblDataCloud = New System.Windows.Forms.Label()
        Me.lblDataTermolog = New System.Windows.Forms.Label()
        Me.txtChiavi = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtDescrizione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtnome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.pctImmagineUtente, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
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
        'RadioBtn_Privato
        '
        resources.ApplyResources(Me.RadioBtn_Privato, "RadioBtn_Privato")
        Me.RadioBtn_Privato.Checked = True
        Me.RadioBtn_Privato.Name = "RadioBtn_Privato"
        Me.RadioBtn_Privato.TabStop = True
        Me.RadioBtn_Privato.UseVisualStyleBackColor = True
        '
        'RadioBtn_Pubblico
        '
        resources.ApplyResources(Me.RadioBtn_Pubblico, "RadioBtn_Pubblico")
        Me.RadioBtn_Pubblico.Name = "RadioBtn_Pubblico"
        Me.RadioBtn_Pubblico.UseVisualStyleBackColor = True
        '
        'RadioBtn_Gruppi
        '
        resources.ApplyResources(Me.RadioBtn_Gruppi, "RadioBtn_Gruppi")
        Me.RadioBtn_Gruppi.Name = "RadioBtn_Gruppi"
        Me.RadioBtn_Gruppi.UseVisualStyleBackColor = True
        '
        'pctImmagineUtente
        '
        Me.pctImmagineUtente.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pctImmagineUtente, "pctImmagineUtente")
        Me.pctImmagineUtente.Name = "pctImmagineUtente"
        Me.pctImmagineUtente.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pctImmagineUtente, resources.GetString("pctImmagineUtente.ToolTip"))
        '
        'LinkEliminaImmagine
        '
        resources.ApplyResources(Me.LinkEliminaImmagine, "LinkEliminaImmagine")
        Me.LinkEliminaImmagine.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkEliminaImmagine.LinkColor = System.Drawing.Color.Black
        Me.LinkEliminaImmagine.Name = "LinkEliminaImmagine"
        Me.LinkEliminaImmagine.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkEliminaImmagine, resources.GetString("LinkEliminaImmagine.ToolTip"))
        '
        'cmbGruppo
        '
        resources.ApplyResources(Me.cmbGruppo, "cmbGruppo")
        Me.cmbGruppo.DisplayMember = "Text"
        Me.cmbGruppo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbGruppo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGruppo.ForeColor = System.Drawing.Color.Black
        Me.cmbGruppo.FormattingEnabled = True
        Me.cmbGruppo.Name = "cmbGruppo"
        Me.cmbGruppo.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'lblDataCloud
        '
        resources.ApplyResources(Me.lblDataCloud, "lblDataCloud")
        Me.lblDataCloud.Name = "lblDataCloud"
        '
        'lblDataTermolog
        '
        resources.ApplyResources(Me.lblDataTermolog, "lblDataTermolog")
        Me.lblDataTermolog.Name = "lblDataTermolog"
        '
        'txtChiavi
        '
        '
        '
        '
        Me.txtChiavi.Border.Class = "TextBoxBorder"
        Me.txtChiavi.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtChiavi, "txtChiavi")
        Me.txtChiavi.Name = "txtChiavi"
        Me.txtChiavi.PreventEnterBeep = True
        '
        'txtDescrizione
        '
        '
        '
        '
        Me.txtDescrizione.Border.Class = "TextBoxBorder"
        Me.txtDescrizione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtDescrizione, "txtDescrizione")
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.PreventEnterBeep = True
        '
        'txtnome
        '
        '
        '
        '
        Me.txtnome.Border.Class = "TextBoxBorder"
        Me.txtnome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtnome, "txtnome")
        Me.txtnome.Name = "txtnome"
        Me.txtnome.PreventEnterBeep = True
        '
        'frmCloud_Elemento
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.txtnome)
        Me.Controls.Add(Me.txtDescrizione)
        Me.Controls.Add(Me.txtChiavi)
        Me.Controls.Add(Me.lblDataTermolog)
        Me.Controls.Add(Me.lblDataCloud)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbGruppo)
        Me.Controls.Add(Me.LinkEliminaImmagine)
        Me.Controls.Add(Me.pctImmagineUtente)
        Me.Controls.Add(Me.RadioBtn_Gruppi)
        Me.Controls.Add(Me.RadioBtn_Pubblico)
        Me.Controls.Add(Me.RadioBtn_Privato)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCloud_Elemento"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.pctImmagineUtente, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents RadioBtn_Privato As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtn_Pubblico As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtn_Gruppi As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pctImmagineUtente As System.Windows.Forms.PictureBox
    Friend WithEvents LinkEliminaImmagine As System.Windows.Forms.LinkLabel
    Friend WithEvents cmbGruppo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents BannerTextProvider1 As Syncfusion.Windows.Forms.BannerTextProvider
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblDataCloud As System.Windows.Forms.Label
    Friend WithEvents lblDataTermolog As System.Windows.Forms.Label
    Friend WithEvents txtChiavi As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtDescrizione As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtnome As DevComponents.DotNetBar.Controls.TextBoxX

End Class
