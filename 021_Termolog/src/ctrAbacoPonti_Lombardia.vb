' Designer half of a partial WinForms user control. It frees the designer component container when
' the control is disposed, declares the hosted controls as WithEvents fields, and keeps private
' selection state plus three events for the host to subscribe to.
Imports TERMOLOG.Strumenti
Imports RensaTra.Riconverti
Imports RensaTra.Controlli
Imports RensaTra.Controlli.Extension
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrAbacoPonti_Lombardia
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even when disposing the component container
        ' throws.
        Try
            ' When disposing is False, as on a finalizer call, the container is left alone and
            ' only the base cleanup runs.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring controls WithEvents lets Handles clauses bind to them; assigning a new instance to
    ''' one of these fields moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents cmbStratoIsolante As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label45 As Windows.Forms.Label
    Friend WithEvents PanelMain As Windows.Forms.Panel
    Friend WithEvents ItemPanel1 As DevComponents.DotNetBar.ItemPanel
    Friend WithEvents btnArchivio As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnModificaStruttura As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents LinkLabel6 As Windows.Forms.LinkLabel
    Friend WithEvents Panel_SER As Windows.Forms.Panel
    Friend WithEvents Label8 As Windows.Forms.Label
    Friend WithEvents Label9 As Windows.Forms.Label
    Friend WithEvents txtSER_LTel As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label10 As Windows.Forms.Label
    Friend WithEvents txtSER_LambdaTel As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label11 As Windows.Forms.Label
    Friend WithEvents Label12 As Windows.Forms.Label
    Friend WithEvents LinkLabel4 As Windows.Forms.LinkLabel
    Friend WithEvents lblWarning As Windows.Forms.Label
    Friend WithEvents gridRisultati As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents TableLayoutPanel1 As Windows.Forms.TableLayoutPanel
    Friend WithEvents PanelNoScrollOnFocus1 As RensaTra.Controlli.PanelNoScrollOnFocus
    Friend WithEvents LinkLabelRisultati As Windows.Forms.LinkLabel

    ''' <summary>
    ''' These private fields start at their defaults: Nothing for the strings, the zero value for
    ''' the enums and False for pEsci.
    ''' </summary>
    Private pnomeDB As String
    Private pCasoScelto As Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE
    Private pCategoriaScelta As Archivi.Elementi.PonteTermicoLombardo.E_CATEGORIA
    Private pPosIsol As Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE
    Private pTipoStruttura As Archivi.Elementi.Opaca.E_TIPO
    Private pTipoStruttura2 As Archivi.Elementi.Opaca.E_TIPO
    Private FolderTemp As String
    Private pEsci As Boolean

    ''' <summary>
    ''' pPonte is Nothing until it is assigned, so any code that reads it must allow for a null
    ''' reference.
    ''' </summary>
    Private pPonte As Archivi.Elementi.PonteTermico

    ''' <summary>
    ''' Results stay hidden until the host sets this property to True.
    ''' </summary>
    ''' <summary>
    ''' RaiseEvent on these three events does nothing when the host has not subscribed, so the panel
    ''' never fails for lack of a listener.
    ''' </summary>
    Public Event Calcolato As CalcolatoEventHandler
    ''' <summary>
    ''' Handlers for these events must match the signatures of their declared delegate types.
    ''' </summary>
    Public Event NonPronto As NonProntoEventHandler
    Public Event Pronto As ProntoEventHandler
    ''' <summary>
    ''' Edificio is likewise Nothing until it is assigned.
    ''' </summary>
    Private Edificio As Archivi.Edificio.Edificio
End Class
