' Declares the controls and per-instance state of a form derived from RensaTra.LogicalForm. The
' class holds fields only, with no methods. Its public fields let callers set or read a structure,
' a main form and an IG object directly.
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Archivi
Imports System.ComponentModel


Imports RensaTra.Utility
Imports RensaTra.Controlli
Imports RensaTra.Widgets
Imports TERMOLOG.Computi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Certificazione

Imports TERMOLOG.IG
Imports DevComponents.DotNetBar
Imports TERMOLOG.PontiTermiciFEM
Imports devDept.Geometry
Imports Syncfusion.DocIO.DLS
Imports Newtonsoft.Json

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmInserisciStruttura
    Inherits RensaTra.LogicalForm

    'Richiesto da Progettazione Windows Form

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Because these are WithEvents fields, handlers with Handles clauses attach to them. Assigning
    ''' a new control to a field moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents PictureBoxGamma As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents tblGeometria As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents chkSonda As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents TabPageIntervento As TabPage
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel

    ''' <summary>
    ''' These flags start as False until code sets them.
    ''' </summary>
    Dim p_SalvaSettingsOpaca As Boolean
    Dim p_SalvaSettingsPonte As Boolean

    ''' <summary>
    ''' These lists are Nothing until assigned, so they must be created before items are added.
    ''' </summary>
    Dim p_idZone As List(Of Integer)
    Dim p_idLocali As List(Of Integer)
    ''' <summary>
    ''' These are public fields, not properties, so callers can read and replace them freely.
    ''' </summary>
    Public strutturaAttuale As clProprietaProgetto.STRUTTURA_STRUTTURE
    Dim listStruttureOpache As List(Of clElementoComboOpaca)
    Dim DispEsistente As Boolean
    Dim DetraggoDa_Area As Double
    Dim progettoCorrente As clProgetto
    Public FormMain As frmTermolog
    Public LoIG As TERMOLOG.IG.IG

    Dim dataListener As RensaTra.Controlli.DataChangeListener

    Dim pIdZona As Integer
    Dim pIdLocale As Integer
    Dim p_disp_di_ZNR_generica As Boolean
    Dim p_disp_di_EdificioConfinanteRiscaldato As Boolean

    Friend WithEvents ctrIntervento As ctrConfronta_Intervento

End Class
