' Holds fields and properties of the frm_Finestra form, mostly label controls, chart and display
' state, and flags, with one piece of logic: a read-only property that maps the cmbMite selection
' to a MiTE category.
Imports TERMOLOG.XCAD2D
Imports TERMOLOG.Archivi
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports RensaTra.Controlli
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Archivi.Elementi
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Math
Imports System.ComponentModel
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar
Imports Syncfusion.WinForms.Input.Enums
Imports TERMOLOG.Archivi.BonusFiscali


Partial Public Class frm_Finestra
    Inherits RensaTra.LogicalForm

    Public WithEvents Label71 As Label
    Public WithEvents txtMite As Label
    Public WithEvents lblMite As Label
    Public WithEvents Label28 As Label
    Public WithEvents Label20 As Label
    Public WithEvents Label48 As Label
    Public WithEvents Label90 As Label

    ''' <summary>
    ''' Declared WithEvents so the form's methods can handle its events through Handles clauses, and
    ''' assigning a new instance moves those handlers to it.
    ''' </summary>
    Private WithEvents dataListener As DataChangeListener

    '<grafico solare >
    Private Property pSchedTot As TERMOLOG.Archivi.DIAGNOSI.clSchedulings 'dettaglio x orari/mesi (4 bytes x ora x mese)
    Private Property pFontStd As Font

    ''' <summary>
    ''' Paired text and colour settings for the Alzata and Abbassata states, grouped with the chart
    ''' state.
    ''' </summary>
    Private Property TESTO_Alzata As String
    Private Property COLORE_Alzata As Color
    Private Property TESTO_Abbassata As String
    Private Property COLORE_Abbassata As Color
    '</grafico >

    Public Property DevoDuplicare As Boolean
    Public Property DevoMigliorare As Boolean
    Private Property Edificio As TERMOLOG.Archivi.Edificio.Edificio  'solo x l'ALIAS
    Private Property VisualizzaComeCERTIFICATORE As Boolean
    Private Property pIndiceZonaComune As Integer
    Public Property HoRegistrato_Cancellato_Qualcosa As Boolean

    Private Property StrutturaUtilizzataNelleDispersioni As Boolean

    Private Property oggettoDispersioni As ctrDispersioni

    'serve x renderizzare in torchio img legenda
    Private Property SecondoSerramentoLabel As String
    Private Property PrimoSerramentoLabel As String
    Private Property DatiSecondoSerramentoLinkLabel As String
    Private Property DatiPrimoSerramentoLinkLabel As String


    Public Property ModalitàVeloce As Boolean

    ''' <summary>
    ''' Takes the Id of the selected clElementoCombo, converts it with CInt and casts it to
    ''' E_CATEGORIA_MITE, so an item with Id 2 yields the category whose value is 2.
    ''' </summary>
    Private ReadOnly Property CategoriaMiTESelezionata As TERMOLOG.Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE
        Get
            ' A negative SelectedIndex means nothing is selected, and -1 is returned as the
            ' marker; CType accepts it even if the enum names no such value.
            If cmbMite.SelectedIndex < 0 Then
                Return CType(-1, TERMOLOG.Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE)
            Else
                ' CType throws InvalidCastException if the selected item is not a clElementoCombo.
                Return CType(CInt(CType(cmbMite.SelectedItem, TERMOLOG.Strumenti.clElementoCombo).Id), TERMOLOG.Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE)
            End If
        End Get
    End Property
End Class
