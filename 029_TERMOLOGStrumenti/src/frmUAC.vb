Imports TERMOLOG.Strumenti
Imports System.Threading.Thread
Namespace Global.TERMOLOG.Strumenti
Public Class frmUAC
    Private pNomeFilePDF As String = ""
    Private pNomeFileHTML As String = ""
    Private pTipoErrore As E_TIPODIERRORE

    Public Enum E_TIPODIERRORE
        UAC_ON = 0
        AUTOUPDATE_MALFUNZIONANTE = 1
        ' named by 021's MyApplication (a missing method or member: the crash warning)
        Crash = 2
    End Enum


    Public Sub New(ByVal _TipoDiErrore As E_TIPODIERRORE)
        On Error Resume Next
        ' La chiamata è richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Me.pTipoErrore = _TipoDiErrore

        Select Case pTipoErrore
            Case E_TIPODIERRORE.AUTOUPDATE_MALFUNZIONANTE
                pNomeFileHTML = IO.Path.Combine(Folder_SH, "autoupdate.htm")
                pNomeFilePDF = ""
                Me.Text = My.Resources.L_aggiornamento_del_programma_ '"Alert: l'aggiornamento del programma è non è andato a buon fine"
            Case E_TIPODIERRORE.UAC_ON
                pNomeFileHTML = IO.Path.Combine(Folder_SH, "uac.htm")
                pNomeFilePDF = IO.Path.Combine(Folder_SH, "uac.pdf")
                Me.Text = My.Resources.Il_controllo_account_utente_di '"Alert: il controllo account utente di Windows è attivato."
        End Select

        LinkLabel1.Visible = IO.File.Exists(pNomeFilePDF)
    End Sub

    Private Sub frmUAC_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        WebBrowser1.Navigate(pNomeFileHTML)

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        WebBrowser1.ShowPrintPreviewDialog()
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next
        System.Diagnostics.Process.Start(pNomeFilePDF)
    End Sub


    Private Sub webbrowser1_Navigating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles WebBrowser1.Navigating
        On Error Resume Next
        Dim url As String = e.Url.OriginalString
        url = url.Substring(url.LastIndexOf("#") + 1)
        Dim Messaggio As String = Replace(Mid(url, InStr(url, "|") + 1), "%20", " ")
        Dim COMANDO As String
        If InStr(url, "|") > 0 Then
            COMANDO = Replace(Microsoft.VisualBasic.Left(url, InStr(url, "|") - 1), "%20", " ")
        Else
            COMANDO = url
        End If

        ' # segue la istruzione da eseguire separata da una pipe dall'eventuale messaggio da visualizzare
        Select Case COMANDO.ToUpper
            Case "FOLDERAPP"
                System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath)
                e.Cancel = True
            Case "PDF"
                System.Diagnostics.Process.Start(Messaggio)
                e.Cancel = True
            Case "FOLDER"
                System.Diagnostics.Process.Start(Messaggio)
                e.Cancel = True
            Case "APP"
                System.Diagnostics.Process.Start(Messaggio)
                e.Cancel = True
        End Select
    End Sub


End Class
End Namespace
