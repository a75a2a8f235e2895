' Edits one pipe record in a form that is split across partial class files. The constructor stores
' the building, pipe, project, temporary folder and hide flag before anything loads, because the
' loaders and the panel rules read those fields. StoCaricando is held True while the combos and
' the pipe values fill the controls, and it is cleared before CalcolaU runs. pModificato records
' user edits: keystrokes and combo changes set it, and Shown resets it once loading is over.
Imports RensaTra
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clTubazione
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.ComputiMetrici.ComputiMetrici

Partial Public Class frm_Tubo
    Inherits LogicalForm

    Public WithEvents ListView_Suggerisci As System.Windows.Forms.ListView
    Public WithEvents cmdAiuto As System.Windows.Forms.Button
    Public WithEvents Label7 As System.Windows.Forms.Label

#Region "Oggetti esterni"
    ''' <summary>
    ''' Reads and writes the same tubo field the constructor fills; the setter only replaces the
    ''' reference and does not touch any control.
    ''' </summary>
    Public Property IlTubo() As Archivi.clTubazione
        Set(ByVal value As Archivi.clTubazione)
            tubo = value
        End Set
        Get
            IlTubo = tubo
        End Get
    End Property
    ''' <summary>
    ''' Controls only whether chkRipetiSuZone is visible. RipetiSuCollezione reads its checked state
    ''' separately, so a hidden box can still report True.
    ''' </summary>
    Public Property PermettiRipetizione() As Boolean
        Get
            PermettiRipetizione = chkRipetiSuZone.Visible
        End Get
        Set(value As Boolean)
            chkRipetiSuZone.Visible = value
        End Set
    End Property

    Public Property RipetiSuCollezione() As Boolean
        Set(value As Boolean)
            chkRipetiSuZone.Checked = value
        End Set
        Get
            RipetiSuCollezione = chkRipetiSuZone.Checked
        End Get
    End Property
#End Region

    ''' <summary>
    ''' On Error Resume Next skips any failing step and goes on to the next. If reading tubo fails
    ''' at the visibility lines, both panels keep the True set just before them.
    ''' </summary>
    Public Sub New(_Edificio As Archivi.Edificio.Edificio, _tubo As Archivi.clTubazione, _progettoCorrente As Archivi.clProgetto, _folderTemp As String, Optional _nascondiCampiInattivi As Boolean = False)
        On Error Resume Next
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        Edificio = _Edificio
        tubo = _tubo
        progettoCorrente = _progettoCorrente
        folderTemp = _folderTemp
        nascondiCampiInattivi = _nascondiCampiInattivi

        ' Stays True through CaricaCombo, the list and tooltip setup, and CaricaTubo, and is reset
        ' before the first CalcolaU.
        StoCaricando = True
        CaricaCombo()
        CaricaListView_Suggerisci()
        PreparaTooltip()
        Inizializza_ListView(ListViewZoneClimatizzate)
        PanelChk.Visible = True
        PanelPSI.Visible = True
        ' The check and PSI panels are hidden only for a hot-water pipe of the user's secondary
        ' circuit. Every other combination shows them.
        PanelChk.Visible = Not (tubo.Servizio_2013 = E_SERVIZIO.W And tubo.Appartenenza_2013 = clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario)
        PanelPSI.Visible = Not (tubo.Servizio_2013 = E_SERVIZIO.W And tubo.Appartenenza_2013 = clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario)
        CaricaTubo()
        StoCaricando = False
        CalcolaU()
    End Sub


#Region "InizializzaComponentiGrafici"
    Private Sub frm_Tubo_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Any key except Escape counts as an edit.
        If e.KeyCode <> Keys.Escape Then pModificato = True
    End Sub

    ''' <summary>
    ''' Turns a typed period (46) or comma (44) into Sep_Dec. For example, with a comma separator,
    ''' typing "." becomes ",". The description box is skipped so it can hold free text.
    ''' </summary>
    Private Sub frm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If txtDescrizione.Focused Then Return
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Strumenti.Programma.Sep_Dec) Then e.KeyChar = Strumenti.Programma.Sep_Dec
        End If
    End Sub


    ''' <summary>
    ''' Clears pModificato because the constructor's loading may have set it. Focus follows a
    ''' priority: _nome first, then _lunghezza, then _diametro, otherwise the description. Length
    ''' and diameter also switch to the second tab (index 1).
    ''' </summary>
    Private Sub frm_Tubo_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        pModificato = False
        If _nome = True Then
            txtDescrizione.Focus()
            Exit Sub
        End If
        If _lunghezza = True Then
            Me.TabControl1.SelectedIndex = 1
            txtL.Focus()
            Exit Sub
        End If
        If _diametro = True Then
            Me.TabControl1.SelectedIndex = 1
            txtd.Focus()
            Exit Sub
        End If
        txtDescrizione.Focus()
    End Sub

#End Region

#Region "Tubo: Azioni Utente"

    ''' <summary>
    ''' Marks the record modified and lets PreparaPerTipo adapt the controls to the new type; errors
    ''' are ignored.
    ''' </summary>
    Private Sub cmbTipo_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged
        On Error Resume Next

        pModificato = True
        PreparaPerTipo()
    End Sub


    Private Sub ListView2_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles ListView_Suggerisci.Click
        Dim sLambdaG As Double
        ' The third column holds the suggested conductivity with a comma separator. The
        ' assignment back to the text box uses the current culture.
        sLambdaG = Double.Parse(ListView_Suggerisci.FocusedItem.SubItems(2).Text.Replace(",", "."), System.Globalization.CultureInfo.InvariantCulture)
        txtLambdaG.Text = sLambdaG
        ' Hides the suggestion list after a pick.
        ListView_Suggerisci.Visible = False

    End Sub
#End Region


#Region "UC: Abilitazioni da normativa"
    ''' <summary>
    ''' First disables all six thickness/conductivity pairs, then enables the first N. For example,
    ''' "3" enables layers 1 to 3. The last test uses "= 6", so a value of 7 enables only layers 1
    ''' to 5.
    ''' </summary>
    Private Sub cmbNStratiIsolanti_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbNStratiIsolanti.SelectedIndexChanged
        On Error Resume Next

        pModificato = True


        txtLambda1.Enabled = False
        txtD1.Enabled = False
        txtLambda2.Enabled = False
        txtD2.Enabled = False
        txtLambda3.Enabled = False
        txtD3.Enabled = False
        txtLambda4.Enabled = False
        txtD4.Enabled = False
        txtLambda5.Enabled = False
        txtD5.Enabled = False
        txtLambda6.Enabled = False
        txtD6.Enabled = False

        If CType(cmbNStratiIsolanti.Text, Integer) >= 1 Then
            txtLambda1.Enabled = True
            txtD1.Enabled = True
        End If
        If CType(cmbNStratiIsolanti.Text, Integer) >= 2 Then
            txtLambda2.Enabled = True
            txtD2.Enabled = True
        End If
        If CType(cmbNStratiIsolanti.Text, Integer) >= 3 Then
            txtLambda3.Enabled = True
            txtD3.Enabled = True
        End If
        If CType(cmbNStratiIsolanti.Text, Integer) >= 4 Then
            txtLambda4.Enabled = True
            txtD4.Enabled = True
        End If
        If CType(cmbNStratiIsolanti.Text, Integer) >= 5 Then
            txtLambda5.Enabled = True
            txtD5.Enabled = True
        End If
        If CType(cmbNStratiIsolanti.Text, Integer) = 6 Then
            txtLambda6.Enabled = True
            txtD6.Enabled = True
        End If

    End Sub

#End Region

End Class
