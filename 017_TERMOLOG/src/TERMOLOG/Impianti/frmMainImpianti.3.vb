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

  ''' <summary>
  ''' Each ribbon button is declared WithEvents so that handlers in other parts of this partial
  ''' class can bind to it with Handles clauses; removing WithEvents breaks those bindings at
  ''' compile time.
  ''' </summary>
  Friend WithEvents btnImpianto_Tubo_Adduzione As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents btnImpianto_Montante_Collega As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents btnImpianto_Montante_Proviene As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents btnImpianto_Emettitore_Radiatore As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents btnImpianto_Emettitore_Ventilo As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents btnImpianto_Emettitore_PAnnello As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents btnImpianto_Altro_T As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents btnImpianto_Altro_Curva As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents btnImpianto_Altro_Valvola As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents btnImpianto_Altro_Rubinetto As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents btnImpianto_Locale_PuntoInterno As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents btnImpianto_Locale_PerPunti As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents btnImpianto_Locale_DXF As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents RibbonBarStampa_Strumenti As DevComponents.DotNetBar.RibbonBar
  Friend WithEvents RibbonBarRisultati_Strumenti As DevComponents.DotNetBar.RibbonBar
  Friend WithEvents RibbonBarStampa_Last As DevComponents.DotNetBar.RibbonBar
  Friend WithEvents RibbonBarStampa_Stampa As DevComponents.DotNetBar.RibbonBar
  Friend WithEvents RibbonBarRisultati_Last As DevComponents.DotNetBar.RibbonBar
  Friend WithEvents btnImpianto_Locale_Dispersioni As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents btnDisegno_Opzioni As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents btnImpianto_Calcolo_Progetto As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents btnImpianto_Calcolo_Verifica As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents btnImpianto_Emettitori As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents btnImpianto_Calcolo_Scenario As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents btnImpianto_Calcolo_ProgettaEConsolida As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents btnImpianto_Calcolo_Opzioni As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents ItemPanelHelp As DevComponents.DotNetBar.ItemPanel
  Friend WithEvents btnImpianto_Tubo_Normale_Sec As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents btnImpianto_Tubo_Opzioni As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents LabelItem6 As DevComponents.DotNetBar.LabelItem
  Friend WithEvents LabelItem7 As DevComponents.DotNetBar.LabelItem

#Region "Variabili Private del modulo"


  ''' <summary>
  ''' This is an auto-property, so it starts as Nothing until assigned. Code that reads it before it
  ''' is set must allow for that.
  ''' </summary>
  Private Property FolderTemp As String


  ''' <summary>
  ''' Starts as False, like every uninitialised Boolean auto-property.
  ''' </summary>
  Private Property VersioneDEMO As Boolean


  Private Property pNomeImpiantoCorrente As String


  ''' <summary>
  ''' Starts as False, so a freshly created form reports no pending changes.
  ''' </summary>
  Private Property pModificato As Boolean

  ''' <summary>
  ''' Because these controls are WithEvents, assigning a new instance moves any Handles-bound
  ''' handlers to it and detaches them from the old one. While a field is Nothing, none of its
  ''' handlers fire.
  ''' </summary>
  Private WithEvents ctrRelazione1 As ctrDatiGenerali

  Private WithEvents ctrRisultatiCalcolo1 As TERMOLOG.Impianti.ctrRisultati
  Private WithEvents ctrStampe1 As ctrStampa

  Private WithEvents ctrToolbar1 As ctrBarraComandi

#End Region

#Region "Private"
  ''' <summary>
  ''' Also declared WithEvents, so the same rule applies: handlers follow whatever instance is
  ''' currently assigned to the field.
  ''' </summary>
  Private WithEvents TABUI As DevComponents.DotNetBar.RibbonTabItem


  Private WithEvents btnHelp_AttivaHelpFast As DevComponents.DotNetBar.ButtonItem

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

  Private WithEvents btnSuperTab_VideoCORSO As DevComponents.DotNetBar.ButtonItem


  Private WithEvents btnSuperTab_Note As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents LabelItem9 As DevComponents.DotNetBar.LabelItem


  Private WithEvents btnSuperTab_Licenza As DevComponents.DotNetBar.ButtonItem

#Region "Private Methods"


#End Region



#Region "Form Events Handlers."

#End Region

#Region "Help"


#End Region

End Class
End Namespace
