' Customizes the right-click menu and toolbar of a Nevron diagram. A menu builder replaces the
' default context commands with the one whose id is Custom + 1. That id belongs to the "Proprietà"
' command, which opens an editing form chosen by the runtime type of the current shape's Tag. A
' second command, Custom + 2, empties the imported background layers. Callers must assign
' shapecorrente, drawing and nomeLayerImpianto before Execute runs.
Imports Nevron
Imports Nevron.Diagram
Imports Nevron.Diagram.WinForm

Namespace TERMOLOG.RetiGas
Public Class NCustomDiagramContextMenuBuilder
	Inherits NDiagramContextMenuBuilder
	Private customCommandIds As ArrayList = Nothing

	Public Overrides Function BuildContextMenu(ByVal obj As [Object]) As UI.WinForm.Controls.NContextMenu
		' The base builder still creates the menu object, so its settings are kept even though all
		' its default commands are removed next.
		Dim ctxMenu As UI.WinForm.Controls.NContextMenu = MyBase.BuildContextMenu(obj)

		' remove all commands
		ctxMenu.Commands.Clear()

		' This id must match the one passed by NCustomContextMenuDiagramButtonCommand's
		' constructor, or the menu entry will not map to that command.
		ctxMenu.Commands.Add(CreateCommand(Commands.NCommandId.Custom + 1, False))

		Return ctxMenu
	End Function
End Class

Public Class NCustomContextMenuDiagramButtonCommand
	Inherits NDiagramButtonCommand
	Public Shared ImageListCustom As New GraphicsCore.NCustomImageList(Global.My.Resources.Resources.modifica_16, New GraphicsCore.NSize(16, 16))
	Public shapecorrente As Diagram.NShape
	Public Sub New()
		MyBase.New(Commands.NDiagramCommandRange.Custom, Commands.NCommandId.Custom + 1, "Proprietà", "Proprietà.")

	End Sub
	Public Overrides Sub Execute()
		' A shape with no Tag gets neither a form nor the information message; it is silently
		' ignored.
		If shapecorrente Is Nothing OrElse shapecorrente.Tag Is Nothing Then Exit Sub
		Dim TypeElemento = shapecorrente.Tag

		' Each branch passes the Tag to the form's constructor and shows it modally. Any Tag type
		' not listed falls through to the information message.
		If TypeOf TypeElemento Is tContatore Then
			Dim frm As New TERMOLOG.RetiGas.frmContatore(shapecorrente.Tag)
			frm.ShowDialog()
		ElseIf TypeOf TypeElemento Is tTubo Then
			Dim frm As New TERMOLOG.RetiGas.frmTubo(shapecorrente.Tag)
			frm.ShowDialog()
		ElseIf TypeOf TypeElemento Is tVerso OrElse TypeOf TypeElemento Is tPassante OrElse TypeOf TypeElemento Is tTpassante OrElse TypeOf TypeElemento Is tCPassante _
				 Then
			Dim frm As New TERMOLOG.RetiGas.frmVerso(shapecorrente.Tag)
			frm.ShowDialog()
		ElseIf TypeOf TypeElemento Is tCaldaia OrElse TypeOf TypeElemento Is tCucina OrElse TypeOf TypeElemento Is tScaldabagno OrElse TypeOf TypeElemento Is tStufa OrElse TypeOf TypeElemento Is tUtilizzatore Then
			Dim frm As New TERMOLOG.RetiGas.frmUtilizzatore(shapecorrente.Tag)
			frm.ShowDialog()
		ElseIf TypeOf TypeElemento Is tCroce OrElse TypeOf TypeElemento Is tCurva OrElse TypeOf TypeElemento Is tGiuntoDielettrico OrElse TypeOf TypeElemento Is tPresaPressione OrElse TypeOf TypeElemento Is tT OrElse TypeOf TypeElemento Is tValvola OrElse TypeOf TypeElemento Is tValvolaSquadra _
			OrElse TypeOf TypeElemento Is tRiduttorePressione Then
			Dim frm As New TERMOLOG.RetiGas.frmConcentrata(shapecorrente.Tag)
			frm.ShowDialog()
		Else
			MsgBox("Per questo oggetto non è possibile modificare nessuna proprietà", vbInformation, "Attenzione")
		End If


	End Sub
	Public Overrides Function GetImageInfo(ByRef imageList As Nevron.GraphicsCore.NCustomImageList, ByRef imageIndex As Integer) As Boolean
		' An image index of 0 selects the first 16x16 image taken from the resource bitmap.
		imageList = ImageListCustom
		imageIndex = 0
		Return True
	End Function
End Class

Public Class ComandoCancellaSfondo
	Inherits Nevron.Diagram.WinForm.Commands.NDiagramButtonCommand
	Public Shared ImageListCustom As New GraphicsCore.NCustomImageList(Global.My.Resources.Resources.elimina_16, New GraphicsCore.NSize(16, 16))
	Public nomeLayerDisegno As String
	Public nomeLayerImpianto As String
	Public drawing As NDrawingDocument

	Public Sub New()
		MyBase.New(Commands.NDiagramCommandRange.Custom, Commands.NCommandId.Custom + 2, "Cancella sfondo", "Cancella il disegno di sfondo.")
	End Sub
	Public Overrides Sub Execute()
		' Only the children of the two background layers are removed. The layers themselves stay,
		' and a missing layer is skipped.
		Dim layerdis As NLayer = drawing.Layers.GetChildByName("dxf2shp_text")
		If layerdis IsNot Nothing Then layerdis.RemoveAllChildren()

		Dim layerdis1 As NLayer = drawing.Layers.GetChildByName("dxf2shp_polyline")
		If layerdis1 IsNot Nothing Then layerdis1.RemoveAllChildren()

		' nomeLayerImpianto must name an existing layer, because the result of the lookup is
		' dereferenced without a check.
		drawing.ActiveLayerUniqueId = drawing.Layers.GetChildByName(nomeLayerImpianto).UniqueId

	End Sub
	Public Overrides Function GetImageInfo(ByRef imageList As Nevron.GraphicsCore.NCustomImageList, ByRef imageIndex As Integer) As Boolean
		imageList = ImageListCustom
		imageIndex = 0
		Return True
	End Function

End Class
End Namespace
