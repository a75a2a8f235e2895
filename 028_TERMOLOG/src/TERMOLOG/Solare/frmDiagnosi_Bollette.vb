' Modal dialog that collects a bill schedule: cadence, count, start date and, for condominium
' buildings only, the POD the bills belong to. Its properties read and write the controls
' directly, so the caller sets them before ShowDialog and reads them after an OK result. The POD
' combo is filled from the condominium's pods and can be refilled after frmCondominio is opened to
' enter missing PODs.
Imports TERMOLOG.Archivi

Namespace TERMOLOG.Solare
Public Class frmDiagnosi_Bollette
    Public Property Modificato As Boolean
    Public Enum E_CADENZA
        Mensile
        BimensilBimetrale
        Trimestrale
        Annuale
    End Enum
    ''' <summary>
    ''' This maps straight to the combo index, so the order of E_CADENZA must match the order of
    ''' cmbCadenza's items.
    ''' </summary>
    Public Property Cadenza As E_CADENZA
        Get
            Return cmbCadenza.SelectedIndex
        End Get
        Set(value As E_CADENZA)
            cmbCadenza.SelectedIndex = value
        End Set
    End Property
    Public Property Numero As Integer
        Get
            Return NumericUpDown1.Value
        End Get
        Set(value As Integer)
            NumericUpDown1.Value = value
        End Set
    End Property
    Public Property DataPartenza As Date
        Get
            Return DateTimePicker1.Value
        End Get
        Set(value As Date)
            DateTimePicker1.Value = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the text after the first colon, trimmed, so "Apt 2: IT001" gives "IT001". With no
    ''' colon the Split index fails, the assignment is skipped and the whole combo text is returned.
    ''' </summary>
    Public ReadOnly Property POD As String
        Get
            On Error Resume Next
            Dim codice As String
            codice = cmbValore.Text
            codice = Split(codice, ":")(1).Trim
            Return codice
        End Get
    End Property
    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Me.InitForm()
    End Sub

    Private Sub frmDiagnosi_Bollette_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.NumericUpDown1.Focus()
    End Sub
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        On Error Resume Next
        'se la colonna APT è abilitata, non posso permettere che non ci sia un pod
        'valido.
        If cmbValore.Enabled AndAlso cmbValore.Text = "" Then
            ' An empty list means no unit has a POD yet, so the user is sent to frmCondominio.
            ' Either way the dialog stays open for another try.
            If cmbValore.Items.Count = 0 Then
                MsgBox("Non hai compilato il campo POD per gli appartamenti. Fallo adesso", MsgBoxStyle.Information, My.Resources.ATTENZIONE)
                ChiediPOD()
            Else
                MsgBox("Non hai selezionato il POD a cui associare la bolletta", MsgBoxStyle.Information, My.Resources.ATTENZIONE)
            End If
            Exit Sub
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()


    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub InitForm()
        On Error Resume Next

        Me.cmbCadenza.SelectedIndex = 0
        ' The POD choice is required only for condominium buildings, because the OK check tests
        ' Enabled.
        Me.cmbValore.Enabled = clGlobal.impiantoSolareF.TipoEdificio = TERMOLOG.Archivi.Solare.clWizardPhv.ETIPOEDIFICIO.Condominio
        RiempiComboPOD()
    End Sub
    Private Sub RiempiComboPOD()
        On Error Resume Next
        Me.cmbValore.Items.Clear()
        Me.cmbValore.Items.AddRange(clGlobal.impiantoSolareF.Condominio.getPods(False).ToArray)
        ' If the list is empty this raises and is skipped, which leaves the text empty so
        ' OK_Button_Click blocks confirmation.
        Me.cmbValore.SelectedIndex = 0

    End Sub
    Sub New_Load()

    End Sub
    Private Sub Mostra()

    End Sub

    Private Sub Registra()

    End Sub

    Private Sub ChiediPOD()
        On Error Resume Next
        Dim f As New frmCondominio
        f.ShowDialog()
        f.Dispose()
        ' Refilling after the modal form closes lets PODs entered there appear in the combo
        ' straight away.
        RiempiComboPOD()
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ChiediPOD()
    End Sub
End Class
End Namespace
