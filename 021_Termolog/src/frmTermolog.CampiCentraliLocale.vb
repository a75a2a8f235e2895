' Declares the form's ribbon bars, buttons, item containers, a label and the application button as
' private WithEvents fields of the partial form class, grouped by name prefix. Because they are
' WithEvents, any event procedure of the class can bind to them with a Handles clause. Assigning a
' new object to a field detaches those handlers from the old object and attaches them to the new
' one. Each field holds Nothing until it is assigned, and until then no bound handler can fire.
Imports DevComponents.DotNetBar
Imports Syncfusion.Grid
Imports Syncfusion.GridHelperClasses
Imports Syncfusion.Windows.Forms
Imports System.Xml.Serialization
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports System.Windows.Forms
Imports Termolog_comp

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm
    ''' <summary>
    ''' ButtonItem is a DotNetBar item, hosted by a ribbon bar or item container rather than
    ''' directly by the form.
    ''' </summary>
    Private WithEvents btnInvolucro_Misura As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnLocale_Nuovo As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnLocale_Modifica As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnLocale_Duplica As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnLocale_Elimina As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSuperTAB_CambiaNormativa As DevComponents.DotNetBar.ButtonItem
    Private WithEvents ApplicationButton1 As DevComponents.DotNetBar.ApplicationButton
    Private WithEvents btnQuick_Cloud As DevComponents.DotNetBar.ButtonItem

    ''' <summary>
    ''' A RibbonBar groups items. Declaring it WithEvents lets bar-level events be handled, not only
    ''' the events of its buttons.
    ''' </summary>
    Private WithEvents RibbonBarCalcolo_Diagnosi As DevComponents.DotNetBar.RibbonBar

    Private WithEvents RibbonBarInvolucro_Analisi As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnCalcolo_Involucro_Involucro As DevComponents.DotNetBar.ButtonItem

    Private WithEvents RibbonBarCentrali_Accumulo As DevComponents.DotNetBar.RibbonBar
    Private WithEvents RibbonBarACS_SI_W As DevComponents.DotNetBar.RibbonBar
    ''' <summary>
    ''' Generic numbered names such as ItemContainer6 and LabelItem2 are kept as declared. Renaming
    ''' one means changing every Handles clause and reference that uses the name.
    ''' </summary>
    Private WithEvents ItemContainer6 As DevComponents.DotNetBar.ItemContainer
    Private WithEvents LabelItem2 As DevComponents.DotNetBar.LabelItem

    Private WithEvents RibbonBarConfronta_Last As DevComponents.DotNetBar.RibbonBar

    Private WithEvents RibbonBarConfronta_Strumenti As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnConfronta_Stampa As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' A separate field for each Confronta action lets each button have its own handler through its
    ''' own Handles clause.
    ''' </summary>
    Private WithEvents RibbonBarConfronta_Calcolo As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnConfronta_Calcola As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnConfronta_Nuovo As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnConfronta_Modifica As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnConfronta_Elimina As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnConfronta_Duplica As DevComponents.DotNetBar.ButtonItem


    Private WithEvents RibbonBarClimaInvernale_Last As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnSI_Nuovo As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSI_Modifica As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSI_Elimina As DevComponents.DotNetBar.ButtonItem


    Private WithEvents RibbonBarCentrali_Centrali As DevComponents.DotNetBar.RibbonBar
    Private WithEvents RibbonBarCentrali_Pannelli As DevComponents.DotNetBar.RibbonBar

    ''' <summary>
    ''' The Nuovo, Elimina and Duplica sets repeat for Pannelli, Accumulo and Centrale. A Handles
    ''' clause reaches only the fields it lists, so each set is wired separately.
    ''' </summary>
    Private WithEvents btnCentrali_Pannelli_Nuovo As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCentrali_Pannelli_Elimina As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCentrali_Pannelli_Duplica As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCentrali_Accumulo_Nuovo As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCentrali_Accumulo_Elimina As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCentrali_Accumulo_Duplica As DevComponents.DotNetBar.ButtonItem

    Private WithEvents btnCentrali_Centrale_Nuova As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCentrali_Centrale_Elimina As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCentrali_Centrale_Duplica As DevComponents.DotNetBar.ButtonItem

    Private WithEvents btnImpianto_Wizard As DevComponents.DotNetBar.ButtonItem
    Private WithEvents ItemContainer7 As DevComponents.DotNetBar.ItemContainer
    Private WithEvents btnSI_Opzioni As DevComponents.DotNetBar.ButtonItem

    ''' <summary>
    ''' This field uses the "but" prefix instead of "btn", so a search for "btn" alone misses it.
    ''' </summary>
    Private WithEvents butCalcoloAutomatico As DevComponents.DotNetBar.ButtonItem
    Private WithEvents RibbonBarCalcolo_Last As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnCalcolo_Diagnosi As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' Declared like the other bars; it stays Nothing until assigned.
    ''' </summary>
    Private WithEvents RibbonBarLT_Illuminazione As DevComponents.DotNetBar.RibbonBar
End Class
