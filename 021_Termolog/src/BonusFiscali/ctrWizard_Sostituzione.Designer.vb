Namespace BonusFiscali
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizard_Sostituzione
	Inherits System.Windows.Forms.UserControl

	'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()

				If Not ctrSostituzioni Is Nothing Then
					For Each c As ctrSostituzione In ctrSostituzioni
						RemoveHandler c.StrutturaSelezionata, AddressOf ctrSostituzione_StrutturaSelezionata
						c = Nothing
					Next
					ctrSostituzioni.Clear()
					ctrSostituzioni = Nothing
				End If

				For Each p As Syncfusion.Windows.Forms.Tools.TabPageAdv In TabControlStrutture.TabPages
					If p Is TabPageAggiungi Then
						Continue For
					Else
						RemoveHandler p.Closing, AddressOf TabPageAdv_Closing
						RemoveHandler p.Closed, AddressOf TabPageAdv_Closed
					End If
				Next
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub

	Private WithEvents CtrTabellaBonus As Termolog.BonusFiscali.ctrViewTabellaBonus

	'Richiesto da Progettazione Windows Form
	Private components As System.ComponentModel.IContainer

	'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
	'Può essere modificata in Progettazione Windows Form.  
	'Non modificarla mediante l'editor del codice.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrWizard_Sostituzione))
		Me.TabControlStrutture = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
		Me.TabPageAggiungi = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
		Me.btnAggiungi = New DevComponents.DotNetBar.ButtonX()
		Me.btnElimina = New DevComponents.DotNetBar.ButtonX()
		Me.CtrTabellaBonus = New Termolog.BonusFiscali.ctrViewTabellaBonus()
		CType(Me.TabControlStrutture, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TabControlStrutture.SuspendLayout()
		Me.SuspendLayout()
		'
		'TabControlStrutture
		'
		resources.ApplyResources(Me.TabControlStrutture, "TabControlStrutture")
		Me.TabControlStrutture.ActiveTabForeColor = System.Drawing.Color.Empty
		Me.TabControlStrutture.BeforeTouchSize = New System.Drawing.Size(601, 344)
		Me.TabControlStrutture.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.TabControlStrutture.CloseButtonForeColor = System.Drawing.Color.Empty
		Me.TabControlStrutture.CloseButtonHoverForeColor = System.Drawing.Color.Empty
		Me.TabControlStrutture.CloseButtonPressedForeColor = System.Drawing.Color.Empty
		Me.TabControlStrutture.CloseTabOnMiddleClick = false
		Me.TabControlStrutture.Controls.Add(Me.TabPageAggiungi)
		Me.TabControlStrutture.DisableInactivePageImage = true
		Me.TabControlStrutture.FocusOnTabClick = false
		Me.TabControlStrutture.InactiveTabColor = System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(240,Byte),Integer))
		Me.TabControlStrutture.InActiveTabForeColor = System.Drawing.Color.Empty
		Me.TabControlStrutture.Name = "TabControlStrutture"
		Me.TabControlStrutture.SeparatorColor = System.Drawing.SystemColors.ControlDark
		Me.TabControlStrutture.ShowSeparator = false
		Me.TabControlStrutture.TabPanelBackColor = System.Drawing.Color.White
		Me.TabControlStrutture.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererDockingWhidbey)
		Me.TabControlStrutture.ThemeName = "TabRendererDockingWhidbey"
		'
		'TabPageAggiungi
		'
		Me.TabPageAggiungi.Image = Nothing
		Me.TabPageAggiungi.ImageSize = New System.Drawing.Size(16, 16)
		resources.ApplyResources(Me.TabPageAggiungi, "TabPageAggiungi")
		Me.TabPageAggiungi.Name = "TabPageAggiungi"
		Me.TabPageAggiungi.ShowCloseButton = false
		Me.TabPageAggiungi.ThemesEnabled = false
		'
		'btnAggiungi
		'
		Me.btnAggiungi.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
		resources.ApplyResources(Me.btnAggiungi, "btnAggiungi")
		Me.btnAggiungi.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
		Me.btnAggiungi.Cursor = System.Windows.Forms.Cursors.Hand
		Me.btnAggiungi.ImageTextSpacing = 5
		Me.btnAggiungi.Name = "btnAggiungi"
		Me.btnAggiungi.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		Me.btnAggiungi.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
		'
		'btnElimina
		'
		Me.btnElimina.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
		resources.ApplyResources(Me.btnElimina, "btnElimina")
		Me.btnElimina.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
		Me.btnElimina.Cursor = System.Windows.Forms.Cursors.Hand
		Me.btnElimina.ImageTextSpacing = 5
		Me.btnElimina.Name = "btnElimina"
		Me.btnElimina.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		Me.btnElimina.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
		'
		'CtrTabellaBonus
		'
		resources.ApplyResources(Me.CtrTabellaBonus, "CtrTabellaBonus")
		Me.CtrTabellaBonus.Name = "CtrTabellaBonus"
		'
		'ctrWizard_Sostituzione
		'
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.White
		Me.Controls.Add(Me.btnElimina)
		Me.Controls.Add(Me.btnAggiungi)
		Me.Controls.Add(Me.TabControlStrutture)
		Me.Controls.Add(Me.CtrTabellaBonus)
		Me.Name = "ctrWizard_Sostituzione"
		CType(Me.TabControlStrutture, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TabControlStrutture.ResumeLayout(false)
		Me.ResumeLayout(false)

End Sub
	Private WithEvents TabPageAggiungi As Syncfusion.Windows.Forms.Tools.TabPageAdv
	Private WithEvents TabControlStrutture As Syncfusion.Windows.Forms.Tools.TabControlAdv
	Private WithEvents btnAggiungi As DevComponents.DotNetBar.ButtonX
	Private WithEvents btnElimina As DevComponents.DotNetBar.ButtonX
End Class
End Namespace
