<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrDatiGenerali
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
        Me.txtCitta = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtIndirizzo = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtNumero = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCap = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtDescrizione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtCoordinateGISLon = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCoordinateGISLat = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.CtrImmagine1 = New TERMOLOG.Archivi.ctrImmagine()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.CtrElementoAnagrafico1 = New TERMOLOG.Archivi.ctrElementoAnagrafico()
        Me.SuspendLayout()
        '
        'txtCitta
        '
        Me.txtCitta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCitta.AutoSelectAll = True
        Me.txtCitta.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCitta.Border.Class = "TextBoxBorder"
        Me.txtCitta.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCitta.DisabledBackColor = System.Drawing.Color.White
        Me.txtCitta.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtCitta.ForeColor = System.Drawing.Color.Black
        Me.txtCitta.Location = New System.Drawing.Point(22, 36)
        Me.txtCitta.Name = "txtCitta"
        Me.txtCitta.PreventEnterBeep = True
        Me.txtCitta.Size = New System.Drawing.Size(415, 29)
        Me.txtCitta.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtCitta, "Località del progetto")
        Me.txtCitta.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.AlwaysVisible
        Me.txtCitta.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.txtCitta.WatermarkText = "Località"
        '
        'txtIndirizzo
        '
        Me.txtIndirizzo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtIndirizzo.AutoSelectAll = True
        Me.txtIndirizzo.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtIndirizzo.Border.Class = "TextBoxBorder"
        Me.txtIndirizzo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtIndirizzo.DisabledBackColor = System.Drawing.Color.White
        Me.txtIndirizzo.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtIndirizzo.ForeColor = System.Drawing.Color.Black
        Me.txtIndirizzo.Location = New System.Drawing.Point(22, 80)
        Me.txtIndirizzo.Name = "txtIndirizzo"
        Me.txtIndirizzo.PreventEnterBeep = True
        Me.txtIndirizzo.Size = New System.Drawing.Size(322, 29)
        Me.txtIndirizzo.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtIndirizzo, "Indirizzo completo")
        Me.txtIndirizzo.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.AlwaysVisible
        Me.txtIndirizzo.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.txtIndirizzo.WatermarkText = "Indirizzo"
        '
        'txtNumero
        '
        Me.txtNumero.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNumero.AutoSelectAll = True
        Me.txtNumero.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtNumero.Border.Class = "TextBoxBorder"
        Me.txtNumero.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNumero.DisabledBackColor = System.Drawing.Color.White
        Me.txtNumero.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtNumero.ForeColor = System.Drawing.Color.Black
        Me.txtNumero.Location = New System.Drawing.Point(359, 80)
        Me.txtNumero.Name = "txtNumero"
        Me.txtNumero.PreventEnterBeep = True
        Me.txtNumero.Size = New System.Drawing.Size(78, 29)
        Me.txtNumero.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtNumero, "Numero civico")
        Me.txtNumero.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.AlwaysVisible
        Me.txtNumero.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.txtNumero.WatermarkText = "Numero"
        '
        'txtCap
        '
        Me.txtCap.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCap.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCap.Border.Class = "TextBoxBorder"
        Me.txtCap.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCap.DisabledBackColor = System.Drawing.Color.White
        Me.txtCap.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCap.ForeColor = System.Drawing.Color.Black
        Me.txtCap.Location = New System.Drawing.Point(381, 589)
        Me.txtCap.Name = "txtCap"
        Me.txtCap.PreventEnterBeep = True
        Me.txtCap.Size = New System.Drawing.Size(75, 25)
        Me.txtCap.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtCap, "CAP della località")
        Me.txtCap.Visible = False
        Me.txtCap.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.AlwaysVisible
        Me.txtCap.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtCap.WatermarkText = "CAP"
        '
        'txtDescrizione
        '
        Me.txtDescrizione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescrizione.AutoSelectAll = True
        Me.txtDescrizione.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtDescrizione.Border.Class = "TextBoxBorder"
        Me.txtDescrizione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDescrizione.DisabledBackColor = System.Drawing.Color.White
        Me.txtDescrizione.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtDescrizione.ForeColor = System.Drawing.Color.Black
        Me.txtDescrizione.Location = New System.Drawing.Point(22, 288)
        Me.txtDescrizione.Multiline = True
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.PreventEnterBeep = True
        Me.txtDescrizione.Size = New System.Drawing.Size(415, 180)
        Me.txtDescrizione.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtDescrizione, "Descrizione completa del progetto")
        Me.txtDescrizione.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.AlwaysVisible
        Me.txtDescrizione.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.txtDescrizione.WatermarkText = "Descrizione del progetto"
        '
        'txtCoordinateGISLon
        '
        Me.txtCoordinateGISLon.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCoordinateGISLon.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCoordinateGISLon.Border.Class = "TextBoxBorder"
        Me.txtCoordinateGISLon.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCoordinateGISLon.DisabledBackColor = System.Drawing.Color.White
        Me.txtCoordinateGISLon.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCoordinateGISLon.ForeColor = System.Drawing.Color.Black
        Me.txtCoordinateGISLon.Location = New System.Drawing.Point(381, 558)
        Me.txtCoordinateGISLon.Name = "txtCoordinateGISLon"
        Me.txtCoordinateGISLon.PreventEnterBeep = True
        Me.txtCoordinateGISLon.Size = New System.Drawing.Size(75, 25)
        Me.txtCoordinateGISLon.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtCoordinateGISLon, "Numero civico")
        Me.txtCoordinateGISLon.Visible = False
        Me.txtCoordinateGISLon.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.AlwaysVisible
        Me.txtCoordinateGISLon.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtCoordinateGISLon.WatermarkText = "Numero"
        '
        'txtCoordinateGISLat
        '
        Me.txtCoordinateGISLat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCoordinateGISLat.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCoordinateGISLat.Border.Class = "TextBoxBorder"
        Me.txtCoordinateGISLat.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCoordinateGISLat.DisabledBackColor = System.Drawing.Color.White
        Me.txtCoordinateGISLat.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCoordinateGISLat.ForeColor = System.Drawing.Color.Black
        Me.txtCoordinateGISLat.Location = New System.Drawing.Point(381, 518)
        Me.txtCoordinateGISLat.Name = "txtCoordinateGISLat"
        Me.txtCoordinateGISLat.PreventEnterBeep = True
        Me.txtCoordinateGISLat.Size = New System.Drawing.Size(75, 25)
        Me.txtCoordinateGISLat.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.txtCoordinateGISLat, "Numero civico")
        Me.txtCoordinateGISLat.Visible = False
        Me.txtCoordinateGISLat.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.AlwaysVisible
        Me.txtCoordinateGISLat.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtCoordinateGISLat.WatermarkText = "Numero"
        '
        'CtrImmagine1
        '
        Me.CtrImmagine1.CartellaImmagine = Nothing
        Me.CtrImmagine1.Location = New System.Drawing.Point(22, 489)
        Me.CtrImmagine1.Modificato = False
        Me.CtrImmagine1.Name = "CtrImmagine1"
        Me.CtrImmagine1.NoBorder = False
        Me.CtrImmagine1.NomeImmagine = Nothing
        Me.CtrImmagine1.Size = New System.Drawing.Size(193, 155)
        Me.CtrImmagine1.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.CtrImmagine1, "Immagine del progetto")
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.LinkLabel1.Location = New System.Drawing.Point(19, 257)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(109, 21)
        Me.LinkLabel1.TabIndex = 6
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Mappa on line"
        '
        'CtrElementoAnagrafico1
        '
        Me.CtrElementoAnagrafico1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CtrElementoAnagrafico1.BackColor = System.Drawing.Color.White
        Me.CtrElementoAnagrafico1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrElementoAnagrafico1.Id = 0
        Me.CtrElementoAnagrafico1.Indirizzo = "Via Esempio 1, 00000 Città Esempio"
        Me.CtrElementoAnagrafico1.Location = New System.Drawing.Point(22, 125)
        Me.CtrElementoAnagrafico1.Name = "CtrElementoAnagrafico1"
        Me.CtrElementoAnagrafico1.Nome = "Luca Bianchi"
        Me.CtrElementoAnagrafico1.Padding = New System.Windows.Forms.Padding(2)
        Me.CtrElementoAnagrafico1.Persona = Nothing
        Me.CtrElementoAnagrafico1.Size = New System.Drawing.Size(415, 128)
        Me.CtrElementoAnagrafico1.TabIndex = 10
        Me.CtrElementoAnagrafico1.Telefono = "000.00.00.00"
        Me.CtrElementoAnagrafico1.Titolo = "PROGETTISTA"
        '
        'ctrDatiGenerali
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.Controls.Add(Me.CtrElementoAnagrafico1)
        Me.Controls.Add(Me.txtCoordinateGISLat)
        Me.Controls.Add(Me.txtCoordinateGISLon)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.CtrImmagine1)
        Me.Controls.Add(Me.txtCap)
        Me.Controls.Add(Me.txtNumero)
        Me.Controls.Add(Me.txtDescrizione)
        Me.Controls.Add(Me.txtIndirizzo)
        Me.Controls.Add(Me.txtCitta)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrDatiGenerali"
        Me.Size = New System.Drawing.Size(455, 649)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtCitta As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtIndirizzo As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtNumero As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCap As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtDescrizione As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents CtrImmagine1 As TERMOLOG.Archivi.ctrImmagine
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents txtCoordinateGISLon As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCoordinateGISLat As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents CtrElementoAnagrafico1 As TERMOLOG.Archivi.ctrElementoAnagrafico

End Class
