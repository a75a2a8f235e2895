' Part of the edit control for a municipality record, holding its climate-data child controls and
' the hourly engine object. The constructor, at runtime only, creates an empty record and engine
' and registers three panels with a change listener, which stays suspended through InitForm. Nuovo
' resets the last-calculation state and rebuilds the record with the listener suspended, then
' reactivates it. If import mode was set beforehand, Nuovo also opens the hourly tab and starts an
' EPW import.
Imports TERMOLOG.Archivi
Imports System
Imports System.Drawing.Image
Imports System.Drawing
Imports System.Drawing.Bitmap
Imports ArchiviUI.MotoreOrario
Imports ArchiviUI.Note
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016
Imports TERMOLOG.Archivi.EN_15316

Namespace Comune
Partial Public Class UcEditComune
    Inherits RensaTra.SearchAndEdit.EditControlBase


    Private WithEvents CtrComune_DatiClimatici1 As ctrDatiClimaticiMensili

    Private WithEvents CtrMotoreOrario_DatiClimatici1 As ctrMotoreOrario_DatiClimatici


    Dim nomeDB As String = ""

#Region "PRIVATE FUNCTION"



    Private ReadOnly Property IsItaliano As Boolean
        Get

            ' Matches a checked box or a nation text starting with "ital" in any case, e.g.
            ' "Italia" becomes "italia", which matches.
            Return chkItalia.Checked OrElse txtNazione.Text.ToLower.StartsWith("ital")


        End Get
    End Property
#End Region


    Private p_DatiClimaticiPresenti_2013 As Boolean = False
    Private p_Stazione_UltimoCalcolo As String = ""
    Private p_ZonaGeo_UltimoCalcolo As String = ""

    Private p_RicalcolaMotoreOrario As Boolean = True

    Private p_DatiOrariImportati As Boolean = False


    Private ReadOnly Property XML_DatiClimatici As String
        Get
            ' With no record loaded there is no GUID to look up, so an empty string is returned.
            If comune Is Nothing Then Return String.Empty
            Return clEN_ISO_DIS_52016.GetXML_DatiClimatici(comune.GUID)
        End Get


    End Property

    Private ReadOnly Property AbilitatoComuniEsteri As Boolean
        Get

            ' Foreign municipalities need the dynamic engine licence and are refused on an Academy
            ' licence even when that licence is present.
            Return AbilitazioneCache.Cache.AbilitatoMotoreDinamico(True) AndAlso Not AbilitazioneCache.Cache.Academy()

        End Get
    End Property

    Private WithEvents tblOrari As Windows.Forms.TableLayoutPanel

    Private WithEvents ProgressOrari As DevComponents.DotNetBar.Controls.CircularProgress


    Public Sub New()

        InitializeComponent()

        pctLogo.ImmagineDefault = My.Resources.Resources.logo_comune
        pctLogo.AddBottone("btnLogoInternet", My.Resources.Resources.Web1, My.Resources.Resources.Cerca_in_internet_il_logo_del_)

        ' Skipped in the designer, so no database name, record or engine is created there.
        If Not MyBase.DesignMode Then
            nomeDB = TERMOLOG.Strumenti.Programma.Nome_db()
            comune = New TERMOLOG.Archivi.Elementi.Comune
            Me.MotoreOrario = New clEN_ISO_DIS_52016

            dataListener = New RensaTra.Controlli.DataChangeListener
            dataListener.RegistraControllo(ExpandablePanelAnagrafica)
            dataListener.RegistraControllo(ExpandablePanelDatiProgetto)
            dataListener.RegistraControllo(ExpandablePanelDatiClimatici_Origine)
            dataListener.SospendiListener()

            InitForm()
        End If

    End Sub


    Public Overrides Sub Nuovo()

        MyBase.Nuovo()
        ' Clearing the last station and zone and setting the recalc flag makes the next hourly
        ' calculation start fresh.
        p_Stazione_UltimoCalcolo = ""
        p_ZonaGeo_UltimoCalcolo = ""
        p_RicalcolaMotoreOrario = True
        p_DatiOrariImportati = False

        If CtrMotoreOrario_DatiClimatici1 IsNot Nothing Then
            CtrMotoreOrario_DatiClimatici1.Ready = False
        End If
        comune = New TERMOLOG.Archivi.Elementi.Comune

        dataListener.SospendiListener()


        'inizializzo i controlli
        InitCampiControllo()

        AbilitazioneControlli(True)

        ' Reactivated only after fields and enabling are set up, so this setup happens while the
        ' listener is suspended.
        dataListener.AttivaListener()
        Me.TabControlMAIN.SelectedIndex = 0

        Me.Focus()


        If ModalitaImportazioneDatiClimaticiOrari Then

            TabControlMAIN.SelectedTab = TabPageDatiClimaticiOrariStandard

            ' The previous climate is dropped so the hourly view shows none until the EPW import
            ' supplies it.
            Me.MotoreOrario.climate = Nothing

            MostraDatiOrari()

            CtrMotoreOrario_DatiClimatici1.ImportaEPW()

            ' One-shot flag: resetting it makes later Nuovo calls open the first tab normally.
            ModalitaImportazioneDatiClimaticiOrari = False

        End If


    End Sub

    Public Property ModalitaImportazioneDatiClimaticiOrari As Boolean = False


End Class
End Namespace
