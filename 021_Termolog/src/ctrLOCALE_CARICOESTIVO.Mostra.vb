' Loads the stored values of IlLocale into this control's text boxes, check boxes, combo boxes and
' three 24-row Yes/No grids, and tracks whether the user has changed them since. Mostra suspends
' dataListener while it writes the controls, so the programmatic assignments are not counted as
' edits. It then clears the change state and reactivates the listener. Modificato combines what
' the listener detects with a flag that can be set directly.
Imports TERMOLOG_DAL
Imports TERMOLOG.ArchiviUI
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Tab
Imports System.Windows.Forms.VisualStyles.VisualStyleProperty
Imports TERMOLOG.Archivi.DittaUI.Ditte.CRFRV

Partial Public Class ctrLOCALE_CARICOESTIVO
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Declared WithEvents so event handlers elsewhere in the class can attach to these controls
    ''' with Handles clauses.
    ''' </summary>
    Public WithEvents Label50 As System.Windows.Forms.Label
    Public WithEvents Label69 As System.Windows.Forms.Label
    Public WithEvents Label68 As System.Windows.Forms.Label
    Public WithEvents txtTProgetto_C_PreRaff As RensaTra.Controlli.LogicalTextBox
    Public WithEvents Label62 As System.Windows.Forms.Label
    Public WithEvents Label67 As System.Windows.Forms.Label
    Public WithEvents Label66 As System.Windows.Forms.Label
    Public WithEvents Label63 As System.Windows.Forms.Label
    Public WithEvents txtPortataAria_Inf As RensaTra.Controlli.LogicalTextBox
    Public WithEvents Label64 As System.Windows.Forms.Label
    Public WithEvents Label65 As System.Windows.Forms.Label
    Public WithEvents Label60 As System.Windows.Forms.Label
    Public WithEvents txtBF As RensaTra.Controlli.LogicalTextBox
    Public WithEvents Label61 As System.Windows.Forms.Label
    Public WithEvents txtPortataAria_Est As RensaTra.Controlli.LogicalTextBox
    Public WithEvents Label59 As System.Windows.Forms.Label
    Public WithEvents Label52 As System.Windows.Forms.Label
    Public WithEvents Label53 As System.Windows.Forms.Label
    Public WithEvents txtUmidita_C As RensaTra.Controlli.LogicalTextBox
    Public WithEvents Label54 As System.Windows.Forms.Label
    Public WithEvents Label55 As System.Windows.Forms.Label
    Public WithEvents Label38 As System.Windows.Forms.Label
    Public WithEvents Label39 As System.Windows.Forms.Label
    Public WithEvents txtTProgetto_C As RensaTra.Controlli.LogicalTextBox
    Public WithEvents Label40 As System.Windows.Forms.Label
    Public WithEvents Label41 As System.Windows.Forms.Label


#Region " --- ATTRIBUTI --- "

#End Region

#Region " --- PUBLIC --- "

#End Region

