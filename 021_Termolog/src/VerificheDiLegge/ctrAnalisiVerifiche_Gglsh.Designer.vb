Namespace VerificheDiLegge
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrAnalisiVerifiche_Gglsh
    Inherits Termolog.VerificheDiLegge.ctrAnalisiVerifiche_Base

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrAnalisiVerifiche_Gglsh))
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.lblElencoSerramenti = New DevComponents.DotNetBar.LabelX()
        Me.lblAnalisi = New DevComponents.DotNetBar.LabelX()
        Me.lblCalcola = New DevComponents.DotNetBar.LabelX()
        Me.lblElenco = New DevComponents.DotNetBar.LabelX()
        Me.lblTestoSoluzione = New DevComponents.DotNetBar.LabelX()
        Me.lblSoluzione = New DevComponents.DotNetBar.LabelX()
        Me.lblDescrizione = New DevComponents.DotNetBar.LabelX()
        Me.tbl.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbl
        '
        resources.ApplyResources(Me.tbl, "tbl")
        Me.tbl.Controls.Add(Me.lblElencoSerramenti, 0, 6)
        Me.tbl.Controls.Add(Me.lblAnalisi, 0, 0)
        Me.tbl.Controls.Add(Me.lblCalcola, 0, 8)
        Me.tbl.Controls.Add(Me.lblElenco, 0, 7)
        Me.tbl.Controls.Add(Me.lblTestoSoluzione, 0, 5)
        Me.tbl.Controls.Add(Me.lblSoluzione, 0, 3)
        Me.tbl.Controls.Add(Me.lblDescrizione, 0, 1)
        Me.tbl.Name = "tbl"
        '
        'lblElencoSerramenti
        '
        resources.ApplyResources(Me.lblElencoSerramenti, "lblElencoSerramenti")
        Me.lblElencoSerramenti.BackColor = System.Drawing.Color.White
        Me.lblElencoSerramenti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.lblElencoSerramenti.Name = "lblElencoSerramenti"
        Me.lblElencoSerramenti.PaddingLeft = 10
        Me.lblElencoSerramenti.WordWrap = True
        '
        'lblAnalisi
        '
        Me.lblAnalisi.BackColor = System.Drawing.Color.White
        Me.lblAnalisi.BackgroundStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(133, Byte), Integer), CType(CType(2, Byte), Integer))
        Me.lblAnalisi.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(133, Byte), Integer), CType(CType(2, Byte), Integer))
        Me.lblAnalisi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        resources.ApplyResources(Me.lblAnalisi, "lblAnalisi")
        Me.lblAnalisi.ForeColor = System.Drawing.Color.White
        Me.lblAnalisi.Name = "lblAnalisi"
        Me.lblAnalisi.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'lblCalcola
        '
        resources.ApplyResources(Me.lblCalcola, "lblCalcola")
        Me.lblCalcola.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblCalcola.Name = "lblCalcola"
        Me.lblCalcola.PaddingLeft = 10
        '
        'lblElenco
        '
        resources.ApplyResources(Me.lblElenco, "lblElenco")
        Me.lblElenco.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblElenco.Name = "lblElenco"
        Me.lblElenco.PaddingLeft = 10
        Me.lblElenco.WordWrap = True
        '
        'lblTestoSoluzione
        '
        resources.ApplyResources(Me.lblTestoSoluzione, "lblTestoSoluzione")
        Me.lblTestoSoluzione.BackColor = System.Drawing.Color.White
        Me.lblTestoSoluzione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.lblTestoSoluzione.Name = "lblTestoSoluzione"
        Me.lblTestoSoluzione.PaddingLeft = 10
        Me.lblTestoSoluzione.WordWrap = True
        '
        'lblSoluzione
        '
        Me.lblSoluzione.BackColor = System.Drawing.Color.White
        Me.lblSoluzione.BackgroundStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.lblSoluzione.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.lblSoluzione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        resources.ApplyResources(Me.lblSoluzione, "lblSoluzione")
        Me.lblSoluzione.ForeColor = System.Drawing.Color.White
        Me.lblSoluzione.Name = "lblSoluzione"
        Me.lblSoluzione.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'lblDescrizione
        '
        resources.ApplyResources(Me.lblDescrizione, "lblDescrizione")
        Me.lblDescrizione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDescrizione.Name = "lblDescrizione"
        Me.lblDescrizione.PaddingLeft = 10
        Me.lblDescrizione.WordWrap = True
        '
        'ctrAnalisiVerifiche_Gglsh
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tbl)
        Me.Name = "ctrAnalisiVerifiche_Gglsh"
        Me.tbl.ResumeLayout(False)
        Me.tbl.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents tbl As System.Windows.Forms.TableLayoutPanel
    Private WithEvents lblElenco As DevComponents.DotNetBar.LabelX
    Private WithEvents lblTestoSoluzione As DevComponents.DotNetBar.LabelX
    Private WithEvents lblSoluzione As DevComponents.DotNetBar.LabelX
    Private WithEvents lblDescrizione As DevComponents.DotNetBar.LabelX
    Private WithEvents lblCalcola As DevComponents.DotNetBar.LabelX
    Private WithEvents lblAnalisi As DevComponents.DotNetBar.LabelX
    Private WithEvents lblElencoSerramenti As DevComponents.DotNetBar.LabelX
End Class
End Namespace
