<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPersonaCompleta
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrPersonaCompleta))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lbl_CF = New System.Windows.Forms.Label()
        Me.lblcognome = New System.Windows.Forms.Label()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.txtboxCognome = New System.Windows.Forms.TextBox()
        Me.txtbox_CF = New System.Windows.Forms.TextBox()
        Me.txtbox_indirizzo = New System.Windows.Forms.TextBox()
        Me.lbl_Nato = New System.Windows.Forms.Label()
        Me.txtbox_Alboprof = New System.Windows.Forms.TextBox()
        Me.lbl_indirizzo = New System.Windows.Forms.Label()
        Me.lbl_Alboprof = New System.Windows.Forms.Label()
        Me.lbl_AlboprofN = New System.Windows.Forms.Label()
        Me.lbl_cell = New System.Windows.Forms.Label()
        Me.lbl_email = New System.Windows.Forms.Label()
        Me.txtbox_AlboprofN = New System.Windows.Forms.TextBox()
        Me.txtbox_cell = New System.Windows.Forms.TextBox()
        Me.txtbox_email = New System.Windows.Forms.TextBox()
        Me.lbl_NatoPROV = New System.Windows.Forms.Label()
        Me.txtbox_Nato = New System.Windows.Forms.TextBox()
        Me.txtbox_NatoPROV = New System.Windows.Forms.TextBox()
        Me.txtbox_data = New System.Windows.Forms.DateTimePicker()
        Me.lbl_data = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_CF, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblcognome, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTitolo, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtboxCognome, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtbox_CF, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtbox_indirizzo, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_Nato, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtbox_Alboprof, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_indirizzo, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_Alboprof, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_AlboprofN, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_cell, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_email, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.txtbox_AlboprofN, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.txtbox_cell, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.txtbox_email, 1, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_NatoPROV, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtbox_Nato, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtbox_NatoPROV, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtbox_data, 5, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_data, 4, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Button2, 6, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'lbl_CF
        '
        resources.ApplyResources(Me.lbl_CF, "lbl_CF")
        Me.lbl_CF.Name = "lbl_CF"
        '
        'lblcognome
        '
        resources.ApplyResources(Me.lblcognome, "lblcognome")
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblcognome, 5)
        Me.lblcognome.Name = "lblcognome"
        '
        'lblTitolo
        '
        resources.ApplyResources(Me.lblTitolo, "lblTitolo")
        Me.lblTitolo.Name = "lblTitolo"
        '
        'txtboxCognome
        '
        Me.txtboxCognome.AcceptsTab = True
        resources.ApplyResources(Me.txtboxCognome, "txtboxCognome")
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtboxCognome, 7)
        Me.txtboxCognome.Name = "txtboxCognome"
        '
        'txtbox_CF
        '
        resources.ApplyResources(Me.txtbox_CF, "txtbox_CF")
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtbox_CF, 6)
        Me.txtbox_CF.Name = "txtbox_CF"
        '
        'txtbox_indirizzo
        '
        resources.ApplyResources(Me.txtbox_indirizzo, "txtbox_indirizzo")
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtbox_indirizzo, 6)
        Me.txtbox_indirizzo.Name = "txtbox_indirizzo"
        '
        'lbl_Nato
        '
        resources.ApplyResources(Me.lbl_Nato, "lbl_Nato")
        Me.lbl_Nato.Name = "lbl_Nato"
        '
        'txtbox_Alboprof
        '
        resources.ApplyResources(Me.txtbox_Alboprof, "txtbox_Alboprof")
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtbox_Alboprof, 6)
        Me.txtbox_Alboprof.Name = "txtbox_Alboprof"
        '
        'lbl_indirizzo
        '
        resources.ApplyResources(Me.lbl_indirizzo, "lbl_indirizzo")
        Me.lbl_indirizzo.Name = "lbl_indirizzo"
        '
        'lbl_Alboprof
        '
        resources.ApplyResources(Me.lbl_Alboprof, "lbl_Alboprof")
        Me.lbl_Alboprof.Name = "lbl_Alboprof"
        '
        'lbl_AlboprofN
        '
        resources.ApplyResources(Me.lbl_AlboprofN, "lbl_AlboprofN")
        Me.lbl_AlboprofN.Name = "lbl_AlboprofN"
        '
        'lbl_cell
        '
        resources.ApplyResources(Me.lbl_cell, "lbl_cell")
        Me.lbl_cell.Name = "lbl_cell"
        '
        'lbl_email
        '
        resources.ApplyResources(Me.lbl_email, "lbl_email")
        Me.lbl_email.Name = "lbl_email"
        '
        'txtbox_AlboprofN
        '
        resources.ApplyResources(Me.txtbox_AlboprofN, "txtbox_AlboprofN")
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtbox_AlboprofN, 6)
        Me.txtbox_AlboprofN.Name = "txtbox_AlboprofN"
        '
        'txtbox_cell
        '
        resources.ApplyResources(Me.txtbox_cell, "txtbox_cell")
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtbox_cell, 6)
        Me.txtbox_cell.Name = "txtbox_cell"
        '
        'txtbox_email
        '
        resources.ApplyResources(Me.txtbox_email, "txtbox_email")
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtbox_email, 6)
        Me.txtbox_email.Name = "txtbox_email"
        '
        'lbl_NatoPROV
        '
        resources.ApplyResources(Me.lbl_NatoPROV, "lbl_NatoPROV")
        Me.lbl_NatoPROV.Name = "lbl_NatoPROV"
        '
        'txtbox_Nato
        '
        resources.ApplyResources(Me.txtbox_Nato, "txtbox_Nato")
        Me.txtbox_Nato.Name = "txtbox_Nato"
        '
        'txtbox_NatoPROV
        '
        resources.ApplyResources(Me.txtbox_NatoPROV, "txtbox_NatoPROV")
        Me.txtbox_NatoPROV.Name = "txtbox_NatoPROV"
        '
        'txtbox_data
        '
        resources.ApplyResources(Me.txtbox_data, "txtbox_data")
        Me.txtbox_data.Checked = False
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtbox_data, 2)
        Me.txtbox_data.MaxDate = New Date(2016, 12, 31, 0, 0, 0, 0)
        Me.txtbox_data.MinDate = New Date(1850, 1, 1, 0, 0, 0, 0)
        Me.txtbox_data.Name = "txtbox_data"
        Me.txtbox_data.Value = New Date(2016, 12, 31, 0, 0, 0, 0)
        '
        'lbl_data
        '
        resources.ApplyResources(Me.lbl_data, "lbl_data")
        Me.lbl_data.Name = "lbl_data"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button2.Image = My.Resources.Resources.search_glyph
        Me.Button2.Name = "Button2"
        Me.Button2.TabStop = False
        Me.Button2.UseVisualStyleBackColor = False
        '
        'ctrPersonaCompleta
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ctrPersonaCompleta"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblcognome As System.Windows.Forms.Label
    Friend WithEvents lblTitolo As System.Windows.Forms.Label
    Friend WithEvents txtboxCognome As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents txtbox_CF As System.Windows.Forms.TextBox
    Friend WithEvents lbl_CF As System.Windows.Forms.Label
    Friend WithEvents txtbox_Nato As System.Windows.Forms.TextBox
    Friend WithEvents txtbox_NatoPROV As System.Windows.Forms.TextBox
    Friend WithEvents txtbox_indirizzo As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Nato As System.Windows.Forms.Label
    Friend WithEvents lbl_NatoPROV As System.Windows.Forms.Label
    Friend WithEvents txtbox_Alboprof As System.Windows.Forms.TextBox
    Friend WithEvents lbl_data As System.Windows.Forms.Label
    Friend WithEvents txtbox_data As System.Windows.Forms.DateTimePicker
    Friend WithEvents lbl_indirizzo As System.Windows.Forms.Label
    Friend WithEvents lbl_Alboprof As System.Windows.Forms.Label
    Friend WithEvents lbl_AlboprofN As System.Windows.Forms.Label
    Friend WithEvents lbl_cell As System.Windows.Forms.Label
    Friend WithEvents lbl_email As System.Windows.Forms.Label
    Friend WithEvents txtbox_AlboprofN As System.Windows.Forms.TextBox
    Friend WithEvents txtbox_cell As System.Windows.Forms.TextBox
    Friend WithEvents txtbox_email As System.Windows.Forms.TextBox

End Class
