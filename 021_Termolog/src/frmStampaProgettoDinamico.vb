' Declares the controls and state fields of a form derived from RensaTra.LogicalForm, marked as
' designer-generated. The controls include a DotNetBar wizard page with a panel and a style
' button, a check box for a cover, check boxes for six numbered chapters, seven attachment check
' boxes, list boxes, link labels, a font dialog and a progress bar. The state is held in plain
' fields: Boolean arrays, a string list, string dictionaries and strings. Public fields can be
' read or replaced by code outside the form. Reference-typed fields other than listaAllegatiAgg
' stay Nothing until something assigns them.
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi.Computi
Imports RensaTra.RensaTraMng
Imports RensaTra.SharedFunctions
Imports RensaTra
Imports RensaTra.Controlli
Imports System.ComponentModel
Imports TERMOLOG.Archivi.Calcoli
Imports TERMOLOG.Archivi.PontiTermici
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Anagrafiche
Imports WW.Cad
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Eyeshot
Imports devDept
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.ArchiviUI.ControlliSkScore
Imports WW.Cad.Base
Imports TERMOLOG.Archivi
Imports TERMOLOG.pdfTabula
Imports WW.Cad.IO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmStampaProgettoDinamico
	Inherits RensaTra.LogicalForm

	'Richiesto da Progettazione Windows Form
	Private components As System.ComponentModel.IContainer

	''' <summary>
	''' WithEvents lets any method with a Handles clause on one of these fields attach to that
	''' control's events. Assigning a different control to the field moves those handlers to the new
	''' control. Friend makes each field reachable from anywhere in the assembly.
	''' </summary>
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents ListBoxRilievoImpianto As System.Windows.Forms.ListBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents txtDescrizioneImpianto As RensaTra.Controlli.LogicalTextBox
	Friend WithEvents pagStampa As DevComponents.DotNetBar.WizardPage
	Friend WithEvents PanelStampa As System.Windows.Forms.Panel
	Friend WithEvents butStile As DevComponents.DotNetBar.ButtonX
    Friend WithEvents chkSalvaImmagini As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' There are seven check boxes here, chkCopertina and chkCapitolo1 through chkCapitolo6, which
    ''' is the same count as the elements of arrCapitoli.
    ''' </summary>
    Friend WithEvents chkCopertina As System.Windows.Forms.CheckBox
    Friend WithEvents chkCapitolo1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkCapitolo2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkCapitolo3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkCapitolo4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkCapitolo5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkCapitolo6 As System.Windows.Forms.CheckBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel4 As System.Windows.Forms.LinkLabel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel6 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel5 As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' There are seven check boxes here, which is the same count as the elements of arrAllegati.
    ''' </summary>
    Friend WithEvents chkAllDettIsolam As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllDettIsolamDistr As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllStruttureOpache As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllSerramenti As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllVetri As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllStruttVersoTerr As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllPontiTermici As System.Windows.Forms.CheckBox
    Friend WithEvents ListBoxAllegatiAggiuntivi As System.Windows.Forms.ListBox
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LogicalLabel3 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel2 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LogicalLabel1 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents ExpandablePanelDocumenti As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

#Region "Variabili"
	''' <summary>
	''' One flag per chapter (cover and chapters 1 to 6) and per attachment (0 to 6) the wizard offers.
	''' Because they are Public, other code can replace a whole array, not just change its elements.
	''' </summary>
	Public arrCapitoli(6) As Boolean
	''' <summary>
	''' An upper bound of 6 gives seven elements, all False at construction. Using index 7 throws
	''' IndexOutOfRangeException.
	''' </summary>
	Public arrAllegati(6) As Boolean
	''' <summary>
	''' A List keeps insertion order and accepts duplicate entries.
	''' </summary>
	Public listaAllegatiAgg As New List(Of String)
	''' <summary>
	''' None of these four dictionaries is created with New, so each is Nothing until code assigns
	''' one. Reading from it or adding to it before then throws NullReferenceException.
	''' </summary>
	Public dictLocalizzazione As Dictionary(Of String, String)
	Public dictRilievoFotoInv As Dictionary(Of String, String)
	Public dictRilievoFotoImp As Dictionary(Of String, String)
	Public dictDatiForm As Dictionary(Of String, String)
	''' <summary>
	''' This field and dictAnagrafiche are also Nothing until assigned. So are the string fields
	''' pGUID, nomeFileFinale and nomeImmagineDiagnosi.
	''' </summary>
	Private autocompleteAnagrafiche As AutoCompleteStringCollection
	Private dictAnagrafiche As Dictionary(Of String, clAnagrafica)
	Private pGUID As String
	Public nomeFileFinale As String
	Private nomeImmagineDiagnosi As String
	''' <summary>
	''' Starts as False, as every Boolean field in this class does at construction.
	''' </summary>
	Private chiestoAggiuntaScatti3d As Boolean
	''' <summary>
	''' Public, so outside code can set it, and it is Nothing until something does.
	''' </summary>
	Public MotoreOrario As clEN_ISO_DIS_52016

	''' <summary>
	''' Dim at class level declares a Private field, so only this class can read or change it; it
	''' starts as False.
	''' </summary>
	Dim fontModificato As Boolean

#End Region


End Class
