<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrComandiFile
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ButtonX9 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX8 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX5 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX7 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX4 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX3 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX2 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX6 = New DevComponents.DotNetBar.ButtonX()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.Line3 = New DevComponents.DotNetBar.Controls.Line()
        Me.Line4 = New DevComponents.DotNetBar.Controls.Line()
        Me.CtrProgettiNew1 = New PDC.ctrProgettiNew()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel1.Controls.Add(Me.ButtonX9)
        Me.Panel1.Controls.Add(Me.ButtonX8)
        Me.Panel1.Controls.Add(Me.ButtonX5)
        Me.Panel1.Controls.Add(Me.ButtonX7)
        Me.Panel1.Controls.Add(Me.ButtonX4)
        Me.Panel1.Controls.Add(Me.ButtonX3)
        Me.Panel1.Controls.Add(Me.ButtonX2)
        Me.Panel1.Controls.Add(Me.ButtonX1)
        Me.Panel1.Controls.Add(Me.ButtonX6)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Panel1.Location = New System.Drawing.Point(5, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel1.Size = New System.Drawing.Size(200, 568)
        Me.Panel1.TabIndex = 0
        '
        'ButtonX9
        '
        Me.ButtonX9.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX9.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonX9.Location = New System.Drawing.Point(5, 493)
        Me.ButtonX9.Name = "ButtonX9"
        Me.ButtonX9.Size = New System.Drawing.Size(190, 35)
        Me.ButtonX9.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2012
        Me.ButtonX9.TabIndex = 10
        Me.ButtonX9.Text = "&Licenza"
        Me.ButtonX9.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.ButtonX9.Tooltip = "Visualizza la licenza del programma"
        '
        'ButtonX8
        '
        Me.ButtonX8.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX8.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX8.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonX8.Location = New System.Drawing.Point(5, 528)
        Me.ButtonX8.Name = "ButtonX8"
        Me.ButtonX8.Size = New System.Drawing.Size(190, 35)
        Me.ButtonX8.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2012
        Me.ButtonX8.TabIndex = 9
        Me.ButtonX8.Text = "&Esci"
        Me.ButtonX8.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.ButtonX8.Tooltip = "Esce dal programma"
        '
        'ButtonX5
        '
        Me.ButtonX5.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX5.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX5.Dock = System.Windows.Forms.DockStyle.Top
        Me.ButtonX5.Location = New System.Drawing.Point(5, 215)
        Me.ButtonX5.Name = "ButtonX5"
        Me.ButtonX5.Size = New System.Drawing.Size(190, 35)
        Me.ButtonX5.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2012
        Me.ButtonX5.TabIndex = 6
        Me.ButtonX5.Text = "&Recenti"
        Me.ButtonX5.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.ButtonX5.Tooltip = "Visualizza l'elenco dei file recenti"
        Me.ButtonX5.Visible = False
        '
        'ButtonX7
        '
        Me.ButtonX7.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX7.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX7.Dock = System.Windows.Forms.DockStyle.Top
        Me.ButtonX7.Location = New System.Drawing.Point(5, 180)
        Me.ButtonX7.Name = "ButtonX7"
        Me.ButtonX7.Size = New System.Drawing.Size(190, 35)
        Me.ButtonX7.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2012
        Me.ButtonX7.TabIndex = 8
        Me.ButtonX7.Text = "&Trasforma in..."
        Me.ButtonX7.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.ButtonX7.Tooltip = "Converte il progetto in un file L10 o APE"
        '
        'ButtonX4
        '
        Me.ButtonX4.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX4.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX4.Dock = System.Windows.Forms.DockStyle.Top
        Me.ButtonX4.Location = New System.Drawing.Point(5, 145)
        Me.ButtonX4.Name = "ButtonX4"
        Me.ButtonX4.Size = New System.Drawing.Size(190, 35)
        Me.ButtonX4.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2012
        Me.ButtonX4.TabIndex = 5
        Me.ButtonX4.Text = "Salva &con nome..."
        Me.ButtonX4.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.ButtonX4.Tooltip = "Salva con un altro nome il progetto corrente"
        '
        'ButtonX3
        '
        Me.ButtonX3.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX3.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX3.Dock = System.Windows.Forms.DockStyle.Top
        Me.ButtonX3.Location = New System.Drawing.Point(5, 110)
        Me.ButtonX3.Name = "ButtonX3"
        Me.ButtonX3.Size = New System.Drawing.Size(190, 35)
        Me.ButtonX3.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2012
        Me.ButtonX3.TabIndex = 4
        Me.ButtonX3.Text = "&Salva"
        Me.ButtonX3.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.ButtonX3.Tooltip = "Salva il progetto corrente"
        '
        'ButtonX2
        '
        Me.ButtonX2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX2.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX2.Dock = System.Windows.Forms.DockStyle.Top
        Me.ButtonX2.Location = New System.Drawing.Point(5, 75)
        Me.ButtonX2.Name = "ButtonX2"
        Me.ButtonX2.Size = New System.Drawing.Size(190, 35)
        Me.ButtonX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2012
        Me.ButtonX2.TabIndex = 3
        Me.ButtonX2.Text = "&Apri"
        Me.ButtonX2.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.ButtonX2.Tooltip = "Apri un progetto esistente"
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ButtonX1.Location = New System.Drawing.Point(5, 40)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Size = New System.Drawing.Size(190, 35)
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2012
        Me.ButtonX1.TabIndex = 2
        Me.ButtonX1.Text = "&Nuovo"
        Me.ButtonX1.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.ButtonX1.Tooltip = "Inizia un nuovo progetto"
        '
        'ButtonX6
        '
        Me.ButtonX6.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX6.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX6.Dock = System.Windows.Forms.DockStyle.Top
        Me.ButtonX6.Location = New System.Drawing.Point(5, 5)
        Me.ButtonX6.Name = "ButtonX6"
        Me.ButtonX6.Size = New System.Drawing.Size(190, 35)
        Me.ButtonX6.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2012
        Me.ButtonX6.Symbol = ChrW(&HF0A8)
        Me.ButtonX6.SymbolColor = System.Drawing.Color.Green
        Me.ButtonX6.SymbolSize = 20.0!
        Me.ButtonX6.TabIndex = 7
        Me.ButtonX6.Text = "  &Chiudi"
        Me.ButtonX6.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.ButtonX6.Tooltip = "Torna al programma"
        '
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(0, 0)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(894, 5)
        Me.Line1.TabIndex = 8
        Me.Line1.Text = "Line1"
        Me.Line1.Thickness = 5
        '
        'Line2
        '
        Me.Line2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Line2.ForeColor = System.Drawing.Color.Silver
        Me.Line2.Location = New System.Drawing.Point(0, 573)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(894, 5)
        Me.Line2.TabIndex = 9
        Me.Line2.Text = "Line2"
        Me.Line2.Thickness = 5
        '
        'Line3
        '
        Me.Line3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Line3.ForeColor = System.Drawing.Color.Silver
        Me.Line3.Location = New System.Drawing.Point(0, 5)
        Me.Line3.Name = "Line3"
        Me.Line3.Size = New System.Drawing.Size(5, 568)
        Me.Line3.TabIndex = 10
        Me.Line3.Text = "Line3"
        Me.Line3.Thickness = 5
        Me.Line3.VerticalLine = True
        '
        'Line4
        '
        Me.Line4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Line4.ForeColor = System.Drawing.Color.Silver
        Me.Line4.Location = New System.Drawing.Point(889, 5)
        Me.Line4.Name = "Line4"
        Me.Line4.Size = New System.Drawing.Size(5, 568)
        Me.Line4.TabIndex = 11
        Me.Line4.Text = "Line4"
        Me.Line4.Thickness = 5
        Me.Line4.VerticalLine = True
        '
        'CtrProgettiNew1
        '
        Me.CtrProgettiNew1.BackColor = System.Drawing.Color.White
        Me.CtrProgettiNew1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrProgettiNew1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrProgettiNew1.Location = New System.Drawing.Point(205, 5)
        Me.CtrProgettiNew1.Name = "CtrProgettiNew1"
        Me.CtrProgettiNew1.Size = New System.Drawing.Size(684, 568)
        Me.CtrProgettiNew1.TabIndex = 1
        '
        'ctrComandiFile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.CtrProgettiNew1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Line4)
        Me.Controls.Add(Me.Line3)
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.Line2)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrComandiFile"
        Me.Size = New System.Drawing.Size(894, 578)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents CtrProgettiNew1 As ctrProgettiNew
    Friend WithEvents ButtonX5 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX4 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX3 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX6 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Line3 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Line4 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents ButtonX7 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX9 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX8 As DevComponents.DotNetBar.ButtonX
End Class
