Namespace SearchAndEdit
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormTabbedSearchAndEdit
    Inherits RensaTra.SearchAndEdit.FormSearchAndEdit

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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormTabbedSearchAndEdit))
        Me.TabControl = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        CType(Me.TabControlMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlMain.SuspendLayout()
        Me.TabPageArchivio.SuspendLayout()
        CType(Me.TabControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControlMain
        '
        Me.TabControlMain.ActiveTabColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.TabControlMain, "TabControlMain")
        Me.TabControlMain.BeforeTouchSize = New System.Drawing.Size(984, 711)
        Me.TabControlMain.FocusOnTabClick = False
        Me.TabControlMain.InactiveTabColor = System.Drawing.Color.White
        Me.TabControlMain.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererMetro)
        Me.TabControlMain.ThemeName = "TabRendererMetro"
        Me.TabControlMain.Controls.SetChildIndex(Me.TabPageCloud, 0)
        Me.TabControlMain.Controls.SetChildIndex(Me.TabPageArchivio, 0)
        '
        'TabPageArchivio
        '
        Me.TabPageArchivio.Controls.Add(Me.TabControl)
        resources.ApplyResources(Me.TabPageArchivio, "TabPageArchivio")
        '
        'TabPageCloud
        '
        resources.ApplyResources(Me.TabPageCloud, "TabPageCloud")
        '
        'TabControl
        '
        resources.ApplyResources(Me.TabControl, "TabControl")
        Me.TabControl.ActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControl.AdjustTopGap = 2
        Me.TabControl.BeforeTouchSize = New System.Drawing.Size(984, 686)
        Me.TabControl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TabControl.CloseButtonForeColor = System.Drawing.Color.Empty
        Me.TabControl.CloseButtonHoverForeColor = System.Drawing.Color.Empty
        Me.TabControl.CloseButtonPressedForeColor = System.Drawing.Color.Empty
        Me.TabControl.CloseTabOnMiddleClick = False
        Me.TabControl.InactiveTabColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.TabControl.InActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SeparatorColor = System.Drawing.SystemColors.ControlDark
        Me.TabControl.ShowSeparator = False
        Me.TabControl.TabPanelBackColor = System.Drawing.Color.WhiteSmoke
        Me.TabControl.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererDockingWhidbey)
        Me.TabControl.ThemeName = "TabRendererDockingWhidbey"
        '
        'FormTabbedSearchAndEdit
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Name = "FormTabbedSearchAndEdit"
        CType(Me.TabControlMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlMain.ResumeLayout(False)
        Me.TabPageArchivio.ResumeLayout(False)
        CType(Me.TabControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl As Syncfusion.Windows.Forms.Tools.TabControlAdv
End Class
End Namespace
