<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrMotoreOrario_DatiStruttura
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
    'Non modificarla con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrMotoreOrario_DatiStruttura))
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.lblGgl = New System.Windows.Forms.Label()
        Me.txtAsol = New System.Windows.Forms.Label()
        Me.lblAsol = New System.Windows.Forms.Label()
        Me.txtGgl = New System.Windows.Forms.Label()
        Me.txtVerso = New System.Windows.Forms.Label()
        Me.lblVerso = New System.Windows.Forms.Label()
        Me.lblNome = New System.Windows.Forms.Label()
        Me.lblArea = New System.Windows.Forms.Label()
        Me.lblAreaUM = New System.Windows.Forms.Label()
        Me.txtArea = New System.Windows.Forms.Label()
        Me.lblOrientamento = New System.Windows.Forms.Label()
        Me.txtOrientamento = New System.Windows.Forms.Label()
        Me.lblSpessore = New System.Windows.Forms.Label()
        Me.lblSpessoreUM = New System.Windows.Forms.Label()
        Me.txtSpessore = New System.Windows.Forms.Label()
        Me.lblU = New System.Windows.Forms.Label()
        Me.txtU = New System.Windows.Forms.Label()
        Me.lblUUM = New System.Windows.Forms.Label()
        Me.lblUw = New System.Windows.Forms.Label()
        Me.txtUw = New System.Windows.Forms.Label()
        Me.lblUwUM = New System.Windows.Forms.Label()
        Me.picTipo = New System.Windows.Forms.PictureBox()
        Me.lblKeliUM = New System.Windows.Forms.Label()
        Me.txtKeli = New System.Windows.Forms.Label()
        Me.lblKeli = New System.Windows.Forms.Label()
        Me.txtClasse = New System.Windows.Forms.Label()
        Me.lblClasse = New System.Windows.Forms.Label()
        Me.tbl.SuspendLayout()
        CType(Me.picTipo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbl
        '
        resources.ApplyResources(Me.tbl, "tbl")
        Me.tbl.Controls.Add(Me.lblGgl, 10, 2)
        Me.tbl.Controls.Add(Me.txtAsol, 8, 2)
        Me.tbl.Controls.Add(Me.lblAsol, 7, 2)
        Me.tbl.Controls.Add(Me.txtGgl, 11, 2)
        Me.tbl.Controls.Add(Me.txtVerso, 2, 2)
        Me.tbl.Controls.Add(Me.lblVerso, 1, 2)
        Me.tbl.Controls.Add(Me.lblNome, 1, 0)
        Me.tbl.Controls.Add(Me.lblArea, 1, 1)
        Me.tbl.Controls.Add(Me.lblAreaUM, 3, 1)
        Me.tbl.Controls.Add(Me.txtArea, 2, 1)
        Me.tbl.Controls.Add(Me.lblOrientamento, 4, 2)
        Me.tbl.Controls.Add(Me.txtOrientamento, 5, 2)
        Me.tbl.Controls.Add(Me.lblSpessore, 7, 1)
        Me.tbl.Controls.Add(Me.lblSpessoreUM, 9, 1)
        Me.tbl.Controls.Add(Me.txtSpessore, 8, 1)
        Me.tbl.Controls.Add(Me.lblU, 4, 1)
        Me.tbl.Controls.Add(Me.txtU, 5, 1)
        Me.tbl.Controls.Add(Me.lblUUM, 6, 1)
        Me.tbl.Controls.Add(Me.lblUw, 10, 1)
        Me.tbl.Controls.Add(Me.txtUw, 11, 1)
        Me.tbl.Controls.Add(Me.lblUwUM, 12, 1)
        Me.tbl.Controls.Add(Me.picTipo, 0, 0)
        Me.tbl.Controls.Add(Me.lblKeliUM, 15, 1)
        Me.tbl.Controls.Add(Me.txtKeli, 14, 1)
        Me.tbl.Controls.Add(Me.lblKeli, 13, 1)
        Me.tbl.Controls.Add(Me.txtClasse, 17, 1)
        Me.tbl.Controls.Add(Me.lblClasse, 16, 1)
        Me.tbl.Name = "tbl"
        '
        'lblGgl
        '
        resources.ApplyResources(Me.lblGgl, "lblGgl")
        Me.lblGgl.Name = "lblGgl"
        '
        'txtAsol
        '
        resources.ApplyResources(Me.txtAsol, "txtAsol")
        Me.txtAsol.Name = "txtAsol"
        '
        'lblAsol
        '
        resources.ApplyResources(Me.lblAsol, "lblAsol")
        Me.lblAsol.Name = "lblAsol"
        '
        'txtGgl
        '
        resources.ApplyResources(Me.txtGgl, "txtGgl")
        Me.txtGgl.Name = "txtGgl"
        '
        'txtVerso
        '
        resources.ApplyResources(Me.txtVerso, "txtVerso")
        Me.tbl.SetColumnSpan(Me.txtVerso, 2)
        Me.txtVerso.Name = "txtVerso"
        '
        'lblVerso
        '
        resources.ApplyResources(Me.lblVerso, "lblVerso")
        Me.lblVerso.Name = "lblVerso"
        '
        'lblNome
        '
        resources.ApplyResources(Me.lblNome, "lblNome")
        Me.tbl.SetColumnSpan(Me.lblNome, 18)
        Me.lblNome.Name = "lblNome"
        '
        'lblArea
        '
        resources.ApplyResources(Me.lblArea, "lblArea")
        Me.lblArea.Name = "lblArea"
        '
        'lblAreaUM
        '
        resources.ApplyResources(Me.lblAreaUM, "lblAreaUM")
        Me.lblAreaUM.Name = "lblAreaUM"
        '
        'txtArea
        '
        resources.ApplyResources(Me.txtArea, "txtArea")
        Me.txtArea.Name = "txtArea"
        '
        'lblOrientamento
        '
        resources.ApplyResources(Me.lblOrientamento, "lblOrientamento")
        Me.lblOrientamento.Name = "lblOrientamento"
        '
        'txtOrientamento
        '
        resources.ApplyResources(Me.txtOrientamento, "txtOrientamento")
        Me.tbl.SetColumnSpan(Me.txtOrientamento, 2)
        Me.txtOrientamento.Name = "txtOrientamento"
        '
        'lblSpessore
        '
        resources.ApplyResources(Me.lblSpessore, "lblSpessore")
        Me.lblSpessore.Name = "lblSpessore"
        '
        'lblSpessoreUM
        '
        resources.ApplyResources(Me.lblSpessoreUM, "lblSpessoreUM")
        Me.lblSpessoreUM.Name = "lblSpessoreUM"
        '
        'txtSpessore
        '
        resources.ApplyResources(Me.txtSpessore, "txtSpessore")
        Me.txtSpessore.Name = "txtSpessore"
        '
        'lblU
        '
        resources.ApplyResources(Me.lblU, "lblU")
        Me.lblU.Name = "lblU"
        '
        'txtU
        '
        resources.ApplyResources(Me.txtU, "txtU")
        Me.txtU.Name = "txtU"
        '
        'lblUUM
        '
        resources.ApplyResources(Me.lblUUM, "lblUUM")
        Me.lblUUM.Name = "lblUUM"
        '
        'lblUw
        '
        resources.ApplyResources(Me.lblUw, "lblUw")
        Me.lblUw.Name = "lblUw"
        '
        'txtUw
        '
        resources.ApplyResources(Me.txtUw, "txtUw")
        Me.txtUw.Name = "txtUw"
        '
        'lblUwUM
        '
        resources.ApplyResources(Me.lblUwUM, "lblUwUM")
        Me.lblUwUM.Name = "lblUwUM"
        '
        'picTipo
        '
        resources.ApplyResources(Me.picTipo, "picTipo")
        Me.picTipo.Name = "picTipo"
        Me.picTipo.TabStop = False
        '
        'lblKeliUM
        '
        resources.ApplyResources(Me.lblKeliUM, "lblKeliUM")
        Me.lblKeliUM.Name = "lblKeliUM"
        '
        'txtKeli
        '
        resources.ApplyResources(Me.txtKeli, "txtKeli")
        Me.txtKeli.Name = "txtKeli"
        '
        'lblKeli
        '
        resources.ApplyResources(Me.lblKeli, "lblKeli")
        Me.lblKeli.Name = "lblKeli"
        '
        'txtClasse
        '
        resources.ApplyResources(Me.txtClasse, "txtClasse")
        Me.txtClasse.Name = "txtClasse"
        '
        'lblClasse
        '
        resources.ApplyResources(Me.lblClasse, "lblClasse")
        Me.lblClasse.Name = "lblClasse"
        '
        'ctrMotoreOrario_DatiStruttura
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tbl)
        Me.Name = "ctrMotoreOrario_DatiStruttura"
        Me.tbl.ResumeLayout(False)
        Me.tbl.PerformLayout()
        CType(Me.picTipo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents tbl As TableLayoutPanel
    Private WithEvents lblArea As Label
    Private WithEvents lblNome As Label
    Private WithEvents lblAreaUM As Label
    Private WithEvents txtArea As Label
    Private WithEvents txtOrientamento As Label
    Private WithEvents lblSpessore As Label
    Private WithEvents lblSpessoreUM As Label
    Private WithEvents txtSpessore As Label
    Private WithEvents lblU As Label
    Private WithEvents txtU As Label
    Private WithEvents lblUUM As Label
    Private WithEvents lblUw As Label
    Private WithEvents txtUw As Label
    Private WithEvents lblUwUM As Label
    Private WithEvents txtVerso As Label
    Private WithEvents lblVerso As Label
    Private WithEvents lblOrientamento As Label
    Private WithEvents picTipo As PictureBox
    Private WithEvents lblGgl As Label
    Private WithEvents txtAsol As Label
    Private WithEvents lblAsol As Label
    Private WithEvents txtGgl As Label
    Private WithEvents lblKeliUM As Label
    Private WithEvents txtKeli As Label
    Private WithEvents lblKeli As Label
    Private WithEvents txtClasse As Label
    Private WithEvents lblClasse As Label
End Class
