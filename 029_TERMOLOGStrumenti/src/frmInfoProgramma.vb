Imports Microsoft.Win32
Imports System.IO
Imports DevComponents.DotNetBar.Controls
Imports System.Diagnostics.Process


Public Class frmInfoProgramma
    Inherits RensaTra.LogicalForm
    Private _IstanzaAbilitazione32 As New Obrerel.Abilitazione32.ClAbilitazione32(False, False)

    Private p_Demo As Boolean
    Private p_Prova As Boolean

    Public Property Demo As Boolean
        Get
            Return p_Demo
        End Get
        Set(value As Boolean)
            p_Demo = value
        End Set
    End Property

    Public Property Prova As Boolean
        Get
            Return p_Prova
        End Get
        Set(value As Boolean)
            p_Prova = value
        End Set
    End Property

    Private pFatto As Boolean

    Sub New(ByVal nomeProgramma As String, versioneinprova As Boolean)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Label1.Text = nomeProgramma
        Text = My.Resources.Informazioni_sul_programma
        LinkLabel4.Visible = True
    End Sub

    Private Sub frmSisInfo_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Mostra runs before On Error Resume Next, so its errors are not suppressed here.
        Call Mostra()

        On Error Resume Next
        Dim Errore As Boolean
        Dim ErroreUAC As String = ""
        Dim ErroreReg As String = ""
        Dim ErroreFolder As String = ""

        If AdminCheck.Accesso_UAC() Then
            PictureBox1.Image = My.Resources.ok
        Else
            PictureBox1.Image = My.Resources.WarningHS
            ErroreUAC = My.Resources._Il_controllo_UAC_è_attivo_e_d

            Errore = True
        End If

        If Not AdminCheck.Accesso_Registry Then
            ErroreReg += My.Resources._Non_riesco_ad_accedere_alle_c
            PictureBox2.Image = My.Resources.WarningHS
            Errore = True
        Else
            PictureBox2.Image = My.Resources.ok
        End If

        If AdminCheck.Accesso_FolderInstallazione() Then
            PictureBox3.Image = My.Resources.ok
        Else
            PictureBox3.Image = My.Resources.WarningHS
            ErroreFolder += My.Resources._Non_riesco_ad_accedere_alla_c
            Errore = True
        End If

        If AdminCheck.isWin8 Then
            If AdminCheck.IsRunningAsAdmin Then
                Label10.Text = My.Resources.Programma_avviato_come_amminis
            Else
                Label10.Text = My.Resources.Programma_avviato_come_utente
            End If

        Else
            If AdminCheck.IsRunningAsAdmin Then
                Label10.Text = My.Resources.Utente_amministratore
            Else
                Label10.Text = My.Resources.Utente_senza_diritti_di_ammini
            End If
        End If

        ' Label7 and Label8 are shown only when at least one check failed.
        Label7.Visible = Errore
        ' Each message gets its own line only when it is not empty. For example, if UAC and folder
        ' fail, the result is UAC text, newline, folder text, newline.
        Dim tot As String = IIf(ErroreUAC <> "", ErroreUAC & vbNewLine, "") & IIf(ErroreReg <> "", ErroreReg & vbNewLine, "") & IIf(ErroreFolder <> "", ErroreFolder & vbNewLine, "")
        Label8.Text = tot
        Label8.Visible = Errore

        ' Same condition that sets the warning icon on PictureBox1, so the link appears only with
        ' that warning.
        LinkLabelUAC.Visible = Not AdminCheck.Accesso_UAC


    End Sub


    Private Sub LinkLabel6_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel6.LinkClicked
        On Error Resume Next
        ' Opens the PDF with whatever program is associated with the file type. Errors, such as a
        ' missing file, are ignored.
        Dim FileD As String = System.IO.Path.Combine(Programma.Folder_Tutorials(), "Installazione_Perfetta.pdf")

        Start(FileD)


    End Sub

    Private Sub LinkLabel5_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelUAC.LinkClicked
        On Error Resume Next
        Dim resp As String = MsgBox(My.Resources.Al_termine_della_procedura_ti_, vbQuestion + vbYesNo, My.Resources.Attenzione)
        ' Answering No leaves the registry unchanged.
        If resp = vbNo Then Exit Sub

        Start("C:\Windows\System32\cmd.exe /k %windir%\System32\reg.exe ADD HKLM\SOFTWARE\Microsoft\Windows\CurrentVersion\Policies\System /v EnableLUA /t REG_DWORD /d 0 /f")
    End Sub


    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next

        Dim StartInfo As New ProcessStartInfo
        StartInfo.CreateNoWindow = False
        StartInfo.Arguments = "www.softhouse.example"
        StartInfo.FileName = "IExplore.exe"
        StartInfo.WindowStyle = ProcessWindowStyle.Maximized
        Dim R As Process = Start(StartInfo)

    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        On Error Resume Next
        Start("mailto:staff@softhouse.example")

    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        ' When Abilitazione.Licenza returns True, the whole application exits, not just this
        ' window.
        If Abilitazione.Licenza Then Application.Exit()
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Lets the newly selected page paint before MostraInfoSistema blocks the UI thread.
        System.Windows.Forms.Application.DoEvents()

        ' Builds the system report only the first time the second tab is selected, because the
        ' checks and hardware queries are slow; pFatto stays True for the life of the form.
        If TabControl1.SelectedIndex = 1 And Not pFatto Then
            pFatto = True
            MostraInfoSistema()
        End If

    End Sub

    Private Sub LinkLabel4_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        On Error Resume Next
        Dim url As String = "http://localhost:1947/_int_/devices.html"
        Diagnostics.Process.Start(url)

    End Sub


    Private Sub Mostra()
        Dim Versione As String
        ' The version suffix is read from the Autoupdate folder under Documents. Without that file
        ' it falls back to "1".
        If File.Exists(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\" & Programma.Folder_My(False) & "\Autoupdate\VersioneAggiornamento.txt") Then
            Versione = File.ReadAllText(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\" & Programma.Folder_My(False) & "\Autoupdate\VersioneAggiornamento.txt")
        Else
            Versione = "1"
        End If

        Label1.Text = Programma.NomeProgrammaEnh("")
        ' Replace is case-sensitive, so only the exact upper-case name gets the mark.
        Label1.Text = Label1.Text.Replace("TERMOLOG", "TERMOLOG®")

        If Programma.IsProva Then
            ' A trial copy shows no holder, address or serial.
            lblVersione.Text = My.Resources.Versione_2017 & Versione & My.Resources._in_prova
            lblNome.Text = ""
            lblIndirizzo.Text = ""
            lblSerie.Text = ""
        Else
            ' This trial suffix depends on the Prova property set by the caller, not on
            ' Programma.IsProva.
            lblVersione.Text = Programma.AnnoProgramma().ToString & "." & Versione & IIf(p_Prova, My.Resources._in_prova, "")

            Dim NomeUtente As String = ""
            Dim VUtente As String = ""
            Dim CUtente As String = ""
            Dim CittaUtente As String = ""
            Dim Ute As String = ""
            Dim VCUtente As String = ""
            Dim CAUtente As String = ""
            ' Label2's text is used as a format string for the current year. Once formatted it has
            ' no placeholder left, so a second call would change nothing.
            Label2.Text = String.Format(Label2.Text, Now.Year.ToString)

            ' With no licence in the registry, lblSerie keeps its designer text and the user
            ' fields stay empty. lblIndirizzo then shows only the separators " -  ()".
            If _IstanzaAbilitazione32.istanzaAbi.EsisteAbilitazioneNelRegistry Then
                _IstanzaAbilitazione32.istanzaAbi.Abilitato(0, 0)
                _IstanzaAbilitazione32.istanzaAbi.LeggiDatiUtente(NomeUtente, VUtente, CUtente, CittaUtente, Ute, VCUtente, CAUtente)
                lblSerie.Text = My.Resources.Numero_di_serie & _IstanzaAbilitazione32.istanzaAbi.NumeroSerieReg
                If _IstanzaAbilitazione32.istanzaAbi.SoftActivate Then
                    lblSerie.Text += My.Resources._Chiave_Software0
                Else
                    lblSerie.Text += My.Resources._Chiave_Hardware0
                End If
            End If
            lblNome.Text = NomeUtente.Trim
            lblIndirizzo.Text = VUtente.Trim & " - " & CUtente.Trim & " " & CittaUtente.Trim & " (" & Ute.Trim & ")"

        End If

    End Sub

    Private Sub MostraInfoSistema()
        ' Because errors resume, a failing step leaves its line out and the cursor is still
        ' restored at the end.
        On Error Resume Next
        Dim Risultato As String = ""
        Cursor = System.Windows.Forms.Cursors.WaitCursor

        Risultato &= My.Resources.Controllo & vbNewLine
        If AdminCheck.IsRunningAsAdmin() Then
            Risultato &= My.Resources._Utente_Amministratore & vbNewLine
        Else
            Risultato &= My.Resources._Utente_SENZA_diritti_di_ammin & vbNewLine
        End If

        If AdminCheck.isWin8 Then
            ' Placeholder 0 takes the role word and placeholder 1 the line break.
            Risultato &= String.Format(My.Resources.Programma_avviato_come_0_1, IIf(AdminCheck.IsRunningAsAdmin(), My.Resources.amministratore, "utente"), vbNewLine)
        End If

        If AdminCheck.Accesso_UAC Then
            Risultato &= My.Resources._UAC_NON_attivo & vbNewLine
        Else
            Risultato &= My.Resources._UAC_ATTIVO & vbNewLine
        End If

        If AdminCheck.Accesso_Registry Then
            Risultato &= My.Resources._Accesso_al_registry_consentit & vbNewLine
        Else
            Risultato &= My.Resources._Accesso_al_registry_NEGATO & vbNewLine
        End If

        If AdminCheck.Accesso_FolderInstallazione Then
            Risultato &= My.Resources._Accesso_alla_cartella_di_inst & vbNewLine
        Else
            Risultato &= My.Resources._Accesso_alla_cartella_di_inst0 & vbNewLine
        End If

        Risultato &= vbNewLine

        Risultato &= Sistema.SistemaOperativo("") & vbNewLine
        Risultato &= Sistema.SchedaGrafica("") & vbNewLine
        Risultato &= Sistema.Processore("") & vbNewLine
        Risultato &= Sistema.Stampanti("") & vbNewLine

        txtSisInfo.Text = Risultato

        Cursor = System.Windows.Forms.Cursors.Arrow
    End Sub

End Class
