Imports System.Net.Mail
Imports TERMOLOG.Archivi.Strutture
Imports TERMOLOG.ArchiviUI
Imports System.Drawing.Printing

Partial Public Class frmView

    Inherits DevComponents.DotNetBar.RibbonForm

#Region "Proprietà"
#Region "Proprietà Pubbliche"
    Public Property EsciDopoNuova As Boolean
    Public Property NuovaSubito As Boolean
    Public Property Suisse As Boolean
    Public Property FEM As Boolean
    Public Property Abaco As Boolean
    Public Property IdEsternoDaSelezionare As Integer

    ''' <summary>
    ''' Definisce se il ribbon per la selezione della struttura è visibile
    ''' </summary>
    ''' <value>True = visibile, False = invisibile</value>
    ''' <returns>Ritorna True se visibile, False se invisibile</returns>
    Public Property AbilitaSelezioneStruttura As Boolean
        Get
            ' Visibility is read from the ribbon bar only. The menu item is kept in step by the
            ' setter, so changing either control directly lets the two disagree.
            Return RibbonBarSeleziona.Visible
        End Get
        Set(value As Boolean)
            ' Ribbon bar and menu item are shown or hidden together, so structure selection is
            ' offered from both places or from neither.
            RibbonBarSeleziona.Visible = value
            SelezionaToolStripMenuItem.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Fornisce l'identificativo numerico dell'elemento su cui sta 
    ''' lavorando l'utente
    ''' </summary>
    ''' <returns>Restituisce un intero corrispondente all'Id di archivio dell'elemento</returns>
    ''' <remarks>Inizializzato dalla classe</remarks>
    Public ReadOnly Property IDSelezionato As Integer
#End Region
#Region "Proprietà Private"

    Private Property Filtro As String

    Private Property pStileCategorie As DevComponents.DotNetBar.ElementStyle

    ''' <summary>
    ''' Indica che si sta modificando il Database Archivi
    ''' </summary>


    Private Property VisualizzaComeCERTIFICATORE As Boolean


    ''' <summary>
    ''' Proprietà privata che memorizza il progetto da visualizzare
    ''' </summary>
    ''' <summary>
    ''' Proprietà privata che memorizza l'Edificio da visualizzare
    ''' </summary>

    Private Property pCosa As ETIPOSTRUTTURA
    Private Property pAggiorna As Boolean


    ''' <summary>
    ''' A true segnala che ha bisogno di aggiornare il Tab corrente
    ''' </summary>
    Private Property paggiornaCloud As Boolean
    Private Property pidNuovo As Integer
    Private WithEvents backgroundworker1 As System.ComponentModel.BackgroundWorker

#End Region
#End Region

    ''' <summary>
    ''' Indica la struttura attualmente attiva
    ''' </summary>
    ''' <returns>Restituisce un valore corrispondente alla tabella attiva</returns>
    Public ReadOnly Property SelectedTab As ETIPOSTRUTTURA
        Get
            Dim vero As Boolean = True
            ' Tabs are compared by reference with Is, so only these exact page instances map to a
            ' category. Comparing with vero gives the same result as the condition alone.
            If vero = (TabControlCOSA.SelectedTab Is TabADDUTTANZE) Then
                Return ETIPOSTRUTTURA.ADDUTTANZE
            ElseIf vero = (TabControlCOSA.SelectedTab Is TabCASSONETTI) Then
                Return ETIPOSTRUTTURA.OPACA_CASSONETTO
            ElseIf vero = (TabControlCOSA.SelectedTab Is TABCloud) Then
                Return ETIPOSTRUTTURA.CLOUD
            ElseIf vero = (TabControlCOSA.SelectedTab Is TabCOMBUSTIBILI) Then
                Return ETIPOSTRUTTURA.COMBUSTIBILI
            ElseIf vero = (TabControlCOSA.SelectedTab Is TabCOPERTURE) Then
                Return ETIPOSTRUTTURA.OPACA_COPERTURA
            ElseIf vero = (TabControlCOSA.SelectedTab Is TabFINESTRE) Then
                Return ETIPOSTRUTTURA.FINESTRA
            ElseIf vero = (TabControlCOSA.SelectedTab Is TabMATERIALI) Then
                Return ETIPOSTRUTTURA.MATERIALI
            ElseIf vero = (TabControlCOSA.SelectedTab Is TabPARETI) Then
                Return ETIPOSTRUTTURA.OPACA_PARETE
            ElseIf vero = (TabControlCOSA.SelectedTab Is TabPAVIMENTI) Then
                Return ETIPOSTRUTTURA.OPACA_PAVIMENTO
            ElseIf vero = (TabControlCOSA.SelectedTab Is TabPONTI) Then
                Return ETIPOSTRUTTURA.PONTE
            ElseIf vero = (TabControlCOSA.SelectedTab Is TabPORTE) Then
                Return ETIPOSTRUTTURA.OPACA_PORTA
            ElseIf vero = (TabControlCOSA.SelectedTab Is TabPRECALCOLATE) Then
                Return ETIPOSTRUTTURA.PRECALCOLATA
            ElseIf vero = (TabControlCOSA.SelectedTab Is TabSoffitti) Then
                Return ETIPOSTRUTTURA.OPACA_SOFFITTO
            ElseIf vero = (TabControlCOSA.SelectedTab Is TabVETRI) Then
                Return ETIPOSTRUTTURA.VETRI
            End If
            ' Fallback for any selected page not matched above, including no selection. It is the
            ' same value the walls tab returns, so callers cannot tell the two cases apart.
            Return ETIPOSTRUTTURA.OPACA_PARETE
        End Get
    End Property

End Class
