' Shows the results of a fire load calculation as a wizard page. Init sets up labels, units and
' separator lines. New_Load runs Calcola on the CaricoIncendio object set by the host, reloads
' each field control, then copies the computed values into fields marked Precompilato, so
' CaricoIncendio must be assigned before New_Load. The print button builds a document from the
' same object, opens a temporary copy, can register a second copy as a report attachment, then
' deletes the generated file. Registra returns True without reading the fields back.
Imports System.ComponentModel
Imports LOGICAL_Strumenti

Public Class ctrCaricoIncendioRisultati : Inherits UserControl : Implements RensaTra.Wizard.IWizardable

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property CaricoIncendio As TERMOLOG.Archivi.Antincendio.CaricoIncendio = Nothing

    Public ReadOnly Property Descrizione As String Implements RensaTra.Wizard.IWizardable.Descrizione
        Get
            Return "Determina il carico di incendio specifico totale qf,d tot e la classe dell'ambiente"
        End Get
    End Property

    Public ReadOnly Property Titolo As String Implements RensaTra.Wizard.IWizardable.Titolo
        Get
            Return "Risultati di calcolo"
        End Get
    End Property

    Public Overloads Sub Init() Implements RensaTra.Wizard.IWizardable.Init
        'SETTAGGIO CONTROLLI
        lblIntermedi.Testo = "Dati intermedi"

        lineIntermedi.Thickness = 3
        lineIntermedi.ForeColor = clGlobal.Colori.Programma_SCURISSIMO
        lineIntermedi.LineAlignment = DevComponents.DotNetBar.eItemAlignment.Near
        lineIntermedi.Dock = DockStyle.Fill
        lineIntermedi.TabStop = False

        txtdelta_q1.Testo = "δq1"
        txtdelta_q1.Precompilato = True
        txtdelta_q2.Testo = "δq2"
        txtdelta_q2.Precompilato = True
        txtdelta_qn.Testo = "δqn"
        txtdelta_qn.Precompilato = True
        txtqf.Testo = "qf"
        txtqf.UnitàDiMisura = "MJ/mq"
        txtqf.Precompilato = True
        txtqf_d.Testo = "qf,d"
        txtqf_d.UnitàDiMisura = "MJ/mq"
        txtqf_d.Precompilato = True

        lblLegno.Testo = "Strutture in legno"

        lineLegno.Thickness = 3
        lineLegno.ForeColor = clGlobal.Colori.Programma_SCURISSIMO
        lineLegno.LineAlignment = DevComponents.DotNetBar.eItemAlignment.Near
        lineLegno.Dock = DockStyle.Fill
        lineLegno.TabStop = False

        txtCarbonizzazione.Testo = "Carbonizzazione"
        txtCarbonizzazione.UnitàDiMisura = "mm/min"
        txtCarbonizzazione.Precompilato = True

        txtTempo.Testo = "Tempo"
        txtTempo.UnitàDiMisura = "min"
        txtTempo.Precompilato = True

        txtPeso.Testo = "Peso totale"
        txtPeso.UnitàDiMisura = "kg"
        txtPeso.Precompilato = True

        txtqf_tot.Testo = "qf tot"
        txtqf_tot.UnitàDiMisura = "MJ/mq"
        txtqf_tot.Precompilato = True

        lblOutput.Testo = "Dati output"

        lineOutput.Thickness = 3
        lineOutput.ForeColor = clGlobal.Colori.Programma_SCURISSIMO
        lineOutput.LineAlignment = DevComponents.DotNetBar.eItemAlignment.Near
        lineOutput.Dock = DockStyle.Fill
        lineOutput.TabStop = False

        txtqf_d_tot.Testo = "qf,d tot"
        txtqf_d_tot.UnitàDiMisura = "MJ/mq"
        txtqf_d_tot.Precompilato = True

        cmbClasseREI.Testo = "Classe dell'ambiente"
        ' The combo's choices come from this enum type, so ClasseREI written in
        ' ScriviCampiNelControllo is matched against these values.
        cmbClasseREI.FillCombo(GetType(TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_5_2_old.TIPO_REQUISITO_REI_old))
        cmbClasseREI.Precompilato = True

        btnStampa.Font = New Drawing.Font("arial", 14)
        btnStampa.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        btnStampa.FocusCuesEnabled = False

    End Sub

    Public Sub New_Load() Implements RensaTra.Wizard.IWizardable.New_Load

        ' Calcola runs first so that derived values such as qf_d_tot and ClasseREI are current
        ' before any field is filled.
        CaricoIncendio.Calcola()

        txtdelta_q1.New_Load()
        txtdelta_q2.New_Load()
        txtdelta_qn.New_Load()
        txtqf.New_Load()
        txtCarbonizzazione.New_Load()
        txtTempo.New_Load()
        txtPeso.New_Load()
        txtqf_tot.New_Load()
        txtqf_d.New_Load()
        txtqf_d_tot.New_Load()
        cmbClasseREI.New_Load()

        ' Button appearance is set again on every load, with the same values used in Init.
        btnStampa.Font = New Drawing.Font("arial", 14)
        btnStampa.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat

        ScriviCampiNelControllo()
    End Sub

    Public Property Skip As Boolean Implements RensaTra.Wizard.IWizardable.Skip

    ''' <summary>
    ''' Nothing on this page is editable input, so no validation or saving takes place.
    ''' </summary>
    Public Function Registra() As Boolean Implements RensaTra.Wizard.IWizardable.Registra

        Return True

    End Function


    Private Sub ScriviCampiNelControllo()
        ' A failing assignment skips only that field; the remaining fields are still written.
        On Error Resume Next
        With CaricoIncendio
            txtdelta_q1.Value = .delta_q1
            txtdelta_q2.Value = .delta_q2
            txtdelta_qn.Value = .delta_qn
            txtqf.Value = .qf
            txtqf_d.Value = .qf_d
            txtCarbonizzazione.Value = .Carbonizzazione
            txtTempo.Value = .Tempo
            txtPeso.Value = .Peso
            txtqf_tot.Value = .qf_tot
            txtqf_d_tot.Value = .qf_d_tot
            cmbClasseREI.SelectedValue = .ClasseREI
        End With
    End Sub

    Public Sub Help() Implements RensaTra.Wizard.IWizardable.Help

    End Sub

    Public Sub Stampa()
        Try
            ' When CheckDemo returns True, no document is produced; the Finally block still resets
            ' the cursor.
            If clPratica.CheckDemo() Then Return
            Me.Cursor = Cursors.WaitCursor

            ' An empty path or a missing file makes the method end silently.
            Dim Path As String = LoggerAntincendio.LoggerAntincendio.CompilaCaricoIncendio(CaricoIncendio)

            If Not String.IsNullOrEmpty(Path) Then

                If IO.File.Exists(Path) Then

                    ' Opening a temporary copy instead of the generated file lets the generated
                    ' file be deleted at the end.
                    Dim pathTemp As String = Programma.FileName.NomeFileTemporaneo(IO.Path.GetFileName(Path))
                    IO.File.Copy(Path, pathTemp, True)
                    TERMOLOG.Archivi.StampaGenerica.ApriFile(pathTemp)
                    If LOGICAL_ControlliBase.Helper.LogicalMessageBox.LogicalMessageBox.Show_Domanda("Vuoi aggiungere il calcolo del carico d'incendio agli allegati della relazione?") = DialogResult.Yes Then

                        ' A second copy goes into the attachments temporary folder under the same
                        ' file name, because the attachment's Link stores only the file name, not
                        ' the full path.
                        pathTemp = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Temp_Allegati(TERMOLOG.Archivi.ClGlobal.folderTemp),
                                                          IO.Path.GetFileName(Path))
                        IO.File.Copy(Path, pathTemp, True)

                        Dim allegatoRelazione As New TERMOLOG.Archivi.Antincendio.Allegato
                        allegatoRelazione.Nome = "Carico incendio"
                        allegatoRelazione.Obbligatorio = False
                        allegatoRelazione.Allegato = True
                        ' Taking the current highest order plus one places the new attachment
                        ' after all existing ones, e.g. 4 existing up to order 4 gives 5.
                        allegatoRelazione.Ordine = TERMOLOG.Archivi.Antincendio.HelperAntincendio.TrovaMaxOrdineAllegati + 1
                        allegatoRelazione.Link = IO.Path.GetFileName(pathTemp)
                        allegatoRelazione.Stampa = True
                        allegatoRelazione.WriteOnDB()
                    End If
                    ' The generated file is deleted whether or not the user answered Yes; the
                    ' copies made above are left in place.
                    IO.File.Delete(Path)
                End If
            End If
        Catch ex As Exception
            ' Errors are only logged, with no message to the user.
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try


    End Sub

    Private Sub btnStampa_Click(sender As Object, e As EventArgs) Handles btnStampa.Click
        ' The click simply delegates to Stampa, which is also public for other callers.
        Stampa()

    End Sub
End Class
