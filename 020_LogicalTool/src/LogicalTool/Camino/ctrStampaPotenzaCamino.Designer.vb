Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi.Lookup

Namespace LogicalTool.Camino
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrStampaPotenzaCamino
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrStampaPotenzaCamino))
        Me.lblTecnico = New DevComponents.DotNetBar.LabelX()
        Me.cmbTecnico = New TERMOLOG.Archivi.Lookup.ComboAnagrafica()
        Me.cmbProprietario = New TERMOLOG.Archivi.Lookup.ComboAnagrafica()
        Me.lblProprietario = New DevComponents.DotNetBar.LabelX()
        Me.txtDescrizione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.btnAsseverazione = New DevComponents.DotNetBar.ButtonX()
        Me.btnRelazione = New DevComponents.DotNetBar.ButtonX()
        Me.SuspendLayout()
        '
        'lblTecnico
        '
        resources.ApplyResources(Me.lblTecnico, "lblTecnico")
        '
        '
        '
        Me.lblTecnico.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTecnico.Name = "lblTecnico"
        '
        'cmbTecnico
        '
        resources.ApplyResources(Me.cmbTecnico, "cmbTecnico")
        Me.cmbTecnico.CampoID = "IDAnagrafica"
        Me.cmbTecnico.CampoRicerca = "Anagrafica"
        Me.cmbTecnico.ID = -1
        Me.cmbTecnico.Name = "cmbTecnico"
        Me.cmbTecnico.TextRicerca = Nothing
        '
        'cmbProprietario
        '
        resources.ApplyResources(Me.cmbProprietario, "cmbProprietario")
        Me.cmbProprietario.CampoID = "IDAnagrafica"
        Me.cmbProprietario.CampoRicerca = "Anagrafica"
        Me.cmbProprietario.ID = -1
        Me.cmbProprietario.Name = "cmbProprietario"
        Me.cmbProprietario.TextRicerca = Nothing
        '
        'lblProprietario
        '
        resources.ApplyResources(Me.lblProprietario, "lblProprietario")
        '
        '
        '
        Me.lblProprietario.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblProprietario.Name = "lblProprietario"
        '
        'txtDescrizione
        '
        resources.ApplyResources(Me.txtDescrizione, "txtDescrizione")
        '
        '
        '
        Me.txtDescrizione.Border.Class = "TextBoxBorder"
        Me.txtDescrizione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.PreventEnterBeep = True
        Me.txtDescrizione.WatermarkFont = New System.Drawing.Font("Segoe UI", 8.25!)
        '
        'btnAsseverazione
        '
        Me.btnAsseverazione.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAsseverazione.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        resources.ApplyResources(Me.btnAsseverazione, "btnAsseverazione")
        Me.btnAsseverazione.Name = "btnAsseverazione"
        Me.btnAsseverazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnAsseverazione.Symbol = ChrW(&HF1C2)
        Me.btnAsseverazione.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnAsseverazione.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnRelazione
        '
        Me.btnRelazione.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRelazione.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        resources.ApplyResources(Me.btnRelazione, "btnRelazione")
        Me.btnRelazione.Name = "btnRelazione"
        Me.btnRelazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnRelazione.Symbol = ChrW(&HF1C2)
        Me.btnRelazione.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnRelazione.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'ctrStampaPotenzaCamino
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.btnRelazione)
        Me.Controls.Add(Me.btnAsseverazione)
        Me.Controls.Add(Me.txtDescrizione)
        Me.Controls.Add(Me.lblProprietario)
        Me.Controls.Add(Me.cmbProprietario)
        Me.Controls.Add(Me.cmbTecnico)
        Me.Controls.Add(Me.lblTecnico)
        Me.Name = "ctrStampaPotenzaCamino"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents lblTecnico As DevComponents.DotNetBar.LabelX
    Private WithEvents cmbTecnico As ComboAnagrafica
    Private WithEvents cmbProprietario As ComboAnagrafica
    Private WithEvents lblProprietario As DevComponents.DotNetBar.LabelX
    Private WithEvents txtDescrizione As TextBoxX
    Private WithEvents btnAsseverazione As ButtonX
    Private WithEvents btnRelazione As ButtonX

End Class
End Namespace
