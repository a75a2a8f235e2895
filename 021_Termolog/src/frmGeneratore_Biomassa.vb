' Lets the user edit one biomass generator through the embedded CtrGEN_Biomassa1 control and save
' it. The constructor stores the passed generator, titles the window and hands the generator to
' the control. OK saves only when the control's RegistraGeneratore reports success, and then
' closes with DialogResult.OK. Closing with unsaved edits asks for confirmation first.
Imports Termolog.Archivi.ClGlobal
Imports Termolog.Archivi.Clglobal.prog
Imports Termolog.Archivi.Clglobal.edificio
Public Class frmGeneratore_Biomassa
    Public istanzaGeneratore As Archivi.clGeneratore_Biomassa
    Private Sub frmGeneratore_Biomassa_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Errors raised in this handler are ignored and execution continues with the next
        ' statement.
        On Error Resume Next
        If CtrGEN_Biomassa1.Modificato Then
            ' Answering No keeps the form open; answering Yes, or having no edits, lets it close.
            If MsgBox(Strumenti.Programma.Msgbox_Abbandonare, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = vbNo Then
                e.Cancel = True
            End If
        End If
    End Sub
    Public Sub New(_istanzaGeneratore As Archivi.clGeneratore_Biomassa)

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()
        ' Inserisci qualsiasi inizializzazione dopo la chiamata a InitializeComponent().
        istanzaGeneratore = _istanzaGeneratore
        ' The title is the generator's production category, resolved against the shared Edificio
        ' and Prog values.
        Me.Text = istanzaGeneratore.Appartenenza_Categoria_Produzione(Edificio, Prog)
        SettaForm()
    End Sub
    Private Sub SettaForm()
        Try
            CtrGEN_Biomassa1.New_Load(istanzaGeneratore)
        Catch ex As Exception
            ' If loading fails, OK is disabled so a half-loaded generator can never be registered.
            OK_Button.Enabled = False
            MsgBox(ex.Message, MsgBoxStyle.Critical, My.Resources.Attenzione)
        End Try
    End Sub
    Private Function RegistraGeneratore() As Boolean
        Return CtrGEN_Biomassa1.RegistraGeneratore()
    End Function
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' If registration returns False the form stays open and DialogResult is left unchanged.
        If Not RegistraGeneratore() Then
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub CtrGEN_Biomassa1_Paint(sender As Object, e As PaintEventArgs) Handles CtrGEN_Biomassa1.Paint
        ' Draws a one-pixel silver line along the control's top edge and its left edge.
        e.Graphics.DrawLine(System.Drawing.Pens.Silver, 0, 0, CtrGEN_Biomassa1.Width - 1, 0)
        e.Graphics.DrawLine(System.Drawing.Pens.Silver, 0, 0, 0, CtrGEN_Biomassa1.Height - 1)
    End Sub
End Class
