' A MonthCalendar that allows only one selected day, starts weeks on Monday and hides the today
' marker. When NascondiAnno is set, a centred label showing the selected month's name is laid over
' the header. OnDateChanged keeps the label's text in step with the selected date, and clicking
' the label sends a message to the native calendar window to change its current view.
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Drawing

Namespace Controlli
''' <summary>
''' Estensione del Calendar con visualizzazione della directory
''' </summary>
<ToolboxItem(True)>
Public Class LogicalCalendar
	Inherits MonthCalendar

	Private _HideYear As Boolean = False
	Private WithEvents LabelMese As LogicalLabel

	Const MCM_SETCURRENTVIEW As Integer = 4128

#Region " Code "

	<DllImport("user32.dll")>
	Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Int32, ByVal wp As IntPtr, ByVal lp As IntPtr) As IntPtr

	End Function

	<System.Diagnostics.DebuggerNonUserCode()>
	Public Sub New(ByVal container As System.ComponentModel.IContainer)
		MyClass.New()

		'Required for Windows.Forms Class Composition Designer support
		If container IsNot Nothing Then
			container.Add(Me)
		End If

	End Sub

	Public Sub New()
		MyBase.New()

		'This call is required by the Component Designer.
		InitializeComponent()

		InitLabelMese()

		Me.FirstDayOfWeek = Day.Monday
		Me.MaxSelectionCount = 1
		Me.ShowToday = False
		Me.ShowTodayCircle = False
	End Sub

#End Region

	<Category("Comportamento")>
	<Browsable(True)>
	<DefaultValue(False)>
	<ComponentModel.Description("Nasconde l'anno dal controllo.")>
	Public Property NascondiAnno() As Boolean
		Get
			Return _HideYear
		End Get
		Set(ByVal value As Boolean)
			_HideYear = value
			' The setter refreshes the text as well, so the label is correct as soon as it is
			' shown, even before any date change.
			LabelMese.Text = MonthName(Me.SelectionStart.Month, False)
			LabelMese.Visible = _HideYear
		End Set
	End Property

	Private Sub InitLabelMese()

		LabelMese = New LogicalLabel()

		LabelMese.Visible = False
		LabelMese.AutoSize = False
		LabelMese.TextAlign = ContentAlignment.MiddleCenter
		LabelMese.Cursor = Cursors.Hand
		LabelMese.Location = New Point(30, 15)
		LabelMese.Height = 15
		' The 30-pixel margin on each side matches the X offset of 30, and the left/right anchor
		' lets the label stretch with the calendar.
		LabelMese.Width = Me.Width - 60
		LabelMese.BackColor = Drawing.Color.White

		Me.Controls.Add(LabelMese)

		LabelMese.Anchor = AnchorStyles.Top Or
						   AnchorStyles.Left Or
						   AnchorStyles.Right

		' Brought to the front so it covers the native header drawn beneath it.
		LabelMese.BringToFront()

	End Sub

	Protected Overrides Sub OnDateChanged(ByVal drevent As DateRangeEventArgs)

		MyBase.OnDateChanged(drevent)

		' Full month name of SelectionStart in the current culture. It is also set when
		' NascondiAnno changes.
		LabelMese.Text = MonthName(Me.SelectionStart.Month, False)
	End Sub

	Private Sub LabelMese_Click(sender As Object, e As EventArgs) Handles LabelMese.Click
		' The message goes straight to the native window through its handle, with 1 as the view
		' argument.
		SendMessage(Me.Handle, MCM_SETCURRENTVIEW, IntPtr.Zero, CType(1, IntPtr))
	End Sub
End Class
End Namespace
