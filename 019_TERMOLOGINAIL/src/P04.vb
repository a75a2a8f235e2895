Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Windows.Forms
Imports RensaTra.Classi


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class P04
    Inherits System.Windows.Forms.UserControl

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents P04_dVA_VolVero As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents P04_dVA_VolVA As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel107 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel108 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P04_dVA_tm As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel111 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents chkCalcoloVasoAperto As CheckBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents PanelValvolaScaricoTermico As Panel
    Friend WithEvents PanelCalcoloValScaricoTer As Panel
    Friend WithEvents PanelValvolaScaricoTermico2 As Panel
    Friend WithEvents butSelezionaValScar As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LogicalLabel112 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel113 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P04_QScaricoVera As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel114 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel115 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel116 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P04_QminScarico As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents P04_dQScarico As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel117 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P04_ModelloValvScarT As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents P04_MarcaValvScarT As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel118 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel119 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents chkCalcoloScaricoTer As CheckBox
    Friend WithEvents tipBoxSelezioneGeneratori As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents tipBoxTipoVaso As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents Panel7 As Panel
    Friend WithEvents chkValvolaScaricoPresente As CheckBox
    Friend WithEvents CtrTitolo4 As ctrTitolo
    Friend WithEvents CtrTitolo2 As ctrTitolo
    Friend WithEvents CtrTitolo1 As ctrTitolo
    Friend WithEvents CtrTitolo6 As ctrTitolo
    Friend WithEvents CtrTitolo5 As ctrTitolo
    Friend WithEvents CtrTitolo3 As ctrTitolo
    Friend WithEvents CtrTitolo7 As ctrTitolo
    Friend WithEvents CtrTitolo8 As ctrTitolo
    Friend WithEvents CtrTitolo9 As ctrTitolo

    ''' <summary>
    ''' A field declared with Dim at class level is Private, so these are visible only inside P04,
    ''' in either part of the partial class. A String field starts as Nothing until something
    ''' assigns it.
    ''' </summary>
    Dim pathname As String
    Dim guidPrj As String
    ''' <summary>
    ''' These dictionaries are Nothing until assigned, so using one before that throws
    ''' NullReferenceException. Once assigned, reading an absent key through the indexer throws
    ''' KeyNotFoundException, whereas TryGetValue and ContainsKey do not.
    ''' </summary>
    Dim dati As Dictionary(Of String, String)
    Dim dictProdVaso As Dictionary(Of String, String)
    Dim dictModelloVaso As Dictionary(Of String, String)
    Dim idUtente As String
    Dim guidProgettoCorrente As String
    ''' <summary>
    ''' Unlike the dictionaries above, this one is a Public field. Any code holding a P04 can
    ''' replace it or change its contents without going through this class.
    ''' </summary>
    Public dictNodi As Dictionary(Of String, String)
    Private popup As RensaTra.Classi.Popup


    ''' <summary>
    ''' Every buffer is a String, so numeric results are kept as text and must be parsed before any
    ''' arithmetic. A buffer that was never assigned is Nothing. In VB, Nothing = "" compares True
    ''' and Len(Nothing) returns 0, but calling a member such as .Length or .Trim on it throws
    ''' NullReferenceException.
    ''' </summary>
    'Dim P04_buf_dVA_VolTot As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dVA_tm As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dQTS As String ' repeat of P04.Inizializza.vb


    'Dim P04_buf_dQTCarico As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dQScarico As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_QScaricoVera As String ' repeat of P04.Inizializza.vb

    'Dim P04_buf_dVCdgi As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dVCPr As String ' repeat of P04.Inizializza.vb

    'Dim P04_buf_dP As String ' repeat of P04.Inizializza.vb

    'Dim P04_buf_dVCdsv As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dVCPa As String ' repeat of P04.Inizializza.vb

    'Dim P04_buf_dPtvs As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dPpercvs As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dVCvs As String ' repeat of P04.Inizializza.vb

    'Dim P04_buf_dVtot As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dTm As String ' repeat of P04.Inizializza.vb
    'Dim P04_selVaso_VC_d_buf As String ' repeat of P04.Inizializza.vb
    'Dim P04_selTipoPre_VC_d_buf As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dVolVaso As String ' repeat of P04.Inizializza.vb

    'Dim P04_buf_dVQvsVera As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dK As String ' repeat of P04.Inizializza.vb

    'Dim P04_buf_dVA_VolVero As String ' repeat of P04.Inizializza.vb

    'Dim P04_buf_dDveroTsfogo As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dDveroTS As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dDveroTCarico As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dDveroEsp As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dDverovs As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dVQtScar As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dVcNval As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_VSMarca As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_VSModello As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_VSMisura As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dPtnomscar As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dPtchius As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dPlim As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dPvera As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dDveroScar As String ' repeat of P04.Inizializza.vb

    'Dim P04_buf_dPressostato_Pvera As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dManPvera As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dDminoutvs As String ' repeat of P04.Inizializza.vb

    'Dim P04_buf_dVol As String ' repeat of P04.Inizializza.vb

    'Dim P04_buf_dVCP1 As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dVCP2 As String ' repeat of P04.Inizializza.vb

    'Dim P04_buf_MarcaValvScarT As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_ModelloValvScarT As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_MarcaValvIntC As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_ModelloValvIntC As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_MisuraValvIntC As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dPtvsmin As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dPtvsmax As String ' repeat of P04.Inizializza.vb

    'Dim P04_buf_dVQvs As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dDminvs As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dAminEsp As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dAveraEsp As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dDminScar As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dPressostato_Pmax As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dManPmax As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_Marca_Vaso_VC As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_Modello_Vaso_VC As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dVCPtargamin As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dVCPtarga As String ' repeat of P04.Inizializza.vb

    'Dim P04_buf_dDminEsp As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dDveroEspV As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dRminEsp As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dRveroEsp As String ' repeat of P04.Inizializza.vb

    'Dim P04_buf_QminScarico As String ' repeat of P04.Inizializza.vb

    'Dim P04_buf_dPpre As String ' repeat of P04.Inizializza.vb

    'Dim P04_buf_dVH2O As String ' repeat of P04.Inizializza.vb

    'Dim P04_buf_dVolGas As String ' repeat of P04.Inizializza.vb

    'Dim P04_buf_dVA_VolVA As String ' repeat of P04.Inizializza.vb

    'Dim P04_buf_dDminTS As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dDminTCarico As String ' repeat of P04.Inizializza.vb

    'Dim P04_buf_Ve As String ' repeat of P04.Inizializza.vb
    'Dim P04_buf_dPgn As String ' repeat of P04.Inizializza.vb

End Class
