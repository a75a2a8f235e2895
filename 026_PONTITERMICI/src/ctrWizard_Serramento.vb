' Declares, as the designer-maintained half of a partial UserControl, the labels, drop-down lists,
' tree pickers, numeric inputs, check box, tooltip and panel that make up one wizard page. Each
' field is Nothing until code in the class assigns it, so every use must come after that
' assignment. The two Boolean flags at the end are state shared by every part of the class.
Imports TERMOLOG.Archivi.Elementi

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrWizard_Serramento
    Inherits System.Windows.Forms.UserControl

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses anywhere in the class attach to each control's events, and
    ''' Friend exposes the controls to the whole assembly.
    ''' </summary>
    Friend WithEvents ColumnHeader16 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbTipoIsolamento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem7 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem8 As DevComponents.Editors.ComboItem
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    ''' <summary>
    ''' These numeric up-down controls hold a number directly, so no text has to be parsed.
    ''' </summary>
    Friend WithEvents txtLTrave As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents txtHTrave As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    ''' <summary>
    ''' A ComboTree picks its material from a hierarchical list rather than a flat one.
    ''' </summary>
    Friend WithEvents cmbMatTrave As DevComponents.DotNetBar.Controls.ComboTree
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader17 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader18 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents cmbPosTrave As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem9 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem10 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem11 As DevComponents.Editors.ComboItem
    Friend WithEvents chkLBloccata As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PanelingIsolamento As System.Windows.Forms.Panel
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtSpessoreTaglioTermico As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents cmbMatTaglio As DevComponents.DotNetBar.Controls.ComboTree
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label

    ''' <summary>
    ''' Being Private, these flags can be read and set only from inside this class, in any of its
    ''' partial parts.
    ''' </summary>
    Private pIsCassonetto As Boolean
    Private pIsVelux As Boolean

End Class
