' Sets up the edit control for a registry record and resets it for a new entry. The constructor
' stores the suggested impresa flag and subject type, then, outside design mode, creates an empty
' clAnagrafica and registers a DataChangeListener on the control. The lookup combos are filled
' while that listener is paused. Nuovo later reuses the stored suggestions to preset the subject
' combo and the impresa state.
Imports TERMOLOG.Archivi.Elementi
Imports RensaTra.Controlli
Imports TERMOLOG.Strumenti

Partial Public Class UcEditAnagrafica
    Inherits RensaTra.SearchAndEdit.EditControlBase

    Private WithEvents cmbAlboCertificatori As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents lblPercorso As Windows.Forms.Label
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents lblCitta_Nascita As Label
    Public WithEvents txtCitta_Nascita As DevComponents.DotNetBar.Controls.TextBoxX
    Public WithEvents lblDataNascita As Label
    Private WithEvents panelAnag As TableLayoutPanel
    Private WithEvents cmbTitoloStudio As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents lblResidenza As Label
    Public WithEvents lblStudio As Label
    Private WithEvents txtPercorso As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbAlboProfessionale As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbRuolo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbSoggetto As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents Label1 As Label
    Public WithEvents Label2 As Label
    Public WithEvents chkDatiUguali As DevComponents.DotNetBar.Controls.CheckBoxX

    Private nomeDB As String = ""
    Private WithEvents dataListener As DataChangeListener

    Public Sub New()
        ' The parameterless form chains with no impresa suggestion and the Generico subject.
        Me.New(False, clAnagrafica.E_TIPO_SOGGETTO.Generico)
    End Sub

    Public Sub New(Optional isImpresa As Boolean = False, Optional soggetto As clAnagrafica.E_TIPO_SOGGETTO = clAnagrafica.E_TIPO_SOGGETTO.Generico)

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        _suggerisciImpresa = isImpresa
        _suggerisciSoggetto = soggetto

        Me.SuspendLayout()

        ' At design time the database name, record, listener and combo data are all skipped, and
        ' only the designer layout is built.
        If Not DesignMode Then

            nomeDB = Programma.Nome_db

            '...prepariamo il dati per il Controllo di Edit
            anagrafica = New clAnagrafica()

            dataListener = New DataChangeListener()
            dataListener.RegistraControllo(Me)
            ' Every combo fill below runs while the listener is paused, so values set in code are
            ' not picked up as edits.
            dataListener.SospendiListener()

            PopolaComboSoggetti()

            PopolaComboRuoli()

            PopolaComboAppellativi()

            PopolaComboTitoli()

            PopolaComboAlbi()

            ' Popolazione della combo degli albi a cui è obbligatoriamente iscritto il certificatore
            PopolaComboCert()

            PopolaComboPercorsi()

            PopolaStati()


            dataListener.AttivaListener()

            ' Aggiorna font comune da lookup originali
            Me.lookupAbitazione.setFont()
            Me.lookupNascita.setFont()
            Me.lookupStudio.setFont()

        End If

        Me.ResumeLayout()

    End Sub


    Public Overrides Sub Nuovo()

        mostraPanelCampi()

        Me.SuspendLayout()

        MyBase.Nuovo()

        ' The record is replaced only after the base reset.
        anagrafica = New clAnagrafica

        ' The fields are cleared between suspend and reactivate, so the reset itself is not
        ' reported as a change.
        dataListener.SospendiListener()
        InitCampiControllo()
        dataListener.AttivaListener()

        ' The enum is tested as a number, so only a nonzero suggestion is applied, and its value
        ' is used directly as the combo index.
        If _suggerisciSoggetto Then
            cmbSoggetto.SelectedIndex = _suggerisciSoggetto
        End If

        ' At subject index 2, SetImpresa is skipped and the stored impresa suggestion is left
        ' unapplied.
        If cmbSoggetto.SelectedIndex <> 2 Then
            Call SetImpresa(_suggerisciImpresa)
        End If

        Call SetIsStudio(False)

        cmbSoggetto.Focus()

        Me.ResumeLayout()

    End Sub


End Class
