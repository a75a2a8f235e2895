' Provides the edit control for a single Materiale record: name, unit, calorific power and
' fractile, hosted by the shared search-and-edit framework. The base class drives the load, check
' and save cycle and calls the overridden hooks. ScriviCampiNelControllo copies the record into
' the controls, and LeggiCampiDalControllo copies them back. The unit combo decides whether the
' fractile box is enabled, and that enabled state decides whether the typed fractile or 1 is
' stored. Controlla rejects duplicate names, and protected records are shown read-only.
Imports LOGICAL_Archivio
Imports LOGICAL_ArchivioBase.SQL
Imports LOGICAL_ControlliBase.Helper.HelperEnumeratori
Imports LOGICAL_ControlliBase.Helper.HelperTextBox

Namespace Antincendio

Public Class ctrMateriale_Edit

#Region "Dichiarazioni"

    ''' <summary>
    ''' Opens a new instance in the framework's edit form and disposes it afterwards. IDElemento is
    ''' ByRef, so the caller gets back the ID the control ends with.
    ''' </summary>
    Public Shared Function MostraInForm(Optional ByRef IDElemento As Integer = -1) As System.Windows.Forms.DialogResult

        On Error Resume Next

        Using oCtr As New ctrMateriale_Edit
            MostraInForm = LOGICAL_ControlliBase.SearchAndEdit.EditControlBase.MostraInForm(oCtr, IDElemento, "")
            IDElemento = oCtr.GetIDElemento
        End Using

    End Function

    ''' <summary>
    ''' The same object is assigned to DBItem, so the base class loads and saves the record that
    ''' these hooks read and write.
    ''' </summary>
    Private Materiale As TERMOLOG.Archivi.Antincendio.Materiale

#End Region

#Region "Proprietà"

#End Region

#Region "Metodi"

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        'non lo ridimensiona in files resizer 
        Me.Size = New Size(488, 130)
        Me.MinimumSize = New Size(488, 126)
        ' Only runtime instances create the record, so the designer never builds one.
        If Not MyBase.DesignMode Then
            Materiale = New TERMOLOG.Archivi.Antincendio.Materiale
            DBItem = Materiale
        End If
    End Sub

    Protected Overrides Sub Init_Controllo()

        MyBase.Init_Controllo()

        txtNome.MaxLength = 255
        txtNome.WatermarkText = "Nome"
        txtNome.IsRequired = True
        LogicalTip.SetToolTip(chkPreferito, "Inserisci l'istituzione tra i preferiti")

        'riempio la combo delle unità di misura
        FillCombo(cmbUM, GetType(TERMOLOG.Archivi.Antincendio.Materiale.UM_MATERIALE))
        InitNumericTextbox(Me.txtPotCal, 1000000, 2, 0)

        'inizializzo la textbox
        InitNumericTextbox(Me.txtFrattile, 1000000, 2, 0)
    End Sub

    Protected Overrides Sub ReLoad()

        MyBase.ReLoad()

        txtNome.Focus()

    End Sub

    Public Overrides Function Controlla() As Boolean
        If MyBase.Controlla = False Then Return False
        'controllo duplicato
        Dim Mat As New TERMOLOG.Archivi.Antincendio.Materiale
        ' The temporary record shares the connection and carries the current ID and the typed
        ' name, which are what Duplicato has to compare against stored records.
        Mat.SettaConnessione(Materiale.GetConnessione)
        Mat.ID = Materiale.ID
        Mat.Nome = txtNome.Text
        If Mat.Duplicato Then
            LOGICAL_ControlliBase.Helper.LogicalMessageBox.LogicalMessageBox.Show_Warning_ElementoDuplicato(Mat.Nome)
            Return False
        End If

        Mat = Nothing
        Return True
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()

    End Sub

    Public Overrides Sub Nuovo()
        MyBase.Nuovo()
    End Sub

    Public Overrides Sub Modifica(ByVal IDElemento As Integer)
        MyBase.Modifica(IDElemento)
    End Sub

    Public Overrides Sub Duplica(ByVal IDElemento As Integer)
        MyBase.Duplica(IDElemento)
        ' Runs after the base class has loaded the source record, so the copy starts with a name
        ' that differs from its source.
        Materiale.Nome = "Copia di " & Materiale.Nome

    End Sub

    Public Overrides Function Elimina() As Boolean
        Return MyBase.Elimina

    End Function

    ''' <summary>
    ''' Scrive i dati nel controllo
    ''' </summary>
    Protected Overrides Sub ScriviCampiNelControllo()

        On Error Resume Next

        With Materiale

            txtNome.Text = .Nome
            cmbUM.SelectedValue = .UM
            txtPotCal.Value = .PotereCalorifico
            txtFrattile.Value = .Frattile
            ' Fields lock only when the record is protected and isLogicalInterno(False) returns
            ' False.
            Proteggi(.Protetto AndAlso Not TERMOLOG.Strumenti.Programma.isLogicalInterno(False))

        End With

    End Sub

    ''' <summary>
    ''' Legge i dati dal controllo
    ''' </summary>
    Protected Overrides Sub LeggiCampiDalControllo()

        On Error Resume Next

        With Materiale

            .Nome = Me.txtNome.Text
            .UM = CInt(cmbUM.SelectedValue)
            .PotereCalorifico = CSng(txtPotCal.Value)
            .Frattile = CSng(txtFrattile.Value)

            ' The fractile box is enabled only for kg. For any other unit, 1 is saved whatever was
            ' typed; for example, 0.8 with a non-kg unit stores 1.
            If Not txtFrattile.Enabled Then

                .Frattile = 1

            End If


        End With

    End Sub

    Private Sub Proteggi(ByVal protetto As Boolean)

        On Error Resume Next
        txtNome.IsReadonly = protetto
        cmbUM.Enabled = Not protetto
        txtPotCal.IsReadonly = protetto
        txtFrattile.IsReadonly = protetto
        ' Protected records also get the toolbar's Modifica button disabled.
        RaiseRichiestaAbilitazioneBottoni(LOGICAL_ControlliBase.SearchAndEdit.UcSearchAndEdit.BottoniToolbar.Modifica, Not protetto)

    End Sub
#End Region

    Private Sub cmbUM_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUM.SelectedIndexChanged
        ' Enables the fractile only for kg and relabels the calorific power unit. For example, a
        ' unit shown as kg gives "MJ/kg".
        txtFrattile.Enabled = cmbUM.SelectedValue = TERMOLOG.Archivi.Antincendio.Materiale.UM_MATERIALE.kg
        lblUMpc.Text = "MJ/" & cmbUM.Text
    End Sub

End Class

End Namespace
