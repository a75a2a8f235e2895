' Edits one clSopralluogo object in a dialog. Mostra copies its fields into the controls, or fills
' defaults when none is set, and Registra copies the controls back, creating the object if it is
' Nothing. Mostra runs in the constructor and again on Shown, so a Sopralluogo assigned between
' construction and display is the one shown. The OK button calls Registra, and FormClosing calls
' it again when the result is OK.
Imports System.Windows.Forms
Imports TERMOLOG.Archivi

Public Class frmSopralluoghi
    Private pboolNuovo As Boolean = False
    Public Property Sopralluogo As clSopralluogo
        Get
            Return pIlSopralluogo
        End Get
        Set(ByVal value As clSopralluogo)
            pIlSopralluogo = value
        End Set
    End Property

    Public Property Id As String
        Get
            Return pId
        End Get
        Set(ByVal value As String)
            pId = value
        End Set
    End Property
    Private pIlSopralluogo As clSopralluogo

    Private pId As String


    Public Sub New()

        InitializeComponent()
        ' The combo must hold both items before Mostra runs, so that SelectedIndex 1 or a stored
        ' index can be selected.
        cmbDatiIngresso.Items.Clear()
        cmbDatiIngresso.Items.Add(My.Resources.Documentazione)
        cmbDatiIngresso.Items.Add(My.Resources.Rilievo_edificio)
        Mostra()
    End Sub

    Private Sub Registra()
        ' An assignment that raises an error is skipped and the remaining fields are still copied.
        On Error Resume Next
        ' With an empty description nothing is written, and OK_Button_Click tests the same
        ' condition to keep the dialog open.
        If txtDescrizione.Text = "" Then
            MsgBox(My.Resources.La_descrizione_è_obbligatoria0, MsgBoxStyle.Information, My.Resources.Attenzione)
            txtDescrizione.Focus()
            Exit Sub
        End If
        If Sopralluogo Is Nothing Then
            Sopralluogo = New clSopralluogo
        End If
        Sopralluogo.Nome = txtDescrizione.Text
        Sopralluogo.Data = DataSopralluogo.Value
        ' The first checked box in this order wins; if none is checked, Presenza keeps its
        ' previous value.
        Select Case True
            Case chkProprietario.Checked
                Sopralluogo.Presenza = clSopralluogo.E_PRESENZA.PROPRIETARIO
            Case chkDelegato.Checked
                Sopralluogo.Presenza = clSopralluogo.E_PRESENZA.DELEGATO
            Case chkAltro.Checked
                Sopralluogo.Presenza = clSopralluogo.E_PRESENZA.ALTRO
        End Select
        ' The ID is updated only when the owner box is unchecked, because that box disables
        ' txtPresenza; an ID of -1 is stored as 0.
        If txtPresenza.Enabled Then Sopralluogo.ID_Presenza = IIf(txtPresenza.ID = -1, 0, txtPresenza.ID)
        Sopralluogo.Note = txtNote.Text
        ' The list position becomes the enum value: 0 for the first item added, 1 for the second,
        ' and -1 when nothing is selected.
        Sopralluogo.cmbDatiIngresso = CType(cmbDatiIngresso.SelectedIndex, clSopralluogo.E_TIPO_SOPRALLUOGO)
    End Sub

    Private Sub Mostra()
        On Error Resume Next
        txtPresenza.SoggettoSuggerito = Archivi.Elementi.clAnagrafica.E_TIPO_SOGGETTO.Proprietario
        If Sopralluogo IsNot Nothing Then
            txtDescrizione.Text = Sopralluogo.Nome
            DataSopralluogo.Value = Sopralluogo.Data
            Select Case Sopralluogo.Presenza
                Case clSopralluogo.E_PRESENZA.PROPRIETARIO
                    chkProprietario.Checked = True
                Case clSopralluogo.E_PRESENZA.DELEGATO
                    chkDelegato.Checked = True
                Case clSopralluogo.E_PRESENZA.ALTRO
                    chkAltro.Checked = True
            End Select
            txtPresenza.ID = Sopralluogo.ID_Presenza
            txtNote.Text = Sopralluogo.Note
            cmbDatiIngresso.SelectedIndex = Sopralluogo.cmbDatiIngresso
        Else
            txtDescrizione.Text = My.Resources.Sopralluogo
            DataSopralluogo.Value = Now
            chkProprietario.Checked = True
            txtPresenza.ID = 0
            txtNote.Text = ""
            ' Index 1 is the second item, Rilievo_edificio.
            cmbDatiIngresso.SelectedIndex = 1
        End If
    End Sub
    Private Sub frmSopralluoghi_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only a close with an OK result copies the fields into Sopralluogo
        ' and creates one if it is Nothing.
        If Me.DialogResult = System.Windows.Forms.DialogResult.OK Then Registra()
    End Sub

    Private Sub frmSopralluoghi_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        On Error Resume Next
        Mostra()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' This call creates the object if it is Nothing, and the FormClosing call then writes the
        ' same values to it again.
        Registra()
        If txtDescrizione.Text = "" Then Exit Sub
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    ''' <summary>
    ''' Enter does not trigger OK while the notes box has focus, and OK becomes the accept button
    ''' again when the box loses focus.
    ''' </summary>
    Private Sub txtNote_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNote.GotFocus
        Me.AcceptButton = Nothing
    End Sub
    Private Sub txtNote_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNote.LostFocus
        Me.AcceptButton = OK_Button
    End Sub

    Private Sub chkProprietario_CheckedChangedEx(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.Controls.CheckBoxXChangeEventArgs) Handles chkProprietario.CheckedChangedEx
        ' Checking the owner box disables the presence field, so Registra leaves ID_Presenza
        ' unchanged.
        txtPresenza.Enabled = Not chkProprietario.Checked
    End Sub
End Class
