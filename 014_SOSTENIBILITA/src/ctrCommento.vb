' A user control that edits a comment-type graphic structure, showing its text, line width and
' colour, text colour and font, and writing changes back. Assigning Oggetto either shows the
' CtrNoSelezione1 overlay or fills the fields through Mostra. Edits go through Registra, which
' stores the text, makes ig1 rebuild its selection and recompute wall intersections, and then
' raises Aggiorna to the parent. The parent must set ig1 before any save.
Imports TERMOLOG

Public Class ctrCommento

#Region "Interfaccia controllo verso il padre"


    Public Event Chiudi(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Event Aggiorna(ByVal sender As Object, ByVal e As System.EventArgs)

#End Region


    ''' <summary>
    ''' Set True by every text change and reset to False by Registra and New_Load, so the parent can
    ''' tell whether the text box holds unsaved edits.
    ''' </summary>
    Public Modificato As Boolean

#Region "Proprietà"


    Private pOggetto As Archivi.ElementiGrafici.Struttura

#End Region

    Public ig1 As IG.IG

    ''' <summary>
    ''' Raised to True while Mostra fills the fields and lowered when it finishes.
    ''' </summary>
    Private pEsci As Boolean

#Region "Gestione contenuto controllo"


    Public Sub Registra()

        On Error Resume Next

        ' Only structures that answer IsCommento are saved; for Nothing or any other structure,
        ' nothing changes, Modificato included.
        If Oggetto Is Nothing OrElse Not Oggetto.IsCommento() Then Exit Sub

        ' Made current before the selection list is rebuilt, so ig1 works on this structure.
        ig1.StrutturaCorrente = Oggetto

        Oggetto.Nome = txtCommento.Text
        Me.pOggetto.Proprietà.Dizionario = ""


        ig1.Modifica_CostruisciElencoSelezionate()


        ig1.helper_CalcolaIntersezioniFraMuri(False, -1)


        Modificato = False

        ' Raised only after the recalculation, so the parent reacts to the updated drawing.
        RaiseEvent Aggiorna(Me, New EventArgs)

    End Sub


    ''' <summary>
    ''' Modificato is reset after Mostra because writing txtCommento.Text there fires TextChanged,
    ''' which would otherwise leave it True.
    ''' </summary>
    Public Sub New_Load()
        Mostra()
        Modificato = False
    End Sub


    Private Sub Mostra()

        On Error Resume Next

        If Oggetto Is Nothing Then Exit Sub
        pEsci = True
        txtCommento.Text = Oggetto.Nome
        btnSpessore.Text = "S=" & Oggetto.Grafica.Linea.Width.ToString
        btnColoreLInea.BackColor = Oggetto.Grafica.Linea.Color
        ' CType throws for a brush that is not a SolidBrush; under On Error Resume Next the
        ' following lines still run.
        btnColoreTesto.BackColor = CType(Oggetto.Grafica.BrushTesto, SolidBrush).Color

        Me.Line1.Thickness = CInt(Oggetto.Grafica.Linea.Width)
        Me.Line1.ForeColor = Oggetto.Grafica.Linea.Color
        Label2.ForeColor = CType(Oggetto.Grafica.BrushTesto, SolidBrush).Color
        ' The preview copies the font name and style but always uses size 10, whatever size is
        ' stored.
        Label2.Font = New Font(Oggetto.Grafica.Font.Name, 10, Oggetto.Grafica.Font.Style)

        pEsci = False
    End Sub

    Public Function hafocus() As Boolean
        If txtCommento.Focused Then Return True Else Return False
    End Function

    Public Sub Reset()
        txtCommento.Text = ""
    End Sub

    Public Property Oggetto() As Archivi.ElementiGrafici.Struttura
        Get
            Return pOggetto
        End Get
        Set(ByVal value As Archivi.ElementiGrafici.Struttura)
            pOggetto = value
            ' For Nothing or a non-comment structure, the overlay covers the control and Mostra is
            ' skipped, so the fields keep their previous values underneath.
            If pOggetto Is Nothing OrElse Not pOggetto.IsCommento() Then
                Me.CtrNoSelezione1.BringToFront()
                Me.CtrNoSelezione1.Visible = True

            Else
                Me.CtrNoSelezione1.Visible = False

                Mostra()

            End If


        End Set
    End Property


    Private Sub initForm()
        Me.CtrNoSelezione1.Visible = False
        ' Docked to fill, the overlay hides every editing field while it is visible.
        Me.CtrNoSelezione1.Dock = DockStyle.Fill
    End Sub


#End Region

    Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        initForm()

    End Sub

#Region "textbox"

    Private Sub txtNome_TextChanged(sender As Object, e As EventArgs) Handles txtCommento.TextChanged
        Modificato = True
    End Sub

    ''' <summary>
    ''' Leaving the text box always saves, because Registra does not check Modificato.
    ''' </summary>
    Private Sub txtNome_LostFocus(sender As Object, e As EventArgs) Handles txtCommento.LostFocus
        Registra()
    End Sub

#End Region

    Private Sub ctrInvolucro_Apertura_BackColorChanged(sender As Object, e As EventArgs) Handles Me.BackColorChanged
        ' Keeps the overlay's background the same as the control's.
        CtrNoSelezione1.BackColor = Me.BackColor
    End Sub

    Private Sub btnFont_Click(sender As Object, e As EventArgs) Handles btnFont.Click
        On Error Resume Next
        ' The dialog opens on the current font; on OK the whole font is stored, the size 10
        ' preview is rebuilt and the structure is saved.
        Me.FontDialog1.Font = Oggetto.Grafica.Font
        If Me.FontDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Oggetto.Grafica.Font = Me.FontDialog1.Font
            Label2.Font = New Font(Oggetto.Grafica.Font.Name, 10, Oggetto.Grafica.Font.Style)
            Registra()

        End If

    End Sub

    Private Sub ButtonItem1_Click(sender As Object, e As EventArgs) Handles _
    ButtonItem8.Click, ButtonItem9.Click, ButtonItem7.Click, ButtonItem6.Click, ButtonItem5.Click, ButtonItem4.Click, ButtonItem3.Click, ButtonItem2.Click, ButtonItem10.Click, ButtonItem1.Click
        On Error Resume Next
        Dim l As Single = 1

        ' Each of the ten items maps to its own width, so ButtonItem3 gives 3; any other sender
        ' keeps the default of 1.
        Select Case True
            Case sender Is ButtonItem1
                l = 1
            Case sender Is ButtonItem2
                l = 2
            Case sender Is ButtonItem3
                l = 3
            Case sender Is ButtonItem4
                l = 4
            Case sender Is ButtonItem5
                l = 5
            Case sender Is ButtonItem6
                l = 6
            Case sender Is ButtonItem7
                l = 7
            Case sender Is ButtonItem8
                l = 8
            Case sender Is ButtonItem9
                l = 9
            Case sender Is ButtonItem10
                l = 10
            Case Else

        End Select

        ' A new Pen replaces the old one, keeping its colour and changing only the width.
        Oggetto.Grafica.Linea = New Pen(Oggetto.Grafica.Linea.Color, l)
        btnSpessore.Text = "S=" & Oggetto.Grafica.Linea.Width.ToString
        Me.Line1.Thickness = CInt(l)
        Me.Line1.ForeColor = Oggetto.Grafica.Linea.Color

        Registra()

    End Sub

    Private Sub btnColoreLInea_Click(sender As Object, e As EventArgs) Handles btnColoreLInea.Click, btnColoreTesto.Click

        Select Case True
            Case sender Is btnColoreLInea
                ColorDialog1.Color = Oggetto.Grafica.Linea.Color
                If ColorDialog1.ShowDialog = DialogResult.OK Then
                    Oggetto.Grafica.Linea = New Pen(ColorDialog1.Color, Oggetto.Grafica.Linea.Width)
                    btnColoreLInea.BackColor = ColorDialog1.Color
                    Me.Line1.ForeColor = ColorDialog1.Color
                    Registra()
                End If
            Case sender Is btnColoreTesto
                ' TryCast lets a non-solid brush through without error; the dialog then opens on
                ' whatever colour it held before, and OK replaces the brush with a SolidBrush.
                Dim sbTesto As SolidBrush = TryCast(Oggetto.Grafica.BrushTesto, SolidBrush)
                If sbTesto IsNot Nothing Then ColorDialog1.Color = sbTesto.Color
                If ColorDialog1.ShowDialog = DialogResult.OK Then
                    Oggetto.Grafica.BrushTesto = New SolidBrush(ColorDialog1.Color)
                    btnColoreTesto.BackColor = ColorDialog1.Color
                    Label2.ForeColor = ColorDialog1.Color
                    Registra()
                End If
        End Select

    End Sub

End Class
