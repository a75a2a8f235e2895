''' <summary>
''' Shows a titled message dialog whose display can be turned off per message kind. The choice lives
''' in a file under Programma.Folder_INI named from the enum value. The constructor reads that file
''' through Mostra, and Load closes the form when hiding was recorded. OK saves the checkbox state
''' through Registra, while Cancel saves nothing.
''' </summary>
Public Class frmMsgBox

    Public Property Modificato As Boolean

#Region "DICHIARAZIONI PRIVATE"

    Private Property pMessaggio As E_MESSAGGIO

    Private pNascondi As Boolean

    Public Enum E_MESSAGGIO

        DIAGNOSI_NORMALIZZA = 1

    End Enum

#End Region


    Public Sub New(cosa As E_MESSAGGIO, titolo As String, testo As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Text = titolo

        pMessaggio = cosa
        LabelX1.Text = testo

        ' Must run after pMessaggio is set, since the file name derives from it:
        ' DIAGNOSI_NORMALIZZA gives "msgbox_1".
        Call Mostra()

    End Sub

    ''' <summary>
    ''' ad ogni load del modulo
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub frmMsgBox_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If pNascondi Then Me.Close()
    End Sub

#Region "EVENTI MENU INFERIORI (OK-Annulla)"

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Call Registra()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region "INIZIALIZZAZIONE DEL PS"

    Private Sub InitForm()
    End Sub

    Public Sub New_Load()
    End Sub

    Private Sub Mostra()

        ' Any file error is ignored and leaves pNascondi False, so the dialog is shown.
        On Error Resume Next

        ' alloco path file ini
        Dim sFileMSGBOX As String = IO.Path.Combine(Programma.Folder_INI, "msgbox_" & CInt(pMessaggio).ToString)

        If IO.File.Exists(sFileMSGBOX) Then

            Dim tMSG As String = IO.File.ReadAllText(sFileMSGBOX)

            ' Only the exact text "1" hides it, so "0" or "1" followed by a newline keeps it
            ' visible.
            If (tMSG = "1") Then '' nascondi msg box

                'nascondila
                pNascondi = True

            End If

        End If

    End Sub

    Private Sub Registra()

        On Error Resume Next

        Dim sFileMSGBOX As String = IO.Path.Combine(Programma.Folder_INI, "msgbox_" & CInt(pMessaggio).ToString)
        ' Write failures are ignored, so the choice is simply not kept.
        IO.File.WriteAllText(sFileMSGBOX, IIf(chkNonMostrare.Checked, "1", "0"))


    End Sub

#End Region

End Class
