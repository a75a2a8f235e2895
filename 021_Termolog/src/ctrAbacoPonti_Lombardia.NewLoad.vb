' Builds the Lombardy thermal-bridge user control and loads a bridge into it. The constructor lays
' out the results grid, button images, tooltips and numeric textbox formats through initForm, then
' clears the displayed values. A caller then runs New_Load, which stores the database name, the
' case and the bridge in pnomeDB, pCasoScelto and pPonte, resets pEsci, raises NonPronto and
' starts BackgroundWorker1. isArchivioGenerale compares pnomeDB with the program's own database
' name.
Imports TERMOLOG.Archivi.Elementi.PonteTermicoLombardo

Partial Public Class ctrAbacoPonti_Lombardia
    Inherits System.Windows.Forms.UserControl

    Private pOpache As New Archivi.Elementi.clCollezioneOpache()

    Private pBMP As String = ""
    Private pDXF As String = ""

    ''' <summary>
    ''' Cut-off shown in the LinkLabel6 tooltip, formatted with three decimals, so 0.07 appears as
    ''' "0.070".
    ''' </summary>
    Private plambdaCutOff As Double = 0.07

    ''' <summary>
    ''' Read only inside New_Load, so it must be set before New_Load runs to hide the results grid.
    ''' </summary>
    Public Property MostraRisultati As Boolean = True


    ''' <summary>
    ''' InitializeComponent must run first because initForm writes to controls that it creates.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        initForm()
    End Sub

    ''' <summary>
    ''' With On Error Resume Next, a failing statement is skipped and the rest still run. If
    ''' BackgroundWorker1 is still busy from an earlier call, RunWorkerAsync raises, the error is
    ''' skipped, and no second run starts.
    ''' </summary>
    Public Sub New_Load(nomeDB As String, ilPonte As Archivi.Elementi.PonteTermico, caso As E_TIPO_PONTE)

        On Error Resume Next

        FolderTemp = Archivi.ClGlobal.folderTemp
        pnomeDB = nomeDB
        pCasoScelto = caso

        'carico il ponte che mi è stato detto (passato nell'evento load)

        'Se non ho passato un ponte, vuol dire che devo metterne uno di default
        If ilPonte Is Nothing Then
            ' With no bridge passed, a new one is created, typed with the chosen case, and its
            ' fields are cleared on screen.
            pPonte = New Archivi.Elementi.PonteTermico()
            pPonte.Tipo = pCasoScelto

            ' Azzero tutte le textbox:
            Default_Mostra()

        Else
            'carico il ponte

            pPonte = ilPonte
        End If

        ' Applied on every load, so the same control can switch between showing and hiding
        ' results.
        gridRisultati.Visible = MostraRisultati 'faccio vedere o meno la tabella dei rsultati

        pEsci = True 'mi segno dove esco senza salvare

        'dico si inserire:
        RaiseEvent NonPronto()

        ' NonPronto is raised before the worker starts, so listeners learn that the control is
        ' busy before any background work begins.
        BackgroundWorker1.RunWorkerAsync()

    End Sub

    Private Sub initForm()
        ' Routine di inizializzazione dei componenti sulla form
        On Error Resume Next

        '-------------------------------------------------------
        ' Inizializzo la Griglia dei Risultati
        Strumenti.Griglia.initGriglia(Me.gridRisultati, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))

        Me.gridRisultati.Item(0, 1).Text = My.Resources.Parametro
        Me.gridRisultati.Item(0, 2).Text = My.Resources.Valore
        ' Header texts go in row 0, columns 1 to 3, which match the three columns set just below.
        Me.gridRisultati.Item(0, 3).Text = "UM"

        Me.gridRisultati.ColCount = 3

        Me.gridRisultati.ColWidths(2) = 100
        Me.gridRisultati.ColWidths(3) = 60
        ' The first column takes the remaining width. For example, a grid 400 pixels wide gives
        ' 400 − 100 − 60 − 20 = 220.
        Me.gridRisultati.ColWidths(1) = Me.gridRisultati.Width - Me.gridRisultati.ColWidths(2) - Me.gridRisultati.ColWidths(3) - 20

        Me.gridRisultati.Properties.RowHeaders = False
        Me.gridRisultati.Properties.ColHeaders = False
        Me.gridRisultati.Properties.DisplayHorzLines = False
        Me.gridRisultati.Properties.DisplayVertLines = False

        '-------------------------------------------------------

        ' Tab Geometria  -----------------------------------------------------
        Me.btnModificaStruttura.Image = Archivi.My.Resources.modifica_16
        Me.btnArchivio.Image = Archivi.My.Resources.parete_16

        ' Images replace captions, so the text is cleared to show only the icons.
        Me.btnModificaStruttura.Text = ""
        Me.btnArchivio.Text = ""

        '-------------------------------------------------------

        ' Setto i Tooltip --------------------------------------------------------------------------
        Me.ToolTip1.SetToolTip(Me.LinkLabel1, My.Resources.Setta_il_valore_di_2_W_mK)
        Me.ToolTip1.SetToolTip(Me.LinkLabel2, My.Resources.Setta_il_valore_di_2_W_mK)
        Me.ToolTip1.SetToolTip(Me.LinkLabel3, My.Resources.Setta_il_valore_di_2_W_mK)

        ' The tooltip text is built once here, so a later change to plambdaCutOff does not update
        ' it.
        Strumenti.Tooltip.Tooltip_CreaSuper(LinkLabel6, "λ" & My.Resources.max_isolante0 & plambdaCutOff.ToString("0.000") & " W/mK", My.Resources.Il_programma_consente_di_selez & "λ" & My.Resources.max_isolante, Nothing)
        '-------------------------------------------------------------------------------------------

        ' Faccio in modo che il formato delle textbox Numeriche sia quello corretto.
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txt_PIL_Spil, 10, Strumenti.Formattazione.DecimaliSpessori, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txt_PIL_LambdaPil, 10, Strumenti.Formattazione.DecimaliR, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txt_PIL_Liso_pil, 10, Strumenti.Formattazione.DecimaliSpessori, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txt_PIL_lambda_iso_pil, 10, Strumenti.Formattazione.DecimaliR, 0)

        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtSER_LTel, 10, Strumenti.Formattazione.DecimaliSpessori, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtSER_LambdaTel, 10, Strumenti.Formattazione.DecimaliR, 0)

        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txt_TRAVE_Ltr, 10, Strumenti.Formattazione.DecimaliSpessori, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txt_TRAVE_lambda_trave, 10, Strumenti.Formattazione.DecimaliR, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txt_TRAVE_Liso_Tr, 10, Strumenti.Formattazione.DecimaliSpessori, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txt_TRAVE_Lambda_iso_trave, 10, Strumenti.Formattazione.DecimaliR, 0)

        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txt_balcone_lambda_trave, 10, Strumenti.Formattazione.DecimaliR, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txt_balcone_liso_balcone, 10, Strumenti.Formattazione.DecimaliSpessori, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txt_balcone_lambda_iso_balcone, 10, Strumenti.Formattazione.DecimaliR, 0)

        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txt_alfa, 360, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txt_PareteInterna_Lpin, 10, Strumenti.Formattazione.DecimaliSpessori, 0)

        ' Called here as well as in New_Load, so the textboxes start cleared even before any
        ' bridge is loaded.
        Default_Mostra()

    End Sub

    Private Function isArchivioGenerale()
        ' Both names are lowercased, so names that differ only in letter case count as equal.
        Return Me.pnomeDB.ToLower = Strumenti.Programma.Nome_db.ToLower
    End Function


End Class
