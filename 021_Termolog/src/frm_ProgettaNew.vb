' Declares the designer-generated part of a form derived from RensaTra.LogicalForm: toolbar
' buttons, separator lines, two panels, a tab page, an image control and a set of ctrOpaca_,
' drawing, preview and document user controls. It also holds three private strings and four
' private flags.
Imports AutocadLibrary
Imports DevComponents.DotNetBar
Imports DevComponents.WinForms.Init
Imports RensaTra
Imports RensaTra.Controlli
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Tools
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Computi
Imports TERMOLOG.Archivi.Stratigrafie

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_ProgettaNew
  Inherits RensaTra.LogicalForm

  ''' <summary>
  ''' Container the WinForms designer pattern uses for non-visual components, so they can be
  ''' disposed together with the form.
  ''' </summary>
  Private components As System.ComponentModel.IContainer

  ''' <summary>
  ''' Because these fields are declared WithEvents, Handles clauses can bind to their events, and
  ''' assigning a new control to a field moves those handlers to it automatically.
  ''' </summary>
  Friend WithEvents btnRelazione2D As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents btnRelazione3D As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
  Friend WithEvents ButtonItem3 As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents ButtonItem4 As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents TabPageAdvCAM As Syncfusion.Windows.Forms.Tools.TabPageAdv
  Friend WithEvents CtrImmagine1 As TERMOLOG.Archivi.ctrImmagine
  Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
  Friend WithEvents Line3 As DevComponents.DotNetBar.Controls.Line
  Friend WithEvents Line4 As DevComponents.DotNetBar.Controls.Line
  Friend WithEvents ExpandablePanelComputo As System.Windows.Forms.Panel
  Friend WithEvents Line5 As DevComponents.DotNetBar.Controls.Line
  Friend WithEvents PanelStratigrafia As System.Windows.Forms.Panel
  Friend WithEvents Line6 As DevComponents.DotNetBar.Controls.Line
  ''' <summary>
  ''' Declared Private and without WithEvents, so Handles clauses cannot bind to this tooltip's
  ''' events, and code outside the class cannot reach it.
  ''' </summary>
  Private SuperTooltip As DevComponents.DotNetBar.SuperTooltip
  Friend WithEvents ctrDisegnoOpaca3D1 As ctrPreviewStruttura
  Friend WithEvents ctrDisegnoOpaca1 As ctrDisegnoOpaca
  Friend WithEvents CtrDocs1 As ctrDocs
  Friend WithEvents ctrOpaca_Acustica1 As ctrAcustica2
  Friend WithEvents ctrOpaca_Dinamico1 As ctrOpaca_Dinamico
  Friend WithEvents ctrOpaca_Cam1 As ctrOpaca_CAM
  Friend WithEvents ctrOpaca_Nome1 As ctrOpaca_Nome
  Friend WithEvents ctrOpaca_Materiali1 As ctrOpaca_Materiali
  Friend WithEvents ctrOpaca_Risultati1 As ctrOpaca_Risultati
  Friend WithEvents ctrOpaca_Verifica1 As ctrOpaca_Verifica
  Friend WithEvents ctrOpaca_Sfasamento1 As ctrOpaca_Sfasamento
  Friend WithEvents ctrOpaca_Glaser1 As ctrOpaca_Glaser
  Friend WithEvents ctrOpaca_Mite1 As ctrOpaca_Mite
  Friend WithEvents ctrOpaca_Norma1 As ctrOpaca_Norma
  Friend WithEvents ctrOpaca_Stratigrafia1 As ctrOpaca_Stratigrafia
  Friend WithEvents ctrOpaca_Retini1 As ctrOpaca_Retini

#Region "DECLARATIONS"

  ''' <summary>
  ''' Three strings and four flags kept as plain fields, separate from the controls declared above.
  ''' </summary>
  Private pcmbLimitiText As String
  Private pcmbAnnoText As String
  Private pcmbComuneText As String
  Private pchkIgroChecked As Boolean
  Private pchkCipChecked As Boolean
  Private pchkTrasmittanzaChecked As Boolean
  Private pchkSfasaChecked As Boolean

#End Region

End Class
