' Help panel control whose buttons either raise events for the host to open FAQ, videos or
' tickets, or start an offer directly. A timer counts ticks and, after enough of them, stops
' itself and runs a background worker that asks a web service how many ticket answers are waiting.
' That count is kept in the quick-ticket button's Tag, the button is repainted with a red badge,
' and the timer restarts. Video picture boxes open a frmVideo window for the listaVideo entry at
' the same position. New_Load must be called for polling to begin.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti


Namespace Global.TERMOLOG.Archivi
    Public Class ctrAiuto
        ''' <summary>
        ''' The control does not open these views itself; the click handler raises them with the
        ''' clicked button as sender and the host reacts.
        ''' </summary>
        Public Event apriFAQ(ByVal sender As Object, ByVal e As System.EventArgs)
        Public Event apriVideo(ByVal sender As Object, ByVal e As System.EventArgs)
        Public Event apriTicketRapido(ByVal sender As Object, ByVal e As System.EventArgs)
        Public Event apriTicket(ByVal sender As Object, ByVal e As System.EventArgs)
        Public modulo As String
        ''' <summary>
        ''' Tick counter for Timer1_Tick, reset to zero each time a poll starts.
        ''' </summary>
        Private pMinuti As Integer
        ''' <summary>
        ''' Indexed by the position of a clicked picture box in FlowLayoutPanel1, so its order must
        ''' match the order of the panel's controls.
        ''' </summary>
        Private listaVideo As New List(Of Tuple(Of String, String, String)) 'stringa titolo,stringa descrizione, nome file

        Sub New()
            ' Chiamata necessaria per la finestra di progettazione.
            InitializeComponent()

            btnHelp_Manuale.Image = My.Resources.Resources.faq_aiuto
        End Sub

        Public Sub New_Load()
            ' Starts polling; the first query runs only on the sixteenth tick, since the counter
            ' must first climb from 0 to 15.
            Timer1.Start()
        End Sub

        Public Function hafocus() As Boolean
            On Error Resume Next

            If Me.Focused Then Return True
            Return False
        End Function

        Private Sub btnhelp_Affiancamento_Click(sender As Object, e As EventArgs) Handles btnhelp_TicketRapido.Click, btnHelp_Manuale.Click, btnHelp_VideoTutorial.Click, btnhelp_Affiancamento.Click, btnHelp_TicketFile.Click, btnEbook.Click
            On Error Resume Next

            Select Case True
                Case sender Is btnEbook
                Case sender Is btnHelp_VideoTutorial
                    RaiseEvent apriVideo(btnHelp_VideoTutorial, EventArgs.Empty)
                Case sender Is btnhelp_Affiancamento
                    Programma.OffertaAffiancamento()
                Case sender Is btnHelp_TicketFile
                    RaiseEvent apriTicket(btnHelp_TicketFile, EventArgs.Empty)
                Case sender Is btnHelp_Manuale
                    RaiseEvent apriFAQ(btnHelp_Manuale, EventArgs.Empty)
                Case sender Is btnhelp_TicketRapido
                    RaiseEvent apriTicketRapido(btnhelp_TicketRapido, EventArgs.Empty)
            End Select
        End Sub
        Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
            On Error Resume Next

            Dim pw As String = ""
            If Programma.ConnessoInternet(False, pw) Then
                If Not Programma.IsProva Then
                    Dim CDS As New Strumenti.it.logical.www4.Service1
                    Dim pInd As String = ""
                    Dim pusr As String = ""
                    Dim pdom As String = ""
                    Dim Puspwd As String = ""
                    Dim puseproxy As Boolean
                    Dim pmgspwd As String = ""
                    Call Abilitazione.Cloud_CaricaInfoLogin(pmgspwd, "", puseproxy, pInd, pusr, pdom, Puspwd, "")
                    If puseproxy = True Then
                        ' When the port field is numeric it replaces the port of the saved proxy
                        ' address; for example, an address on port 80 with a port field of 8080
                        ' ends up on port 8080.
                        Dim myWebProxy As New System.Net.WebProxy(pInd)
                        If IsNumeric(pusr) AndAlso myWebProxy.Address IsNot Nothing Then
                            Dim ub As New UriBuilder(myWebProxy.Address)
                            ub.Port = CInt(pusr)
                            myWebProxy.Address = ub.Uri
                        End If
                        'Define Network Credential which may be required when using System Web Proxy
                        ' Cloud_CaricaInfoLogin fills pusr with the proxy's port and pdom with its user name.
                        If String.IsNullOrEmpty(pdom) Then
                            myWebProxy.UseDefaultCredentials = True
                        Else
                            myWebProxy.Credentials = New System.Net.NetworkCredential(pdom, Puspwd)
                        End If
                        CDS.Proxy = myWebProxy
                    End If


                    ' The returned count is stored in the button's Tag for the Paint handler to
                    ' read once the worker completes.
                    btnhelp_TicketRapido.Tag = CDS.getTicketAnswerWaitingPerPacchetto(Abilitazione.CodiceClienteStrong(), "TERMOLOG")


                End If
            End If
        End Sub

        Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
            On Error Resume Next

            ' Invalidate makes the Paint handler redraw the badge from the new Tag; restarting the
            ' timer then begins the next counting cycle.
            btnhelp_TicketRapido.Invalidate()
            Timer1.Start()
        End Sub

        Private Sub btnhelp_TicketRapido_Paint(sender As Object, e As PaintEventArgs) Handles btnhelp_TicketRapido.Paint
            On Error Resume Next
            ' Tag stays empty until the first successful query, so no badge is drawn before then.
            If Not IsNumeric(btnhelp_TicketRapido.Tag) Then Exit Sub

            Dim pNumMsg As Integer = btnhelp_TicketRapido.Tag

            If pNumMsg > 0 Then
                ' Only one digit fits in the 18-pixel circle, so counts above nine show as 9; for
                ' example, a Tag of 12 draws 9. Zero or less draws nothing.
                If pNumMsg > 9 Then pNumMsg = 9
                Dim RectNotifica As New RectangleF(btnhelp_TicketRapido.Width - 20, 2, 18, 18)

                'Disegno il cerchio
                e.Graphics.FillEllipse(Brushes.Red, RectNotifica)

                'Disegno il numero
                e.Graphics.DrawString(pNumMsg, Me.btnhelp_TicketRapido.Font, Brushes.White, btnhelp_TicketRapido.Width - 16, 2)
            End If
        End Sub

        Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
            On Error Resume Next

            If pMinuti >= 15 Then
                pMinuti = 0
                ' The timer is stopped before the worker starts, so no tick can call
                ' RunWorkerAsync while the worker is still busy; the completed handler restarts
                ' it.
                Timer1.Stop()
                BackgroundWorker1.RunWorkerAsync()
            Else
                pMinuti += 1
            End If
        End Sub

        Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click

            TableLayoutPanelVideo.Visible = False
            TableLayoutPanelAiuto.Visible = True

        End Sub

        Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox7.Click, PictureBox6.Click, PictureBox5.Click, PictureBox4.Click, PictureBox3.Click, PictureBox2.Click, PictureBox10.Click, PictureBox1.Click, PictureBox9.Click, PictureBox8.Click
            AvviaVideo(sender)
        End Sub

        Private Sub PictureBox20_Click(sender As Object, e As EventArgs) Handles PictureBox20.Click, PictureBox19.Click, PictureBox18.Click, PictureBox17.Click, PictureBox16.Click, PictureBox15.Click, PictureBox14.Click, PictureBox13.Click, PictureBox12.Click, PictureBox11.Click
            AvviaVideo(sender)
        End Sub

        Private Sub AvviaVideo(sender As Object)
            On Error Resume Next

            Dim f As New frmVideo
            ' IndexOf finds the clicked picture box's position among the panel's children, and
            ' that position selects the listaVideo entry whose third item is the file name.
            Dim pPicInd As Integer = Me.FlowLayoutPanel1.Controls.IndexOf(sender)


            f.AvviaVideo(listaVideo(pPicInd).Item3.Trim, "")
            f.TopMost = True
            f.ShowInTaskbar = True
            f.Show()

        End Sub

    End Class
End Namespace
