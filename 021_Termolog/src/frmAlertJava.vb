' Warns about the installed Java runtime and lets the user turn the warning off. TestJava decides
' whether the installed Java is acceptable. The Closing handler saves the checkbox whichever way
' the form closes. The procedure link opens a help page and returns Yes; the button returns OK.
Option Explicit On
Option Strict On
Option Infer On

Imports System.ComponentModel

Public Class frmAlertJava

    Public Sub New()

        ' Richiamata da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere il codice di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

    Public Shared Function TestJava() As Boolean
        On Error Resume Next

        Dim qualeVersioneJRM As String = String.Empty
        Dim qualeTipoSistemaJRM As String = String.Empty
        ' Only the second string, the system type text, is read by the checks that follow.
        TERMOLOG.Strumenti.Supporto.VersioneJRM(qualeVersioneJRM, qualeTipoSistemaJRM)
        ' If the text contains "64-bit", the result is True. If it contains "could not find", the
        ' result is also True. Any other text returns False, which is the only case that calls for
        ' the warning.
        If Not qualeTipoSistemaJRM.ToLower.Contains("64-bit") Then
            If qualeTipoSistemaJRM.ToLower.Contains("could not find") Then
                Return True
            Else
                Return False
            End If
        End If
        Return True
    End Function

    Private Sub frmAlertJava_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        On Error Resume Next

        ' The value is stored inverted: a checked box saves AlertJava32 as False. Closing fires
        ' for OK, for the link and for the window's close box.
        My.Settings.AlertJava32 = Not Me.chkMostra.Checked
        My.Settings.Save()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub LinkProcedura_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkProcedura.LinkClicked
        On Error Resume Next

        ' The page opens in the system's default handler before the form closes.
        System.Diagnostics.Process.Start("http://www.softwarehouse.example/single_faq.aspx?id=949&q=java&g=termolog")
        Me.DialogResult = DialogResult.Yes
        Me.Close()
    End Sub
End Class
