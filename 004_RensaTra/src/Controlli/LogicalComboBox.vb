Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing
Imports DevComponents.DotNetBar.Controls

Namespace Controlli
''' <summary>
''' Estensione de combo per gestitire elementi disabilitati nella combo
''' </summary>
<ToolboxItem(True)>
Public Class LogicalComboBox
	Inherits ComboBoxEx

	''' <summary>
	''' Nothing means every item is enabled. Entries are item positions, so they do not follow items
	''' that are inserted or removed.
	''' </summary>
	Private _DisabledItems As List(Of Integer) = Nothing
	Private _LastSelectedIndex As Integer = -1

	Public Event SelectedDisabledItem(ByVal sender As Object, ByVal index As Integer)

	<System.Diagnostics.DebuggerNonUserCode()>
	Public Sub New(ByVal container As System.ComponentModel.IContainer)
		MyClass.New()

		'Required for Windows.Forms Class Composition Designer support
		If container IsNot Nothing Then
			container.Add(Me)
		End If

	End Sub

	<System.Diagnostics.DebuggerNonUserCode()>
	Public Sub New()
		MyBase.New()

		'This call is required by the Component Designer.
		InitializeComponent()

	End Sub

	''' <summary>
	''' Elenco degli index disabilitati.
	''' </summary>
	<Browsable(False)>
	<DefaultValue(False)>
	<Description("Elenco degli index disabilitati.")>
	Public Property DisabledItems() As List(Of Integer)
		Get
			Return _DisabledItems
		End Get
		Set(ByVal value As List(Of Integer))

			_DisabledItems = value

			If value IsNot Nothing Then
				' OwnerDrawFixed is needed for OnDrawItem to be called. Setting Nothing leaves
				' DrawMode as it was.
				Me.DrawMode = DrawMode.OwnerDrawFixed
			End If

		End Set
	End Property

	''' <summary>
	''' Ritorna se l'index passato è disabilitato.
	''' </summary>
	''' <param name="index"></param>
	Private ReadOnly Property IsItemDisabled(ByVal index As Integer) As Boolean
		Get
			If _DisabledItems Is Nothing Then
				Return False
			End If

			Return _DisabledItems.Contains(index)
		End Get
	End Property

	''' <summary>
	''' Ritorna se l'index corrente è disabilitato.
	''' </summary>
	Public ReadOnly Property IsSelectedItemDisabled() As Boolean
		Get
			Return Me.IsItemDisabled(Me.SelectedIndex)
		End Get
	End Property

#Region " Overrides "

	''' <summary>
	''' DrawItem
	''' </summary>
	''' <param name="e"></param>
	Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)

		' Index -1 (no item) is not normally in the list, so it falls through to the base drawing.
		If IsItemDisabled(e.Index) Then
			Dim rc As RectangleF

			' Cleaning the bounds...
			e.Graphics.FillRectangle(SystemBrushes.Window, e.Bounds)

			' Text is indented 5 pixels. For example, bounds 0,0,120,17 give 5,0,115,17.
			rc = New RectangleF(e.Bounds.X + 5, e.Bounds.Y, e.Bounds.Width - 5, e.Bounds.Height)

			' Draw the item...
			e.Graphics.DrawString(Me.Items(e.Index).ToString(), Me.Font, Brushes.Gray, rc)
		Else
			' Devo far gestire il drawitem al padre.
			MyBase.OnDrawItem(e)
		End If

	End Sub

	''' <summary>
	''' Evento del changeIndex
	''' </summary>
	''' <param name="e"></param>
	Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)

		' The base SelectedIndexChanged is never raised for a disabled item. Assigning
		' SelectedIndex re-enters this method with the restored index, which then raises it. If
		' nothing was selected before, the selection goes back to -1.
		If IsItemDisabled(Me.SelectedIndex) Then
			RaiseEvent SelectedDisabledItem(Me, Me.SelectedIndex)
			Me.SelectedIndex = _LastSelectedIndex
		Else
			' Only holds an index that was enabled when it was selected.
			_LastSelectedIndex = Me.SelectedIndex

			MyBase.OnSelectedIndexChanged(e)
		End If

	End Sub

#End Region

End Class
End Namespace
