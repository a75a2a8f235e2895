' Edits the name of an Ambiente object through one text box. Callers set Ambiente, call New_Load
' to show its name, then Registra to check and write the text back, which raises Registrato with
' the object's GUID on success. Modificato tells whether the text changed since the last show or
' save.
Imports TERMOLOG.Strumenti.CopiaIncolla
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Contabilizzazione
Public Class ctrAmbiente

    Public Event Registrato(guid As String)

    Private pAmbiente As Archivi.Contabilizzazione.Ambiente

    Public Property Ambiente As Archivi.Contabilizzazione.Ambiente
        Get
            Ambiente = pAmbiente
        End Get
        Set(value As Archivi.Contabilizzazione.Ambiente)
            pAmbiente = value
        End Set
    End Property

    Private pModificato As Boolean

    Public ReadOnly Property Modificato As Boolean
        Get
            Modificato = pModificato
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
        If Me.DesignMode = False Then initForm()
    End Sub

    Private Sub txtNomeAmbiente_ButtonCustomClick(sender As Object, e As EventArgs) Handles txtNomeAmbiente.ButtonCustomClick
        txtNomeAmbiente.Text = ""
    End Sub

    Private Sub txtNomeAmbiente_TextChanged(sender As Object, e As EventArgs) Handles txtNomeAmbiente.TextChanged
        pModificato = True
    End Sub

    Private Sub initForm()
        Me.BackColor = Color.White
        Strumenti.Programma.AutoComplete_NomiAmbienti(txtNomeAmbiente)
    End Sub

    Public Sub New_Load()
        Mostra()
    End Sub

    Private Sub Mostra()
        On Error Resume Next
        txtNomeAmbiente.Text = Ambiente.Nome
        ' Setting Text above fires TextChanged, which sets the flag, so it is cleared afterwards
        ' to report no change right after loading.
        pModificato = False
    End Sub

    Function Registra() As Boolean
        On Error Resume Next
        ' A failed check returns False before Ambiente is changed or Registrato is raised.
        If Not Controlla() Then Return False
        Ambiente.Nome = txtNomeAmbiente.Text
        pModificato = False
        RaiseEvent Registrato(Ambiente.GUID)
        Return True
    End Function

    Private Function Controlla()
        On Error Resume Next
        ' Text of only spaces, such as "  ", trims to empty and is rejected, though the untrimmed
        ' text is what gets stored.
        If txtNomeAmbiente.Text.Trim = "" Then
            MsgBox("Il nome dell'Ambiente è obbligatorio", MsgBoxStyle.Information, "Attenzione")
            txtNomeAmbiente.Focus()
            Return False
        End If

        Return True
    End Function

    Public Sub SetFocus()
        txtNomeAmbiente.SelectAll()
        txtNomeAmbiente.Focus()
    End Sub

End Class
End Namespace
