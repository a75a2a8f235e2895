' A Windows Forms user control that collects an e-mail address, a password and proxy settings,
' logs in against a remote service and reports the outcome to its host through events. EseguiLogIN
' drives the flow: it fills an empty form from stored settings, checks that both fields are filled
' and that the terms are accepted, saves the form through Registra, then checks connectivity and
' asks the service whether the pair exists. On success it stores the user ID, name and password in
' the read-only properties and raises Loggato; each failure raises its own event, and message
' boxes appear only when the call is not silent. NonSalvareLogin turns saving off, and BloccaProva
' blocks login in trial mode.
Imports System.IO
Imports LOGICAL.Archivio
Imports TERMOLOG.Strumenti
Imports WebServiceRalvaLin
Partial Public Class ctrLogIn
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' CredenzialiNonPresenti is raised both when a field is empty and when the service rejects the
    ''' pair; a lost connection found after a rejection raises no event at all.
    ''' </summary>
    Public Event CredenzialiNonPresenti()
    Public Event InternetNonConnesso()
    Public Event ErroreRete()
    Public Event Loggato()
    Public Event Disconnesso()

    ''' <summary>
    ''' Zero until the first accepted login; later failures and LogIN_Disconnetti do not reset it.
    ''' </summary>
    Private _IDUtente As Integer
    <System.ComponentModel.Browsable(False),
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property IDUtente() As Integer
        Get
            Return _IDUtente
        End Get
    End Property


    ''' <summary>
    ''' Filled from the text boxes only after the service accepts the credentials.
    ''' </summary>
    Private _Password As String
    <System.ComponentModel.Browsable(False),
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Password() As String
        Get
            Return _Password
        End Get
    End Property

    Private _UserName As String
    <System.ComponentModel.Browsable(False),
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property UserName() As String
        Get
            Return _UserName
        End Get
    End Property

    ''' <summary>
    ''' When True, Registra returns at once, so nothing typed is saved.
    ''' </summary>
    Private _NonSalvareLogin As Boolean = False
    <System.ComponentModel.Browsable(False),
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden),
     System.ComponentModel.DefaultValue(False)>
    Public Property NonSalvareLogin() As Boolean
        Get
            Return _NonSalvareLogin
        End Get
        Set(ByVal value As Boolean)
            _NonSalvareLogin = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to True, so a trial build refuses to log in unless the host clears it.
    ''' </summary>
    Private _BloccaProva As Boolean = True
    <System.ComponentModel.Browsable(False),
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden),
     System.ComponentModel.DefaultValue(True)>
    Public Property BloccaProva() As Boolean
        Get
            Return _BloccaProva
        End Get
        Set(ByVal value As Boolean)
            _BloccaProva = value
        End Set
    End Property

    ''' <summary>
    ''' Only raises Disconnesso; IDUtente, UserName and Password keep their values.
    ''' </summary>
    Public Sub LogIN_Disconnetti()
        On Error Resume Next

        RaiseEvent Disconnesso()
    End Sub

    Public Sub EseguiLogIN(ByVal silente As Boolean)

        If BloccaProva AndAlso Programma.IsProva Then

            MsgBox(My.Resources.L_accesso_e_l_uso_della_cloud_, MsgBoxStyle.Information, My.Resources.Attenzione)

            Exit Sub

        End If

        ' The stored values are loaded only when the e-mail box is blank, and they then overwrite
        ' the password and proxy fields too.
        If txtEmail.Text.Trim = "" Then

            Dim UltimaEmail As String = ""
            Dim Password As String = ""
            Dim Proxy As Boolean = False
            Dim IndProxy As String = ""
            Dim PortaProxy As String = ""
            Dim UsrProxy As String = ""
            Dim PwdProxy As String = ""

            'Carico le ultime credenziali (per comodita', sia se sono local, sia se sono cloud)

            Abilitazione.Cloud_CaricaInfoLogin(UltimaEmail, Password, Proxy, IndProxy, PortaProxy, UsrProxy, PwdProxy, "")

            ' In trial mode these credentials replace the e-mail and password just loaded.
            If Programma.IsProva Then Abilitazione.Cloud_Credenziali_Get(UltimaEmail, Password)

            txtEmail.Text = UltimaEmail
            txtPwd.Text = Password

            chkProxy.Checked = Proxy
            txtPorta.Text = PortaProxy
            txtIndProxy.Text = IndProxy
            txtUsrProxy.Text = UsrProxy
            txtPwdProxy.Text = PwdProxy

        End If

        ' Credenziali_CiSono also trims both boxes in place, so the values read later are already
        ' trimmed.
        If Not Credenziali_CiSono() Then

            RaiseEvent CredenzialiNonPresenti()

            If Not silente Then

                MsgBox(My.Resources.Attenzione_devi_digitare_la_tu, MsgBoxStyle.Information, My.Resources.Attenzione)

            End If

            txtEmail.Focus()

            Exit Sub

        End If

        ' Called with True, so the dialog appears only if the acceptance file is missing or not
        ' marked; declining stops the login.
        If Not Cloud_TerminiECondizioni(True) Then

            Exit Sub

        End If

        '''''''''''''''''''''''''''''''''

        Registra()

        '''''''''''''''''''''''''''''''''

        Dim Email As String = txtEmail.Text
        ' Registra has already saved these values, so they are stored even if the service later
        ' rejects them.
        Dim Pwd As String = txtPwd.Text

        Me.Cursor = Cursors.WaitCursor

        ' The panel is disabled and DoEvents repaints the form so the wait cursor shows before the
        ' blocking web calls.
        PanelLogin_Centrale.Enabled = False

        Application.DoEvents()

        Dim clServWS As New Strumenti.it.logical.www2.ServiceLogical()

        ' The proxy is applied to the service object before any call is made on it.
        Abilitazione.Cloud_AggiungiProxy(clServWS)

        Try

            '--------------------------

            If Not clWS.SonoConnesso Then

                ' Exit Sub inside the Try still runs Finally, so the cursor and the panel are
                ' restored on every path.
                RaiseEvent InternetNonConnesso()

                If Not silente Then

                    MsgBox(My.Resources.Per_accedere_al_servizio_è_nec, MsgBoxStyle.Information, My.Resources.Connessiona_ad_internet_mancan)

                End If

                Exit Sub

            End If

            ' Both values go through clWS.Crittografa, and the same transformed pair is sent again
            ' to Get_ID_Utente.
            If Not clServWS.Esistono_Username_PW_REGISTRATI(clWS.Crittografa(Email), clWS.Crittografa(Pwd)) Then

                ' After a rejection, connectivity is checked again so that a dropped connection is
                ' not reported as wrong credentials.
                If Not clWS.SonoConnesso Then

                    If Not silente Then

                        MsgBox(My.Resources.Per_accedere_al_servizio_è_nec, MsgBoxStyle.Information, My.Resources.Connessiona_ad_internet_mancan)

                    End If

                    Exit Sub

                Else

                    RaiseEvent CredenzialiNonPresenti()

                    If Not silente Then

                        MsgBox(My.Resources.L_email_o_la_password_sono_err, MsgBoxStyle.Information, My.Resources.Attenzione)

                    End If

                End If

            Else

                _Password = txtPwd.Text
                _UserName = txtEmail.Text

                _IDUtente = clServWS.Get_ID_Utente(clWS.Crittografa(Email), clWS.Crittografa(Pwd))

                ''''''''''''''''''''''''''''''

                Registra()

                ''''''''''''''''''''''''''''''

                RaiseEvent Loggato()

            End If

        Catch ex As Exception

            ' Any exception from the service calls ends here; Err.Description holds the caught
            ' exception's message.
            RaiseEvent ErroreRete()

            If Not silente Then

                MsgBox(My.Resources.Si_è_verificato_un_problema_du _
                       & vbCr & My.Resources.Ci_scusiamo_per_il_disagio_e_t _
                       & vbCr & My.Resources.Se_il_problema_persiste_contat _
                       & vbCrLf & vbCrLf & Err.Description,
                     MsgBoxStyle.Information, "Northwind Studio")

            End If

        Finally

            Me.Cursor = Cursors.Default

            PanelLogin_Centrale.Enabled = True

            Application.DoEvents()

        End Try

    End Sub

    ''' <summary>
    ''' Trims both boxes and returns True only if neither is then empty, for example "  a@b  "
    ''' becomes "a@b".
    ''' </summary>
    Public Function Credenziali_CiSono() As Boolean

        On Error Resume Next

        txtEmail.Text = Trim(txtEmail.Text)
        txtPwd.Text = Trim(txtPwd.Text)

        Return txtEmail.Text <> "" And txtPwd.Text <> ""

    End Function

    Private Sub Registra()

        ' Save errors are ignored so they never interrupt the login.
        On Error Resume Next

        If NonSalvareLogin Then Exit Sub

        Dim Email As String = txtEmail.Text
        Dim Pwd As String = txtPwd.Text

        Dim Proxy As Boolean = chkProxy.Checked
        Dim Indirizzo As String
        Dim Porta As String = txtPorta.Text
        Indirizzo = txtIndProxy.Text
        Dim Usr As String = txtUsrProxy.Text
        Dim Pwd_Prx As String = txtPwdProxy.Text

        Abilitazione.Cloud_SalvaInfoLogin(Email, Pwd, Proxy, Indirizzo, Porta, Usr, Pwd_Prx)

        ' The trial store is written alongside the normal one, matching the Cloud_Credenziali_Get
        ' read in EseguiLogIN.
        If Programma.IsProva Then

            Abilitazione.Cloud_Credenziali_Set(Email, Pwd)

        End If

    End Sub

    ''' <summary>
    ''' With True, returns True without a dialog when TerminiECondizioni.txt is exactly "1" or
    ''' contains "accettate" in any case, for example "Accettate" lowercases to a match; otherwise
    ''' it shows the dialog and checks the file again. With False it always shows the dialog and
    ''' returns True.
    ''' </summary>
    Private Function Cloud_TerminiECondizioni(ByVal eseguicontrollo As Boolean) As Boolean

        On Error Resume Next

        Dim path As String = IO.Path.Combine(Programma.Folder_My(True), "TerminiECondizioni.txt")

        If eseguicontrollo Then

            If IO.File.Exists(path) Then

                Dim s As String = IO.File.ReadAllText(path)
                If s = "1" Or s.ToLower.Contains("accettate") Then

                    Return True

                End If

            Else

            End If

        End If

        ' Acceptance is judged only by rereading the file after the dialog closes, not by any
        ' dialog result.
        Dim f As New frmCloud_TerminiECondizioni

        f.EseguiControllo = eseguicontrollo

        f.ShowDialog()

        If eseguicontrollo Then

            If IO.File.Exists(path) Then

                Dim s As String = IO.File.ReadAllText(path)

                If s = "1" Or s.ToLower.Contains("accettate") Then

                    Return True

                End If

            Else

            End If

            Return False

        Else

            Return True

        End If

    End Function

#Region "Eventi di disegno"

    Private Sub LinkForgotPassword_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkForgotPassword.LinkClicked
        On Error Resume Next

        If Trim(txtEmail.Text) = "" Then

            MsgBox(My.Resources.E_necessario_inserire_l_indiri, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtEmail.Focus()

        Else

            ' The untrimmed text is sent, although the blank check above trims it.
            WebServiceRalvaLin.clWS.InviaEMailDimenticataPW(txtEmail.Text, False)

        End If

    End Sub

    Private Sub btnAccedi_Click(sender As Object, e As EventArgs) Handles btnAccedi.Click

        EseguiLogIN(False)

    End Sub

    Private Sub LinkLabelTerminiECondizioni_LinkClicked_1(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelTerminiECondizioni.LinkClicked
        On Error Resume Next

        Cloud_TerminiECondizioni(False)

    End Sub

    Private Sub txtPwd_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPwd.KeyDown

        ' Enter starts the same path as the button, but only when both boxes hold non-blank text.
        If e.KeyCode = Keys.Enter Then

            If txtPwd.Text.Trim <> "" And txtEmail.Text.Trim <> "" Then

                Me.btnAccedi.PerformClick()

            End If

        End If

    End Sub

    Private Sub chkProxy_CheckedChanged(sender As Object, e As EventArgs) Handles chkProxy.CheckedChanged

        ' Also fires when EseguiLogIN sets Checked from stored values, so the panel follows the
        ' loaded setting.
        Me.PanelProxy.Visible = chkProxy.Checked

    End Sub

#End Region

End Class
