' Part of a user control that exposes a name and three identifier strings, and sets up a change
' listener over its data panels. The constructor first builds the designer controls, then
' registers the panels with the listener, and calls initForm last.
Imports DevComponents.Instrumentation
Imports TERMOLOG.Archivi.Documento
Imports TERMOLOG.Archivi
Imports DevComponents.DotNetBar


Partial Public Class ctrUI
    Inherits System.Windows.Forms.UserControl

    Private WithEvents cmbCatCatastale As DevComponents.DotNetBar.Controls.ComboBoxEx


    Private pModificato As Boolean = False

    ''' <summary>
    ''' Nome has no separate storage: it reads and writes the text box directly.
    ''' </summary>
    Public Property Nome() As String
        Get
            Return Me.txtNome.Text
        End Get
        Set(value As String)
            Me.txtNome.Text = value
        End Set
    End Property
    Public Property GUID_Edificio As String
    ''' <summary>
    ''' GUID_EI and GUID_UI pass values straight to their backing fields, with no checks.
    ''' </summary>
    Public Property GUID_EI As String
        Get
            Return Me.pGUID_EI
        End Get
        Set(value As String)
            Me.pGUID_EI = value

        End Set
    End Property
    Public Property GUID_UI As String
        Get
            Return Me.pGUIDUI
        End Get
        Set(value As String)
            Me.pGUIDUI = value

        End Set
    End Property

#Region "Listeners"
    Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener
#End Region


    Public Sub New()
        ' Any error below is skipped and the next statement runs, so initForm still runs even if a
        ' registration fails.
        On Error Resume Next
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' The listener is created after InitializeComponent, because the panels must exist before
        ' they can be registered.
        Me.dataListener = New RensaTra.Controlli.DataChangeListener()
        Me.dataListener.RegistraControllo(Me.PanelMainData)
        Me.dataListener.RegistraControllo(Me.PanelMainSuperbonus)

        Me.dataListener.RegistraControllo(Me.panelMillesimi)
        Me.dataListener.RegistraControllo(Me.Panel1)
        Me.dataListener.RegistraControllo(Me.PanelDatiAggiuntiviCompilazioneDocumenti)
        Me.dataListener.RegistraControllo(Me.PanelContab)
        Me.dataListener.RegistraControllo(Me.panelAmministratore)
        Me.dataListener.RegistraControllo(Me.panelResponsabile)
        Me.dataListener.RegistraControllo(Me.panelBlower)

        'Aggiunge qualsiasi inizializzazione dopo la chiamata a InitializeComponent().
        initForm()

    End Sub

End Class
