' Shows one registry entry as a bordered card and lets the user pick or clear the linked person. A
' mouse-up on the card or any of its labels asks the selection helper for a person, refills the
' labels from Persona and raises Selezionato. The link clears the card through Reset and raises
' Cancellato. Whether a name is present sets the title colour and the link's visibility.
Imports TERMOLOG.Archivi.Elementi

Public Class ctrElementoAnagrafico
    Public Event Selezionato(sender As Object, e As EventArgs)
    Public Event Cancellato(sender As Object, e As EventArgs)
    Property Titolo As String
        Get
            Return lblTitolo.Text
        End Get
        Set(value As String)
            lblTitolo.Text = value
        End Set
    End Property
    Property Nome As String
        Get
            Return lblNome.Text
        End Get
        Set(value As String)
            lblNome.Text = value
            ' A non-empty name turns the title black and shows the clear link; an empty name
            ' restores the look that Reset leaves.
            lblTitolo.ForeColor = IIf(value <> "", Color.Black, Color.Silver)
            LinkLabel1.Visible = value <> ""
        End Set
    End Property
    Property Indirizzo As String
        Get
            Return lblIndirizzo.Text
        End Get
        Set(value As String)
            lblIndirizzo.Text = value
        End Set
    End Property
    Property Telefono As String
        Get
            Return lblTelefono.Text
        End Get
        Set(value As String)
            lblTelefono.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Id dell'anagrafica selezionata
    ''' </summary>
    Property Id As Integer

    ''' <summary>
    ''' Oggetto persona collegato a questo controllo
    ''' </summary>
    Property Persona As clAnagrafica

    Private Sub ctrElementoAnagrafico_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        ' Width - 1 and Height - 1 keep the right and bottom edges of the border inside the
        ' control.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, Me.Width - 1, Me.Height - 1)
    End Sub

    Private Sub PanelImg_MouseUp(sender As Object, e As MouseEventArgs) Handles PanelImg.MouseUp, lblTitolo.MouseUp, lblTelefono.MouseUp, lblNome.MouseUp, lblIndirizzo.MouseUp, FlowLayoutPanel1.MouseUp, Panel1.MouseUp
        On Error Resume Next
        ' Under On Error Resume Next, a failing helper call leaves -1 here, so nothing changes and
        ' no event fires.
        Dim Seleziona As Integer = -1
        Seleziona = TERMOLOG.Archivi.Anagrafiche.helperPersone.SelezionaAnagrafica(Me.Persona)
        If Seleziona <> -1 Then
            Me.Reset()
            Me.Id = Seleziona
            ' The labels are written directly, bypassing the Nome setter, so the title colour and
            ' link visibility are set by hand below.
            Me.lblIndirizzo.Text = Persona.Indirizzo
            If Persona.Impresa Then
                lblNome.Text = Persona.RagioneSociale
            Else
                lblNome.Text = Persona.Titolo_Nome_e_Cognome
            End If
            Me.lblTelefono.Text = Me.Persona.Telefono
            Me.lblTitolo.ForeColor = Drawing.Color.Black
            Me.LinkLabel1.Visible = True
            ' Raised after the labels are refilled, so handlers see the new Id, name, address and
            ' phone.
            RaiseEvent Selezionato(Me, New EventArgs())
        End If

    End Sub

    Sub Reset()
        Me.lblIndirizzo.Text = ""
        Me.lblNome.Text = ""
        Me.lblTelefono.Text = ""
        Me.lblTitolo.ForeColor = Drawing.Color.Silver
        ' Nothing assigned to an Integer stores 0; the title text and Persona are left untouched.
        Me.Id = Nothing
        Me.LinkLabel1.Visible = False

    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next
        Me.Reset()
        ' Persona is replaced with a new clAnagrafica before Cancellato fires.
        Me.Persona = New clAnagrafica
        RaiseEvent Cancellato(Me, EventArgs.Empty)
    End Sub

End Class
