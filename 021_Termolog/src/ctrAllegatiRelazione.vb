' Mirrors the print-selection flags held on the global prog object into a set of check boxes, lets
' the user change them, and writes them back to prog when the caller invokes
' Salva_Dati_DiProgetto. Most sections have a general box and an "Int" counterpart; the
' CheckedChanged handlers keep each pair mutually exclusive. Disabling a general box also clears
' it. The "all", "none" and "intervention only" labels set many boxes at once, so those same
' handlers fire along the way. QuantiAllegati counts the selected sections plus the file paths the
' user has added to ListBox1, so it only reflects the on-screen state.
#Region "Imports"

Imports TERMOLOG.Strumenti.Strumenti
Imports TERMOLOG.Strumenti.gestioneTXT
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.ClCoreStrutture
Imports TERMOLOG.Archivi.ClVetro
Imports TERMOLOG.Archivi.ClStratigrafia
Imports TERMOLOG.Archivi.ClTipiVano

#End Region

Public Class ctrAllegatiRelazione


    Public modificato As Boolean


    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        modificato = False

        chkRelEn_Isolamento.Checked = prog.L10_stampa_Isolamento
        ' The U check always starts on, as clStampaIsolamento also sets it for the new print; the
        ' distribution details start from the value the project saved.
        chkRelEn_IsolamentoMostraVerificaU.Checked = True
        chkRelEn_DettagliIsolamentoDistribuzione.Checked = prog.L10_stampa_DettagliIsolamentoDistribuzione
        ' This is set before VerificheOpache because its CheckedChanged handler decides whether
        ' VerificheOpache is enabled.
        chkRelEn_StruttureOpache.Checked = prog.L10_stampa_StruttureOpache
        ' One box stands for four saved flags and is on if any of them is set. Saving writes the
        ' same value to all four, so a project with only OpacheVerificaTrasmittanza True comes
        ' back with all four True after one save.
        chkRelEn_VerificheOpache.Checked = (prog.L10_stampa_OpacheStratigrafia OrElse prog.L10_stampa_OpacheVerificaTrasmittanza OrElse prog.L10_stampa_OpacheVerificaTermoigrometrica) OrElse prog.L10_stampa_OpacheVerificaInerziaTermica
        chkRelEn_PavimentiSuTerreno.Checked = prog.L10_stampa_PavimentiSuTerreno
        chkRelEn_Finestre.Checked = prog.L10_stampa_Finestre
        chkRelEn_Vetri.Checked = prog.L10_stampa_Vetri
        ChkPonti.Checked = prog.L10_stampa_Ponti
        ChkPontiFEM.Checked = prog.L10_stampa_PontiFEM
        chkRelEn_StruttureOpacheInt.Checked = prog.L10_stampa_StruttureOpacheInt
        chkRelEn_FinestreInt.Checked = prog.L10_stampa_FinestreInt
        chkRelEn_VetriInt.Checked = prog.L10_stampa_VetriInt
        ChkPontiInt.Checked = prog.L10_stampa_PontiInt
        chkRelEn_PavimentiSuTerrenoInt.Checked = prog.L10_stampa_PavimentiSuTerrenoInt
        ChkPontiFemInt.Checked = prog.L10_stampa_PontiFEMInt

        ButtonStyle.ForeColor = Color.FromArgb(83, 129, 53)
        ButtonStyle.AutoSize = True
        FontDialog1.ShowColor = True
        ' The style button and font dialog font depend on the region flag: Calibri 10 for
        ' Lombardia, Arial 8 for Emilia-Romagna, Arial 10 otherwise, always bold and underlined.
        If prog.IsLombardia Then
            FontDialog1.Font = New Font("Calibri", 10, FontStyle.Bold Or FontStyle.Underline)
            ButtonStyle.Font = New Font("Calibri", 10, FontStyle.Bold Or FontStyle.Underline)
        Else
            If prog.IsEmiliaRomagna Then
                FontDialog1.Font = New Font("Arial", 8, FontStyle.Bold Or FontStyle.Underline)
                ButtonStyle.Font = New Font("Arial", 8, FontStyle.Bold Or FontStyle.Underline)
            Else
                FontDialog1.Font = New Font("Arial", 10, FontStyle.Bold Or FontStyle.Underline)
                ButtonStyle.Font = New Font("Arial", 10, FontStyle.Bold Or FontStyle.Underline)

            End If

        End If

    End Sub


    ''' <summary>
    ''' Clears every general and Int box but leaves chkRelEn_IsolamentoMostraVerificaU as it is; the
    ''' Word documents in ListBox1 are also kept.
    ''' </summary>
    Private Sub lblniente_Click(sender As Object, e As EventArgs) Handles lblniente.Click

        ' With Resume Next, an error on one box does not stop the remaining boxes from being
        ' cleared.
        On Error Resume Next

        ChkPonti.Checked = False
        ChkPontiFEM.Checked = False
        chkRelEn_DettagliIsolamentoDistribuzione.Checked = False
        chkRelEn_Finestre.Checked = False
        chkRelEn_Isolamento.Checked = False
        chkRelEn_StruttureOpache.Checked = False
        chkRelEn_VerificheOpache.Checked = False
        chkRelEn_Vetri.Checked = False
        chkRelEn_PavimentiSuTerreno.Checked = False
        ChkPontiInt.Checked = False
        ChkPontiFemInt.Checked = False
        chkRelEn_FinestreInt.Checked = False
        chkRelEn_StruttureOpacheInt.Checked = False
        chkRelEn_VetriInt.Checked = False
        chkRelEn_PavimentiSuTerrenoInt.Checked = False
    End Sub



    ''' <summary>
    ''' Checks only the general boxes that are enabled; each one checked clears its Int counterpart
    ''' through its handler. DettagliIsolamentoDistribuzione is not touched here.
    ''' </summary>
    Private Sub lbltutto_Click(sender As Object, e As EventArgs) Handles lbltutto.Click

        On Error Resume Next
        If ChkPonti.Enabled Then
            ChkPonti.Checked = True
        End If
        If ChkPontiFEM.Enabled() Then
            ChkPontiFEM.Checked = True
        End If
        If chkRelEn_Finestre.Enabled Then
            chkRelEn_Finestre.Checked = True
        End If
        If chkRelEn_Isolamento.Enabled Then
            chkRelEn_Isolamento.Checked = True
        End If
        If chkRelEn_StruttureOpache.Enabled = True Then
            chkRelEn_StruttureOpache.Checked = True
        End If

        ' This comes after StruttureOpache on purpose: checking StruttureOpache first enables
        ' VerificheOpache, so this test can pass.
        If chkRelEn_VerificheOpache.Enabled Then
            chkRelEn_VerificheOpache.Checked = True
        End If
        If chkRelEn_Vetri.Enabled Then
            chkRelEn_Vetri.Checked = True
        End If
        If chkRelEn_PavimentiSuTerreno.Enabled Then
            chkRelEn_PavimentiSuTerreno.Checked = True
        End If
    End Sub

    Private Sub lblSoloIntervento_Click(sender As Object, e As EventArgs) Handles lblSoloIntervento.Click

        On Error Resume Next

        If ChkPontiInt.Enabled Then
            ChkPontiInt.Checked = True
        End If
        If ChkPontiFemInt.Enabled Then
            ChkPontiFemInt.Checked = True
        End If
        If chkRelEn_FinestreInt.Enabled Then
            chkRelEn_FinestreInt.Checked = True
        End If

        If chkRelEn_StruttureOpacheInt.Enabled Then
            chkRelEn_StruttureOpacheInt.Checked = True
        End If

        If chkRelEn_VerificheOpache.Enabled Then
            chkRelEn_VerificheOpache.Checked = True
        End If
        If chkRelEn_VetriInt.Enabled Then
            chkRelEn_VetriInt.Checked = True
        End If
        If chkRelEn_PavimentiSuTerrenoInt.Enabled Then
            chkRelEn_PavimentiSuTerrenoInt.Checked = True
        End If
    End Sub


    ''' <summary>
    ''' Caller-invoked; nothing reaches prog until this runs. It also stamps the last-modified date
    ''' with today.
    ''' </summary>
    Public Sub Salva_Dati_DiProgetto()

        On Error Resume Next

        With prog
            .DataUltimaModifica = Today.Date
            .L10_stampa_Isolamento = chkRelEn_Isolamento.Checked
            .L10_stampa_IsolamentoMostraVerificaU = chkRelEn_IsolamentoMostraVerificaU.Checked
            .L10_stampa_StruttureOpache = chkRelEn_StruttureOpache.Checked
            .L10_stampa_DettagliIsolamentoDistribuzione = chkRelEn_DettagliIsolamentoDistribuzione.Checked
            ' The single VerificheOpache box drives all four opaque-structure print flags.
            .L10_stampa_OpacheStratigrafia = chkRelEn_VerificheOpache.Checked
            .L10_stampa_OpacheVerificaTrasmittanza = chkRelEn_VerificheOpache.Checked
            .L10_stampa_OpacheVerificaTermoigrometrica = chkRelEn_VerificheOpache.Checked
            .L10_stampa_OpacheVerificaInerziaTermica = chkRelEn_VerificheOpache.Checked
            .L10_stampa_PavimentiSuTerreno = chkRelEn_PavimentiSuTerreno.Checked
            .L10_stampa_Finestre = chkRelEn_Finestre.Checked
            .L10_stampa_Vetri = chkRelEn_Vetri.Checked
            .L10_stampa_Ponti = ChkPonti.Checked
            .L10_stampa_PontiFEM = ChkPontiFEM.Checked
            .L10_stampa_StruttureOpacheInt = chkRelEn_StruttureOpacheInt.Checked
            .L10_stampa_FinestreInt = chkRelEn_FinestreInt.Checked
            .L10_stampa_VetriInt = chkRelEn_VetriInt.Checked
            .L10_stampa_PontiInt = ChkPontiInt.Checked
            .L10_stampa_PontiFEMInt = ChkPontiFemInt.Checked
            .L10_stampa_PavimentiSuTerrenoInt = chkRelEn_PavimentiSuTerrenoInt.Checked
        End With

    End Sub


    ''' <summary>
    ''' Each general/Int pair counts once, since either box means the section is printed.
    ''' DettagliIsolamentoDistribuzione and Isolamento count separately; VerificheOpache and
    ''' IsolamentoMostraVerificaU add nothing. Example: Isolamento, VetriInt and two listed
    ''' documents give 1 + 1 + 2 = 4.
    ''' </summary>
    Public Function QuantiAllegati() As Integer
        On Error Resume Next
        QuantiAllegati = 0
        If chkRelEn_DettagliIsolamentoDistribuzione.Checked Then
            QuantiAllegati = QuantiAllegati + 1
        End If
        If chkRelEn_Isolamento.Checked Then
            QuantiAllegati = QuantiAllegati + 1
        End If
        If chkRelEn_Finestre.Checked OrElse chkRelEn_FinestreInt.Checked Then
            QuantiAllegati = QuantiAllegati + 1
        End If

        If ChkPonti.Checked OrElse ChkPontiInt.Checked Then
            QuantiAllegati = QuantiAllegati + 1
        End If

        If ChkPontiFEM.Checked OrElse ChkPontiFemInt.Checked Then
            QuantiAllegati = QuantiAllegati + 1
        End If
        If chkRelEn_PavimentiSuTerreno.Checked OrElse chkRelEn_PavimentiSuTerrenoInt.Checked Then
            QuantiAllegati = QuantiAllegati + 1
        End If
        If chkRelEn_StruttureOpache.Checked OrElse chkRelEn_StruttureOpacheInt.Checked Then
            QuantiAllegati = QuantiAllegati + 1
        End If
        If chkRelEn_Vetri.Checked OrElse chkRelEn_VetriInt.Checked Then
            QuantiAllegati = QuantiAllegati + 1
        End If
        ' Each path in ListBox1 adds one; the list holds only the strings added by ButtonX1_Click.
        For Each s As String In ListBox1.Items
            QuantiAllegati = QuantiAllegati + 1
        Next
    End Function

    ''' <summary>
    ''' Shows the print style dialog modally through the form's default instance.
    ''' </summary>
    Private Sub ButtonStyle_Click_1(sender As Object, e As EventArgs) Handles ButtonStyle.Click

        On Error Resume Next
        Dim f As New frmStileStampa
        frmStileStampa.ShowDialog()
    End Sub

    ''' <summary>
    ''' Shared by the general boxes listed; a box that becomes disabled is also unchecked, so a
    ''' hidden choice cannot be printed or counted. The Int boxes are not in this list.
    ''' </summary>
    Private Sub chkRelEn_Isolamento_EnabledChanged(sender As Object, e As EventArgs) Handles chkRelEn_Vetri.EnabledChanged, chkRelEn_Isolamento.EnabledChanged, chkRelEn_Finestre.EnabledChanged, chkRelEn_DettagliIsolamentoDistribuzione.EnabledChanged, chkRelEn_IsolamentoMostraVerificaU.EnabledChanged, chkRelEn_VerificheOpache.EnabledChanged, ChkPonti.EnabledChanged, chkRelEn_StruttureOpache.EnabledChanged, chkRelEn_PavimentiSuTerreno.EnabledChanged

        On Error Resume Next
        ' The sender must be a DevComponents CheckBoxX for the cast to work.
        If CType(sender, Control).Enabled = False Then CType(sender, DevComponents.DotNetBar.Controls.CheckBoxX).Checked = False
    End Sub

    ''' <summary>
    ''' Lets the user pick a Word-compatible file starting in My Documents and appends its full path
    ''' to ListBox1. Cancelling leaves the list unchanged, and the same path can be added more than
    ''' once, each copy counting in QuantiAllegati.
    ''' </summary>
    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click

        ' allegati word
        On Error Resume Next
        Dim MYOUT As String = " "
        Dim OFD As New OpenFileDialog
        OFD.Title = My.Resources.Seleziona_il_documento_da_inse
        OFD.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        Dim stringa As String = ""
        stringa = My.Resources.Documento_compatibile_con_Word1
        OFD.Filter = stringa
        If OFD.ShowDialog = Windows.Forms.DialogResult.OK Then
            MYOUT = OFD.FileName
            ListBox1.Items.Add(MYOUT)
        End If
    End Sub

    ''' <summary>
    ''' Removes the currently selected path, which lowers QuantiAllegati by one.
    ''' </summary>
    Private Sub ButtonX2_Click(sender As Object, e As EventArgs) Handles ButtonX2.Click

        On Error Resume Next
        ListBox1.Items.Remove(ListBox1.SelectedItem)
    End Sub

    ''' <summary>
    ''' VerificheOpache stays enabled only while StruttureOpache is checked. Unchecking
    ''' StruttureOpache disables it and, through the EnabledChanged handler, clears it. sender is
    ''' used late-bound here and in the handlers below.
    ''' </summary>
    Private Sub chkRelEn_StruttureOpache_CheckedChanged(sender As Object, e As EventArgs) Handles chkRelEn_StruttureOpache.CheckedChanged

        On Error Resume Next
        chkRelEn_VerificheOpache.Enabled = sender.Checked
        If sender.checked Then chkRelEn_StruttureOpacheInt.Checked = False
    End Sub

    ''' <summary>
    ''' Pair rule: checking the general box clears its Int twin. The twin's handler then sees an
    ''' unchecked sender and does nothing, so the two handlers do not loop.
    ''' </summary>
    Private Sub chkRelEn_Finestre_CheckedChanged(sender As Object, e As EventArgs) Handles chkRelEn_Finestre.CheckedChanged

        If sender.checked Then chkRelEn_FinestreInt.Checked = False
    End Sub

    ''' <summary>
    ''' Same pair rule for the glass section.
    ''' </summary>
    Private Sub chkRelEn_Vetri_CheckedChanged(sender As Object, e As EventArgs) Handles chkRelEn_Vetri.CheckedChanged

        If sender.checked Then chkRelEn_VetriInt.Checked = False
    End Sub

    ''' <summary>
    ''' Same pair rule for ChkPonti and ChkPontiInt.
    ''' </summary>
    Private Sub ChkPonti_CheckedChanged(sender As Object, e As EventArgs) Handles ChkPonti.CheckedChanged

        If sender.checked Then ChkPontiInt.Checked = False
    End Sub

    ''' <summary>
    ''' Same pair rule for the FEM pair; QuantiAllegati counts this pair as one section.
    ''' </summary>
    Private Sub ChkPontiFEM_CheckedChanged(sender As Object, e As EventArgs) Handles ChkPontiFEM.CheckedChanged

        If sender.checked Then ChkPontiFemInt.Checked = False
    End Sub

    ''' <summary>
    ''' Same pair rule for floors on ground.
    ''' </summary>
    Private Sub chkRelEn_PavimentiSuTerreno_CheckedChanged(sender As Object, e As EventArgs) Handles chkRelEn_PavimentiSuTerreno.CheckedChanged

        If sender.checked Then chkRelEn_PavimentiSuTerrenoInt.Checked = False
    End Sub

    ''' <summary>
    ''' Clearing StruttureOpache from here also runs its handler, which disables and clears
    ''' VerificheOpache.
    ''' </summary>
    Private Sub chkRelEn_StruttureOpacheInt_CheckedChanged(sender As Object, e As EventArgs) Handles chkRelEn_StruttureOpacheInt.CheckedChanged

        If sender.checked Then chkRelEn_StruttureOpache.Checked = False
    End Sub

    ''' <summary>
    ''' Int side of the windows pair: checking it clears the general box.
    ''' </summary>
    Private Sub chkRelEn_FinestreInt_CheckedChanged(sender As Object, e As EventArgs) Handles chkRelEn_FinestreInt.CheckedChanged

        If sender.checked Then chkRelEn_Finestre.Checked = False
    End Sub

    Private Sub chkRelEn_VetriInt_CheckedChanged(sender As Object, e As EventArgs) Handles chkRelEn_VetriInt.CheckedChanged

        If sender.checked Then chkRelEn_Vetri.Checked = False
    End Sub

    ''' <summary>
    ''' Int side of the Ponti pair.
    ''' </summary>
    Private Sub ChkPontiInt_CheckedChanged(sender As Object, e As EventArgs) Handles ChkPontiInt.CheckedChanged

        If sender.checked Then ChkPonti.Checked = False
    End Sub


    ''' <summary>
    ''' Int side of the FEM pair.
    ''' </summary>
    Private Sub ChkPontiFEMInt_CheckedChanged(sender As Object, e As EventArgs) Handles ChkPontiFemInt.CheckedChanged

        If sender.checked Then ChkPontiFEM.Checked = False
    End Sub

    ''' <summary>
    ''' Int side of the floors-on-ground pair: checking it clears the general box.
    ''' </summary>
    Private Sub chkRelEn_PavimentiSuTerrenoInt_CheckedChanged(sender As Object, e As EventArgs) Handles chkRelEn_PavimentiSuTerrenoInt.CheckedChanged

        If sender.checked Then chkRelEn_PavimentiSuTerreno.Checked = False
    End Sub
End Class
