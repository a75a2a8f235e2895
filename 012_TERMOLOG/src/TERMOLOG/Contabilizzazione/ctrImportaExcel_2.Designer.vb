Namespace TERMOLOG.Contabilizzazione
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrImportaExcel_2
    Inherits System.Windows.Forms.UserControl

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutColonne = New System.Windows.Forms.TableLayoutPanel()
        Me.chkPrimaRigaTitoli = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.SuspendLayout()
        '
        'TableLayoutColonne
        '
        Me.TableLayoutColonne.AutoScroll = True
        Me.TableLayoutColonne.ColumnCount = 2
        Me.TableLayoutColonne.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180.0!))
        Me.TableLayoutColonne.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutColonne.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutColonne.Name = "TableLayoutColonne"
        Me.TableLayoutColonne.TabIndex = 1
        '
        'chkPrimaRigaTitoli
        '
        Me.chkPrimaRigaTitoli.Checked = True
        Me.chkPrimaRigaTitoli.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkPrimaRigaTitoli.Name = "chkPrimaRigaTitoli"
        Me.chkPrimaRigaTitoli.Height = 24
        Me.chkPrimaRigaTitoli.TabIndex = 0
        Me.chkPrimaRigaTitoli.Text = "La prima riga contiene i titoli delle colonne"
        '
        'ctrImportaExcel_2
        '
        Me.Controls.Add(Me.TableLayoutColonne)
        Me.Controls.Add(Me.chkPrimaRigaTitoli)
        Me.Name = "ctrImportaExcel_2"
        Me.Size = New System.Drawing.Size(874, 434)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutColonne As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkPrimaRigaTitoli As DevComponents.DotNetBar.Controls.CheckBoxX

End Class
End Namespace
