''' <summary>
''' Form that hosts two photo collections, the Bonus Smart report (docs) and the DNSH report
''' (docs2), both filled from the current project when the form is shown. Three checkable buttons
''' act as tabs and pick which collection is visible. The recommendations tab hides both
''' collections. On closing, each collection is asked to delete its unused images. When either
''' collection raises ChiudiEStampa, the form closes and raises Stampa, with the string "relazione"
''' or "dnsh" as sender.
''' </summary>
Public Class frmFoto

    Event Stampa(sender As Object, e As EventArgs)
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(Btnfoto, "Relazione di Bonus Smart", "Compila la relazione di Bonus Smart. Puoi aggiungere alla relazione finale delle immagini con un commento", Nothing)
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(btnRaccomanda, "Raccomandazioni", "Visualizza le raccomandazioni progettuali del progetto corrente", Nothing)
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(btnFoto2, "Relazione DNSH", "Compila la relazione tecnica DNSH. Puoi aggiungere alla relazione finale delle immagini con un commento", Nothing)
        btnFoto2.Visible = True
        Panel1.Visible = False
    End Sub

    Private Sub frmFoto_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' A failure while loading either collection is skipped silently, so the remaining lines
        ' still run.
        On Error Resume Next

        CtrFoto_Collezione1.docs = frmMAIN.ilProgetto.docs
        CtrFoto_Collezione1.New_Load()
        CtrFoto_Collezione2.docs = frmMAIN.ilProgetto.docs2
        CtrFoto_Collezione2.New_Load()

    End Sub

    Private Sub frmFoto_Closing(sender As Object, e As ComponentModel.CancelEventArgs) Handles Me.Closing
        Me.CtrFoto_Collezione1.EliminaImmaginiNonUsate()
        Me.CtrFoto_Collezione2.EliminaImmaginiNonUsate()
    End Sub

    Private Sub btnFoto_Click(sender As Object, e As EventArgs) Handles btnFoto.Click, btnRaccomanda.Click, btnFoto2.Click
        On Error Resume Next

        ' Sender is late-bound, so Checked is set on whichever button raised the click; the other
        ' two are unchecked below so only one tab looks selected.
        sender.checked = True
        Select Case True
            Case sender Is btnFoto
                Me.CtrFoto_Collezione1.Visible = True
                Me.CtrFoto_Collezione2.Visible = False
                Me.btnRaccomanda.Checked = False
                Me.btnFoto2.Checked = False
            Case sender Is btnRaccomanda

                Me.CtrFoto_Collezione1.Visible = False
                Me.CtrFoto_Collezione2.Visible = False
                Me.Btnfoto.Checked = False
                Me.btnFoto2.Checked = False

            Case sender Is btnFoto2
                Me.CtrFoto_Collezione1.Visible = False
                Me.CtrFoto_Collezione2.Visible = True
                Me.btnRaccomanda.Checked = False
                Me.Btnfoto.Checked = False

        End Select

    End Sub
    ''' <summary>
    ''' Lets callers switch tab from code: 0 opens the photo report, 1 the recommendations and 2 the
    ''' DNSH report; any other value does nothing.
    ''' </summary>
    Public Sub selezionaTAB(quale As Byte)
        Select Case quale
            Case 0
                btnFoto_Click(btnFoto, EventArgs.Empty)
            Case 1
                btnFoto_Click(btnRaccomanda, EventArgs.Empty)
            Case 2
                btnFoto_Click(btnFoto2, EventArgs.Empty)
        End Select

    End Sub
    Private Sub chiudiEStampa() Handles CtrFoto_Collezione1.ChiudiEStampa

        Me.Close()
        ' Messages are pumped so the close is processed before subscribers handle Stampa.
        Application.DoEvents()
        RaiseEvent Stampa("relazione", EventArgs.Empty)


    End Sub
    Private Sub chiudiEStampaDNSH() Handles CtrFoto_Collezione2.ChiudiEStampa

        Me.Close()
        Application.DoEvents()
        RaiseEvent Stampa("dnsh", EventArgs.Empty)


    End Sub

End Class
