' Designer-generated partial form class deriving from RensaTra.LogicalForm that holds the form's
' controls, a tooltip component, four highlighters, colour fields and a Double field; the controls
' are declared WithEvents so the class's handlers can attach to them with Handles clauses.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_Progetta
    Inherits RensaTra.LogicalForm

    'Requisito del Progettazione Windows Form
    Private components As System.ComponentModel.IContainer
    Friend WithEvents txtCostoNonMite As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtCostoMite As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents cmbMite As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents PanelMateriali_Aggiorna As System.Windows.Forms.Panel
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents ButtonItem3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem4 As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' Not WithEvents, so no Handles clause can bind to its events.
    ''' </summary>
    Private SuperTooltip As DevComponents.DotNetBar.SuperTooltip
    ''' <summary>
    ''' Typed as ctrPreviewStruttura, not ctrDisegnoOpaca like the next field.
    ''' </summary>
    Friend WithEvents ctrDisegnoOpaca3D1 As TERMOLOG.Archivi.ctrPreviewStruttura
    Friend WithEvents ctrDisegnoOpaca1 As TERMOLOG.Archivi.ctrDisegnoOpaca
    Friend WithEvents CtrDocs1 As TERMOLOG.Archivi.ctrDocs
    Friend WithEvents ctrAcustica1 As ctrAcustica2

    '----PER COLORARE LE CELLE AUTOMATICAMENTE DA CODICE---
    Dim HighlighterBlu, HighlighterViola, HighlighterArancio, HighlighterVerde As DevComponents.DotNetBar.Validator.Highlighter
    ''' <summary>
    ''' Each Color is a value type, so it is Color.Empty until assigned.
    ''' </summary>
    Dim ColorBlu, ColorViola, ColorArancio, ColorVerde, ColorTrasparente As System.Drawing.Color

    ''' <summary>
    ''' Defaults to 0 until assigned.
    ''' </summary>
    Private p_DeltaTMax As Double

End Class
