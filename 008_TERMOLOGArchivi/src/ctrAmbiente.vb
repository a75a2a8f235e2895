' A user control for editing an Ambiente's name. Mostra copies the name into the text box and
' clears the modified flag, and any typing sets the flag again. Registra checks that the name is
' not blank, writes it back to Ambiente, clears the flag and raises Registrato with the Ambiente's
' GUID. pLastControllo holds the control that gets focus back.
Imports TERMOLOG.Strumenti

Public Class ctrAmbiente
    Public Event Registrato(ByVal guid As String)
    Public unCondominio As Contabilizzazione.Condominio

    ''' <summary>
    ''' Set by any text change and cleared by Mostra and Registra, so it reports edits not yet
    ''' saved.
    ''' </summary>
    Private pModificato As Boolean
    ''' <summary>
    ''' Held as Object, so Focus and SelectAll on it are bound at run time.
    ''' </summary>
    Private pLastControllo As Object
    Private pAmbiente As Archivi.Contabilizzazione.Ambiente

    Public Property Ambiente() As Archivi.Contabilizzazione.Ambiente
        Get
            Return pAmbiente
        End Get
        Set(value As Archivi.Contabilizzazione.Ambiente)
            pAmbiente = value
        End Set
    End Property

    Public ReadOnly Property Modificato() As Boolean
        Get
            Return pModificato
        End Get
    End Property


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If Not DesignMode Then initForm()

    End Sub

    Private Sub txtNomeAmbiente_ButtonCustomClick(sender As Object, e As System.EventArgs) Handles txtnomeAmbiente.ButtonCustomClick
        txtnomeAmbiente.Text = ""
    End Sub

    Private Sub txtNomeAmbiente_TextChanged(sender As Object, e As System.EventArgs) Handles txtnomeAmbiente.TextChanged
        pModificato = True

    End Sub


    Private Sub txtCAP_GotFocus(sender As Object, e As EventArgs) Handles txtnomeAmbiente.GotFocus

        On Error Resume Next
        ToolTip1.Hide(sender)

        ' Shows the control's own tooltip just below it: 2 pixels from its left edge and 2 below
        ' its bottom.
        ToolTip1.Show(ToolTip1.GetToolTip(sender), sender, New Point(2, sender.height + 2))
        pLastControllo = sender
    End Sub

    Private Sub txtCAP_LostFocus(sender As Object, e As EventArgs) Handles txtnomeAmbiente.LostFocus

        On Error Resume Next
        ToolTip1.Hide(sender)
    End Sub

    Private Sub initForm()

        Me.BackColor = Color.White

        Programma.AutoComplete_NomiAmbienti(txtnomeAmbiente)

        pLastControllo = txtnomeAmbiente
    End Sub

    Public Sub New_Load()
        Mostra()
    End Sub


    Private Sub Mostra()
        On Error Resume Next

        txtnomeAmbiente.Text = Ambiente.Nome
        ' Cleared after the text is assigned, because setting Text raises TextChanged and would
        ' otherwise mark the control as modified.
        pModificato = False

        If pLastControllo IsNot Nothing Then pLastControllo.focus()

    End Sub

    Public Function Registra() As Boolean
        On Error Resume Next

        ' If validation fails, Ambiente is left unchanged and the modified flag stays set.
        If Not Controlla() Then Return False

        Ambiente.Nome = txtnomeAmbiente.Text

        pModificato = False
        RaiseEvent Registrato(Ambiente.GUID)
        Return True


    End Function

    Private Function Controlla()

        On Error Resume Next

        ' Names made only of spaces are rejected too, and focus moves to the box so the user can
        ' correct it.
        If txtnomeAmbiente.Text.Trim = "" Then
            MsgBox("Il nome dell'Ambiente è obbligatorio", MsgBoxStyle.Information, "Attenzione")
            txtnomeAmbiente.Focus()
            Return False
        End If

        Return True

    End Function

    Public Sub SetFocus(resetFocus As Boolean)
        ' With resetFocus False, the last focused control keeps focus and its text is selected.
        If resetFocus OrElse pLastControllo Is Nothing Then
            pLastControllo = txtnomeAmbiente
        End If

        pLastControllo.SelectAll()
        pLastControllo.Focus()
    End Sub


End Class
