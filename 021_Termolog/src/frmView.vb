' Declares the control fields for the designer-generated part of the frmView ribbon form. Because
' each field is WithEvents, methods of the class can attach to its events through Handles clauses.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.UTILITY

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmView
    Inherits DevComponents.DotNetBar.RibbonForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' ButtonX fields such as this one are standalone DotNetBar button controls, unlike the
    ''' ButtonItem fields, which are items hosted inside bars or menus.
    ''' </summary>
    Friend WithEvents btnCloud_Chiudi As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnCloudNew As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' This is the only field typed as a standard Windows Forms control rather than a DotNetBar
    ''' one.
    ''' </summary>
    Friend WithEvents PanelCerca As System.Windows.Forms.Panel
    Friend WithEvents CircularProgressItem1 As DevComponents.DotNetBar.CircularProgressItem
    Friend WithEvents btnGrafica As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnPreferito As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnFiltro As DevComponents.DotNetBar.ButtonX
    ''' <summary>
    ''' The eight ButtonItem fields keep their numbered default names.
    ''' </summary>
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem5 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem6 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem7 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem8 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnImporta_TERMOLOG As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnImporta_OCR As DevComponents.DotNetBar.ButtonItem

End Class
