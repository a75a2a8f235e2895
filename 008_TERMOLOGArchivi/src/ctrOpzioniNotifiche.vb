' A user control of six checkboxes that mirror six boolean settings on PreferenzeNotifiche. The
' constructor lays out the control, sets fonts, tooltips and the two group headings. New_Load
' copies the stored flags into the checkboxes, and Registra copies them back and calls Salva.
' Neither is called from the constructor, so the host must call them.
Imports TERMOLOG.Strumenti

Public Class ctrOpzioniNotifiche

    Private ColoreBordo As Drawing.Color


#Region "Loading"
    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        Me.InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Init_Form()

    End Sub

#End Region

#Region "Init Form"
    Private Sub Init_Form()
        ' Any styling step that throws, such as a font or resource lookup, is skipped and the rest
        ' still runs, so the control is always built.
        On Error Resume Next
        Me.Size = New System.Drawing.Size(400, 180)
        Me.BackColor = Color.White

        Me.tbl.Margin = Padding.Empty
        Me.tbl.Padding = Padding.Empty



        ' This must be set before the Init_LabelGruppo calls below, because they read it for the
        ' bottom border. If it were set later, the headings would get Color.Empty.
        ColoreBordo = Drawing.Color.FromArgb(170, 170, 170)

        'titolo
        Me.lblTitolo.Font = clFont.FontStandard(12)


        '---------------------
        'corpo
        'titoli
        Init_LabelGruppo(lblFormazione, My.Resources.String13)
        Init_LabelGruppo(Me.lblFocus, My.Resources.String14)


        Me.chkWebinar.Font = clFont.FontStandard(Me.chkWebinar.Font.Size)
        ' All six checkboxes share the single font object built from the webinar checkbox's
        ' designer size.
        Me.chkSeminari.Font = Me.chkWebinar.Font
        Me.chkTRM.Font = Me.chkWebinar.Font
        Me.chkACU.Font = Me.chkWebinar.Font
        Me.chkSCH.Font = Me.chkWebinar.Font
        Me.chkTRV.Font = Me.chkWebinar.Font

        'ToolTip
        Dim sPreTxt As String = My.Resources.String15

        'webinar
        Me.ToolTip1.SetToolTip(Me.chkWebinar, sPreTxt & My.Resources.String16)

        'seminari
        Me.ToolTip1.SetToolTip(Me.chkSeminari, sPreTxt & My.Resources.String17)

        'TRM Termica
        Me.ToolTip1.SetToolTip(Me.chkTRM, sPreTxt & My.Resources.String18)

        'ACU Acustica
        Me.ToolTip1.SetToolTip(Me.chkACU, sPreTxt & My.Resources.String19)

        'SCH Sicurezza
        Me.ToolTip1.SetToolTip(Me.chkSCH, sPreTxt & My.Resources.String20)

        'TRV tRAVi-strutturale                                    
        Me.ToolTip1.SetToolTip(Me.chkTRV, sPreTxt & My.Resources.String21)

        ' A heading is 24 high with margins 3 above and 1 below, so it takes 28 of the 34 pixels.
        Me.PanelFormazione.Height = 34
        Me.PanelFocus.Height = 34
    End Sub

    ''' <summary>
    ''' Gives a group heading bold size-10 text, left-aligned and vertically centred, filling its
    ''' cell with one 1-pixel bottom border.
    ''' </summary>
    Private Sub Init_LabelGruppo(ByRef lbl As DevComponents.DotNetBar.LabelX, ByVal txt As String)
        On Error Resume Next
        lbl.Text = txt
        lbl.Font = clFont.FontBold(10)
        lbl.TextAlignment = StringAlignment.Near
        lbl.TextLineAlignment = StringAlignment.Center

        lbl.Dock = DockStyle.Fill
        lbl.AutoSize = False
        lbl.Height = 24
        lbl.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        lbl.Margin = New Padding(3, 3, 3, 1)
        lbl.Padding = Padding.Empty
        lbl.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        lbl.BackgroundStyle.BorderBottomColor = ColoreBordo
        lbl.BackgroundStyle.BorderBottomWidth = 1

    End Sub
#End Region

#Region "New Load / Save"
    ''' <summary>
    ''' Errors are skipped per assignment, so a failing setting leaves that checkbox at its current
    ''' state.
    ''' </summary>
    Sub New_Load()
        On Error Resume Next
        Me.chkWebinar.Checked = PreferenzeNotifiche.MostraAlertWebinar
        Me.chkSeminari.Checked = PreferenzeNotifiche.MostraAlertSeminari

        Me.chkTRM.Checked = PreferenzeNotifiche.MostraAlertFocusEnergetici
        Me.chkACU.Checked = PreferenzeNotifiche.MostraAlertFocusAcustici
        Me.chkSCH.Checked = PreferenzeNotifiche.MostraAlertFocusSicurezza
        Me.chkTRV.Checked = PreferenzeNotifiche.MostraAlertFocusStrutturali

    End Sub

    ''' <summary>
    ''' All six flags are written before one Salva call. A failure in Salva is swallowed, and the
    ''' caller gets no signal.
    ''' </summary>
    Sub Registra()
        On Error Resume Next
        PreferenzeNotifiche.MostraAlertWebinar = Me.chkWebinar.Checked
        PreferenzeNotifiche.MostraAlertSeminari = Me.chkSeminari.Checked

        ' This mapping must stay the exact mirror of New_Load, or a saved value would reload into
        ' a different checkbox.
        PreferenzeNotifiche.MostraAlertFocusEnergetici = Me.chkTRM.Checked
        PreferenzeNotifiche.MostraAlertFocusAcustici = Me.chkACU.Checked
        PreferenzeNotifiche.MostraAlertFocusSicurezza = Me.chkSCH.Checked
        PreferenzeNotifiche.MostraAlertFocusStrutturali = Me.chkTRV.Checked

        PreferenzeNotifiche.Salva()

    End Sub

#End Region

End Class
