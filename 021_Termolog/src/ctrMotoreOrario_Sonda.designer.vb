<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrMotoreOrario_Sonda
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ChartJS_Sonda = New TERMOLOG.Strumenti.Chart.ctrChartJS()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.btnChiudi = New DevComponents.DotNetBar.ButtonX()
        Me.LinkSondeMese = New System.Windows.Forms.LinkLabel()
        Me.LinkSondeSettimana = New System.Windows.Forms.LinkLabel()
        Me.LinkSondeGiorno = New System.Windows.Forms.LinkLabel()
        Me.LinkSondeTutto = New System.Windows.Forms.LinkLabel()
        Me.CalendarSondeAl = New RensaTra.Controlli.LogicalCalendar(Me.components)
        Me.CalendarSondeDal = New RensaTra.Controlli.LogicalCalendar(Me.components)
        Me.Label11 = New System.Windows.Forms.Label()
        Me.PanelOpzioniSonde = New System.Windows.Forms.Panel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbSonde = New DevComponents.DotNetBar.Controls.ComboTree()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LinkSondeDaA = New System.Windows.Forms.LinkLabel()
        Me.cmbSondeAsse = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboItem6 = New DevComponents.Editors.ComboItem()
        Me.ComboItem7 = New DevComponents.Editors.ComboItem()
        Me.ComboItem8 = New DevComponents.Editors.ComboItem()
        Me.ComboItem9 = New DevComponents.Editors.ComboItem()
        Me.cmbSondeTipo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.ColumnHeader1 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader2 = New DevComponents.AdvTree.ColumnHeader()
        Me.Panel4.SuspendLayout
        Me.PanelOpzioniSonde.SuspendLayout
        Me.SuspendLayout
        '
        'ChartJS_Sonda
        '
        Me.ChartJS_Sonda.BackColor = System.Drawing.Color.White
        Me.ChartJS_Sonda.Bordo = false
        Me.ChartJS_Sonda.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChartJS_Sonda.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.ChartJS_Sonda.Location = New System.Drawing.Point(0, 70)
        Me.ChartJS_Sonda.Name = "ChartJS_Sonda"
        Me.ChartJS_Sonda.Padding = New System.Windows.Forms.Padding(3)
        Me.ChartJS_Sonda.Size = New System.Drawing.Size(1081, 448)
        Me.ChartJS_Sonda.TabIndex = 19
        '
        'Panel4
        '
        Me.Panel4.AutoSize = true
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Controls.Add(Me.btnChiudi)
        Me.Panel4.Controls.Add(Me.LinkSondeMese)
        Me.Panel4.Controls.Add(Me.LinkSondeSettimana)
        Me.Panel4.Controls.Add(Me.LinkSondeGiorno)
        Me.Panel4.Controls.Add(Me.LinkSondeTutto)
        Me.Panel4.Controls.Add(Me.CalendarSondeAl)
        Me.Panel4.Controls.Add(Me.CalendarSondeDal)
        Me.Panel4.Controls.Add(Me.Label11)
        Me.Panel4.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.Panel4.Location = New System.Drawing.Point(419, 70)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(241, 457)
        Me.Panel4.TabIndex = 5
        Me.Panel4.Visible = false
        '
        'btnChiudi
        '
        Me.btnChiudi.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnChiudi.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnChiudi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnChiudi.Location = New System.Drawing.Point(12, 390)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(75, 23)
        Me.btnChiudi.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnChiudi.TabIndex = 25
        Me.btnChiudi.Text = "Chiudi"
        '
        'LinkSondeMese
        '
        Me.LinkSondeMese.AutoSize = true
        Me.LinkSondeMese.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkSondeMese.LinkColor = System.Drawing.Color.Black
        Me.LinkSondeMese.Location = New System.Drawing.Point(186, 350)
        Me.LinkSondeMese.Name = "LinkSondeMese"
        Me.LinkSondeMese.Size = New System.Drawing.Size(42, 19)
        Me.LinkSondeMese.TabIndex = 12
        Me.LinkSondeMese.TabStop = true
        Me.LinkSondeMese.Text = "Mese"
        '
        'LinkSondeSettimana
        '
        Me.LinkSondeSettimana.AutoSize = true
        Me.LinkSondeSettimana.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkSondeSettimana.LinkColor = System.Drawing.Color.Black
        Me.LinkSondeSettimana.Location = New System.Drawing.Point(110, 350)
        Me.LinkSondeSettimana.Name = "LinkSondeSettimana"
        Me.LinkSondeSettimana.Size = New System.Drawing.Size(70, 19)
        Me.LinkSondeSettimana.TabIndex = 11
        Me.LinkSondeSettimana.TabStop = true
        Me.LinkSondeSettimana.Text = "Settimana"
        '
        'LinkSondeGiorno
        '
        Me.LinkSondeGiorno.AutoSize = true
        Me.LinkSondeGiorno.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkSondeGiorno.LinkColor = System.Drawing.Color.Black
        Me.LinkSondeGiorno.Location = New System.Drawing.Point(53, 350)
        Me.LinkSondeGiorno.Name = "LinkSondeGiorno"
        Me.LinkSondeGiorno.Size = New System.Drawing.Size(51, 19)
        Me.LinkSondeGiorno.TabIndex = 10
        Me.LinkSondeGiorno.TabStop = true
        Me.LinkSondeGiorno.Text = "Giorno"
        '
        'LinkSondeTutto
        '
        Me.LinkSondeTutto.AutoSize = true
        Me.LinkSondeTutto.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkSondeTutto.LinkColor = System.Drawing.Color.Black
        Me.LinkSondeTutto.Location = New System.Drawing.Point(5, 350)
        Me.LinkSondeTutto.Name = "LinkSondeTutto"
        Me.LinkSondeTutto.Size = New System.Drawing.Size(42, 19)
        Me.LinkSondeTutto.TabIndex = 9
        Me.LinkSondeTutto.TabStop = true
        Me.LinkSondeTutto.Text = "Tutto"
        '
        'CalendarSondeAl
        '
        Me.CalendarSondeAl.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.CalendarSondeAl.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CalendarSondeAl.Location = New System.Drawing.Point(5, 190)
        Me.CalendarSondeAl.MaxSelectionCount = 1
        Me.CalendarSondeAl.Name = "CalendarSondeAl"
        Me.CalendarSondeAl.ShowToday = false
        Me.CalendarSondeAl.ShowTodayCircle = false
        Me.CalendarSondeAl.TabIndex = 1
        '
        'CalendarSondeDal
        '
        Me.CalendarSondeDal.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.CalendarSondeDal.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CalendarSondeDal.Location = New System.Drawing.Point(5, 35)
        Me.CalendarSondeDal.MaxSelectionCount = 1
        Me.CalendarSondeDal.Name = "CalendarSondeDal"
        Me.CalendarSondeDal.ShowToday = false
        Me.CalendarSondeDal.ShowTodayCircle = false
        Me.CalendarSondeDal.TabIndex = 0
        '
        'Label11
        '
        Me.Label11.AutoSize = true
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(5, 10)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 19)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "Da - a"
        '
        'PanelOpzioniSonde
        '
        Me.PanelOpzioniSonde.Controls.Add(Me.LinkLabel1)
        Me.PanelOpzioniSonde.Controls.Add(Me.Label7)
        Me.PanelOpzioniSonde.Controls.Add(Me.Label3)
        Me.PanelOpzioniSonde.Controls.Add(Me.Label1)
        Me.PanelOpzioniSonde.Controls.Add(Me.cmbSonde)
        Me.PanelOpzioniSonde.Controls.Add(Me.Label4)
        Me.PanelOpzioniSonde.Controls.Add(Me.LinkSondeDaA)
        Me.PanelOpzioniSonde.Controls.Add(Me.cmbSondeAsse)
        Me.PanelOpzioniSonde.Controls.Add(Me.cmbSondeTipo)
        Me.PanelOpzioniSonde.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelOpzioniSonde.Location = New System.Drawing.Point(0, 0)
        Me.PanelOpzioniSonde.Name = "PanelOpzioniSonde"
        Me.PanelOpzioniSonde.Size = New System.Drawing.Size(1081, 64)
        Me.PanelOpzioniSonde.TabIndex = 20
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = true
        Me.LinkLabel1.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.LinkLabel1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Location = New System.Drawing.Point(906, 10)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(42, 19)
        Me.LinkLabel1.TabIndex = 28
        Me.LinkLabel1.TabStop = true
        Me.LinkLabel1.Text = "Tutto"
        '
        'Label7
        '
        Me.Label7.AutoSize = true
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 14!)
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80,Byte),Integer), CType(CType(80,Byte),Integer), CType(CType(80,Byte),Integer))
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(535, 17)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 25)
        Me.Label7.TabIndex = 25
        Me.Label7.Text = ChrW(&HE1E4)
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 14!)
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80,Byte),Integer), CType(CType(80,Byte),Integer), CType(CType(80,Byte),Integer))
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(875, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 25)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = ChrW(&HE1D9)
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 14!)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80,Byte),Integer), CType(CType(80,Byte),Integer), CType(CType(80,Byte),Integer))
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(875, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 25)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = ChrW(&HE2AD)
        '
        'cmbSonde
        '
        Me.cmbSonde.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.cmbSonde.BackgroundStyle.Class = "TextBoxBorder"
        Me.cmbSonde.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cmbSonde.ButtonDropDown.Visible = true
        '
        '
        '
        Me.cmbSonde.Columns.Add(Me.ColumnHeader1)
        Me.cmbSonde.Columns.Add(Me.ColumnHeader2)
        Me.cmbSonde.DropDownWidth = 400
        Me.cmbSonde.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.cmbSonde.Location = New System.Drawing.Point(40, 17)
        Me.cmbSonde.Name = "cmbSonde"
        Me.cmbSonde.Size = New System.Drawing.Size(254, 25)
        Me.cmbSonde.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbSonde.TabIndex = 24
        Me.ToolTip1.SetToolTip(Me.cmbSonde, "Sonde attive")
        '
        'Label4
        '
        Me.Label4.AutoSize = true
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 14!)
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80,Byte),Integer), CType(CType(80,Byte),Integer), CType(CType(80,Byte),Integer))
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(6, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 25)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "⭙"
        '
        'LinkSondeDaA
        '
        Me.LinkSondeDaA.AutoSize = true
        Me.LinkSondeDaA.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.LinkSondeDaA.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkSondeDaA.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkSondeDaA.LinkColor = System.Drawing.Color.Black
        Me.LinkSondeDaA.Location = New System.Drawing.Point(911, 35)
        Me.LinkSondeDaA.Name = "LinkSondeDaA"
        Me.LinkSondeDaA.Size = New System.Drawing.Size(37, 19)
        Me.LinkSondeDaA.TabIndex = 18
        Me.LinkSondeDaA.TabStop = true
        Me.LinkSondeDaA.Text = "Da a"
        '
        'cmbSondeAsse
        '
        Me.cmbSondeAsse.DisplayMember = "Text"
        Me.cmbSondeAsse.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSondeAsse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSondeAsse.DropDownWidth = 250
        Me.cmbSondeAsse.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.cmbSondeAsse.ForeColor = System.Drawing.Color.Black
        Me.cmbSondeAsse.FormattingEnabled = true
        Me.cmbSondeAsse.ItemHeight = 19
        Me.cmbSondeAsse.Items.AddRange(New Object() {Me.ComboItem5, Me.ComboItem6, Me.ComboItem7, Me.ComboItem8, Me.ComboItem9})
        Me.cmbSondeAsse.Location = New System.Drawing.Point(570, 17)
        Me.cmbSondeAsse.Name = "cmbSondeAsse"
        Me.cmbSondeAsse.Size = New System.Drawing.Size(299, 25)
        Me.cmbSondeAsse.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbSondeAsse.TabIndex = 15
        '
        'ComboItem5
        '
        Me.ComboItem5.Text = "Temperature"
        '
        'ComboItem6
        '
        Me.ComboItem6.Text = "Apporti interni"
        '
        'ComboItem7
        '
        Me.ComboItem7.Text = "Extraflusso"
        '
        'ComboItem8
        '
        Me.ComboItem8.Text = "Irradiazione"
        '
        'ComboItem9
        '
        Me.ComboItem9.Text = "Nessuno"
        '
        'cmbSondeTipo
        '
        Me.cmbSondeTipo.DisplayMember = "Text"
        Me.cmbSondeTipo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSondeTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSondeTipo.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.cmbSondeTipo.ForeColor = System.Drawing.Color.Black
        Me.cmbSondeTipo.FormattingEnabled = true
        Me.cmbSondeTipo.ItemHeight = 19
        Me.cmbSondeTipo.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3, Me.ComboItem4})
        Me.cmbSondeTipo.Location = New System.Drawing.Point(311, 17)
        Me.cmbSondeTipo.Name = "cmbSondeTipo"
        Me.cmbSondeTipo.Size = New System.Drawing.Size(214, 25)
        Me.cmbSondeTipo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbSondeTipo.TabIndex = 13
        '
        'ComboItem1
        '
        Me.ComboItem1.Text = "Temperature"
        '
        'ComboItem2
        '
        Me.ComboItem2.Text = "Apporti interni"
        '
        'ComboItem3
        '
        Me.ComboItem3.Text = "Extraflusso"
        '
        'ComboItem4
        '
        Me.ComboItem4.Text = "Irradiazione"
        '
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(0, 64)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(1081, 6)
        Me.Line1.TabIndex = 102
        Me.Line1.Text = "Line1"
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Name = "ColumnHeader1"
        Me.ColumnHeader1.Text = "Column"
        Me.ColumnHeader1.Width.Absolute = 150
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Name = "ColumnHeader2"
        Me.ColumnHeader2.Text = "Column"
        Me.ColumnHeader2.Width.Absolute = 150
        '
        'ctrMotoreOrario_Sonda
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.ChartJS_Sonda)
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.PanelOpzioniSonde)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrMotoreOrario_Sonda"
        Me.Size = New System.Drawing.Size(1081, 518)
        Me.Panel4.ResumeLayout(false)
        Me.Panel4.PerformLayout
        Me.PanelOpzioniSonde.ResumeLayout(false)
        Me.PanelOpzioniSonde.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Public WithEvents ChartJS_Sonda As TERMOLOG.Strumenti.Chart.ctrChartJS
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents LinkSondeMese As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkSondeSettimana As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkSondeGiorno As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkSondeTutto As System.Windows.Forms.LinkLabel
    Friend WithEvents CalendarSondeAl As RensaTra.Controlli.LogicalCalendar
    Friend WithEvents CalendarSondeDal As RensaTra.Controlli.LogicalCalendar
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents PanelOpzioniSonde As System.Windows.Forms.Panel
    Friend WithEvents LinkSondeDaA As System.Windows.Forms.LinkLabel
    Friend WithEvents cmbSondeAsse As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem6 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem7 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem8 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem9 As DevComponents.Editors.ComboItem
    Friend WithEvents cmbSondeTipo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnChiudi As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmbSonde As DevComponents.DotNetBar.Controls.ComboTree
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents ColumnHeader1 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader2 As DevComponents.AdvTree.ColumnHeader

End Class
