Namespace Global.TERMOLOG.Strumenti
''' <summary>
''' The window the programs show for an unhandled exception (their MyApplication.UnhandledException): the error text they
''' compose, and two choices: Ignore (the program goes on) or No (the program closes). Written from those callers.
''' </summary>
Public Class frmCrash
    Inherits System.Windows.Forms.Form

    Private ReadOnly pProva As Boolean
    Private pErrore As String = ""
    Private ReadOnly txtErrore As New System.Windows.Forms.TextBox With {.Name = "txtErrore", .Multiline = True, .ReadOnly = True, .ScrollBars = System.Windows.Forms.ScrollBars.Both, .WordWrap = False, .Dock = System.Windows.Forms.DockStyle.Fill}
    Private ReadOnly btnIgnora As New System.Windows.Forms.Button With {.Name = "btnIgnora", .Text = "Ignora e continua", .AutoSize = True, .DialogResult = System.Windows.Forms.DialogResult.Ignore}
    Private ReadOnly btnChiudi As New System.Windows.Forms.Button With {.Name = "btnChiudi", .Text = "Chiudi il programma", .AutoSize = True, .DialogResult = System.Windows.Forms.DialogResult.No}
    Private ReadOnly btnCopia As New System.Windows.Forms.Button With {.Name = "btnCopia", .Text = "Copia", .AutoSize = True}

    ''' <summary>The exception shown (kept for whoever reads it after ShowDialog).</summary>
    Public Property Eccezione As Exception
    ''' <summary>The exception's stack trace, as the caller passes it.</summary>
    Public Property StackTrace As String

    ''' <summary>The error text the window shows.</summary>
    Public Property Errore As String
        Get
            Return pErrore
        End Get
        Set(value As String)
            pErrore = If(value, "")
            txtErrore.Text = pErrore.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
        End Set
    End Property

    ''' <summary>prova: whether the program runs as a trial (kept; the window is the same).</summary>
    Public Sub New(prova As Boolean)
        pProva = prova
        Me.Name = "frmCrash"
        Me.Text = "Errore"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Dim barra As New System.Windows.Forms.FlowLayoutPanel With {.Dock = System.Windows.Forms.DockStyle.Bottom, .AutoSize = True, .FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft}
        barra.Controls.AddRange({btnChiudi, btnIgnora, btnCopia})
        Me.Controls.Add(txtErrore)
        Me.Controls.Add(barra)
        Me.AcceptButton = btnIgnora
        Me.CancelButton = btnIgnora
        AddHandler btnCopia.Click, Sub(s, e) If pErrore <> "" Then System.Windows.Forms.Clipboard.SetText(pErrore)
    End Sub

End Class
End Namespace
