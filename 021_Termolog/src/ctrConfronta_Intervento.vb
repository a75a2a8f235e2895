' Declares the designer-managed child controls and the state of a partial user control: WithEvents
' check boxes, buttons, text boxes, panels, labels, a nested ctrConfronta_Costi and DotNetBar
' button items, plus public lists and properties and two tasks that each yield a
' ctrPreviewStruttura.
Imports System.ComponentModel
Imports System.Threading.Tasks
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Metro
Imports DevComponents.Editors
Imports TERMOLOG.Archivi
Imports TERMOLOG.ArchivioClienti
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Globali
Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.IG

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrConfronta_Intervento
    Inherits System.Windows.Forms.UserControl

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, any handler that names one of them in a Handles clause
    ''' is detached from the old control and attached to the new one whenever the field is
    ''' reassigned.
    ''' </summary>
    Friend WithEvents chkEsposizioneSE As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkEsposizioneE As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkEsposizioneNE As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelTiles As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BtnParete As DevComponents.DotNetBar.ButtonX
    Friend WithEvents BtnCopertura As DevComponents.DotNetBar.ButtonX
    Friend WithEvents BtnPorta As DevComponents.DotNetBar.ButtonX
    Friend WithEvents BtnPavimento As DevComponents.DotNetBar.ButtonX
    Friend WithEvents BtnSoffitto As DevComponents.DotNetBar.ButtonX
    Friend WithEvents BtnSerramento As DevComponents.DotNetBar.ButtonX
    Friend WithEvents BtnPonte As DevComponents.DotNetBar.ButtonX
    Friend WithEvents BtnCassonetto As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelOpzioni_CalcoloArea As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtVarAreaDisperdente As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents chkCalcolaArea As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkCappottoInterno As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtVarAreaLocali As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' The nested control is held in its own WithEvents field, so its events can be handled here
    ''' like any other child control.
    ''' </summary>
    Friend WithEvents CtrConfronta_Costi1 As Termolog.ctrConfronta_Costi
    ''' <summary>
    ''' These are ButtonItem objects, which live inside a DotNetBar container rather than being
    ''' standalone controls.
    ''' </summary>
    Friend WithEvents btnFinestraNormativaSel As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFinestraNormativaTutte As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFinestraContoTermicoSel As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFinestraContoTermicoTutte As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFinestraUtenteSel As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFinestraUtenteTutte As DevComponents.DotNetBar.ButtonItem

    ''' <summary>
    ''' Both Boolean auto-properties start as False until a caller sets them.
    ''' </summary>
    Public Property hadispTabellari As Boolean

    ''' <summary>
    ''' These four lists are public fields, not properties, so a caller can replace them outright;
    ''' each stays Nothing until assigned.
    ''' </summary>
    Public ListaIdPrima2 As List(Of Integer)
    Public ListaIdDopo2 As List(Of Integer)
    Public ListaDescPrima As List(Of String)
    Public ListaDescDopo As List(Of String)


    ''' <summary>
    ''' The reference-type properties in this group start as Nothing, so code that reads them needs
    ''' them assigned first.
    ''' </summary>
    Public Property TipoREN As Certificazione.Scenario.E_TIPO_REN
    Public Property Sostituzione As Certificazione.Sostituzione
    Public Property listaSostituzioni As List(Of Certificazione.Sostituzione)
    Public Property pGUID_UI_o_EDIFICIO_o_EI As String
    Public Property GruppiPresenti As List(Of String)
    Public Property Tabellare As Boolean
    ''' <summary>
    ''' Class-level Dim declares private fields that only this class can see.
    ''' </summary>
    Dim ctrPreviewSDF As ctrPreviewStruttura
    ''' <summary>
    ''' Each task stays Nothing until assigned; once assigned, awaiting it yields the finished
    ''' ctrPreviewStruttura.
    ''' </summary>
    Dim TaskPreviewSDF As Task(Of ctrPreviewStruttura)
    Dim TaskPreviewIntervento As Task(Of ctrPreviewStruttura)

End Class
