' Lets the user pick one of four building types through four image buttons that act like a radio
' group, and keeps that choice in step with the global project. new_load reads
' ClGlobal.prog.Wizard.Classificazione and replays a click on the matching button. Each click sets
' the four private flags so only one is True, swaps the button images, and writes
' ClGlobal.prog.Classificazione and the ILL_2013 flag. Crea is called later to copy the chosen
' flag back into the wizard's Classificazione, while the hover handlers only change images based
' on those flags.
Imports TERMOLOG.Archivi

Public Class ctrRelazione_Wizard_Selezione
    Inherits UserControl
    ''' <summary>
    ''' Selection flags, one per button. A click leaves exactly one of them True. new_load clears
    ''' all four first, so they stay False if the stored classification matches no button. The mouse
    ''' handlers, Crea and SceltoLaboratorio read them.
    ''' </summary>
    Private selezioneAppartamento As Boolean
    Private selezioneNegozio As Boolean
    Private selezioneUfficio As Boolean
    Private selezioneLaboratorio As Boolean

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' init must run after InitializeComponent, because it sets colours and images on controls
        ' the designer creates there.
        init()
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Property Abbonato As Boolean = True
    ''' <summary>
    ''' True only while btnLaboratorio is the current selection, whether it was set by a click or by
    ''' new_load.
    ''' </summary>
    Public ReadOnly Property SceltoLaboratorio As Boolean
        Get
            Return selezioneLaboratorio
        End Get
    End Property
    ''' <summary>
    ''' Gives the control and its containers the same grey background and starts every button on its
    ''' off image. The actual selection is applied later by new_load.
    ''' </summary>
    Private Sub init()
        Me.BackColor = Color.FromArgb(206, 206, 206)
        Me.tbl_TipoCalcolo.BackColor = Color.FromArgb(206, 206, 206)
        Me.Panel1.BackColor = Color.FromArgb(206, 206, 206)
        Me.Panel2.BackColor = Color.FromArgb(206, 206, 206)

        Me.Label1.BackColor = Color.FromArgb(250, 250, 250)

        Me.btnAppartamento.Image = My.Resources.appartamento_off
        Me.btnNegozio.Image = My.Resources.negozio_off
        Me.btnUfficio.Image = My.Resources.ufficio_off
        Me.btnLaboratorio.Image = My.Resources.laboratorio_off
    End Sub

    Public Sub new_load()
        selezioneAppartamento = False
        selezioneNegozio = False
        selezioneUfficio = False
        selezioneLaboratorio = False

        ' The matching button is passed as sender so the shared click handler picks its branch by
        ' identity. For example, E_5 passes btnNegozio, which sets only selezioneNegozio and
        ' writes E_5 to ClGlobal.prog.Classificazione. A classification outside these four cases
        ' leaves every flag False and the button images unchanged.
        Select Case ClGlobal.prog.Wizard.Classificazione
            Case TERMOLOG.Archivi.clProgetto.E_CLASSIFICAZIONE.E_1_1
                selezioneAppartamento = True
                btnAppartamento_Click(btnAppartamento, System.EventArgs.Empty)

            Case TERMOLOG.Archivi.clProgetto.E_CLASSIFICAZIONE.E_5
                selezioneNegozio = True
                btnAppartamento_Click(btnNegozio, System.EventArgs.Empty)

            Case TERMOLOG.Archivi.clProgetto.E_CLASSIFICAZIONE.E_2
                selezioneUfficio = True
                btnAppartamento_Click(btnUfficio, System.EventArgs.Empty)

            Case TERMOLOG.Archivi.clProgetto.E_CLASSIFICAZIONE.E_8
                selezioneLaboratorio = True
                btnAppartamento_Click(btnLaboratorio, System.EventArgs.Empty)

        End Select

    End Sub
    Public Function Crea() As Boolean
        ' Registra always returns True in the shown code, so this early exit is not taken.
        Dim rit As Boolean = Registra()
        If rit = False Then
            Return False
        End If
        ' Maps the single True flag back to its classification. If no flag is set,
        ' Wizard.Classificazione keeps its previous value and the method still returns True.
        If selezioneAppartamento Then
            ClGlobal.prog.Wizard.Classificazione = Archivi.clProgetto.E_CLASSIFICAZIONE.E_1_1
        ElseIf selezioneNegozio Then
            ClGlobal.prog.Wizard.Classificazione = Archivi.clProgetto.E_CLASSIFICAZIONE.E_5
        ElseIf selezioneUfficio Then
            ClGlobal.prog.Wizard.Classificazione = Archivi.clProgetto.E_CLASSIFICAZIONE.E_2
        ElseIf selezioneLaboratorio Then
            ClGlobal.prog.Wizard.Classificazione = Archivi.clProgetto.E_CLASSIFICAZIONE.E_8
        End If
        Return True
    End Function

    Private Function Registra()
        Return True
    End Function

    Private Sub Label1_Paint(sender As Object, e As PaintEventArgs) Handles Label1.Paint

    End Sub


    Private Sub chkTipo_Appartamento_MouseEnter(sender As Object, e As EventArgs) Handles btnAppartamento.MouseEnter, btnNegozio.MouseEnter, btnUfficio.MouseEnter, btnLaboratorio.MouseEnter
        ' Select Case True runs the first Case whose expression is True, which here is the one
        ' whose button is the sender. A selected button already shows its on image, so hovering
        ' only lights buttons that are not selected.
        Select Case True
            Case sender Is btnAppartamento
                If Not selezioneAppartamento Then CType(sender, DevComponents.DotNetBar.ButtonX).Image = My.Resources.appartamento_on1
            Case sender Is btnNegozio
                If Not selezioneNegozio Then CType(sender, DevComponents.DotNetBar.ButtonX).Image = My.Resources.negozio_on1
            Case sender Is btnUfficio
                If Not selezioneUfficio Then CType(sender, DevComponents.DotNetBar.ButtonX).Image = My.Resources.ufficio_on1
            Case sender Is btnLaboratorio
                If Not selezioneLaboratorio Then CType(sender, DevComponents.DotNetBar.ButtonX).Image = My.Resources.laboratorio_on
        End Select
    End Sub

    Private Sub chkTipo_Appartamento_MouseLeave(sender As Object, e As EventArgs) Handles btnAppartamento.MouseLeave, btnNegozio.MouseLeave, btnUfficio.MouseLeave, btnLaboratorio.MouseLeave
        ' Restores the image from the flag instead of forcing it off, so the pointer leaving a
        ' selected button keeps that button lit.
        Select Case True
            Case sender Is btnAppartamento
                If selezioneAppartamento Then
                    CType(sender, DevComponents.DotNetBar.ButtonX).Image = My.Resources.appartamento_on1
                Else
                    CType(sender, DevComponents.DotNetBar.ButtonX).Image = My.Resources.appartamento_off
                End If
            Case sender Is btnNegozio
                If selezioneNegozio Then
                    CType(sender, DevComponents.DotNetBar.ButtonX).Image = My.Resources.negozio_on1
                Else
                    CType(sender, DevComponents.DotNetBar.ButtonX).Image = My.Resources.negozio_off
                End If
            Case sender Is btnUfficio
                If selezioneUfficio Then
                    CType(sender, DevComponents.DotNetBar.ButtonX).Image = My.Resources.ufficio_on1
                Else
                    CType(sender, DevComponents.DotNetBar.ButtonX).Image = My.Resources.ufficio_off
                End If
            Case sender Is btnLaboratorio
                If selezioneLaboratorio Then
                    CType(sender, DevComponents.DotNetBar.ButtonX).Image = My.Resources.laboratorio_on
                Else
                    CType(sender, DevComponents.DotNetBar.ButtonX).Image = My.Resources.laboratorio_off
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Handles all four buttons and is also called directly from new_load. Each branch clears the
    ''' other three flags and images so the choice stays exclusive. It then writes the project's own
    ''' Classificazione, separate from the wizard's value that Crea updates.
    ''' EdificioNonDotatoDiImpianto_ILL_2013 is set True only in the btnAppartamento branch.
    ''' </summary>
    Private Sub btnAppartamento_Click(sender As Object, e As EventArgs) Handles btnAppartamento.Click, btnNegozio.Click, btnUfficio.Click, btnLaboratorio.Click
        Select Case True
            Case sender Is btnAppartamento
                selezioneAppartamento = True
                selezioneNegozio = False
                selezioneUfficio = False
                selezioneLaboratorio = False

                btnAppartamento.Image = My.Resources.appartamento_on1
                btnNegozio.Image = My.Resources.negozio_off
                btnUfficio.Image = My.Resources.ufficio_off
                btnLaboratorio.Image = My.Resources.laboratorio_off

                ClGlobal.prog.Classificazione = Archivi.clProgetto.E_CLASSIFICAZIONE.E_1_1
                ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013 = True

            Case sender Is btnNegozio
                selezioneAppartamento = False
                selezioneNegozio = True
                selezioneUfficio = False
                selezioneLaboratorio = False

                btnAppartamento.Image = My.Resources.appartamento_off
                btnNegozio.Image = My.Resources.negozio_on1
                btnUfficio.Image = My.Resources.ufficio_off
                btnLaboratorio.Image = My.Resources.laboratorio_off

                ClGlobal.prog.Classificazione = Archivi.clProgetto.E_CLASSIFICAZIONE.E_5
                ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013 = False

            Case sender Is btnUfficio
                selezioneAppartamento = False
                selezioneNegozio = False
                selezioneUfficio = True
                selezioneLaboratorio = False

                btnAppartamento.Image = My.Resources.appartamento_off
                btnNegozio.Image = My.Resources.negozio_off
                btnUfficio.Image = My.Resources.ufficio_on1
                btnLaboratorio.Image = My.Resources.laboratorio_off

                ClGlobal.prog.Classificazione = Archivi.clProgetto.E_CLASSIFICAZIONE.E_2
                ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013 = False

            Case sender Is btnLaboratorio
                selezioneAppartamento = False
                selezioneNegozio = False
                selezioneUfficio = False
                selezioneLaboratorio = True

                btnAppartamento.Image = My.Resources.appartamento_off
                btnNegozio.Image = My.Resources.negozio_off
                btnUfficio.Image = My.Resources.ufficio_off
                btnLaboratorio.Image = My.Resources.laboratorio_on

                ClGlobal.prog.Classificazione = Archivi.clProgetto.E_CLASSIFICAZIONE.E_8
                ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013 = False
        End Select
    End Sub
End Class
