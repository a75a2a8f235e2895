<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrTryNBuyIntestatario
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrTryNBuyIntestatario))
        Me.tblDati = New System.Windows.Forms.TableLayoutPanel()
        Me.lblDati = New DevComponents.DotNetBar.LabelX()
        Me.lblDatiPagamento = New DevComponents.DotNetBar.LabelX()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tblDati.SuspendLayout()
        Me.SuspendLayout()
        '
        'tblDati
        '
        resources.ApplyResources(Me.tblDati, "tblDati")
        Me.tblDati.Controls.Add(Me.lblDati, 0, 1)
        Me.tblDati.Controls.Add(Me.lblDatiPagamento, 0, 2)
        Me.tblDati.Controls.Add(Me.Label6, 0, 0)
        Me.tblDati.Name = "tblDati"
        '
        'lblDati
        '
        resources.ApplyResources(Me.lblDati, "lblDati")
        '
        '
        '
        Me.lblDati.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDati.ForeColor = System.Drawing.Color.Black
        Me.lblDati.Name = "lblDati"
        Me.lblDati.PaddingLeft = 10
        Me.lblDati.TextLineAlignment = System.Drawing.StringAlignment.Near
        '
        'lblDatiPagamento
        '
        resources.ApplyResources(Me.lblDatiPagamento, "lblDatiPagamento")
        '
        '
        '
        Me.lblDatiPagamento.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDatiPagamento.ForeColor = System.Drawing.Color.Black
        Me.lblDatiPagamento.Name = "lblDatiPagamento"
        Me.lblDatiPagamento.TextLineAlignment = System.Drawing.StringAlignment.Near
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.Label6.Name = "Label6"
        '
        'ctrTryNBuyIntestatario
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tblDati)
        Me.Name = "ctrTryNBuyIntestatario"
        Me.tblDati.ResumeLayout(False)
        Me.tblDati.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents tblDati As TableLayoutPanel
    Private WithEvents Label6 As Label
    Private WithEvents lblDati As DevComponents.DotNetBar.LabelX
    Private WithEvents lblDatiPagamento As DevComponents.DotNetBar.LabelX
End Class
