' Declares, as WithEvents fields, the controls of a form derived from RensaTra.LogicalForm: paired
' text boxes for the names and codes of several Strutture categories, a combo box, three combo
' items, two Archivi buttons, a check box and labels. Because each field is WithEvents, a method
' can bind to its events with a Handles clause. Assigning a new control to one of these fields
' moves those bindings to the new control. The fields are Friend, so any code in the same assembly
' can read or replace them.
Imports LOGICAL.Abilitazione
Imports LogicalTool
Imports Newtonsoft
Imports System.IO.Compression
Imports Syncfusion.Drawing
Imports Newtonsoft.Json

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmImpostazioniGenerali
    Inherits RensaTra.LogicalForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Replacing one of these controls at run time detaches the Handles bindings from the old
    ''' instance, and the new instance still has to be added to a container before it shows on the
    ''' form.
    ''' </summary>
    Friend WithEvents txtStrutture_Serramenti_Codice As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label26 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents cmbIG_FinProp As DevComponents.DotNetBar.Controls.ComboBoxEx
    ''' <summary>
    ''' The three ComboItem fields are declared individually, so code in the class can refer to each
    ''' item directly rather than by its index in a list.
    ''' </summary>
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents Label38 As Label
    ''' <summary>
    ''' Both Archivi buttons are WithEvents, so their Click events can be handled through Handles
    ''' clauses in this class.
    ''' </summary>
    Friend WithEvents btnArchivi_Ottimizza As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Label36 As Label
    Friend WithEvents btnArchivi_Backup As DevComponents.DotNetBar.ButtonX
    ''' <summary>
    ''' Visual Basic identifiers are case-insensitive, so the mixed casing in names such as
    ''' txtStrutture_Pavimenti_nome and txtStrutture_vetri_Nome does not affect references to them.
    ''' </summary>
    Friend WithEvents txtStrutture_Cassonetti_Nome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtStrutture_Porte_Nome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtStrutture_Coperture_Nome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtStrutture_Soffitti_Nome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtStrutture_Pavimenti_nome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtStrutture_Pareti_Nome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtStrutture_Cassonetti_Codici As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtStrutture_Porte_Codici As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label51 As Label
    Friend WithEvents txtStrutture_Coperture_Codice As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label49 As Label
    Friend WithEvents txtStrutture_Soffitti_Codice As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label47 As Label
    Friend WithEvents txtStrutture_Pavimenti_Codice As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label45 As Label
    Friend WithEvents Label50 As Label
    Friend WithEvents txtStrutture_Pareti_Codice As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label48 As Label
    Friend WithEvents Label43 As Label
    Friend WithEvents Label46 As Label
    Friend WithEvents Label44 As Label
    Friend WithEvents Label41 As Label
    Friend WithEvents Label42 As Label
    Friend WithEvents Label54 As Label
    Friend WithEvents Label53 As Label
    Friend WithEvents Label52 As Label
    Friend WithEvents Label40 As Label
    Friend WithEvents Label56 As Label
    Friend WithEvents Label55 As Label
    Friend WithEvents txtStrutture_vetri_Nome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtStrutture_Vetri_Codice As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label58 As Label
    Friend WithEvents Label59 As Label
    Friend WithEvents Label60 As Label
    Friend WithEvents Label57 As Label
    ''' <summary>
    ''' The check box is WithEvents, so a CheckedChanged handler can be attached to it with a
    ''' Handles clause.
    ''' </summary>
    Friend WithEvents chkRicordaLogin As CheckBox

End Class
