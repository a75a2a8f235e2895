''' <summary>
''' Edits one Archivi.clIntervento in a dialog. The caller sets Intervento, and when the form is
''' first shown, Mostra copies the object's fields into the controls. The type list is filled once
''' by the constructor, and it drives the second list, which is rebuilt from enum descriptions
''' whenever the type changes. OK runs Controlla and, only if it passes, Registra writes the
''' controls back into the same object and closes with DialogResult.OK, while Cancel closes without
''' writing. Both lists map to stored numbers as list position plus one.
''' </summary>
Public Class frmIntervento
    ''' <summary>
    ''' Backing field for Intervento; the form reads and writes through this reference, so the
    ''' caller sees the edits on the object it assigned.
    ''' </summary>
    Private pIntervento As Archivi.clIntervento
    Public Property Intervento As Archivi.clIntervento
        Get
            Return pIntervento
        End Get
        Set(ByVal value As Archivi.clIntervento)
            pIntervento = value
        End Set
    End Property
    ''' <summary>
    ''' Adds the three categories in a fixed order; positions 0, 1 and 2 are saved as Tipo 1, 2 and
    ''' 3 and also choose which list cmbTipo_SelectedIndexChanged builds.
    ''' </summary>
    Public Sub InitForm()
        On Error Resume Next
        cmbTipo.Items.Add("Intervento sull'involucro")
        cmbTipo.Items.Add("Intervento sull'impianto")
        cmbTipo.Items.Add("Intervento sulle fonti rinnovabili")
    End Sub
    Private Sub Mostra()
        ' With Resume Next, each line that raises, for example when Intervento was never assigned,
        ' is skipped and the remaining lines still run.
        On Error Resume Next
        txtNote.Text = Intervento.Descrizione
        txtAnno.Value = Intervento.Anno
        ' Setting this index raises cmbTipo_SelectedIndexChanged, which refills CmbIntervento, so
        ' it must come before the detail index below or that index would point into an empty or
        ' stale list; a Tipo of 2 selects the second entry.
        cmbTipo.SelectedIndex = Intervento.Tipo - 1
        ' Only the detail field belonging to the chosen category is shown; a stored value of 3
        ' selects the third entry of the rebuilt list.
        Select Case Intervento.Tipo
            Case Archivi.clIntervento.E_TIPO_Intervento.FER
                CmbIntervento.SelectedIndex = Intervento.InterventoFER - 1
            Case Archivi.clIntervento.E_TIPO_Intervento.Impianto
                CmbIntervento.SelectedIndex = Intervento.InterventoImpianto - 1
            Case Archivi.clIntervento.E_TIPO_Intervento.Involucro
                CmbIntervento.SelectedIndex = Intervento.InterventoInvolucro - 1
        End Select
        chkTuttiSub.Checked = Intervento.TuttiSub
    End Sub
    Private Sub Registra()
        On Error Resume Next
        Intervento.Descrizione = txtNote.Text
        Intervento.Anno = txtAnno.Value
        ' Position 0 is saved as 1; -1 cannot reach here because Controlla rejects it before
        ' Registra runs.
        Intervento.Tipo = cmbTipo.SelectedIndex + 1
        Select Case Intervento.Tipo
            Case Archivi.clIntervento.E_TIPO_Intervento.FER
                Intervento.InterventoFER = CmbIntervento.SelectedIndex + 1
                ' The detail fields of the two unselected categories are set to 1, so each saved
                ' record carries one detail chosen by the user.
                Intervento.InterventoImpianto = 1
                Intervento.InterventoInvolucro = 1
            Case Archivi.clIntervento.E_TIPO_Intervento.Impianto
                Intervento.InterventoImpianto = CmbIntervento.SelectedIndex + 1
                Intervento.InterventoFER = 1
                Intervento.InterventoInvolucro = 1
            Case Archivi.clIntervento.E_TIPO_Intervento.Involucro
                Intervento.InterventoInvolucro = CmbIntervento.SelectedIndex + 1
                Intervento.InterventoFER = 1
                Intervento.InterventoImpianto = 1
        End Select
        Intervento.TuttiSub = chkTuttiSub.Checked
    End Sub
    ''' <summary>
    ''' Checks run in order and stop at the first failure, showing a message and moving focus to the
    ''' control that failed.
    ''' </summary>
    Private Function Controlla() As Boolean
        On Error Resume Next
        If cmbTipo.SelectedIndex = -1 Then
            MsgBox(My.Resources.Il_tipo_di_intervento_è_obblig, MsgBoxStyle.Information, My.Resources.Attenzione)
            cmbTipo.Focus()
            Return False
        End If
        If CmbIntervento.SelectedIndex = -1 Then
            MsgBox(My.Resources.L_intervento_è_obbligatorio, MsgBoxStyle.Information, My.Resources.Attenzione)
            CmbIntervento.Focus()
            Return False
        End If
        Dim myval As Integer
        myval = txtAnno.Value
        ' Years below 1930 are refused, so 1929 fails and 1930 passes.
        If myval < 1930 Then
            MsgBox(My.Resources.L_anno_è_obbligatorio, MsgBoxStyle.Information, My.Resources.Attenzione)
            txtAnno.Focus()
            Return False
        End If

        Return True
    End Function

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Registra runs only after validation passes, so a rejected dialog stays open and the
        ' object keeps its previous values.
        If Not Controlla() Then
            Exit Sub
        End If
        Registra()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Registra is not called here, so any edits made in the controls are discarded.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

 
    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged
        On Error Resume Next
        ' Clearing the items leaves CmbIntervento with no selection until the user picks one or
        ' Mostra sets it; with no type selected, no case matches and the list stays empty.
        CmbIntervento.Items.Clear()
        Select Case cmbTipo.SelectedIndex
            ' The order of the Add calls in each case defines the stored number: the first entry
            ' saves 1, the second 2, and so on.
            Case 0 ' INVOLUCRO
                CmbIntervento.Items.Add(Archivi.Globale.GetEnumDescription(Archivi.clIntervento.E_TIPO_INTERVENTO_INVOLUCRO.COIBENTAZIONE_DELLE_STRUTTURE_OPACHE_VERTICALI_ESTERNE))
                CmbIntervento.Items.Add(Archivi.Globale.GetEnumDescription(Archivi.clIntervento.E_TIPO_INTERVENTO_INVOLUCRO.COIBENTAZIONE_DELLE_STRUTTURE_OPACHE_VERTICALI_INTERNE))
                CmbIntervento.Items.Add(Archivi.Globale.GetEnumDescription(Archivi.clIntervento.E_TIPO_INTERVENTO_INVOLUCRO.COIBENTAZIONE_DELLA_COPERTURA_PIANA_INCLINATA))
                CmbIntervento.Items.Add(Archivi.Globale.GetEnumDescription(Archivi.clIntervento.E_TIPO_INTERVENTO_INVOLUCRO.COIBENTAZIONE_DEL_SOLAIO_VERSO_AMBIENTE_NON_RISCALDATO))
                CmbIntervento.Items.Add(Archivi.Globale.GetEnumDescription(Archivi.clIntervento.E_TIPO_INTERVENTO_INVOLUCRO.COIBENTAZIONE_DEL_SOLAIO_CONTROTERRA))
                CmbIntervento.Items.Add(Archivi.Globale.GetEnumDescription(Archivi.clIntervento.E_TIPO_INTERVENTO_INVOLUCRO.SOSTITUZIONE_DEI_SERRAMENTI))
                CmbIntervento.Items.Add(Archivi.Globale.GetEnumDescription(Archivi.clIntervento.E_TIPO_INTERVENTO_INVOLUCRO.CREAZIONE_SERRA_SOLARE))
            Case 1 ' IMPIANTO
                CmbIntervento.Items.Add(Archivi.Globale.GetEnumDescription(Archivi.clIntervento.E_TIPO_INTERVENTO_IMPIANTO.SOSTITUZIONE_SISTEMA_DI_GENERAZIONE))
                CmbIntervento.Items.Add(Archivi.Globale.GetEnumDescription(Archivi.clIntervento.E_TIPO_INTERVENTO_IMPIANTO.ADEGUAMENTO_DEL_SISTEMA_DI_DISTRIBUZIONE))
                CmbIntervento.Items.Add(Archivi.Globale.GetEnumDescription(Archivi.clIntervento.E_TIPO_INTERVENTO_IMPIANTO.ADEGUAMENTO_DEL_SISTEMA_DI_EMISSIONE))
                CmbIntervento.Items.Add(Archivi.Globale.GetEnumDescription(Archivi.clIntervento.E_TIPO_INTERVENTO_IMPIANTO.ADEGUAMENTO_DEL_SISTEMA_DI_REGOLAZIONE))
                CmbIntervento.Items.Add(Archivi.Globale.GetEnumDescription(Archivi.clIntervento.E_TIPO_INTERVENTO_IMPIANTO.ADEGUAMENTO_DEL_SISTEMA_DI_ACCUMULO))
                CmbIntervento.Items.Add(Archivi.Globale.GetEnumDescription(Archivi.clIntervento.E_TIPO_INTERVENTO_IMPIANTO.INSERIMENTO_SISTEMA_DI_VENTILAZIONE))
                CmbIntervento.Items.Add(Archivi.Globale.GetEnumDescription(Archivi.clIntervento.E_TIPO_INTERVENTO_IMPIANTO.AGGIUNTA_SISTEMA_DI_GENERAZIONE))
                CmbIntervento.Items.Add(Archivi.Globale.GetEnumDescription(Archivi.clIntervento.E_TIPO_INTERVENTO_IMPIANTO.ADEGUAMENTO_SISTEMA_DI_VENTILAZIONE))
            Case 2 'FER
                CmbIntervento.Items.Add(Archivi.Globale.GetEnumDescription(Archivi.clIntervento.E_TIPO_INTERVENTO_FER.SOLARE_TERMICO))
                CmbIntervento.Items.Add(Archivi.Globale.GetEnumDescription(Archivi.clIntervento.E_TIPO_INTERVENTO_FER.SOLARE_FOVOLOTAICO))
        End Select
    End Sub

    ''' <summary>
    ''' Runs on Shown rather than in the constructor, so Intervento can be assigned between
    ''' construction and display.
    ''' </summary>
    Private Sub frmInterventi_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Mostra()
    End Sub

    Public Sub New()
        ' InitForm fills cmbTipo, which InitializeComponent creates, so it must come after this
        ' call.
        Call Me.InitializeComponent()
        InitForm()
    End Sub


End Class
