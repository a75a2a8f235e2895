Imports System.ComponentModel
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Grid.Grouping

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDispersioni
    Inherits RensaTra.LogicalForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing the component list throws, so the
        ' base form still releases its handle and child controls.
        Try
            ' components stays Nothing when no designer component needed the container. disposing
            ' is False when called from the finalizer, where other managed objects must not be
            ' touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnDispFiltro As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnDispFiltro_Tipologia As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDispFiltro_e As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDispFiltro_Gruppo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDispFiltro_Note As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDispFiltro_Compatta As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDispFiltro_Completa As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDispFiltro_Codice As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDispFiltro_ALorda As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDispFiltro_Detrai As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents txtFind As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtFindAbaco As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents btnDispFiltro_Orientamento As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents lblSelezione As Label

    ''' <summary>
    ''' These flags start False, and numDispersioni starts at 0, until code assigns them.
    ''' </summary>
    Private pProssimo As Boolean

    Private pProssimoAbaco As Boolean

    Private numDispersioni As Integer

    ''' <summary>
    ''' Stile carattere neretto (bold) - con bordo
    ''' </summary>
    Private pStileBoldConBordo As ElementStyle

    ''' <summary>
    ''' Stile carattere neretto (bold) - senza bordo
    ''' </summary>
    Private pStileBoldSenzaBordo As ElementStyle

    ' Dizionario per memorizzare l'area totale per ogni struttura

    ' Dizionario per memorizzare l'area totale per ogni struttura ed edificio

    ' Dizionario per memorizzare il numero di componenti per ogni struttura

    ' Dizionario per memorizzare il numero di componenti per ogni struttura e edificio

    ' Variabile per indicare lo stato dell'ordine corrente

    ' Dichiarazione dell'evento che verrà generato dal controllo
    Public Event MostraStruttura As MostraStrutturaEventHandler

End Class
