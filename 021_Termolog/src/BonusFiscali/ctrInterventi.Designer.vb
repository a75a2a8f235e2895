Namespace BonusFiscali
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrInterventi
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()

                If ListaInterventi IsNot Nothing Then

                    For Each b As DevComponents.DotNetBar.CheckBoxItem In ListaInterventi.Values
                        b = Nothing
                    Next

                    ListaInterventi.Clear()
                    ListaInterventi = Nothing

                    For Each btn As DevComponents.DotNetBar.BaseItem In PanelInterventi.Items
                        If btn Is Nothing Then Continue For

                        If TypeOf btn Is DevComponents.DotNetBar.ButtonItem Then RemoveHandler DirectCast(btn, DevComponents.DotNetBar.ButtonItem).Click, AddressOf Onbtn_Click

                        btn = Nothing

                    Next

                End If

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrInterventi))
        Me.PanelInterventi = New DevComponents.DotNetBar.ItemPanel()
        Me.tblInterventi = New System.Windows.Forms.TableLayoutPanel()
        Me.tblInterventi.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelInterventi
        '
        '
        '
        '
        Me.PanelInterventi.BackgroundStyle.Class = "ItemPanel"
        Me.PanelInterventi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.PanelInterventi.ContainerControlProcessDialogKey = True
        Me.PanelInterventi.DragDropSupport = True
        Me.PanelInterventi.ItemSpacing = 0
        Me.PanelInterventi.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        resources.ApplyResources(Me.PanelInterventi, "PanelInterventi")
        Me.PanelInterventi.MultiLine = True
        Me.PanelInterventi.Name = "PanelInterventi"
        '
        'tblInterventi
        '
        resources.ApplyResources(Me.tblInterventi, "tblInterventi")
        Me.tblInterventi.Controls.Add(Me.PanelInterventi, 1, 1)
        Me.tblInterventi.Name = "tblInterventi"
        '
        'ctrInterventi
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tblInterventi)
        Me.Name = "ctrInterventi"
        Me.tblInterventi.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents PanelInterventi As DevComponents.DotNetBar.ItemPanel
    Private WithEvents tblInterventi As TableLayoutPanel
End Class
End Namespace
