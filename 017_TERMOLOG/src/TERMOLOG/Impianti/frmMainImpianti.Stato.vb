' Adds three private auto-implemented properties, one String and two Boolean, as form-level state
' for the partial frmMainImpianti ribbon form.
Imports System.XML.XPath
Imports TERMOLOG.Chiavi
Imports System.Drawing.Printing
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Strumenti
Imports TERMOLOG.WordProcessor
Imports TERMOLOG.IG


Namespace TERMOLOG.Impianti
Partial Public Class frmMainImpianti
  Inherits DevComponents.DotNetBar.RibbonForm


#Region "Variabili Private del modulo"


  ''' <summary>
  ''' Auto-implemented String, so it stays Nothing until assigned; code that reads it must handle
  ''' the unset case.
  ''' </summary>
  Private Property FolderTemp As String


  ''' <summary>
  ''' Auto-implemented Boolean, False until something sets it.
  ''' </summary>
  Private Property VersioneDEMO As Boolean




  ''' <summary>
  ''' Starts False on each new form instance; being private, only code of frmMainImpianti can change
  ''' it.
  ''' </summary>
  Private Property pModificato As Boolean




#End Region

#Region "Private"



#End Region

#Region "Forms Event Handlers"


#End Region

#Region "Menu Salva con nome, Apri, Salva, Nuovo"


#End Region


#Region "Menu Chiudi"


#End Region

#Region "Button Common And Help Events"

#End Region

#Region "Stampa"

#Region "Barra Stampa"


#End Region

#End Region






#Region "Private Methods"


#End Region



#Region "Form Events Handlers."

#End Region

#Region "Help"


#End Region

End Class
End Namespace
