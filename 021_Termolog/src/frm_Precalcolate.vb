' Declares the fields of the frm_Precalcolate form class: two tooltips, four highlighters, five
' colours and a documentation controller, with no methods.
Imports TERMOLOG.Archivi.ctrDocs
Imports DevComponents.DotNetBar.Validator
Imports System.ComponentModel
Imports TERMOLOG.Computi
Imports TERMOLOG.Solare
Imports TERMOLOG.Archivi
Imports System.Data.SqlServerCe
Imports System.Drawing.Drawing2D
Imports TERMOLOG.CTRL

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_Precalcolate
    Inherits RensaTra.LogicalForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Public, so code outside the form can reach this tooltip directly.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip

#Region " CONTROLLER di TOOLTIP sui CONTROLLI "

    ''' <summary>
    ''' A private DotNetBar tooltip kept separate from ToolTip1.
    ''' </summary>
    Private SuperTooltip As DevComponents.DotNetBar.SuperTooltip

#End Region

#Region "Variabili gestione form"
#End Region

#Region "PROPRIETA"
#End Region

#Region "Gestione Margine Locale vs Globale 2 (no sets)"
#End Region

#Region "Dichiarazione di variabili per la gestione del highlight"
    ''' <summary>
    ''' Voci coloratori del form
    ''' </summary>
    Private HighlighterBlu As Highlighter
    Private HighlighterViola As Highlighter
    Private HighlighterArancio As Highlighter
    Private HighlighterVerde As Highlighter

    ''' <summary>
    ''' Named like the highlighters above, but nothing shown here assigns these colours.
    ''' </summary>
    Private ColorBlu As Color
    Private ColorViola As Color
    Private ColorArancio As Color
    Private ColorVerde As Color
    ''' <summary>
    ''' The only colour without a highlighter of the same name.
    ''' </summary>
    Private ColorTrasparente As Color
#End Region

#Region "Dichiarazione di variabili per la gestione dell'archivio"
#End Region

#Region "Controller associati a pannelli contenenti documentazione"
    ''' <summary>
    ''' WithEvents lets Handles clauses receive CtrDocs1 events, and reassigning the field moves
    ''' those handlers to the new instance.
    ''' </summary>
    Friend WithEvents CtrDocs1 As TERMOLOG.Archivi.ctrDocs
#End Region

#Region "Variabile associate a scelte databases"
#End Region

#Region "Variabili orientamento utente"
#End Region

End Class
