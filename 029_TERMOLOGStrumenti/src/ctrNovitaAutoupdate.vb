' Fetches the update changelog in the background and shows it as a stack of expandable panels, one
' per version. New_Load must be called to start the process: it disposes the old content, shows
' the progress bar and starts BackgroundWorker1. DoWork queries the update service for Pacchetto
' and wraps the result in a Changelog. RunWorkerCompleted then hands that Changelog to
' MostraNovità on the UI thread, which shows either a "no updates" label or the version panels,
' with a sticker on the first one.
Imports System.ComponentModel
Imports RensaTra.UserControls
Public Class ctrNovitaAutoupdate
    ''' <summary>
    ''' Names the package whose updates are requested. If it is empty or unset, DoWork fills in the
    ''' program's own name.
    ''' </summary>
    Public Property Pacchetto As String

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        InitForm()
    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        On Error Resume Next
        ' In VB, comparing with "" is also true for Nothing, so an unset Pacchetto gets the
        ' default name too.
        If Pacchetto = "" Then
            Pacchetto = Programma.NomeProgrammaEnh("")
        End If
        Dim servizio As New it.logical.www.ServiceAU
        servizio.Proxy = Abilitazione.Cloud_GetProxy
        Dim lista As it.logical.www.clAggiornamento() = servizio.GetListaAggiornamenti(Pacchetto)
        Dim log As New NovitàAggiornamento.Changelog(lista)
        ' Because of On Error Resume Next, a failing step does not stop the handler. The result
        ' can then be Nothing or an empty changelog, and MostraNovità handles both through its "no
        ' updates" branch.
        e.Result = log
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        On Error Resume Next
        ' e.Result is an Object and is converted implicitly to a Changelog when passed in.
        MostraNovità(e.Result)
    End Sub

    Private brushGiallo As New SolidBrush(Color.FromArgb(255, 216, 0))
    Private format As New StringFormat() With {.Alignment = StringAlignment.Center, _
                                       .LineAlignment = StringAlignment.Center}
    ''' <summary>
    ''' This handler is attached only to the title bar of the first version panel. It draws an 80x20
    ''' yellow "NEW!" sticker 20 px from the right edge and 10 px from the top; for example, a 400
    ''' px wide panel puts it at x = 300.
    ''' </summary>
    Private Sub pnlPrimo_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim pnl As DevComponents.DotNetBar.PanelEx = DirectCast(sender, DevComponents.DotNetBar.PanelEx)
        Dim stickerSize As New Size(80, 20)
        Dim location As New Point(pnl.Width - stickerSize.Width - 20, 10)
        Dim stickerArea As New Rectangle(location, stickerSize)

        e.Graphics.FillRectangle(brushGiallo, stickerArea)
        Using fontSticker As New Font("Arial", 10)
            e.Graphics.DrawString("NEW!", fontSticker, Brushes.Black, stickerArea, format)
        End Using
        pnl = Nothing
    End Sub
    Private Sub InitForm()
    End Sub

    Public Sub New_Load()
        ProgressBar1.Visible = True
        pnlNovità.Visible = False
        ' The loop runs backwards because disposing a child removes it from Controls and shifts
        ' the indexes of the later children.
        For i As Integer = pnlNovità.Controls.Count - 1 To 0 Step -1
            pnlNovità.Controls(i).Dispose()
        Next
        pnlNovità.Controls.Clear()
        BackgroundWorker1.RunWorkerAsync()
    End Sub

    Private Sub MostraNovità(ByVal log As NovitàAggiornamento.Changelog)
        On Error Resume Next
        If log Is Nothing OrElse log.Versioni.Count = 0 Then
            ProgressBar1.Visible = False
            pnlNovità.Visible = True
            Dim label As New Label()
            label.Text = "Nessun aggiornamento disponibile"
            label.TextAlign = ContentAlignment.MiddleCenter
            label.AutoSize = False
            ' The label is given the panel's size once and is not docked, so it does not follow
            ' later resizes.
            label.Size = pnlNovità.Size
            pnlNovità.Controls.Add(label)
        Else
            ' Layout is suspended so the panel does not lay itself out again after every version
            ' added.
            pnlNovità.SuspendLayout()
            pnlNovità.Controls.Clear()
            Dim primo As Boolean = True
            For Each Versione As NovitàAggiornamento.Versione In log.Versioni
                Dim Pannello As DevComponents.DotNetBar.ExpandablePanel = Versione.CreateControl
                pnlNovità.Controls.Add(Pannello)
                Pannello.Dock = DockStyle.Top
                ' Calling BringToFront after Dock = Top makes each new panel dock below the ones
                ' already added. The panels therefore read top to bottom in the order of
                ' log.Versioni.
                Pannello.BringToFront()
                ' The first panel opens expanded, and so does any version whose NrVersione is "1";
                ' all others start collapsed.
                Pannello.Expanded = primo OrElse Versione.NrVersione = "1"
                If primo Then
                    AddHandler Pannello.TitlePanel.Paint, AddressOf pnlPrimo_Paint
                End If
                primo = False
            Next
            pnlNovità.ResumeLayout()
            ProgressBar1.Visible = False
            pnlNovità.Visible = True
        End If
    End Sub

End Class
