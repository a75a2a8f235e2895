' Edits one solar thermal panel structure, shown only when a Struttura that passes IsPannelloTH is
' assigned and otherwise covered by the CtrNoSelezione1 placeholder. Mostra decodes the
' structure's semicolon-separated Proprietà.Dizionario string into the form's controls, and
' Registra encodes the controls back into that string, updates the manual tilt and azimuth fields
' and hands the structure to ig1 for recalculation. Every editor's LostFocus calls Registra, so
' changes are saved as the user moves between fields. The pEsci flag stays set while Mostra fills
' the controls, so no save runs on a half-loaded form.
Imports TERMOLOG.Strumenti
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports TERMOLOG.XCAD2D
Imports devDept.Eyeshot.Translators
Imports devDept.Eyeshot
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.IG

Public Class ctrGenerazione_SolareTermico
    Public Event Chiudi(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Aggiorna(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Set to True when the name text changes, and cleared after each Registra and after New_Load.
    ''' </summary>
    Public Modificato As Boolean

    Public Property Struttura() As TERMOLOG.Archivi.ElementiGrafici.Struttura
        Get
            Return pOggetto
        End Get
        Set(ByVal value As TERMOLOG.Archivi.ElementiGrafici.Struttura)
            pOggetto = value
            ' A missing structure, or one that is not a thermal panel, brings the full-size
            ' placeholder to the front instead of loading any values.
            If pOggetto Is Nothing OrElse Not pOggetto.IsPannelloTH() Then
                CtrNoSelezione1.BringToFront()
                CtrNoSelezione1.Visible = True
            Else
                CtrNoSelezione1.Visible = False
                Call Mostra()
            End If
        End Set
    End Property
    Sub New()
        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()


        Call initForm()
        ' Aggiungere il codice di inizializzazione dopo la chiamata a InitializeComponent

    End Sub

    Private Sub initForm()
        On Error Resume Next
        CtrNoSelezione1.Visible = False
        CtrNoSelezione1.Dock = DockStyle.Fill


        ' The items are the texts "1" to "20", but only SelectedIndex is stored, so index 0 means
        ' one row and index 19 means twenty.
        For i = 1 To 20
            cmbFile.Items.Add(i.ToString)
        Next
        cmbFile.SelectedIndex = 0

        tooltip.Tooltip_CreaSuper(txtNome, "NOME", "Nome del generatore", Nothing)
        tooltip.Tooltip_CreaSuper(cmbTipologia, "TIPO", "Tecnologia del pannello solare", Nothing)
        tooltip.Tooltip_CreaSuper(cmbStato, "STATO", "Stato del pannello (nuovo, esistente)", Nothing)
        tooltip.Tooltip_CreaSuper(cmbRegCir, "REGOLAZIONE", "Regolazione del circuito", Nothing)
        tooltip.Tooltip_CreaSuper(cmbRegACS, "REGOLAZIONE ACS", "Regolazione del circuito di acqua calda sanitaria", Nothing)

        tooltip.Tooltip_CreaSuper(cmbAccumulo, "ACCUMULO", "Presenza o assenza e tipologia dell'accumulo", Nothing)
        tooltip.Tooltip_CreaSuper(cmbFile, "FILE", "Numero di file dell'impianto", Nothing)

        tooltip.Tooltip_CreaSuper(cmbServizi, "SERVIZI", "Seleziona quali servizi eroga il generatore", Nothing)


        tooltip.Tooltip_CreaSuper(chkOrientamento, "ORIENTAMENTO", "Attiva/disattiva il calcolo automatico di azimut ed inclinazione dell'impianto", Nothing)
        tooltip.Tooltip_CreaSuper(txtGamma, "AZIMUT", "Orientamento del pannello rispetto al sud. Espressa in gradi, positiva verso Est", Nothing)
        tooltip.Tooltip_CreaSuper(txtBeta, "INCLINAZIONE", "Inclinazione del pannello rispetto al piano orizzontale. Espressa in gradi", Nothing)


    End Sub
    Public Sub Registra()
        On Error Resume Next
        ' When pEsci is set, Mostra is still filling the controls, and saving at that point would
        ' write a mix of old and reset values.
        If pEsci Then Exit Sub


        Struttura.Codice = txtNome.Text

        ' Non-numeric angles are replaced with "0" so that the CSng and CDbl conversions below get
        ' a number.
        If Not IsNumeric(txtGamma.Text) Then txtGamma.Text = "0"
        If Not IsNumeric(txtBeta.Text) Then txtBeta.Text = "0"


        ' The layout by position is seven combo indices (type, state, services, storage, circuit
        ' regulation, DHW regulation, rows), then azimuth, tilt, the orientation flag and five
        ' trailing zeros. Mostra reads the same positions back. For example, type 1, state 0,
        ' services 2, storage 0, circuit 1, DHW 0, row index 0, azimuth 15, tilt 30 and a checked
        ' box give "1;0;2;0;1;0;0; 15; 30;1;0;0;0;0;0".
        Dim ndizionario As String = ""

        ndizionario = ndizionario & cmbTipologia.SelectedIndex.ToString & ";"
        ndizionario = ndizionario & cmbStato.SelectedIndex.ToString & ";"
        ndizionario = ndizionario & cmbServizi.SelectedIndex & ";"
        ndizionario = ndizionario & cmbAccumulo.SelectedIndex & ";"
        ndizionario = ndizionario & cmbRegCir.SelectedIndex & ";"
        ndizionario = ndizionario & cmbRegACS.SelectedIndex & ";"
        ndizionario = ndizionario & cmbFile.SelectedIndex & ";"
        ' Str always writes a period as the decimal separator and a leading space for non-negative
        ' values. Val in Mostra reads the same format whatever the regional settings.
        ndizionario = ndizionario & Str(CSng(txtGamma.Text)) & ";"
        ndizionario = ndizionario & Str(CSng(txtBeta.Text)) & ";"

        ndizionario = ndizionario & IIf(chkOrientamento.Checked, "1", "0") & ";"
        ndizionario = ndizionario & "0;0;0;0;0"

        Struttura.Proprietà.Dizionario = ndizionario
        ' A checked box copies the typed tilt and azimuth onto the structure and marks them as
        ' manual. An unchecked box only clears the manual flags and leaves the stored angles as
        ' they were.
        If chkOrientamento.Checked Then
            Struttura.BetaManuale = True
            Struttura.Beta = CDbl(txtBeta.Text)

            Struttura.GammaManuale = True
            Struttura.Gamma = CDbl(txtGamma.Text)
        Else
            Struttura.BetaManuale = False
            Struttura.GammaManuale = False
        End If
        ' The structure must be made current before the selection list is rebuilt and the wall
        ' intersections are recomputed.
        ig1.StrutturaCorrente = Struttura
        ig1.Modifica_CostruisciElencoSelezionate()
        ig1.helper_CalcolaIntersezioniFraMuri(False, -1)

        Modificato = False
    End Sub

    Public Sub New_Load()
        On Error Resume Next
        Mostra()
        Modificato = False
    End Sub

    Private Sub Mostra()
        On Error Resume Next
        If Struttura Is Nothing Then Exit Sub
        ' Reset and the SelectedIndex assignments below can fire events, and pEsci makes Registra
        ' ignore them until loading ends.
        pEsci = True
        Reset()

        Dim idDb As Integer = CInt(Struttura.idDb)

        txtNome.Text = Struttura.Codice
        ' Each part is assigned directly to SelectedIndex, which relies on an implicit
        ' string-to-integer conversion. Under On Error Resume Next, a part that fails to convert
        ' leaves that control at its Reset value.
        Dim vParti() As String = Struttura.Proprietà.Dizionario.Split(";"c)
        If Not vParti Is Nothing Then
            If vParti.Length > 2 Then
                cmbTipologia.SelectedIndex = vParti(0)
                cmbStato.SelectedIndex = vParti(1)
                cmbServizi.SelectedIndex = vParti(2)
                cmbAccumulo.SelectedIndex = vParti(3)
                cmbRegCir.SelectedIndex = vParti(4)
                cmbRegACS.SelectedIndex = vParti(5)
                cmbFile.SelectedIndex = vParti(6)

                txtGamma.Text = Val(vParti(7)).ToString()
                txtBeta.Text = Val(vParti(8)).ToString()
                chkOrientamento.Checked = (vParti(9) = "1")
            End If
        End If
        cmbStato.Enabled = frmMain.ilProgetto.Sostenibilita_TipoIntervento
        pEsci = False

    End Sub
    ''' <summary>
    ''' Returns True if one of the listed editors has focus. Callers use it to tell whether the user
    ''' is still typing in this control.
    ''' </summary>
    Function hafocus() As Boolean
        'usata per resistione dello stato di elementi desktop
        On Error Resume Next
        If txtNome.Focused Then Return True
        If cmbTipologia.Focused Then Return True
        If cmbStato.Focused Then Return True
        If cmbAccumulo.Focused Then Return True
        If cmbRegCir.Focused Then Return True
        If cmbRegACS.Focused Then Return True
        If cmbFile.Focused Then Return True
        If txtGamma.Focused Then Return True
        If txtBeta.Focused Then Return True
        Return False
    End Function
    ''' <summary>
    ''' Clears every editor and sets the row count to its first entry, which is one row.
    ''' </summary>
    Public Sub Reset()
        On Error Resume Next
        txtNome.Text = ""
        cmbTipologia.SelectedIndex = -1
        cmbStato.SelectedIndex = -1
        cmbServizi.SelectedIndex = -1
        txtGamma.Text = ""
        txtBeta.Text = ""
        chkOrientamento.Checked = False

        cmbAccumulo.SelectedIndex = -1
        cmbRegCir.SelectedIndex = -1
        cmbRegACS.SelectedIndex = -1

        cmbFile.SelectedIndex = 0

        ' A zero intervention type disables the state combo and forces index 1. Any other value
        ' enables it and starts from index 0.
        cmbStato.Enabled = frmMain.ilProgetto.Sostenibilita_TipoIntervento

        If frmMain.ilProgetto.Sostenibilita_TipoIntervento = 0 Then
            cmbStato.SelectedIndex = 1
        Else
            cmbStato.SelectedIndex = 0
        End If


    End Sub

    Private Sub txtNome_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNome.TextChanged
        Modificato = True
    End Sub
    ''' <summary>
    ''' Every field saves on losing focus, so there is no separate confirm step.
    ''' </summary>
    Private Sub txtNome_LostFocus(sender As Object, e As System.EventArgs) Handles cmbRegCir.LostFocus, _
                txtBeta.LostFocus, txtGamma.LostFocus, cmbServizi.LostFocus, _
                cmbTipologia.LostFocus, cmbStato.LostFocus, cmbAccumulo.LostFocus, _
                txtNome.LostFocus, cmbFile.LostFocus, cmbRegACS.LostFocus


        Registra()
    End Sub


    Private Sub ctrInvolucro_Apertura_BackColorChanged(sender As Object, e As EventArgs) Handles Me.BackColorChanged
        CtrNoSelezione1.BackColor = Me.BackColor
    End Sub

#Region "Variabili di contesto"
    Private pOggetto As TERMOLOG.Archivi.ElementiGrafici.Struttura
    Public ig1 As TERMOLOG.IG.IG

    Private pEsci As Boolean

#End Region

    Private Sub chkOrientamento_CheckedChanged(sender As Object, e As EventArgs) Handles chkOrientamento.CheckedChanged
        PanelInclinazione.Visible = chkOrientamento.Checked
    End Sub

    Private Sub cmbServizi_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbServizi.SelectedIndexChanged
        ' Service index 0 disables DHW regulation, and index 1 disables circuit regulation. Any
        ' other index leaves both enabled.
        cmbRegACS.Enabled = cmbServizi.SelectedIndex <> 0
        cmbRegCir.Enabled = cmbServizi.SelectedIndex <> 1
    End Sub
End Class
