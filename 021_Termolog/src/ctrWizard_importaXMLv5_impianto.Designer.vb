<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizard_importaXMLv5_impianto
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrWizard_importaXMLv5_impianto))
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.LogicalLabel8 = New System.Windows.Forms.Label()
        Me.LogicalLabel9 = New System.Windows.Forms.Label()
        Me.LogicalLabel14 = New System.Windows.Forms.Label()
        Me.LogicalLabel15 = New System.Windows.Forms.Label()
        Me.LogicalLabel16 = New System.Windows.Forms.Label()
        Me.LogicalLabel17 = New System.Windows.Forms.Label()
        Me.LogicalLabel23 = New System.Windows.Forms.Label()
        Me.lblCentrali = New System.Windows.Forms.Label()
        Me.lblGenGAS = New System.Windows.Forms.Label()
        Me.lblGenBIOMASSA = New System.Windows.Forms.Label()
        Me.lblPDC = New System.Windows.Forms.Label()
        Me.lblGenEE = New System.Windows.Forms.Label()
        Me.lblGenALTRO = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LogicalLabel10 = New System.Windows.Forms.Label()
        Me.LogicalLabel13 = New System.Windows.Forms.Label()
        Me.lblSolariTermici = New System.Windows.Forms.Label()
        Me.lblFotovoltaici = New System.Windows.Forms.Label()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.lblCentraliWarning = New System.Windows.Forms.Label()
        Me.lblSolariTermiciWarning = New System.Windows.Forms.Label()
        Me.lblFotovoltaiciWarning = New System.Windows.Forms.Label()
        Me.lblGenGASWarning = New System.Windows.Forms.Label()
        Me.lblGenBIOMASSAWarning = New System.Windows.Forms.Label()
        Me.lblPDCWarning = New System.Windows.Forms.Label()
        Me.lblGenEEWarning = New System.Windows.Forms.Label()
        Me.lblGenALTROWarning = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblPDC_C = New System.Windows.Forms.Label()
        Me.lblPDC_CWarning = New System.Windows.Forms.Label()
        Me.tbl.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbl
        '
        resources.ApplyResources(Me.tbl, "tbl")
        Me.tbl.Controls.Add(Me.Line1, 0, 1)
        Me.tbl.Controls.Add(Me.LogicalLabel8, 0, 2)
        Me.tbl.Controls.Add(Me.LogicalLabel9, 0, 6)
        Me.tbl.Controls.Add(Me.LogicalLabel14, 0, 8)
        Me.tbl.Controls.Add(Me.LogicalLabel15, 0, 9)
        Me.tbl.Controls.Add(Me.LogicalLabel16, 0, 10)
        Me.tbl.Controls.Add(Me.LogicalLabel17, 0, 12)
        Me.tbl.Controls.Add(Me.LogicalLabel23, 0, 13)
        Me.tbl.Controls.Add(Me.lblCentrali, 2, 2)
        Me.tbl.Controls.Add(Me.lblGenGAS, 2, 8)
        Me.tbl.Controls.Add(Me.lblGenBIOMASSA, 2, 9)
        Me.tbl.Controls.Add(Me.lblPDC, 2, 10)
        Me.tbl.Controls.Add(Me.lblGenEE, 2, 12)
        Me.tbl.Controls.Add(Me.lblGenALTRO, 2, 13)
        Me.tbl.Controls.Add(Me.Label1, 0, 0)
        Me.tbl.Controls.Add(Me.LogicalLabel10, 0, 3)
        Me.tbl.Controls.Add(Me.LogicalLabel13, 0, 4)
        Me.tbl.Controls.Add(Me.lblSolariTermici, 2, 3)
        Me.tbl.Controls.Add(Me.lblFotovoltaici, 2, 4)
        Me.tbl.Controls.Add(Me.Line2, 0, 7)
        Me.tbl.Controls.Add(Me.lblCentraliWarning, 4, 2)
        Me.tbl.Controls.Add(Me.lblSolariTermiciWarning, 4, 3)
        Me.tbl.Controls.Add(Me.lblFotovoltaiciWarning, 4, 4)
        Me.tbl.Controls.Add(Me.lblGenGASWarning, 4, 8)
        Me.tbl.Controls.Add(Me.lblGenBIOMASSAWarning, 4, 9)
        Me.tbl.Controls.Add(Me.lblPDCWarning, 4, 10)
        Me.tbl.Controls.Add(Me.lblGenEEWarning, 4, 12)
        Me.tbl.Controls.Add(Me.lblGenALTROWarning, 4, 13)
        Me.tbl.Controls.Add(Me.Label2, 0, 11)
        Me.tbl.Controls.Add(Me.lblPDC_C, 2, 11)
        Me.tbl.Controls.Add(Me.lblPDC_CWarning, 4, 11)
        Me.tbl.Name = "tbl"
        '
        'Line1
        '
        Me.tbl.SetColumnSpan(Me.Line1, 3)
        resources.ApplyResources(Me.Line1, "Line1")
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Name = "Line1"
        '
        'LogicalLabel8
        '
        resources.ApplyResources(Me.LogicalLabel8, "LogicalLabel8")
        Me.LogicalLabel8.Name = "LogicalLabel8"
        '
        'LogicalLabel9
        '
        resources.ApplyResources(Me.LogicalLabel9, "LogicalLabel9")
        Me.LogicalLabel9.Name = "LogicalLabel9"
        '
        'LogicalLabel14
        '
        resources.ApplyResources(Me.LogicalLabel14, "LogicalLabel14")
        Me.LogicalLabel14.Name = "LogicalLabel14"
        '
        'LogicalLabel15
        '
        resources.ApplyResources(Me.LogicalLabel15, "LogicalLabel15")
        Me.LogicalLabel15.Name = "LogicalLabel15"
        '
        'LogicalLabel16
        '
        resources.ApplyResources(Me.LogicalLabel16, "LogicalLabel16")
        Me.LogicalLabel16.Name = "LogicalLabel16"
        '
        'LogicalLabel17
        '
        resources.ApplyResources(Me.LogicalLabel17, "LogicalLabel17")
        Me.LogicalLabel17.Name = "LogicalLabel17"
        '
        'LogicalLabel23
        '
        resources.ApplyResources(Me.LogicalLabel23, "LogicalLabel23")
        Me.LogicalLabel23.Name = "LogicalLabel23"
        '
        'lblCentrali
        '
        resources.ApplyResources(Me.lblCentrali, "lblCentrali")
        Me.lblCentrali.Name = "lblCentrali"
        '
        'lblGenGAS
        '
        resources.ApplyResources(Me.lblGenGAS, "lblGenGAS")
        Me.lblGenGAS.Name = "lblGenGAS"
        '
        'lblGenBIOMASSA
        '
        resources.ApplyResources(Me.lblGenBIOMASSA, "lblGenBIOMASSA")
        Me.lblGenBIOMASSA.Name = "lblGenBIOMASSA"
        '
        'lblPDC
        '
        resources.ApplyResources(Me.lblPDC, "lblPDC")
        Me.lblPDC.Name = "lblPDC"
        '
        'lblGenEE
        '
        resources.ApplyResources(Me.lblGenEE, "lblGenEE")
        Me.lblGenEE.Name = "lblGenEE"
        '
        'lblGenALTRO
        '
        resources.ApplyResources(Me.lblGenALTRO, "lblGenALTRO")
        Me.lblGenALTRO.Name = "lblGenALTRO"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'LogicalLabel10
        '
        resources.ApplyResources(Me.LogicalLabel10, "LogicalLabel10")
        Me.LogicalLabel10.Name = "LogicalLabel10"
        '
        'LogicalLabel13
        '
        resources.ApplyResources(Me.LogicalLabel13, "LogicalLabel13")
        Me.LogicalLabel13.Name = "LogicalLabel13"
        '
        'lblSolariTermici
        '
        resources.ApplyResources(Me.lblSolariTermici, "lblSolariTermici")
        Me.lblSolariTermici.Name = "lblSolariTermici"
        '
        'lblFotovoltaici
        '
        resources.ApplyResources(Me.lblFotovoltaici, "lblFotovoltaici")
        Me.lblFotovoltaici.Name = "lblFotovoltaici"
        '
        'Line2
        '
        Me.tbl.SetColumnSpan(Me.Line2, 3)
        resources.ApplyResources(Me.Line2, "Line2")
        Me.Line2.ForeColor = System.Drawing.Color.Silver
        Me.Line2.Name = "Line2"
        '
        'lblCentraliWarning
        '
        resources.ApplyResources(Me.lblCentraliWarning, "lblCentraliWarning")
        Me.lblCentraliWarning.Name = "lblCentraliWarning"
        '
        'lblSolariTermiciWarning
        '
        resources.ApplyResources(Me.lblSolariTermiciWarning, "lblSolariTermiciWarning")
        Me.lblSolariTermiciWarning.Name = "lblSolariTermiciWarning"
        '
        'lblFotovoltaiciWarning
        '
        resources.ApplyResources(Me.lblFotovoltaiciWarning, "lblFotovoltaiciWarning")
        Me.lblFotovoltaiciWarning.Name = "lblFotovoltaiciWarning"
        '
        'lblGenGASWarning
        '
        resources.ApplyResources(Me.lblGenGASWarning, "lblGenGASWarning")
        Me.lblGenGASWarning.Name = "lblGenGASWarning"
        '
        'lblGenBIOMASSAWarning
        '
        resources.ApplyResources(Me.lblGenBIOMASSAWarning, "lblGenBIOMASSAWarning")
        Me.lblGenBIOMASSAWarning.Name = "lblGenBIOMASSAWarning"
        '
        'lblPDCWarning
        '
        resources.ApplyResources(Me.lblPDCWarning, "lblPDCWarning")
        Me.lblPDCWarning.Name = "lblPDCWarning"
        '
        'lblGenEEWarning
        '
        resources.ApplyResources(Me.lblGenEEWarning, "lblGenEEWarning")
        Me.lblGenEEWarning.Name = "lblGenEEWarning"
        '
        'lblGenALTROWarning
        '
        resources.ApplyResources(Me.lblGenALTROWarning, "lblGenALTROWarning")
        Me.lblGenALTROWarning.Name = "lblGenALTROWarning"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'lblPDC_C
        '
        resources.ApplyResources(Me.lblPDC_C, "lblPDC_C")
        Me.lblPDC_C.Name = "lblPDC_C"
        '
        'lblPDC_CWarning
        '
        resources.ApplyResources(Me.lblPDC_CWarning, "lblPDC_CWarning")
        Me.lblPDC_CWarning.Name = "lblPDC_CWarning"
        '
        'ctrWizard_importaXMLv5_impianto
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tbl)
        Me.Name = "ctrWizard_importaXMLv5_impianto"
        Me.tbl.ResumeLayout(False)
        Me.tbl.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents tbl As TableLayoutPanel
    Private WithEvents LogicalLabel8 As Label
    Private WithEvents LogicalLabel9 As Label
    Private WithEvents LogicalLabel14 As Label
    Private WithEvents LogicalLabel15 As Label
    Private WithEvents LogicalLabel16 As Label
    Private WithEvents LogicalLabel17 As Label
    Private WithEvents LogicalLabel23 As Label
    Private WithEvents LogicalLabel10 As Label
    Private WithEvents LogicalLabel13 As Label
    Private WithEvents lblCentrali As Label
    Private WithEvents lblGenGAS As Label
    Private WithEvents lblGenBIOMASSA As Label
    Private WithEvents lblPDC As Label
    Private WithEvents lblGenEE As Label
    Private WithEvents lblGenALTRO As Label
    Private WithEvents lblSolariTermici As Label
    Private WithEvents lblFotovoltaici As Label
    Private WithEvents Label1 As Label
    Private WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Private WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Private WithEvents lblCentraliWarning As Label
    Private WithEvents lblSolariTermiciWarning As Label
    Private WithEvents lblFotovoltaiciWarning As Label
    Private WithEvents lblGenGASWarning As Label
    Private WithEvents lblGenBIOMASSAWarning As Label
    Private WithEvents lblPDCWarning As Label
    Private WithEvents lblGenEEWarning As Label
    Private WithEvents lblGenALTROWarning As Label
    Private WithEvents Label2 As Label
    Private WithEvents lblPDC_C As Label
    Private WithEvents lblPDC_CWarning As Label
End Class
