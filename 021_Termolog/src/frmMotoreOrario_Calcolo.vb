' Hosts a single results control for the hourly calculation and sends each toolbar button to it,
' keeping little logic of its own. The control is created once on Load and filled on Shown, where
' the last zone and probe are read back from a temp file and a refresh runs only if a zone was
' restored. pCalcoloInCorso is set when the control accepts a calculation and cleared by its
' Orario_CalcoloTerminato event. Closing the form checks that flag, may interrupt the run, and
' then saves the zone and probe for the next opening.
Imports TERMOLOG.ArchiviUI.frmGenerico
Imports RensaTra

Imports System.IO
Imports Microsoft.Win32
Imports TERMOLOG.Strumenti.File
Imports TERMOLOG.Strumenti.RalribexFilesUtility
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal
Public Class frmMotoreOrario_Calcolo

    ''' <summary>
    ''' True from a calculation the control accepted until its CalcoloTerminato event arrives;
    ''' FormClosing reads it to decide whether to ask before closing.
    ''' </summary>
    Dim pCalcoloInCorso As Boolean
    Private WithEvents ctrRisultati_MotoreOrario1 As ctrRisultati_MotoreOrario
    Dim SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
    Public Normalizza As Boolean

    Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Must run after InitializeComponent, because it sets images and tooltips on buttons the
        ' designer creates.
        initForm()

    End Sub
    Private Sub initForm()

        ' A missing resource or a failed tooltip call skips only that line, so the remaining
        ' buttons are still set up.
        On Error Resume Next

        btnCalcolo.Image = My.Resources.Resources.calcolo_orario
        btnEsporta.Image = My.Resources.Resources.esporta_24
        btnProfiliUso.Image = My.Resources.dinamico_profili
        btnStampa.Image = My.Resources.Resources.stampa_rilievo_24
        btnRisultati.Image = My.Resources.Resources.tabella_24
        btnRelazione.Image = My.Resources.Resources.stampa_relazione

        SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip With {
                .DefaultFont = New Font("Segoe UI", 10.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte)),
                .LicenseKey = "YOUR-SUPERTOOLTIP-LICENSE-KEY"
            }
        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, btnCalcolo, btnCalcolo.Text, My.Resources.Avvia_il_calcolo_del_progetto_0, Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, btnEsporta, btnEsporta.Text, "Esporta la tabella corrente", Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, btnProfiliUso, btnProfiliUso.Text, "Mostra i profili d'uso delle zone climatizzate", Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, btnStampa, btnStampa.Text, "Stampa la visualizzazione corrente", Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, btnRisultati, btnRisultati.Text, "Mostra i risultati approfonditi del calcolo", Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, btnRelazione, btnRelazione.Text, "Compila la relazione di calcolo dinamico", Nothing)

    End Sub
    ''' <summary>
    ''' Builds the results control only once: a second call finds the field set and returns without
    ''' adding another copy. Load calls it, and every other handler here relies on the field not
    ''' being Nothing.
    ''' </summary>
    Private Sub Controlli_Istanzia_RISULTATI_DINAMICO()

        On Error Resume Next

        If ctrRisultati_MotoreOrario1 Is Nothing Then
            ctrRisultati_MotoreOrario1 = New ctrRisultati_MotoreOrario

        Else
            Exit Sub
        End If


        Me.ctrRisultati_MotoreOrario1.Location = New System.Drawing.Point(0, 0)
        Me.ctrRisultati_MotoreOrario1.Name = "ctrRisultati_MotoreOrario1"

        Me.ctrRisultati_MotoreOrario1.Dock = DockStyle.Fill


        Me.ctrRisultati_MotoreOrario1.TabIndex = 0
        Me.Controls.Add(ctrRisultati_MotoreOrario1)
        ' Puts the filled control at the top of the z-order, so it is drawn over the form's other
        ' controls.
        ctrRisultati_MotoreOrario1.BringToFront()
    End Sub
    ''' <summary>
    ''' Asks the control whether the current view can print. There is no On Error here, so an
    ''' exception from Stampa reaches the caller.
    ''' </summary>
    Private Sub Orario_Stampa()
        If ctrRisultati_MotoreOrario1.hasStampa() Then
            ctrRisultati_MotoreOrario1.Stampa()
        Else
            MsgBox("Funzione non disponibile per la visualizzazione scelta", MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
    End Sub
    Private Sub Orario_Esporta()
        If ctrRisultati_MotoreOrario1.hasEsporta() Then
            ctrRisultati_MotoreOrario1.Esporta()
        Else
            MsgBox("Funzione non disponibile per la visualizzazione scelta", MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
    End Sub
    ''' <summary>
    ''' Writes zone and probe as "zone|probe" to a fixed temp file. For example, zone Z1 and probe
    ''' S3 give "Z1|S3".
    ''' </summary>
    Private Sub SalvaStato()

        ' prendere ultima zona e ultima sonda
        On Error Resume Next
        Dim sPratica As String = Path.Combine(ClGlobal.folderTemp, "dinamico_last.txt")
        If System.IO.File.Exists(sPratica) Then System.IO.File.Delete(sPratica)

        Dim st As String = ctrRisultati_MotoreOrario1.UltimaZona
        st &= "|"
        st &= ctrRisultati_MotoreOrario1.UltimaSonda

        System.IO.File.WriteAllText(sPratica, st)

    End Sub
    Private Sub CaricaStato()

        ' prendere ultima zona e ultima sonda
        On Error Resume Next
        Dim sPratica As String = Path.Combine(ClGlobal.folderTemp, "dinamico_last.txt")
        If System.IO.File.Exists(sPratica) = False Then Exit Sub

        Dim st As String = System.IO.File.ReadAllText(sPratica)

        ' Splits on "|". If the text has no "|", index 1 raises an error, and On Error Resume Next
        ' then leaves UltimaSonda unchanged.
        ctrRisultati_MotoreOrario1.UltimaZona = st.Split("|")(0)
        ctrRisultati_MotoreOrario1.UltimaSonda = st.Split("|")(1)
    End Sub

    Private Sub frmMotoreOraio_Calcolo_Load(sender As Object, e As EventArgs) Handles Me.Load

        Controlli_Istanzia_RISULTATI_DINAMICO()

    End Sub
    Private Sub frmMotoreOrario_Calcolo_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        On Error Resume Next
        ctrRisultati_MotoreOrario1.NoPrintOrExport = True

        ctrRisultati_MotoreOrario1.New_Load()

        ' Restores the saved state after New_Load. DoEvents lets pending window messages run
        ' before the restored zone decides whether a refresh follows.
        CaricaStato()
        Application.DoEvents()

        ' Refreshes only when a zone was restored. An empty zone, from a missing file or an empty
        ' first field, skips the refresh.
        If ctrRisultati_MotoreOrario1.UltimaZona <> "" Then
            ctrRisultati_MotoreOrario1.CtrMotoreOrario_Calcolo1.AggiornaNewLoad2()
        End If


    End Sub
    Private Sub butStampe_AnalisiDinamica_Click(sender As Object, e As EventArgs) Handles btnRelazione.Click
        ctrRisultati_MotoreOrario1.Relazione()
    End Sub

    Private Sub btnCalcolo_CalcoloOrario1_Click(sender As Object, e As EventArgs) Handles btnRisultati.Click


        On Error Resume Next

        ctrRisultati_MotoreOrario1.Risultati()

    End Sub
    Private Sub btnCalcolo_Click(sender As Object, e As EventArgs) Handles btnCalcolo.Click

        ' The flag is set only when Orario_Calcolo returns True; the CalcoloTerminato handler at
        ' the end of the class clears it.
        If ctrRisultati_MotoreOrario1.Orario_Calcolo() Then
            pCalcoloInCorso = True
        End If

    End Sub
    Private Sub btnProfiliUso_Click(sender As Object, e As EventArgs) Handles btnProfiliUso.Click

        On Error Resume Next

        ' Zero, or any negative count, blocks the profile window, since a profile needs at least
        ' one heated zone.
        If ClGlobal.prog.IstanzaProprieta.gb_numZone <= 0 Then
            MsgBox("Per definire un profilo d'uso è necessario modellare almeno una zona riscaldata.", MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        Dim F As New frmMotoreOrario_Zone
        F.GuidDiagnosi = ""
        F.New_Load()
        ' Modal: the calling window waits here until the profile window is closed.
        F.ShowDialog()

    End Sub
    Private Sub btnStampa_Click(sender As Object, e As EventArgs) Handles btnStampa.Click
        Orario_Stampa()
    End Sub
    Private Sub btnEsporta_Click(sender As Object, e As EventArgs) Handles btnEsporta.Click
        Orario_Esporta()
    End Sub

    Private Sub frmMotoreOrario_Calcolo_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        ' While a calculation runs, "No" cancels the close and returns before SalvaStato, so
        ' nothing is saved. "Yes" interrupts the calculation first.
        If pCalcoloInCorso = True Then
            If MsgBox("Verrà interrotto il calcolo. Procedo?", vbQuestion + vbYesNo) = vbNo Then
                e.Cancel = True
                Exit Sub
            Else
                ctrRisultati_MotoreOrario1.interrompiCalcolo()
                Application.DoEvents()
            End If
        End If
        ' Runs on every close that was not cancelled, whether or not a calculation was running.
        SalvaStato()

    End Sub

    ''' <summary>
    ''' Raised by the control when its calculation ends, so a later close does not ask again.
    ''' </summary>
    Private Sub ctrRisultati_MotoreOrario1_Orario_CalcoloTerminato(sender As Object, e As EventArgs) Handles ctrRisultati_MotoreOrario1.Orario_CalcoloTerminato
        pCalcoloInCorso = False
    End Sub
End Class
