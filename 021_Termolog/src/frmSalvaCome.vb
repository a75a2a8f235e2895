' A save-as dialog that picks a new name and extension for the current project among three file
' types (.RelX, .CerX, .PdcX). On load, Mostra reads the current path, remembers its folder and
' sets the radio buttons from its extension. The Forza flags are read there, so they must be set
' before the form is shown. CalcolaNome then rewrites the name box with a type suffix and matching
' extension. On OK the name is placed in the current folder, an overwrite is confirmed, and the
' final path is left in nomeProgettoDaSalvare for the caller; no file is written here.
Imports TERMOLOG.Strumenti
Imports System.IO

Public Class frmSalvaCome
    Public Property nomeProgettoDaSalvare As String = ""
    Private Property FolderProgettoAttuale As String = ""
    Public Property ForzaRelx As Boolean = False
    Public Property ForzaCerx As Boolean = False
    Public Property ForzaPdcx As Boolean = False

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next

        Err.Clear()
        ' With no radio checked, NuovaEstensione returns "", so the name has no extension. If
        ' building the name raises an error, the dialog stays open.
        nomeProgettoDaSalvare = Path.GetFileNameWithoutExtension(txtNomeProgettoDaSalvare.Text) & NuovaEstensione()
        If Err.Number <> 0 Then Exit Sub

        ' GetFileNameWithoutExtension has already removed any folder part, so the name always ends
        ' up in the current project's folder.
        If Not nomeProgettoDaSalvare.Contains("\") Then
            nomeProgettoDaSalvare = Path.Combine(FolderProgettoAttuale, nomeProgettoDaSalvare)
        End If

        If File.Exists(nomeProgettoDaSalvare) Then
            ' DefaultButton2 makes No the default answer. Only Yes goes on to save.
            Select Case MsgBox(My.Resources.Attenzione_il_file & Path.GetFileName(nomeProgettoDaSalvare) & My.Resources._esiste_già_Vuoi_sovrascriverl, MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, My.Resources.Attenzione)
                Case vbNo, vbCancel
                    Exit Sub
            End Select
        End If

        Salva()

        Me.DialogResult = Windows.Forms.DialogResult.OK

        Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    ''' <summary>
    ''' One handler serves all three radios, so changing the type fires it once for the cleared
    ''' button and once for the checked one. Each call recomputes the name.
    ''' </summary>
    Private Sub RadioRELX_CheckedChanged(sender As Object, e As EventArgs) Handles RadioCERX.CheckedChanged, RadioPDCX.CheckedChanged, RadioRELX.CheckedChanged
        CalcolaNome()
    End Sub

    Private Sub frmSalvaCome_Load(sender As Object, e As EventArgs) Handles Me.Load

        On Error Resume Next

        Mostra()
        ' The current file name is copied first, so CalcolaNome can swap its suffix and extension
        ' for the selected type.
        txtNomeProgettoDaSalvare.Text = txtNomeProgettoAttuale.Text
        CalcolaNome()

    End Sub

    Private Sub Mostra()
        On Error Resume Next

        nomeProgettoDaSalvare = Programma.PathRelXCorrente
        txtNomeProgettoAttuale.Text = Path.GetFileName(nomeProgettoDaSalvare)
        FolderProgettoAttuale = Path.GetDirectoryName(nomeProgettoDaSalvare)

        RadioRELX.Checked = False

        ' CERX stays disabled unless ForzaCerx re-enables it. For a .relx project, CERX is checked
        ' and RELX is disabled, so the user cannot change the type.
        RadioCERX.Enabled = False

        If nomeProgettoDaSalvare.ToLower.EndsWith(".relx") Then
            RadioRELX.Enabled = False
            RadioCERX.Checked = True
            Label1.Text = My.Resources.Nome_progetto_ex_L10_attuale
            Label2.Text = My.Resources.Nuovo_nome_certificato_APE
        Else
            If nomeProgettoDaSalvare.ToLower.EndsWith(".cerx") Then
                RadioRELX.Checked = True
                Label1.Text = My.Resources.Nome_certificato_APE_attuale
                Label2.Text = My.Resources.Nuovo_nome_progetto_ex_L10
            Else
                If nomeProgettoDaSalvare.ToLower.EndsWith(".bonx") Then
                    RadioCERX.Checked = True
                Else
                    If nomeProgettoDaSalvare.ToLower.EndsWith(".pdcx") Then
                        RadioPDCX.Checked = True
                    End If
                End If
            End If
        End If

        ' The Forza blocks run after the extension checks, so they override them. If several flags
        ' are set, the last block's label text stays.
        If ForzaRelx Then
            RadioCERX.Enabled = False
            RadioPDCX.Enabled = False
            RadioRELX.Enabled = True
            RadioRELX.Checked = True
            Label2.Text = My.Resources.Nuovo_nome_progetto_ex_L10
        End If

        If ForzaCerx Then
            RadioRELX.Enabled = False
            RadioPDCX.Enabled = False
            RadioCERX.Enabled = True
            RadioCERX.Checked = True
            Label2.Text = My.Resources.Nuovo_nome_certificato_APE
        End If

        If ForzaPdcx Then
            RadioCERX.Enabled = False
            RadioRELX.Enabled = False
            RadioPDCX.Enabled = True
            RadioPDCX.Checked = True
            Label2.Text = "Nuovo nome progetto pompa di calore"
        End If

    End Sub

    ''' <summary>
    ''' Each extension is five characters long, so the last five are swapped. For example,
    ''' "casa.RelX" with CERX checked becomes "casa.CerX". A name that already ends with the chosen
    ''' extension is left alone.
    ''' </summary>
    Private Sub Salva()
        On Error Resume Next

        If RadioRELX.Checked Then
            If nomeProgettoDaSalvare.ToLower.EndsWith(".relx") Then Exit Sub

            nomeProgettoDaSalvare = Strings.Left(nomeProgettoDaSalvare, Len(nomeProgettoDaSalvare) - 5)
            nomeProgettoDaSalvare &= ".RelX"
        Else
            If RadioCERX.Checked Then
                If nomeProgettoDaSalvare.ToLower.EndsWith(".cerx") Then Exit Sub

                nomeProgettoDaSalvare = Strings.Left(nomeProgettoDaSalvare, Len(nomeProgettoDaSalvare) - 5)
                nomeProgettoDaSalvare &= ".CerX"
            Else
                If RadioPDCX.Checked Then
                    If nomeProgettoDaSalvare.ToLower.EndsWith(".pdcx") Then Exit Sub

                    nomeProgettoDaSalvare = Strings.Left(nomeProgettoDaSalvare, Len(nomeProgettoDaSalvare) - 5)
                    nomeProgettoDaSalvare &= ".PdcX"
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only one known four-character suffix is removed before the new one is added. For example,
    ''' "casa_L10.RelX" with CERX checked becomes "casa_APE.CerX". With neither RELX nor CERX
    ''' checked, "_PDC" is appended.
    ''' </summary>
    Private Sub CalcolaNome()
        On Error Resume Next

        If String.IsNullOrEmpty(txtNomeProgettoDaSalvare.Text) Then Exit Sub

        Dim NuovoNome = Path.GetFileNameWithoutExtension(txtNomeProgettoDaSalvare.Text)

        If NuovoNome.EndsWith("_L10") OrElse NuovoNome.EndsWith("_APE") OrElse NuovoNome.EndsWith("_pdc") OrElse NuovoNome.EndsWith("_PDC") Then
            NuovoNome = NuovoNome.Substring(0, NuovoNome.Length - 4)
        End If

        If RadioRELX.Checked Then
            NuovoNome &= "_L10"
        Else
            If RadioCERX.Checked Then
                NuovoNome &= "_APE"
            Else
                NuovoNome &= "_PDC"
            End If
        End If

        txtNomeProgettoDaSalvare.Text = NuovoNome & NuovaEstensione()

    End Sub

    Private Function NuovaEstensione() As String
        On Error Resume Next

        If RadioRELX.Checked Then
            Return ".RelX"
        Else
            If RadioCERX.Checked Then
                Return ".CerX"
            Else
                If RadioPDCX.Checked Then
                    Return ".PdcX"
                End If
            End If
        End If

        ' Reached only when no radio is checked.
        Return ""

    End Function

End Class
