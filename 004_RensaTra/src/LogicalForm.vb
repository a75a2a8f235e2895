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
	
End Class
