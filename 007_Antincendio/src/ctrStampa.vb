' Wraps a print-selection control in a bordered document panel and forwards load, reload and print
' requests to it. Init_Controllo creates the selector, so it must run before those requests.
Imports LOGICAL_Strumenti

Public Class ctrStampa

    Private ctrSelezione As ctrSelezionaStampa
    Sub New()

        ' La chiamata è richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        MyBase.RegistraModifiche = False
    End Sub

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
        Me.BackColor = clGlobal.Colori.BIANCO_FUMO
        pnlDoc.BackColor = clGlobal.Colori.BACKGROUND

        LineTop.ForeColor = clGlobal.Colori.BORDER
        LineTop.Height = 1
        LineLeft.ForeColor = clGlobal.Colori.BORDER
        LineLeft.VerticalLine = True
        LineLeft.Width = 1


        'CONTROLLI SELEZIONE
        ctrSelezione = New ctrSelezionaStampa()
        ctrSelezione.Dock = DockStyle.Top
        ctrSelezione.AutoSize = True
        pnlDoc.Controls.Add(ctrSelezione)

    End Sub

    Public Overrides Sub New_Load_Soft()
        ctrSelezione.New_Load_Soft()
    End Sub
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ' A reload runs a full New_Load on the selector, while New_Load_Soft forwards only the
        ' soft variant.
        ctrSelezione.New_Load()
    End Sub

    Public Sub Stampa()
        ctrSelezione.Stampa()
    End Sub

    Private Sub tblDoc_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles tblDoc.Paint
        ' Drawing errors are ignored so painting never throws.
        On Error Resume Next
        ' The rectangle starts one pixel outside pnlDoc, framing the panel on the table's surface.
        e.Graphics.DrawRectangle(clGlobal.Colori.PenBorder, pnlDoc.Left - 1, pnlDoc.Top - 1, pnlDoc.Width + 1, pnlDoc.Height + 1)
    End Sub

End Class
