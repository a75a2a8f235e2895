' Base for the printers in this folder: it resolves template names inside
' Programma.Folder_Antincendio(), passes ClGlobal.folderTemp to the library base and, by default,
' adds a footer with the plan name.
Imports LOGICAL
Imports Ralvalin

Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti.Stampe
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Antincendio

Public MustInherit Class clStampaBase
	Inherits TERMOLOG.Strumenti.Stampe.clStampaBase

	Public Sub New(ByVal docTemplate As String, Optional _addHeaderFooter As Boolean = True)
		MyBase.New(System.IO.Path.Combine(Programma.Folder_Antincendio(), docTemplate), ClGlobal.folderTemp)

		If (_addHeaderFooter) Then
			MyBase.SettaFooter(True, clPratica.Piano.NomePiano, StampaGenerica.GetFooterStudio())
		End If

	End Sub


End Class
