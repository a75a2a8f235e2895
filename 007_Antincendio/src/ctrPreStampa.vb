' Edits the building location and the client and designer references of clPratica.Piano before the
' technical report is printed, shown in a dialog whose OK button reads "Stampa". Loading copies
' Piano's values into the fields. Controlla validates the two person lookups and then writes every
' field back to Piano. Choosing a comune fills the read-only CAP and province boxes, and the two
' delete buttons clear their lookup by setting its ID to -1.
Imports LOGICAL_ControlliBase.Controlli
Imports TERMOLOG.Archivi.Lookup
Imports RensaTra.Controlli
Imports TERMOLOG.Archivi.Elementi
Imports LOGICAL_Strumenti

Public Class ctrPreStampa

    Private Tip As LogicalToolTip

    Public Shared Function MostraInForm() As DialogResult
        ' If any statement fails, execution resumes after it, so the function then returns the
        ' default DialogResult.
        On Error Resume Next
        Using ctr As New ctrPreStampa
            Return LogicalUserControl.MostraInForm(ctr, "Relazione tecnica antincendio", True)
        End Using
    End Function

#Region " Init "
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        RegistraModifiche = False

    End Sub

    Public Overrides ReadOnly Property ButtonOK_Text() As String
        Get
            Return "Stampa"
        End Get
    End Property

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
        Font = New Font("arial", 10)

        'Tool Tips
        Tip = New LogicalToolTip

        'LookupComune
        LookupComune.setFont()
        Tip.SetToolTip(LookupComune, "Comune di ubicazione dell'edificio")

        'CAP
        txtCAP.WatermarkText = "CAP"
        Tip.SetToolTip(txtCAP, "CAP del comune")
        ' CAP and province are read-only here because LookupComune_ValueChanged fills them from
        ' the selected comune.
        txtCAP.ReadOnly = True

        'Provincia
        txtProvincia.WatermarkText = "(PR)"
        Tip.SetToolTip(txtProvincia, "Provincia del comune")
        txtProvincia.ReadOnly = True
        txtProvincia.TextAlign = HorizontalAlignment.Center

        'Indirizzo
        txtIndirizzo.WatermarkText = "Indirizzo"
        txtIndirizzo.MaxLength = 128
        Tip.SetToolTip(txtIndirizzo, "Indirizzo dell'edificio")

        'Civico
        txtCivico.WatermarkText = "Nr°"
        txtCivico.MaxLength = 20
        Tip.SetToolTip(txtCivico, "Numero civico, piazza..")

        'LookupCommittente
        LookupCommittente.setFont()
        ' The tooltip reuses the label text, so it reads "Rimuovi la selezione per il " followed
        ' by the label's caption.
        Init_Bottone(btnComm, lblComm.Text)

        'LookupPRO
        LookupPRO.setFont()
        Init_Bottone(btnPRO, lblPRO.Text)

        'Annotazioni
        txtDescrizione.WatermarkText = "Altre annotazioni sulla relazione"
        txtDescrizione.MaxLength = 255
        txtDescrizione.Multiline = True
        txtDescrizione.ScrollBars = ScrollBars.Vertical
        Tip.SetToolTip(txtDescrizione, "Brevi annotazioni aggiuntive riguardo la relazione")
    End Sub

    Private Sub Init_Bottone(ByRef btn As LogicalButton, ByVal incarico As String)
        btn.Borders = False
        btn.Image = clGlobal.Immagini.Menu_ELIMINA()
        Tip.SetToolTip(btn, String.Format("Rimuovi la selezione per il {0}", incarico))
    End Sub

    Public Overrides Sub New_Load_Soft()
        MyBase.New_Load_Soft()
        ScriviCampiNelControllo()
    End Sub

    ''' <summary>
    ''' Reruns the load so the fields match Piano again, then reapplies the control's font to each
    ''' field after the base reload.
    ''' </summary>
    Protected Overrides Sub ReLoad()
        New_Load_Soft()
        MyBase.ReLoad()
        LookupComune.Font = Font
        txtCAP.Font = Font
        txtProvincia.Font = Font
        txtIndirizzo.Font = Font
        txtCivico.Font = Font
        txtDescrizione.Font = Font
        LookupCommittente.Font = Font
        LookupPRO.Font = Font
    End Sub

    Public Sub RefreshDB()
        LookupCommittente.RefreshDB()
        LookupPRO.RefreshDB()
    End Sub

    ''' <summary>
    ''' The lookups are validated first, so if either fails, nothing is written back to Piano and
    ''' the base check is never reached.
    ''' </summary>
    Public Overrides Function Controlla() As Boolean
        If Not LookupCommittente.Validate Then Return False
        If Not LookupPRO.Validate Then Return False
        LeggiCampiDalControllo()
        Return MyBase.Controlla
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' A failing assignment is skipped, and the remaining fields are still filled.
        On Error Resume Next
        With clPratica.Piano
            If .IDComune.HasValue Then
                LookupComune.ID = .IDComune.Value
                ' Calling the handler directly fills CAP and province for the ID just set.
                LookupComune_ValueChanged(LookupComune, EventArgs.Empty)
            Else : LookupComune.ID = -1
            End If
            txtIndirizzo.Text = .Indirizzo
            txtCivico.Text = .NCivico
            txtDescrizione.Text = .Descrizione

            If .IDCommittente.HasValue Then
                ScriviIDNelControllo(LookupCommittente, .IDCommittente.Value)
            Else : LookupCommittente.ID = -1
            End If

            If .IDProgettista.HasValue Then
                ScriviIDNelControllo(LookupPRO, .IDProgettista.Value)
            Else : LookupPRO.ID = -1
            End If
        End With
    End Sub

    ''' <summary>
    ''' If the lookup does not keep the ID (it reads back 0 or less), both person lookups are
    ''' refreshed and the same ID is set once more. For example, 42 is set and reads back -1,
    ''' RefreshDB runs, and 42 is set again from buffer.
    ''' </summary>
    Private Sub ScriviIDNelControllo(ByRef lookup As ComboAnagrafica, ByVal idPersona As Integer)
        Dim buffer As Integer = idPersona
        lookup.ID = buffer
        If lookup.ID <= 0 Then
            RefreshDB()
            lookup.ID = buffer
        End If
    End Sub

    ''' <summary>
    ''' An ID of 0 or less counts as no selection and is stored as Nothing. For example, after the
    ''' delete button sets LookupPRO.ID to -1, IDProgettista becomes Nothing.
    ''' </summary>
    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        With clPratica.Piano
            If LookupComune.ID > 0 Then
                .IDComune = LookupComune.ID
            Else : .IDComune = Nothing
            End If
            .Indirizzo = txtIndirizzo.Text
            .NCivico = txtCivico.Text
            .Descrizione = txtDescrizione.Text

            If LookupCommittente.ID > 0 Then
                .IDCommittente = LookupCommittente.ID
            Else : .IDCommittente = Nothing
            End If

            If LookupPRO.ID > 0 Then
                .IDProgettista = LookupPRO.ID
            Else : .IDProgettista = Nothing
            End If
        End With
    End Sub
#End Region

#Region " Events "
    Private Sub LookupComune_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LookupComune.ValueChanged
        ' The boxes are cleared first, so they stay empty when no comune is selected.
        txtCAP.Text = String.Empty
        txtProvincia.Text = String.Empty
        Dim c As Comune = LookupComune.ComuneSelezionato
        If c IsNot Nothing Then
            txtCAP.Text = c.CAP
            txtProvincia.Text = c.Provincia
        End If
    End Sub

    Private Sub btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComm.Click, btnPRO.Click
        ' Select Case on the constant True runs the first Case whose comparison is True, which is
        ' the branch for the button that raised the click.
        Const yn As Boolean = True

        Select Case yn
            Case sender Is btnComm : LookupCommittente.ID = -1
            Case sender Is btnPRO : LookupPRO.ID = -1
        End Select
    End Sub
#End Region

End Class
