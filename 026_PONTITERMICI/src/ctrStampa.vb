Imports System.Windows.Forms
Imports TERMOLOG.Strumenti

Public Class ctrStampa


    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)

        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.UpdateStyles()
        Me.BackColor = Color.White
        ' Aggiungere le eventuali attività di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub


    Public Sub Salva()
        ' Errors from the dialog or the save reach the caller, so a failed export is reported.
        On Error GoTo 0
        Dim nomefile As String = ""

        Dim diao As New SaveFileDialog

        diao.FileName = "Esporta" & GestoreTxtControl.puntoESTENSIONE_DOC
        diao.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        Dim FileFilter As String = ""
        ' mentre TERMOLOG 4 deve esportare le stampe solo in .rtf 
        ' così come TERMOLOG 6 deve esportare le stampe solo in .docx 
        If Programma.StampaConEstensioneDOCX() = True Then
            FileFilter = My.Resources.Resources.Documento_compatibile_con_Word
        Else
            FileFilter = My.Resources.Resources.Documento_compatibile_con_Word0
        End If
        diao.Filter = FileFilter

        If diao.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            nomefile = diao.FileName

            GestoreTxtControl.SalvaFile(TextControl1, nomefile)
        End If

    End Sub
    Public Function Nuovo() As Boolean

        On Error Resume Next
        ' Only an explicit No keeps the text; an empty document is cleared without asking.
        If Me.TextControl1.Text <> "" Then
            If MsgBox(My.Resources.Resources.Vuoi_cancellare_il_documento_c, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Resources.Attenzione) = MsgBoxResult.No Then
                Nuovo = False
                Exit Function
            End If
        End If
        Me.TextControl1.ResetText()
        Nuovo = True
    End Function

    Public Sub Stampa()
        ' No error handler here: print failures reach the caller.
        Me.TextControl1.Print(My.Resources.Resources.Stampa & "TERMOLOG")
    End Sub

    Public Sub Reset()
        On Error Resume Next

        Me.TextControl1.ResetText()
    End Sub

    Public Sub Carica(ByVal nomefile As String)
        On Error GoTo 0


        ' The old text is cleared before loading; a failed load raises its error to the caller.
        Me.TextControl1.ResetText()
        Dim ls As New TXTextControl.LoadSettings()
        ls.ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)

        ' Case-insensitive check; every other name, .doc and .rtf included, is loaded with the
        ' second stream type.
        If nomefile.ToLower.EndsWith(".docx") Then
            Me.TextControl1.Load(nomefile, CType(1024, TXTextControl.StreamType), ls)
        Else
            Me.TextControl1.Load(nomefile, CType(64, TXTextControl.StreamType), ls)
        End If

        If Me.TextControl1.Tables IsNot Nothing Then
            Me.TextControl1.Tables.GridLines = False
        End If
    End Sub

End Class
