' Declares the fields of a form derived from RensaTra.LogicalForm: the DotNetBar, XCAD2D drawing
' and custom controls it hosts, one event it can raise, and the public and private values it is
' configured with. The controls are declared WithEvents, so handler methods in this class can
' attach to them with Handles clauses. The remaining values start at their type defaults until
' code sets them.
Imports System.Data.SqlServerCe
Imports System.IO.Compression
Imports System.Drawing.Imaging

Imports RensaTra
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.ArchiviUI

Imports TERMOLOG.XCAD2D
Imports Bralerex.XCAD2D.D2D
Imports Bralerex.XCAD2D.D2D.Designer
Imports Bralerex.XCAD2D.D2D.Entities

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmInserisciStrutturaIG
    Inherits RensaTra.LogicalForm

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents ComboItem8 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem9 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem10 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem11 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem12 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem13 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem14 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem15 As DevComponents.Editors.ComboItem
    Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Designer2D1 As Bralerex.XCAD2D.D2D.Designer.Designer2D
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
    Friend WithEvents chkLocaleUtente As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbLocaleUtente As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents CheckBoxX1 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblNonPorta As System.Windows.Forms.Label
    Friend WithEvents CtrFalda1 As TERMOLOG.IG.ctrFalda
    Friend WithEvents chkInvertih1h2 As DevComponents.DotNetBar.Controls.CheckBoxX

    ''' <summary>
    ''' Only code inside this class can raise MostraStruttura with RaiseEvent; subscribers attach
    ''' handlers matching MostraStrutturaEventHandler.
    ''' </summary>
    Public Event MostraStruttura As MostraStrutturaEventHandler
    Public Property Livello As Integer
    ''' <summary>
    ''' Struttura and Tramezzo are plain public fields, not properties, so callers read and write
    ''' them directly and no code runs on assignment.
    ''' </summary>
    Public Struttura As TERMOLOG.Archivi.ElementiGrafici.Struttura
    Public Tramezzo As Boolean
    ''' <summary>
    ''' Colore and ColoreFill are private, so only this class sets them; until then they hold the
    ''' default Color, which equals Color.Empty.
    ''' </summary>
    Private Property Colore As System.Drawing.Color
    Public Property SpessoreStruttura As Single
    Public Property Spessore As Single
    Private Property ColoreFill As System.Drawing.Color
    Public Property Altezza As Single
    ''' <summary>
    ''' An unset TipoFill is 0, which is HatchStyle.Horizontal, so even the default names a real
    ''' hatch pattern.
    ''' </summary>
    Public Property TipoFill As System.Drawing.Drawing2D.HatchStyle
    Public Property ID As Integer
    Public Property hMuro As Single
    Public Property hNetta As Single

    ''' <summary>
    ''' These private Single fields start at 0, so any other value they hold comes from code in this
    ''' class.
    ''' </summary>
    Private pOx As Single
    Private pOy As Single
    Private pDeltaX As Single
    Private pDeltaY As Single
    Private pX1 As Single
    Private pY1 As Single
    Private pX2 As Single
    Private pY2 As Single

    ''' <summary>
    ''' Declared WithEvents like the designer controls, so its events can also be handled with
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents ctrConfronta_ElencoInterventi As ctrConfronta_ElencoInterventiBonusFiscali
    ''' <summary>
    ''' Starts as Nothing, not as an empty string. String.IsNullOrEmpty covers both cases where the
    ''' value is tested.
    ''' </summary>
    ''' <summary>
    ''' Starts as False until code in this class sets it.
    ''' </summary>
    Private Property pMostraBF As Boolean

End Class