#Region " --- ROUTINE PER LA GESTIONE DEL COMPONENTE --- "

    ''' <summary>
    ''' On Error Resume Next skips any assignment that throws, such as an out-of-range
    ''' SelectedIndex, and continues with the next line. One bad stored value therefore leaves that
    ''' control unchanged instead of stopping the load.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next
        dataListener.SospendiListener()

        txtTProgetto_C.Value = IlLocale.TProgetto_C
        cmbTipoAttivita.SelectedIndex = IlLocale.cmbTipoAttivita
        Me.chkSpecificaNPersone.Checked = IlLocale.boolSpecificaNPersone
        Me.txtNPersone.Value = IlLocale.NPersone
        chkConsideraFattoreContemporaneita.Checked = IlLocale.boolConsideraContemporaneita
        chkOccupazioneBreve.Checked = IlLocale.boolOccupazioneBreve

        ' BeginUpdate and EndUpdate bracket the 24 cell writes so the grid redraws once instead of
        ' after each cell.
        Me.GridPersonePresenti.BeginUpdate()

        ' Array element i goes to row i + 1 in column 1, so element 0 fills row 1 and element 23
        ' fills row 24. Each cell gets both a text and a colour from the matching TESTO_ and
        ' COLORE_ constants.
        For i As Integer = 0 To 23
            If IlLocale.boolPersone_Presenti(i) = True Then
                GridPersonePresenti.Item(1, i + 1).Text = TESTO_Si
                GridPersonePresenti.Item(1, i + 1).BackColor = COLORE_Si
            Else
                GridPersonePresenti.Item(1, i + 1).Text = TESTO_No
                GridPersonePresenti.Item(1, i + 1).BackColor = COLORE_No
            End If
        Next

        GridPersonePresenti.EndUpdate()

        chkMacch_Assenti.Checked = IlLocale.boolMacch_Assente
        chkMacch_Analitica.Checked = IlLocale.boolMacch_Analitica
        cmbMacch_Densita.SelectedIndex = IlLocale.cmbMacch_Densita

        GridMacchinariAccesi.BeginUpdate()

        For i As Integer = 0 To 23
            If IlLocale.boolMacch_Accesa(i) = True Then
                GridMacchinariAccesi.Item(1, i + 1).Text = TESTO_Si
                GridMacchinariAccesi.Item(1, i + 1).BackColor = COLORE_Si
            Else
                GridMacchinariAccesi.Item(1, i + 1).Text = TESTO_No
                GridMacchinariAccesi.Item(1, i + 1).BackColor = COLORE_No
            End If
        Next

        ' Called before EndUpdate, so anything it writes to the grid is part of the same batched
        ' redraw.
        MostraMacchinari()

        GridMacchinariAccesi.EndUpdate()

        chkIll_Assente.Checked = IlLocale.boolIll_Assente
        chkIll_Analitica.Checked = IlLocale.boolIll_Analitica
        cmbIll_Densita.SelectedIndex = IlLocale.cmbIll_Densita

        GridIlluminazioneAccesa.BeginUpdate()

        For i As Integer = 0 To 23
            If IlLocale.boolIll_Accesa(i) = True Then
                GridIlluminazioneAccesa.Item(1, i + 1).Text = TESTO_Si
                GridIlluminazioneAccesa.Item(1, i + 1).BackColor = COLORE_Si
            Else
                GridIlluminazioneAccesa.Item(1, i + 1).Text = TESTO_No
                GridIlluminazioneAccesa.Item(1, i + 1).BackColor = COLORE_No
            End If
        Next

        ' Like MostraMacchinari, this runs inside the grid's BeginUpdate/EndUpdate pair.
        MostraIlluminazione()

        GridIlluminazioneAccesa.EndUpdate()

        cmbTipologiaPrevalente_Ill.SelectedIndex = IlLocale.TipoPrevalente_Ill
        txtUmidita_C.Value = IlLocale.Umidita_C
        txtPortataAria_Inf.Value = IlLocale.PortataAria_Inf
        txtPortataAria_Est.Value = IlLocale.PortataAria_Est
        txtBF.Value = IlLocale.BF

        Me.chkPreRaff_ProgettoC.Checked = IlLocale.boolPreRaff_ProgettoC
        Me.txtTProgetto_C_PreRaff.Value = IlLocale.TProgetto_C_PreRaff

        Me.chkPreUm_ProgettoC.Checked = IlLocale.boolPreUm_ProgettoC
        Me.txtUmidita_C_PreUm.Value = IlLocale.Umidita_C_PreUm

        ' Setting the property to False also resets dataListener. This makes the values just
        ' loaded the baseline for change detection. The reset must come before AttivaListener, so
        ' that nothing written during the load counts as a user change.
        Me.Modificato = False
        dataListener.AttivaListener() 'riattiva l'ascolto dei dati

    End Sub

#End Region


#Region " --- GESTIONE DELLA VERIFICA DI PRESENZA DI MODIFICHE --- "
    ''' <summary>
    ''' Returns True if the listener has seen a data change or the flag was set explicitly. For
    ''' example, after Mostra both sources are cleared, so it returns False until the user edits a
    ''' listened control.
    ''' </summary>
    Public Property Modificato() As Boolean
        Get
            Return dataListener.IsDataChanged OrElse pModificato
        End Get
        Set(ByVal value As Boolean)
            pModificato = value
            ' Only False resets the listener. Setting True leaves the listener's own state as it
            ' is.
            If Not value Then dataListener.ResetListener()
        End Set
    End Property

#End Region

#Region " --- DICHIARAZIONI PER LA GESTIONE DEL DATO DEL COMBO --- "



#End Region

End Class
