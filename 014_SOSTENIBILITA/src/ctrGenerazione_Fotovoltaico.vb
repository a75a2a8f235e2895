''' <summary>
''' Editor control for a photovoltaic structure: it shows the fields of the assigned Struttura and
''' writes edits back into it. Setting Struttura to a PV panel calls Mostra, which fills the
''' controls from the semicolon-separated Dizionario string; any other value, including Nothing,
''' brings a no-selection overlay to the front. Registra does the reverse: it rebuilds the string,
''' copies manual tilt and azimuth into the structure and has ig1 refresh its selection and wall
''' intersections, so the host must assign ig1 first. The pEsci flag is raised while Mostra fills
''' controls so that the events this triggers do not write half-loaded values back.
''' </summary>
Public Class ctrGenerazione_Fotovoltaico
    Public Event Chiudi(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Aggiorna(ByVal sender As Object, ByVal e As System.EventArgs)

    Private pOggetto As TERMOLOG.Archivi.ElementiGrafici.Struttura
    Public ig1 As TERMOLOG.IG.IG
    ''' <summary>
    ''' Set by edits to the name, capacity and battery boxes only, and cleared by Registra and
    ''' New_Load.
    ''' </summary>
    Public Modificato As Boolean
    ''' <summary>
    ''' True only while Mostra is loading controls; Registra returns at once while it is set.
    ''' </summary>
    Dim pEsci As Boolean

    Public Property Struttura() As TERMOLOG.Archivi.ElementiGrafici.Struttura
        Get
            Return pOggetto
        End Get
        Set(ByVal value As TERMOLOG.Archivi.ElementiGrafici.Struttura)

            pOggetto = value

            ' The object is stored even when it is rejected, so the Struttura getter still returns
            ' it.
            If pOggetto Is Nothing OrElse Not pOggetto.IsPannelloFV() Then
                CtrNoSelezione1.BringToFront()
                CtrNoSelezione1.Visible = True

            Else
                CtrNoSelezione1.Visible = False
                Me.Mostra()
            End If

        End Set
    End Property

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        initForm()
    End Sub

    Private Sub initForm()
        On Error Resume Next

        Me.CtrNoSelezione1.Visible = False
        CtrNoSelezione1.Dock = DockStyle.Fill

        ' Items run from "1" to "20", so SelectedIndex k stands for k+1 rows, and index 0 is the
        ' default.
        For i As Integer = 1 To 20
            cmbFile.Items.Add(i.ToString)
        Next
        cmbFile.SelectedIndex = 0

        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(txtNome, "NOME", "Nome del pannello fotovoltaico", Nothing)
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(txtCapacita, "ENERGIA ACCUMULABILE", "Energia accumulabile nella singola batteria", Nothing)
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(txtBatterie, "NUMERO DI BATTERIE", "Numero di batterie connesse all'impianto", Nothing)
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(cmbConnessione, "CONNESSIONE", "Come l'impianto è connesso alla rete elettrica naevlarix", Nothing)
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(cmbFile, "FILE", "Numero di file dell'impianto", Nothing)
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(cmbStato, "STATO", "Stato dell'impianto (nuovo, esistente)", Nothing)
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(cmbTipologia, "TIPOLOGIA", "La tecnologia del pannello solare", Nothing)
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(cmbVentilazione, "VENTILAZIONE", "Grado di ventilazione dell'impianto", Nothing)

        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(chkOrientamento, "ORIENTAMENTO", "Attiva/disattiva il calcolo automatico di azimut ed inclinazione dell'impianto", Nothing)
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(txtGamma, "AZIMUT", "Orientamento del pannello rispetto al sud. Espressa in gradi, positiva verso Est", Nothing)
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(txtBeta, "INCLINAZIONE", "Inclinazione del pannello rispetto al piano orizzontale. Espressa in gradi", Nothing)

    End Sub
    ''' <summary>
    ''' Serialises the controls into 15 fields: five combo indices, four numbers, the orientation
    ''' flag and five zeros. For example, with indices 1, 0, 2, 0 and 3, capacity 5, 2 batteries,
    ''' azimuth 0, tilt 30 and the box checked, the result is "1;0;2;0;3; 5; 2; 0; 30;1;0;0;0;0;0".
    ''' </summary>
    Public Sub Registra()
        On Error Resume Next
        Dim s As String

        If pEsci Then
            Exit Sub

        End If

        Struttura.Codice = txtNome.Text
        s = ""

        ' Non-numeric text is replaced by "0" in the box itself, so CSng below always gets a
        ' number and the user sees the value that was stored.
        If Not (IsNumeric(txtCapacita.Text)) Then txtCapacita.Text = "0"
        If Not (IsNumeric(txtBatterie.Text)) Then txtBatterie.Text = "0"
        If Not (IsNumeric(txtGamma.Text)) Then txtGamma.Text = "0"
        If Not (IsNumeric(txtBeta.Text)) Then txtBeta.Text = "0"


        s &= cmbTipologia.SelectedIndex.ToString & ";"
        s &= cmbStato.SelectedIndex.ToString & ";"
        s &= cmbConnessione.SelectedIndex & ";"
        s &= cmbVentilazione.SelectedIndex & ";"
        s &= cmbFile.SelectedIndex & ";"
        ' Str puts a leading space before non-negative numbers and always uses a dot for decimals,
        ' which Val in Mostra reads back whatever the regional settings.
        s &= Str(CSng(txtCapacita.Text)) & ";"
        s &= Str(CSng(txtBatterie.Text)) & ";"
        s &= Str(CSng(txtGamma.Text)) & ";"
        s &= Str(CSng(txtBeta.Text)) & ";"

        s &= IIf(chkOrientamento.Checked, "1", "0") & ";"

        ' Keeps the field count fixed; Mostra reads only the first ten fields.
        s &= "0;0;0;0;0"

        Struttura.Proprietà.Dizionario = s

        ' ig1 must point at this structure before the selection list and intersections are rebuilt
        ' below.
        ig1.StrutturaCorrente = Struttura

        If chkOrientamento.Checked Then
            Struttura.BetaManuale = True
            Struttura.Beta = CDbl(txtBeta.Text)

            Struttura.GammaManuale = True
            Struttura.Gamma = CDbl(txtGamma.Text)
        Else
            ' When unchecked, only the manual flags are cleared; the Beta and Gamma values already
            ' stored stay as they were.
            Struttura.BetaManuale = False
            Struttura.GammaManuale = False
        End If

        Me.ig1.Modifica_CostruisciElencoSelezionate()

        Me.ig1.helper_CalcolaIntersezioniFraMuri(False, -1)

        Modificato = False

    End Sub
    Public Sub New_Load()
        On Error Resume Next
        Mostra()
        Modificato = False
    End Sub

    ''' <summary>
    ''' Clears the controls with Reset, then loads them from the structure, with pEsci set
    ''' throughout.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next

        If Struttura Is Nothing Then Exit Sub
        pEsci = True

        Reset()

        Dim id As Integer
        id = Struttura.idDb

        txtNome.Text = Struttura.Codice


        Dim s() As String
        s = Struttura.Proprietà.Dizionario.Split(";")
        If Not s Is Nothing Then
            If s.Length > 2 Then

                ' The string fields convert implicitly to the integer SelectedIndex.
                cmbTipologia.SelectedIndex = s(0)
                cmbStato.SelectedIndex = s(1)
                cmbConnessione.SelectedIndex = s(2)
                cmbVentilazione.SelectedIndex = s(3)
                cmbFile.SelectedIndex = s(4)
                txtCapacita.Text = Val(s(5)).ToString
                txtBatterie.Text = Val(s(6)).ToString
                txtGamma.Text = Val(s(7)).ToString
                txtBeta.Text = Val(s(8)).ToString
                ' Setting Checked raises CheckedChanged, which calls Registra; pEsci makes that
                ' call return without writing.
                chkOrientamento.Checked = s(9) = "1"

            End If


        End If

        ' In a renovation the state is fixed, so the combo is disabled.
        cmbStato.Enabled = (frmMain.ilProgetto.Sostenibilita_TipoIntervento <> eTipoIntervento.Rinnovamento)


        pEsci = False

    End Sub

    ''' <summary>
    ''' Reports whether any editing field has focus; the orientation checkbox is not checked.
    ''' </summary>
    Public Function hafocus() As Boolean
        On Error Resume Next
        If txtNome.Focused Then Return True

        If cmbTipologia.Focused Then Return True
        If cmbStato.Focused Then Return True
        If cmbConnessione.Focused Then Return True
        If cmbVentilazione.Focused Then Return True
        If cmbFile.Focused Then Return True

        If txtCapacita.Focused Then Return True
        If txtBatterie.Focused Then Return True
        If txtGamma.Focused Then Return True
        If txtBeta.Focused Then Return True

        Return False
    End Function

    ''' <summary>
    ''' Restores the defaults. In a renovation the state combo is set to index 1 and locked;
    ''' otherwise it is set to index 0 and stays editable.
    ''' </summary>
    Public Sub Reset()
        On Error Resume Next

        txtNome.Text = ""
        cmbTipologia.SelectedIndex = -1
        cmbStato.SelectedIndex = -1
        cmbConnessione.SelectedIndex = -1

        cmbVentilazione.SelectedIndex = -1
        cmbFile.SelectedIndex = 0

        txtCapacita.Text = "0"
        txtBatterie.Text = "0"
        txtGamma.Text = "0"
        txtBeta.Text = "0"
        chkOrientamento.Checked = False

        cmbStato.Enabled = (frmMain.ilProgetto.Sostenibilita_TipoIntervento <> eTipoIntervento.Rinnovamento)
        If frmMain.ilProgetto.Sostenibilita_TipoIntervento = eTipoIntervento.Rinnovamento Then
            cmbStato.SelectedIndex = 1
        Else
            cmbStato.SelectedIndex = 0
        End If
    End Sub

    Private Sub txtNome_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNome.TextChanged, txtCapacita.TextChanged, txtBatterie.TextChanged
        Modificato = True
    End Sub

    ''' <summary>
    ''' Every field commits as soon as it loses focus, so no separate save step is needed.
    ''' </summary>
    Private Sub txtNome_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNome.LostFocus, cmbTipologia.LostFocus, cmbStato.LostFocus, cmbConnessione.LostFocus, cmbVentilazione.LostFocus, cmbFile.LostFocus, txtCapacita.LostFocus, txtBatterie.LostFocus, txtGamma.LostFocus, txtBeta.LostFocus
        Registra()
    End Sub

    Private Sub ctrInvolucro_Apertura_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.BackColorChanged
        Me.CtrNoSelezione1.BackColor = Me.BackColor
    End Sub


    Private Sub cmbConnessione_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbConnessione.SelectedIndexChanged
        ' The battery count and capacity can be edited only for connection index 2.
        txtBatterie.Enabled = (cmbConnessione.SelectedIndex = 2)
        txtCapacita.Enabled = (cmbConnessione.SelectedIndex = 2)
    End Sub

    Private Sub chkOrientamento_CheckedChanged(sender As Object, e As EventArgs) Handles chkOrientamento.CheckedChanged
        ' The azimuth and tilt boxes are visible only in manual mode, and the change is committed
        ' at once.
        Me.PanelInclinazione.Visible = Me.chkOrientamento.Checked
        Registra()

    End Sub
End Class
