' Declares the controls and a few state fields of a form that derives from RensaTra.LogicalForm,
' as a partial class marked designer-generated. Every control field is Friend WithEvents, so
' Handles clauses in this class can bind to its events, and assigning a new instance moves those
' bindings to it. Nothing here creates or lays out a control, so each field holds Nothing until it
' is assigned.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSingoloGeneratore
    Inherits RensaTra.LogicalForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label108 As System.Windows.Forms.Label
    Friend WithEvents Label107 As System.Windows.Forms.Label
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents PanelAux0 As System.Windows.Forms.Panel
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents PanelCombH As System.Windows.Forms.Panel
    Friend WithEvents PanelCombAUX As System.Windows.Forms.Panel
    Friend WithEvents PanelCombPerdite As System.Windows.Forms.Panel
    Friend WithEvents PanelCaso3 As System.Windows.Forms.Panel
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Panelcaso2 As System.Windows.Forms.Panel
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents PanelCaso1 As System.Windows.Forms.Panel
    Friend WithEvents PanelCaso As System.Windows.Forms.Panel
    ''' <summary>
    ''' cmbCaso and the six ComboItem fields are DevComponents types rather than standard WinForms
    ''' ones, so their members follow that library's API.
    ''' </summary>
    Friend WithEvents cmbCaso As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents PanelCombCondens As System.Windows.Forms.Panel
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem6 As DevComponents.Editors.ComboItem
    Friend WithEvents PanelCombUso As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents SymbolBox1 As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    ''' <summary>
    ''' The unqualified Label, Panel and PictureBox types resolve through the project's imports to
    ''' the same System.Windows.Forms types named in full above.
    ''' </summary>
    Friend WithEvents Label3 As Label
    ''' <summary>
    ''' ctrArchivioTitolino has no namespace qualifier, so it must resolve from the project's own
    ''' namespace or its imports.
    ''' </summary>
    Friend WithEvents CtrArchivioTitolino1 As ctrArchivioTitolino
    Friend WithEvents CtrArchivioTitolino5 As ctrArchivioTitolino
    Friend WithEvents CtrArchivioTitolino4 As ctrArchivioTitolino
    Friend WithEvents CtrArchivioTitolino3 As ctrArchivioTitolino
    Friend WithEvents CtrArchivioTitolino2 As ctrArchivioTitolino
    Friend WithEvents CtrArchivioTitolino6 As ctrArchivioTitolino
    Friend WithEvents PanelTitolo As Panel
    Friend WithEvents lblTitolo As Label
    Friend WithEvents PictureBox1 As PictureBox

#Region "variabili"
    ''' <summary>
    ''' As a Public field, any code holding the form can read or overwrite idGen directly, with no
    ''' validation. It is 0 until something assigns it.
    ''' </summary>
    Public idGen As Integer

    ''' <summary>
    ''' Until assigned, pNomeDB is Nothing, the Integer fields are 0 and the Boolean fields are
    ''' False.
    ''' </summary>
    Private pNomeDB As String
    Private pID As Integer
    Private pEsci As Boolean
    Private pModificato As Boolean
    ''' <summary>
    ''' Starting at 0 means this index matches a combo's first item rather than the -1 a WinForms
    ''' combo box reports when nothing is selected.
    ''' </summary>
    Private pIndexPrecedenteCombo As Integer
    Private pPref As Boolean

#End Region

End Class
