Public Class LogicalForm

    Public Sub New()
		
		' Chiamata richiesta da Progettazione Windows Form.
		InitializeComponent()
		
		' Aggiungere le eventuali future istruzioni di inizializzazione.
		Init_Form()
    End Sub

	Private Sub Init_Form()
		
		' A property the form rejects is skipped, and the remaining settings still apply.
		On Error Resume Next 
		
		'Settings of syncfusion metro form
        MetroColor = Color.FromArgb(29, 29, 29)
		' Color is a structure, so the caption bar and the border copy MetroColor's current value.
		' Changing MetroColor later does not update them.
		CaptionBarColor = MetroColor
		CaptionBarHeight = 30
		BorderColor = MetroColor
		BorderThickness = 2
		BackColor = Color.White
		CaptionFont = New Font("SEGOE UI", 9, FontStyle.Regular)
		CaptionForeColor = Color.FromArgb(191, 191, 191)
		CaptionAlign = HorizontalAlignment.Left
		CaptionVerticalAlignment = Syncfusion.Windows.Forms.VerticalAlignment.Middle
		Font = New Font("SEGOE UI", 8, FontStyle.Regular)
		ForeColor = Color.Black
		CaptionButtonColor = CaptionForeColor
		CaptionButtonHoverColor = Color.White
		ShowIcon = False
		IconAlign = HorizontalAlignment.Left
		ShowInTaskbar = False
		StartPosition = FormStartPosition.CenterParent
	End Sub

	Private pPanelControllo As Panel
	Private pPanelBottoni As FlowLayoutPanel

	''' <summary>
	''' The area that holds the form's content (see SettaControl). It is made on first use, so a
	''' form that never asks for it keeps its own layout.
	''' </summary>
	Protected ReadOnly Property panelControllo As Panel
		Get
			If pPanelControllo Is Nothing Then
				pPanelControllo = New Panel With {.Dock = DockStyle.Fill}
				Controls.Add(pPanelControllo)
				pPanelControllo.BringToFront()
			End If
			Return pPanelControllo
		End Get
	End Property

	''' <summary>
	''' The OK and Annulla buttons under the content, which close the form with their result. Made on
	''' first use, like panelControllo.
	''' </summary>
	Protected ReadOnly Property panelBottoni As FlowLayoutPanel
		Get
			If pPanelBottoni Is Nothing Then
				pPanelBottoni = New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
				pPanelBottoni.Controls.Add(New Button With {.Text = "Annulla", .DialogResult = DialogResult.Cancel})
				pPanelBottoni.Controls.Add(New Button With {.Text = "OK", .DialogResult = DialogResult.OK})
				Controls.Add(pPanelBottoni)
			End If
			Return pPanelBottoni
		End Get
	End Property

	''' <summary>Shows the control as the form's content, filling panelControllo; the form opens at the control's size.</summary>
	Protected Sub SettaControl(ByVal controllo As Control)
		ClientSize = controllo.Size
		panelControllo.Controls.Clear()
		controllo.Dock = DockStyle.Fill
		panelControllo.Controls.Add(controllo)
	End Sub
	
End Class
