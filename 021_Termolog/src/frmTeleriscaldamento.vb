' Dialog that edits a clTeleriscaldamento instance through an embedded control: the constructor
' stores the instance, titles the window and hands the instance to the control. OK saves through
' the control and closes only when the save reports success. Any close is first checked for
' unsaved changes.
Imports Termolog.Archivi
Imports Termolog.Archivi.ClGlobal
Imports Termolog.Strumenti
Imports System.Windows.Forms

Public Class frmTeleriscaldamento
    Public pTeleriscaldamento As clTeleriscaldamento
    Public ReadOnly Property istanzaGeneratore() As clTeleriscaldamento
        Get
            Return pTeleriscaldamento
        End Get
    End Property

    Sub New(ByVal _TeleRiscalda As clTeleriscaldamento)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        pTeleriscaldamento = _TeleRiscalda
        ' The window title comes from the instance itself, computed for the shared edificio and
        ' prog values.
        Me.Text = pTeleriscaldamento.Appartenenza_Categoria_Produzione(edificio, prog)
        ' Must come after the assignment above, because Mostra reads the instance through
        ' istanzaGeneratore.
        Mostra()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub frmTeleriscaldamento_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If CtrGEN_Teleriscaldamento1.Modificato Then
            ' Answering No cancels the close. Closes started by OK_Button and Cancel_Button also
            ' pass through this check.
            If MsgBox(Programma.Msgbox_Abbandonare, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next
        ' When the save returns False the dialog stays open with its data, so the user can correct
        ' it.
        If Registra() Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnAiuto_Click(sender As Object, e As EventArgs) Handles btnAiuto.Click
        On Error Resume Next
        Dim filetutorial = IO.Path.Combine(Programma.Folder_Tutorials(), "Generatore_Teleriscaldamento.pdf")
        If IO.File.Exists(filetutorial) Then
            ' Opens the PDF with whatever program the system associates with it.
            Diagnostics.Process.Start(filetutorial)
        Else
            MsgBox(My.Resources.Attenzione_il_documento & IO.Path.GetFileName(filetutorial) & My.Resources._non_esiste_Puoi_scaricarlo_da, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
    End Sub

 
    Public Function Registra() As Boolean
        On Error Resume Next
        Dim Risultato As Boolean = False
        ' If the control raises an error here, Resume Next skips the assignment, so Risultato
        ' stays False and the save counts as failed.
        Risultato = CtrGEN_Teleriscaldamento1.Registra
        Return Risultato
    End Function
    Public Sub Mostra()
        On Error Resume Next
        CtrGEN_Teleriscaldamento1.New_Load(istanzaGeneratore)
    End Sub

End Class
