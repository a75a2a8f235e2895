' Declares the fields of a Windows Forms user control: its child controls, most of them DotNetBar
' text boxes, check boxes and panels, plus a few embedded controls, a form reference and a Boolean
' flag. It also imports the Win32 SendMessage function with the EM_SETCUEBANNER constant, which
' lets code put placeholder text on an edit box.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi
Imports System.Drawing.Text
Imports System.Web
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports System.Net.WebRequestMethods
Imports System.ComponentModel
Imports TERMOLOG.Archivi.Lookup
Imports TERMOLOG.Gestione_Computi

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class ctrHOME_DatiGenerali
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The designer pattern keeps non-visual components, such as the tooltip below, in this
    ''' container.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets methods handle this tooltip's events through Handles clauses.
    ''' </summary>
    Private WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
    ''' <summary>
    ''' Public fields like this one can be reached from outside the assembly, unlike the Friend
    ''' fields below.
    ''' </summary>
    Public WithEvents txtProvincia As TextBox
    Public WithEvents LinkLabel1 As LinkLabel
    Public WithEvents txtDescrizione As DevComponents.DotNetBar.Controls.TextBoxX
    Public WithEvents LinkLabelSsuV As LinkLabel
    Friend WithEvents txtNVariante As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtNDIA As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents tblCheckIntervento As TableLayoutPanel
    Friend WithEvents ChkSoloGeneratore As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelMite As Panel
    Friend WithEvents ChkMite As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblMite As Label
    Friend WithEvents lblTrasmittanzaPiemonte As Label
    Friend WithEvents PanelPiemonte As Panel
    Friend WithEvents chkmanutenzionePiemonte As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents ButtonItem5 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem6 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Label16 As Label
    Friend WithEvents PanelBonusFiscali As TableLayoutPanel
    Friend WithEvents lblCodiceEdScolastico As Label
    Friend WithEvents txtCodiceEdScolastico As TextBox
    Friend WithEvents tblCheckSuperbonus As TableLayoutPanel
    Friend WithEvents ChkSal As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PictureBoxReddito As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents ChkReddito As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PictureBoxSal As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents lblVerbale As Label
    Friend WithEvents DTDataVerbale As DateTimePicker
    Friend WithEvents PanelVerbale As Panel
    Friend WithEvents PictureBoxVerbale As RensaTra.Controlli.LogicalTipBox

    Friend WithEvents CtrAllegati1 As ctrAllegati

    ''' <summary>
    ''' Win32 edit-control message (5377) that sets the grey cue text shown while the box is empty.
    ''' </summary>
    Private Const EM_SETCUEBANNER As Integer = &H1501
    ''' <summary>
    ''' lParam is marshalled as LPWStr, so the cue text goes as Unicode, and hWnd must be the handle
    ''' of an already created edit control.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=System.Runtime.InteropServices.CharSet.Auto)>
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)> ByVal lParam As String) As Integer
    End Function

#Region "decreti normativi"

#End Region

#Region "vecchie variabili locali"

    ''' <summary>
    ''' A class-level Dim is Private and stays Nothing until something assigns it.
    ''' </summary>
    Dim ctrInterventiSuperbonus As Termolog.BonusFiscali.ctrDettagliInterventi

    Dim ctrAnteOperam As Termolog.BonusFiscali.ctrAnteOperam

    Private frmMaps1 As TERMOLOG.Strumenti.frmMaps

    ''' <summary>
    ''' A Boolean field starts as False until code sets it.
    ''' </summary>
    Dim pModificato As Boolean

#End Region

End Class
