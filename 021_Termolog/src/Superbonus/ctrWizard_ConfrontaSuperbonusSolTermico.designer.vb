Namespace Superbonus
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizard_ConfrontaSuperbonusSolTermico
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
        Me.components = New System.ComponentModel.Container()
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.cmbCentrale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LogicalLabel11 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel1 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel2 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel3 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel4 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel5 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel6 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel7 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel8 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.txtNumPannelli = New RensaTra.Controlli.LogicalTextBox()
        Me.txtArea = New RensaTra.Controlli.LogicalTextBox()
        Me.txtAzimut = New RensaTra.Controlli.LogicalTextBox()
        Me.txtInclinazione = New RensaTra.Controlli.LogicalTextBox()
        Me.cmbPannelli = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LogicalLabel9 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel10 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.txtAccumulo = New RensaTra.Controlli.LogicalTextBox()
        Me.CheckBoxX1 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX2 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.tbl.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbl
        '
        Me.tbl.ColumnCount = 3
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbl.Controls.Add(Me.cmbCentrale, 1, 0)
        Me.tbl.Controls.Add(Me.LogicalLabel11, 0, 0)
        Me.tbl.Controls.Add(Me.LogicalLabel1, 0, 3)
        Me.tbl.Controls.Add(Me.LogicalLabel2, 0, 5)
        Me.tbl.Controls.Add(Me.LogicalLabel3, 0, 6)
        Me.tbl.Controls.Add(Me.LogicalLabel4, 0, 7)
        Me.tbl.Controls.Add(Me.LogicalLabel5, 0, 8)
        Me.tbl.Controls.Add(Me.LogicalLabel6, 2, 6)
        Me.tbl.Controls.Add(Me.LogicalLabel7, 2, 7)
        Me.tbl.Controls.Add(Me.LogicalLabel8, 2, 8)
        Me.tbl.Controls.Add(Me.txtNumPannelli, 1, 5)
        Me.tbl.Controls.Add(Me.txtArea, 1, 6)
        Me.tbl.Controls.Add(Me.txtAzimut, 1, 7)
        Me.tbl.Controls.Add(Me.txtInclinazione, 1, 8)
        Me.tbl.Controls.Add(Me.cmbPannelli, 1, 3)
        Me.tbl.Controls.Add(Me.LogicalLabel9, 0, 9)
        Me.tbl.Controls.Add(Me.LogicalLabel10, 2, 9)
        Me.tbl.Controls.Add(Me.txtAccumulo, 1, 9)
        Me.tbl.Controls.Add(Me.CheckBoxX1, 0, 10)
        Me.tbl.Controls.Add(Me.CheckBoxX2, 0, 2)
        Me.tbl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbl.Location = New System.Drawing.Point(0, 0)
        Me.tbl.Name = "tbl"
        Me.tbl.RowCount = 12
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbl.Size = New System.Drawing.Size(497, 438)
        Me.tbl.TabIndex = 1
        '
        'cmbCentrale
        '
        Me.tbl.SetColumnSpan(Me.cmbCentrale, 2)
        Me.cmbCentrale.DisplayMember = "Text"
        Me.cmbCentrale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCentrale.FormattingEnabled = True
        Me.cmbCentrale.ItemHeight = 15
        Me.cmbCentrale.Location = New System.Drawing.Point(112, 3)
        Me.cmbCentrale.Name = "cmbCentrale"
        Me.cmbCentrale.Size = New System.Drawing.Size(250, 21)
        Me.cmbCentrale.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        Me.cmbCentrale.TabIndex = 18
        '
        'LogicalLabel11
        '
        Me.LogicalLabel11.AutoSize = True
        Me.LogicalLabel11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel11.Location = New System.Drawing.Point(3, 0)
        Me.LogicalLabel11.Name = "LogicalLabel11"
        Me.LogicalLabel11.Size = New System.Drawing.Size(48, 13)
        Me.LogicalLabel11.TabIndex = 17
        Me.LogicalLabel11.Text = "Centrale"
        '
        'LogicalLabel1
        '
        Me.LogicalLabel1.AutoSize = True
        Me.LogicalLabel1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel1.Location = New System.Drawing.Point(3, 69)
        Me.LogicalLabel1.Name = "LogicalLabel1"
        Me.LogicalLabel1.Size = New System.Drawing.Size(103, 13)
        Me.LogicalLabel1.TabIndex = 0
        Me.LogicalLabel1.Text = "Tipologia di pannello"
        '
        'LogicalLabel2
        '
        Me.LogicalLabel2.AutoSize = True
        Me.LogicalLabel2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel2.Location = New System.Drawing.Point(3, 116)
        Me.LogicalLabel2.Name = "LogicalLabel2"
        Me.LogicalLabel2.Size = New System.Drawing.Size(58, 13)
        Me.LogicalLabel2.TabIndex = 1
        Me.LogicalLabel2.Text = "N° pannelli"
        '
        'LogicalLabel3
        '
        Me.LogicalLabel3.AutoSize = True
        Me.LogicalLabel3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel3.Location = New System.Drawing.Point(3, 143)
        Me.LogicalLabel3.Name = "LogicalLabel3"
        Me.LogicalLabel3.Size = New System.Drawing.Size(30, 13)
        Me.LogicalLabel3.TabIndex = 2
        Me.LogicalLabel3.Text = "Area"
        '
        'LogicalLabel4
        '
        Me.LogicalLabel4.AutoSize = True
        Me.LogicalLabel4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel4.Location = New System.Drawing.Point(3, 170)
        Me.LogicalLabel4.Name = "LogicalLabel4"
        Me.LogicalLabel4.Size = New System.Drawing.Size(39, 13)
        Me.LogicalLabel4.TabIndex = 3
        Me.LogicalLabel4.Text = "Azimut"
        '
        'LogicalLabel5
        '
        Me.LogicalLabel5.AutoSize = True
        Me.LogicalLabel5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel5.Location = New System.Drawing.Point(3, 197)
        Me.LogicalLabel5.Name = "LogicalLabel5"
        Me.LogicalLabel5.Size = New System.Drawing.Size(63, 13)
        Me.LogicalLabel5.TabIndex = 4
        Me.LogicalLabel5.Text = "Inclinazione"
        '
        'LogicalLabel6
        '
        Me.LogicalLabel6.AutoSize = True
        Me.LogicalLabel6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel6.Location = New System.Drawing.Point(198, 143)
        Me.LogicalLabel6.Name = "LogicalLabel6"
        Me.LogicalLabel6.Size = New System.Drawing.Size(21, 13)
        Me.LogicalLabel6.TabIndex = 5
        Me.LogicalLabel6.Text = "m2"
        '
        'LogicalLabel7
        '
        Me.LogicalLabel7.AutoSize = True
        Me.LogicalLabel7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel7.Location = New System.Drawing.Point(198, 170)
        Me.LogicalLabel7.Name = "LogicalLabel7"
        Me.LogicalLabel7.Size = New System.Drawing.Size(12, 13)
        Me.LogicalLabel7.TabIndex = 6
        Me.LogicalLabel7.Text = "°"
        '
        'LogicalLabel8
        '
        Me.LogicalLabel8.AutoSize = True
        Me.LogicalLabel8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel8.Location = New System.Drawing.Point(198, 197)
        Me.LogicalLabel8.Name = "LogicalLabel8"
        Me.LogicalLabel8.Size = New System.Drawing.Size(12, 13)
        Me.LogicalLabel8.TabIndex = 7
        Me.LogicalLabel8.Text = "°"
        '
        'txtNumPannelli
        '
        Me.txtNumPannelli.Location = New System.Drawing.Point(112, 119)
        Me.txtNumPannelli.Name = "txtNumPannelli"
        Me.txtNumPannelli.Size = New System.Drawing.Size(80, 21)
        Me.txtNumPannelli.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtNumPannelli.TabIndex = 8
        Me.txtNumPannelli.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtNumPannelli.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtNumPannelli.ValoreMaxValidazione = 0R
        Me.txtNumPannelli.ValoreMinValidazione = 0R
        '
        'txtArea
        '
        Me.txtArea.Location = New System.Drawing.Point(112, 146)
        Me.txtArea.Name = "txtArea"
        Me.txtArea.Size = New System.Drawing.Size(80, 21)
        Me.txtArea.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtArea.TabIndex = 9
        Me.txtArea.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtArea.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtArea.ValoreMaxValidazione = 0R
        Me.txtArea.ValoreMinValidazione = 0R
        '
        'txtAzimut
        '
        Me.txtAzimut.Location = New System.Drawing.Point(112, 173)
        Me.txtAzimut.Name = "txtAzimut"
        Me.txtAzimut.Size = New System.Drawing.Size(80, 21)
        Me.txtAzimut.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtAzimut.TabIndex = 10
        Me.txtAzimut.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtAzimut.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtAzimut.ValoreMaxValidazione = 0R
        Me.txtAzimut.ValoreMinValidazione = 0R
        '
        'txtInclinazione
        '
        Me.txtInclinazione.Location = New System.Drawing.Point(112, 200)
        Me.txtInclinazione.Name = "txtInclinazione"
        Me.txtInclinazione.Size = New System.Drawing.Size(80, 21)
        Me.txtInclinazione.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtInclinazione.TabIndex = 11
        Me.txtInclinazione.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtInclinazione.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtInclinazione.ValoreMaxValidazione = 0R
        Me.txtInclinazione.ValoreMinValidazione = 0R
        '
        'cmbPannelli
        '
        Me.tbl.SetColumnSpan(Me.cmbPannelli, 2)
        Me.cmbPannelli.DisplayMember = "Text"
        Me.cmbPannelli.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPannelli.FormattingEnabled = True
        Me.cmbPannelli.ItemHeight = 15
        Me.cmbPannelli.Location = New System.Drawing.Point(112, 72)
        Me.cmbPannelli.Name = "cmbPannelli"
        Me.cmbPannelli.Size = New System.Drawing.Size(250, 21)
        Me.cmbPannelli.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        Me.cmbPannelli.TabIndex = 12
        '
        'LogicalLabel9
        '
        Me.LogicalLabel9.AutoSize = True
        Me.LogicalLabel9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel9.Location = New System.Drawing.Point(3, 224)
        Me.LogicalLabel9.Name = "LogicalLabel9"
        Me.LogicalLabel9.Size = New System.Drawing.Size(99, 13)
        Me.LogicalLabel9.TabIndex = 13
        Me.LogicalLabel9.Text = "Volume di accumulo"
        '
        'LogicalLabel10
        '
        Me.LogicalLabel10.AutoSize = True
        Me.LogicalLabel10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel10.Location = New System.Drawing.Point(198, 224)
        Me.LogicalLabel10.Name = "LogicalLabel10"
        Me.LogicalLabel10.Size = New System.Drawing.Size(9, 13)
        Me.LogicalLabel10.TabIndex = 14
        Me.LogicalLabel10.Text = "l"
        '
        'txtAccumulo
        '
        Me.txtAccumulo.Location = New System.Drawing.Point(112, 227)
        Me.txtAccumulo.Name = "txtAccumulo"
        Me.txtAccumulo.Size = New System.Drawing.Size(80, 21)
        Me.txtAccumulo.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtAccumulo.TabIndex = 15
        Me.txtAccumulo.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtAccumulo.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtAccumulo.ValoreMaxValidazione = 0R
        Me.txtAccumulo.ValoreMinValidazione = 0R
        '
        'CheckBoxX1
        '
        Me.CheckBoxX1.AutoSize = True
        '
        '
        '
        Me.CheckBoxX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tbl.SetColumnSpan(Me.CheckBoxX1, 3)
        Me.CheckBoxX1.Location = New System.Drawing.Point(3, 254)
        Me.CheckBoxX1.Name = "CheckBoxX1"
        Me.CheckBoxX1.Size = New System.Drawing.Size(147, 16)
        Me.CheckBoxX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        Me.CheckBoxX1.TabIndex = 16
        Me.CheckBoxX1.Text = "L'impianto serve solo ACS"
        '
        'CheckBoxX2
        '
        Me.CheckBoxX2.AutoSize = True
        '
        '
        '
        Me.CheckBoxX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tbl.SetColumnSpan(Me.CheckBoxX2, 3)
        Me.CheckBoxX2.Location = New System.Drawing.Point(3, 50)
        Me.CheckBoxX2.Name = "CheckBoxX2"
        Me.CheckBoxX2.Size = New System.Drawing.Size(174, 16)
        Me.CheckBoxX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        Me.CheckBoxX2.TabIndex = 19
        Me.CheckBoxX2.Text = "Installa pannello solare termico"
        '
        'ctrWizard_ConfrontaSuperbonusSolTermico
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tbl)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ctrWizard_ConfrontaSuperbonusSolTermico"
        Me.Size = New System.Drawing.Size(497, 438)
        Me.tbl.ResumeLayout(False)
        Me.tbl.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tbl As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LogicalLabel1 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel2 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel3 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel4 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel5 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel6 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel7 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel8 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents txtNumPannelli As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtArea As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtAzimut As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtInclinazione As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents cmbPannelli As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents LogicalLabel9 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel10 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents txtAccumulo As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents CheckBoxX1 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbCentrale As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents LogicalLabel11 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents CheckBoxX2 As DevComponents.DotNetBar.Controls.CheckBoxX

End Class
End Namespace
