<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMotoreOrario_Calcolo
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        PanelButtons = New Panel()
        btnRelazione = New DevComponents.DotNetBar.ButtonX()
        Line3 = New DevComponents.DotNetBar.Controls.Line()
        btnEsporta = New DevComponents.DotNetBar.ButtonX()
        btnStampa = New DevComponents.DotNetBar.ButtonX()
        Line2 = New DevComponents.DotNetBar.Controls.Line()
        btnRisultati = New DevComponents.DotNetBar.ButtonX()
        btnProfiliUso = New DevComponents.DotNetBar.ButtonX()
        btnCalcolo = New DevComponents.DotNetBar.ButtonX()
        Line1 = New DevComponents.DotNetBar.Controls.Line()
        Panel1 = New Panel()
        PanelButtons.SuspendLayout()
        SuspendLayout()
        ' 
        ' PanelButtons
        ' 
        PanelButtons.Controls.Add(btnRelazione)
        PanelButtons.Controls.Add(Line3)
        PanelButtons.Controls.Add(btnEsporta)
        PanelButtons.Controls.Add(btnStampa)
        PanelButtons.Controls.Add(Line2)
        PanelButtons.Controls.Add(btnRisultati)
        PanelButtons.Controls.Add(btnProfiliUso)
        PanelButtons.Controls.Add(btnCalcolo)
        PanelButtons.Dock = DockStyle.Top
        PanelButtons.Location = New Point(0, 8)
        PanelButtons.Name = "PanelButtons"
        PanelButtons.Size = New Size(921, 44)
        PanelButtons.TabIndex = 4
        ' 
        ' btnRelazione
        ' 
        btnRelazione.AccessibleRole = AccessibleRole.PushButton
        btnRelazione.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        btnRelazione.Dock = DockStyle.Left
        btnRelazione.FocusCuesEnabled = False
        btnRelazione.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        btnRelazione.Location = New Point(381, 0)
        btnRelazione.Name = "btnRelazione"
        btnRelazione.Size = New Size(75, 44)
        btnRelazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        btnRelazione.TabIndex = 6
        btnRelazione.Text = "Relazione"
        ' 
        ' Line3
        ' 
        Line3.Dock = DockStyle.Left
        Line3.ForeColor = Color.Silver
        Line3.Location = New Point(378, 0)
        Line3.Name = "Line3"
        Line3.Size = New Size(3, 44)
        Line3.TabIndex = 8
        Line3.Text = "Line3"
        Line3.VerticalLine = True
        ' 
        ' btnEsporta
        ' 
        btnEsporta.AccessibleRole = AccessibleRole.PushButton
        btnEsporta.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        btnEsporta.Dock = DockStyle.Left
        btnEsporta.FocusCuesEnabled = False
        btnEsporta.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        btnEsporta.Location = New Point(303, 0)
        btnEsporta.Name = "btnEsporta"
        btnEsporta.Size = New Size(75, 44)
        btnEsporta.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        btnEsporta.TabIndex = 5
        btnEsporta.Text = "Esporta"
        ' 
        ' btnStampa
        ' 
        btnStampa.AccessibleRole = AccessibleRole.PushButton
        btnStampa.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        btnStampa.Dock = DockStyle.Left
        btnStampa.FocusCuesEnabled = False
        btnStampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        btnStampa.Location = New Point(228, 0)
        btnStampa.Name = "btnStampa"
        btnStampa.Size = New Size(75, 44)
        btnStampa.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        btnStampa.TabIndex = 2
        btnStampa.Text = "Stampa"
        ' 
        ' Line2
        ' 
        Line2.Dock = DockStyle.Left
        Line2.ForeColor = Color.Silver
        Line2.Location = New Point(225, 0)
        Line2.Name = "Line2"
        Line2.Size = New Size(3, 44)
        Line2.TabIndex = 7
        Line2.Text = "Line2"
        Line2.VerticalLine = True
        ' 
        ' btnRisultati
        ' 
        btnRisultati.AccessibleRole = AccessibleRole.PushButton
        btnRisultati.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        btnRisultati.Dock = DockStyle.Left
        btnRisultati.FocusCuesEnabled = False
        btnRisultati.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        btnRisultati.Location = New Point(150, 0)
        btnRisultati.Name = "btnRisultati"
        btnRisultati.Size = New Size(75, 44)
        btnRisultati.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        btnRisultati.TabIndex = 4
        btnRisultati.Text = "Risultati"
        ' 
        ' btnProfiliUso
        ' 
        btnProfiliUso.AccessibleRole = AccessibleRole.PushButton
        btnProfiliUso.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        btnProfiliUso.Dock = DockStyle.Left
        btnProfiliUso.FocusCuesEnabled = False
        btnProfiliUso.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        btnProfiliUso.Location = New Point(75, 0)
        btnProfiliUso.Name = "btnProfiliUso"
        btnProfiliUso.Size = New Size(75, 44)
        btnProfiliUso.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        btnProfiliUso.TabIndex = 3
        btnProfiliUso.Text = "Profili uso"
        ' 
        ' btnCalcolo
        ' 
        btnCalcolo.AccessibleRole = AccessibleRole.PushButton
        btnCalcolo.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        btnCalcolo.Dock = DockStyle.Left
        btnCalcolo.FocusCuesEnabled = False
        btnCalcolo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        btnCalcolo.Location = New Point(0, 0)
        btnCalcolo.Name = "btnCalcolo"
        btnCalcolo.Size = New Size(75, 44)
        btnCalcolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        btnCalcolo.TabIndex = 0
        btnCalcolo.Text = "Calcola"
        ' 
        ' Line1
        ' 
        Line1.Dock = DockStyle.Top
        Line1.ForeColor = Color.Silver
        Line1.Location = New Point(0, 52)
        Line1.Name = "Line1"
        Line1.Size = New Size(921, 8)
        Line1.TabIndex = 7
        Line1.Text = "Line1"
        ' 
        ' Panel1
        ' 
        Panel1.Dock = DockStyle.Top
        Panel1.Location = New Point(0, 0)
        Panel1.Name = "Panel1"
        Panel1.Size = New Size(921, 8)
        Panel1.TabIndex = 8
        ' 
        ' frmMotoreOrario_Calcolo
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        BackColor = Color.White
        ClientSize = New Size(921, 547)
        Controls.Add(Line1)
        Controls.Add(PanelButtons)
        Controls.Add(Panel1)
        Font = New Font("Segoe UI", 8.25F)
        MinimizeBox = False
        Name = "frmMotoreOrario_Calcolo"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Calcolo dinamico orario"
        WindowState = FormWindowState.Maximized
        PanelButtons.ResumeLayout(False)
        ResumeLayout(False)
    End Sub
    Friend WithEvents PanelButtons As Panel
    Friend WithEvents btnCalcolo As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnStampa As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnProfiliUso As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnRisultati As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnEsporta As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnRelazione As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Line3 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Panel1 As Panel
End Class
