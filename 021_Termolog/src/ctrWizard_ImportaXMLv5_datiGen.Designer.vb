<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizard_ImportaXMLv5_datiGen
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrWizard_ImportaXMLv5_datiGen))
        Me.pctImmagine = New System.Windows.Forms.PictureBox()
        Me.LabelRegione = New System.Windows.Forms.Label()
        Me.LabelComune = New System.Windows.Forms.Label()
        Me.LabelComuneCat = New System.Windows.Forms.Label()
        Me.LabelPiano = New System.Windows.Forms.Label()
        Me.LabelIndirizzo = New System.Windows.Forms.Label()
        Me.LabelSubalterni = New System.Windows.Forms.Label()
        Me.LabelParticella = New System.Windows.Forms.Label()
        Me.LabelAnnoCostruzione = New System.Windows.Forms.Label()
        Me.LabelFoglio = New System.Windows.Forms.Label()
        Me.LabelZonaClimatica = New System.Windows.Forms.Label()
        Me.LabelSezione = New System.Windows.Forms.Label()
        Me.LabelInterno = New System.Windows.Forms.Label()
        Me.lblZonaClimatica = New System.Windows.Forms.Label()
        Me.lblAnnoCostruzione = New System.Windows.Forms.Label()
        Me.lblComune = New System.Windows.Forms.Label()
        Me.lblIndirizzo = New System.Windows.Forms.Label()
        Me.lblPiano = New System.Windows.Forms.Label()
        Me.lblInterno = New System.Windows.Forms.Label()
        Me.lblRegione = New System.Windows.Forms.Label()
        Me.lblComuneCat = New System.Windows.Forms.Label()
        Me.lblSezione = New System.Windows.Forms.Label()
        Me.lblFoglio = New System.Windows.Forms.Label()
        Me.lblParticella = New System.Windows.Forms.Label()
        Me.lblSubalterni = New System.Windows.Forms.Label()
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        CType(Me.pctImmagine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbl.SuspendLayout()
        Me.SuspendLayout()
        '
        'pctImmagine
        '
        resources.ApplyResources(Me.pctImmagine, "pctImmagine")
        Me.pctImmagine.Name = "pctImmagine"
        Me.tbl.SetRowSpan(Me.pctImmagine, 13)
        Me.pctImmagine.TabStop = False
        '
        'LabelRegione
        '
        resources.ApplyResources(Me.LabelRegione, "LabelRegione")
        Me.LabelRegione.Name = "LabelRegione"
        '
        'LabelComune
        '
        resources.ApplyResources(Me.LabelComune, "LabelComune")
        Me.LabelComune.Name = "LabelComune"
        '
        'LabelComuneCat
        '
        resources.ApplyResources(Me.LabelComuneCat, "LabelComuneCat")
        Me.LabelComuneCat.Name = "LabelComuneCat"
        '
        'LabelPiano
        '
        resources.ApplyResources(Me.LabelPiano, "LabelPiano")
        Me.LabelPiano.Name = "LabelPiano"
        '
        'LabelIndirizzo
        '
        resources.ApplyResources(Me.LabelIndirizzo, "LabelIndirizzo")
        Me.LabelIndirizzo.Name = "LabelIndirizzo"
        '
        'LabelSubalterni
        '
        resources.ApplyResources(Me.LabelSubalterni, "LabelSubalterni")
        Me.LabelSubalterni.Name = "LabelSubalterni"
        '
        'LabelParticella
        '
        resources.ApplyResources(Me.LabelParticella, "LabelParticella")
        Me.LabelParticella.Name = "LabelParticella"
        '
        'LabelAnnoCostruzione
        '
        resources.ApplyResources(Me.LabelAnnoCostruzione, "LabelAnnoCostruzione")
        Me.LabelAnnoCostruzione.Name = "LabelAnnoCostruzione"
        '
        'LabelFoglio
        '
        resources.ApplyResources(Me.LabelFoglio, "LabelFoglio")
        Me.LabelFoglio.Name = "LabelFoglio"
        '
        'LabelZonaClimatica
        '
        resources.ApplyResources(Me.LabelZonaClimatica, "LabelZonaClimatica")
        Me.LabelZonaClimatica.Name = "LabelZonaClimatica"
        '
        'LabelSezione
        '
        resources.ApplyResources(Me.LabelSezione, "LabelSezione")
        Me.LabelSezione.Name = "LabelSezione"
        '
        'LabelInterno
        '
        resources.ApplyResources(Me.LabelInterno, "LabelInterno")
        Me.LabelInterno.Name = "LabelInterno"
        '
        'lblZonaClimatica
        '
        resources.ApplyResources(Me.lblZonaClimatica, "lblZonaClimatica")
        Me.lblZonaClimatica.Name = "lblZonaClimatica"
        '
        'lblAnnoCostruzione
        '
        resources.ApplyResources(Me.lblAnnoCostruzione, "lblAnnoCostruzione")
        Me.lblAnnoCostruzione.Name = "lblAnnoCostruzione"
        '
        'lblComune
        '
        resources.ApplyResources(Me.lblComune, "lblComune")
        Me.lblComune.Name = "lblComune"
        '
        'lblIndirizzo
        '
        resources.ApplyResources(Me.lblIndirizzo, "lblIndirizzo")
        Me.lblIndirizzo.Name = "lblIndirizzo"
        '
        'lblPiano
        '
        resources.ApplyResources(Me.lblPiano, "lblPiano")
        Me.lblPiano.Name = "lblPiano"
        '
        'lblInterno
        '
        resources.ApplyResources(Me.lblInterno, "lblInterno")
        Me.lblInterno.Name = "lblInterno"
        '
        'lblRegione
        '
        resources.ApplyResources(Me.lblRegione, "lblRegione")
        Me.lblRegione.Name = "lblRegione"
        '
        'lblComuneCat
        '
        resources.ApplyResources(Me.lblComuneCat, "lblComuneCat")
        Me.lblComuneCat.Name = "lblComuneCat"
        '
        'lblSezione
        '
        resources.ApplyResources(Me.lblSezione, "lblSezione")
        Me.lblSezione.Name = "lblSezione"
        '
        'lblFoglio
        '
        resources.ApplyResources(Me.lblFoglio, "lblFoglio")
        Me.lblFoglio.Name = "lblFoglio"
        '
        'lblParticella
        '
        resources.ApplyResources(Me.lblParticella, "lblParticella")
        Me.lblParticella.Name = "lblParticella"
        '
        'lblSubalterni
        '
        resources.ApplyResources(Me.lblSubalterni, "lblSubalterni")
        Me.lblSubalterni.Name = "lblSubalterni"
        '
        'tbl
        '
        resources.ApplyResources(Me.tbl, "tbl")
        Me.tbl.Controls.Add(Me.LabelRegione, 2, 0)
        Me.tbl.Controls.Add(Me.pctImmagine, 0, 0)
        Me.tbl.Controls.Add(Me.lblSubalterni, 3, 11)
        Me.tbl.Controls.Add(Me.lblParticella, 3, 10)
        Me.tbl.Controls.Add(Me.LabelSubalterni, 2, 11)
        Me.tbl.Controls.Add(Me.lblFoglio, 3, 9)
        Me.tbl.Controls.Add(Me.lblSezione, 3, 8)
        Me.tbl.Controls.Add(Me.lblComuneCat, 3, 7)
        Me.tbl.Controls.Add(Me.LabelParticella, 2, 10)
        Me.tbl.Controls.Add(Me.lblRegione, 3, 0)
        Me.tbl.Controls.Add(Me.LabelComune, 2, 1)
        Me.tbl.Controls.Add(Me.lblComune, 3, 1)
        Me.tbl.Controls.Add(Me.LabelFoglio, 2, 9)
        Me.tbl.Controls.Add(Me.LabelIndirizzo, 2, 2)
        Me.tbl.Controls.Add(Me.lblIndirizzo, 3, 2)
        Me.tbl.Controls.Add(Me.lblAnnoCostruzione, 3, 6)
        Me.tbl.Controls.Add(Me.LabelSezione, 2, 8)
        Me.tbl.Controls.Add(Me.lblZonaClimatica, 3, 5)
        Me.tbl.Controls.Add(Me.lblInterno, 3, 4)
        Me.tbl.Controls.Add(Me.lblPiano, 3, 3)
        Me.tbl.Controls.Add(Me.LabelComuneCat, 2, 7)
        Me.tbl.Controls.Add(Me.LabelAnnoCostruzione, 2, 6)
        Me.tbl.Controls.Add(Me.LabelPiano, 2, 3)
        Me.tbl.Controls.Add(Me.LabelInterno, 2, 4)
        Me.tbl.Controls.Add(Me.LabelZonaClimatica, 2, 5)
        Me.tbl.Name = "tbl"
        '
        'ctrWizard_ImportaXMLv5_datiGen
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tbl)
        Me.Name = "ctrWizard_ImportaXMLv5_datiGen"
        CType(Me.pctImmagine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbl.ResumeLayout(False)
        Me.tbl.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents pctImmagine As System.Windows.Forms.PictureBox
    Private WithEvents tbl As System.Windows.Forms.TableLayoutPanel
    Private WithEvents LabelRegione As System.Windows.Forms.Label
    Private WithEvents LabelComune As System.Windows.Forms.Label
    Private WithEvents LabelComuneCat As System.Windows.Forms.Label
    Private WithEvents LabelPiano As System.Windows.Forms.Label
    Private WithEvents LabelIndirizzo As System.Windows.Forms.Label
    Private WithEvents LabelSubalterni As System.Windows.Forms.Label
    Private WithEvents LabelParticella As System.Windows.Forms.Label
    Private WithEvents LabelAnnoCostruzione As System.Windows.Forms.Label
    Private WithEvents LabelFoglio As System.Windows.Forms.Label
    Private WithEvents LabelZonaClimatica As System.Windows.Forms.Label
    Private WithEvents LabelSezione As System.Windows.Forms.Label
    Private WithEvents LabelInterno As System.Windows.Forms.Label
    Private WithEvents lblZonaClimatica As System.Windows.Forms.Label
    Private WithEvents lblAnnoCostruzione As System.Windows.Forms.Label
    Private WithEvents lblComune As System.Windows.Forms.Label
    Private WithEvents lblIndirizzo As System.Windows.Forms.Label
    Private WithEvents lblPiano As System.Windows.Forms.Label
    Private WithEvents lblInterno As System.Windows.Forms.Label
    Private WithEvents lblRegione As System.Windows.Forms.Label
    Private WithEvents lblComuneCat As System.Windows.Forms.Label
    Private WithEvents lblSezione As System.Windows.Forms.Label
    Private WithEvents lblFoglio As System.Windows.Forms.Label
    Private WithEvents lblParticella As System.Windows.Forms.Label
    Private WithEvents lblSubalterni As System.Windows.Forms.Label

End Class
