' Shows one fiscal bonus at a time from a clElencoBonus list, with previous and next buttons
' stepping through it. The constructor builds the list through InitForm. New_Load then selects the
' first entry and paints it, so it must run before the buttons are used. Each button replaces
' BonusCorrente and calls Mostra, which fills the panel colours and text boxes from that bonus.
Imports TERMOLOG.Archivi.BonusFiscali

Namespace BonusFiscali
Public Class ctrViewTabellaBonus

#Region " PROP "

    Private Property ElencoBonus As clElencoBonus


    Private Property BonusCorrente As clSingoloBonus

    ''' <summary>
    ''' When False, navigation skips every entry whose TipoDiBonus is ultimoBonus; the value is not
    ''' serialized by the designer, so it starts at True.
    ''' </summary>
    <System.ComponentModel.Browsable(True)> _
<System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property MostraBonusFacciate As Boolean = True

#End Region


#Region " EVENTS "

    Public Sub New()
        InitializeComponent()

        InitForm()
    End Sub
    Private Sub btnPrev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        BonusCorrente = ElencoBonus.getPrevBonus(BonusCorrente)

        ' Clicking again repeats the step in the same direction until a bonus of another type is
        ' reached.
        If Not MostraBonusFacciate AndAlso BonusCorrente.TipoDiBonus = clSingoloBonus.ultimoBonus Then
            btnPrev.PerformClick()
        Else
            Mostra()
        End If
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        BonusCorrente = ElencoBonus.getNextBonus(BonusCorrente)
        If Not MostraBonusFacciate AndAlso BonusCorrente.TipoDiBonus = clSingoloBonus.ultimoBonus Then
            btnNext.PerformClick()
        Else
            Mostra()

        End If
    End Sub


#End Region

#Region " INIT "

    Private Sub InitForm()

        ElencoBonus = New clElencoBonus
        ' The sisma bonus is switched off before anything reads the list.
        ElencoBonus.MostraSismaBonus = False

    End Sub

    Public Sub New_Load()

        ' BonusCorrente is Nothing until this runs, and Mostra draws nothing in that case.
        BonusCorrente = ElencoBonus(0) 'spero che restituisca sempre il primo!
        Mostra()
    End Sub

    Private Sub Mostra()
        ' A failing statement is skipped and the remaining fields are still filled.
        On Error Resume Next

        If BonusCorrente Is Nothing Then
            Exit Sub
        End If

        Me.PanelNome.BackColor = BonusCorrente.ColoreScuro
        Me.PanelBeneficiari.BackColor = BonusCorrente.ColoreChiaro
        Me.PanelCessione.BackColor = BonusCorrente.ColoreScuro
        Me.PanelScade.BackColor = BonusCorrente.ColoreChiaro
        Me.PanelPerc.BackColor = clSingoloBonus.ColorePercentualeBonus(False)
        Me.PanelSpesa.BackColor = BonusCorrente.ColoreScuro

        Me.txtNome.Text = BonusCorrente.Nome.ToUpper
        Me.txtNomeNote.Text = BonusCorrente.TipoDiBonus_Note
        Me.txtBeneficiari.Text = BonusCorrente.Beneficiario
        Me.txtPerc.Text = BonusCorrente.Percentuale.ToString("N0") & "%"
        Me.txtRientro.Text = BonusCorrente.Rientro & " anni"
        Me.txtCredito.Text = IIf(BonusCorrente.CessioneDelCredito, "SI", "NO")
        Me.txtCreditoNote.Text = BonusCorrente.CessioneDelCredito_Note
        Me.txtCreditoNote.Visible = Not String.IsNullOrEmpty(BonusCorrente.CessioneDelCredito_Note)
        Me.txtScadenza.Text = BonusCorrente.Scadenza.ToShortDateString
        Me.txtScadenzaNote.Text = BonusCorrente.Scadenza_Note
        Me.txtScadenzaNote.Visible = Not String.IsNullOrEmpty(BonusCorrente.Scadenza_Note)
        If BonusCorrente.TipoDiBonus = clSingoloBonus.ultimoBonus Then
            Me.txtSpesa.Text = BonusCorrente.SpesaMassima
        Else
            Dim arr() As String = BonusCorrente.SpesaMassima.Split(" "c)
            ' n covers the first two words and the space between them; for "fino a 96000 euro",
            ' 4+1+1 gives 6, and the text becomes "fino a" plus a bold "96000 euro", since n+1
            ' skips the space.
            Dim n As Integer = arr(0).Length + arr(1).Length + 1
            Me.txtSpesa.Text = String.Format("{0}<br/><b>{1}</b>", BonusCorrente.SpesaMassima.Substring(0, n), BonusCorrente.SpesaMassima.Substring(n + 1))
        End If

        Me.Refresh()
    End Sub

#End Region

End Class
End Namespace
