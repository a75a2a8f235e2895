' Hosts the editor for a clProviene object. New_Load fills a combo with the IDCollega_Proviene
' names of every clCollega in pImpianto.collOggetti and selects the object's current one. It also
' creates a ctrGraficaImpianti once, docked at the top, and points it at the same object. A
' committed combo choice writes the text back to oggetto. Callers must set pImpianto and oggetto
' before calling New_Load.
Imports System.Windows.Forms
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi

Namespace TERMOLOG.IG
Public Class ctrProviene
    Public Event Visualizza(sender As Object, e As System.EventArgs)
    Public Property pImpianto As clImpianto2

    Public Property Modificato As Boolean
    ''' <summary>
    ''' Starts True so Registra ignores combo events until Mostra has loaded the values. Nothing
    ''' shown sets it back to True.
    ''' </summary>
    Private pEsci As Boolean = True
    Public Property oggetto As clProviene
    Private WithEvents ctrGrafica As ctrGraficaImpianti

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        InitForm()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The sender is the edited object, not this control.
        RaiseEvent Visualizza(oggetto, New System.EventArgs)
    End Sub

    Private Sub cmbCollega_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs) Handles cmbCollega.SelectionChangeCommitted
        Registra()
    End Sub
    Private Sub InitForm()

    End Sub
    Public Sub New_Load()
        Mostra()
        ' Repeated New_Load calls reuse the same graphics control and only re-point it at the
        ' current oggetto.
        If ctrGrafica Is Nothing Then
            ctrGrafica = New ctrGraficaImpianti
            ctrGrafica.Dock = DockStyle.Top
            Me.Controls.Add(ctrGrafica)
            ctrGrafica.BringToFront()
        End If
        ctrGrafica.oggetto = Me.oggetto
        ctrGrafica.New_Load()


    End Sub
    Private Sub Mostra()
        MostraElencoCollega()
        ' Set explicitly so the stored name still shows when no clCollega in the list matches it.
        cmbCollega.Text = oggetto.IDCollega_Proviene
        pEsci = False
    End Sub
    Private Sub Registra()
        If pEsci Then Exit Sub
        With oggetto
            .IDCollega_Proviene = cmbCollega.Text
        End With
    End Sub
    Private Sub MostraElencoCollega()
        ' Any error, such as a missing pImpianto, skips that statement, so the list can end up
        ' partly filled or empty.
        On Error Resume Next
        Dim elemento As clElementoCombo
        cmbCollega.Items.Clear()
        Dim oggSelezionato As clElementoCombo = Nothing
        For Each ogg In pImpianto.collOggetti
            If TypeOf ogg Is clCollega Then
                elemento = New clElementoCombo
                Dim nomeO As String = CType(ogg, clCollega).IDCollega_Proviene
                elemento.Text = nomeO
                cmbCollega.Items.Add(elemento)
                ' Names are compared exactly. If two clCollega share the name "A", the later one
                ' becomes the selection.
                If nomeO = oggetto.IDCollega_Proviene Then
                    oggSelezionato = elemento
                End If
                elemento = Nothing
            End If
        Next

        cmbCollega.DisplayMember = "Text"


        If Not oggSelezionato Is Nothing Then
            Me.cmbCollega.SelectedItem = oggSelezionato
        End If

    End Sub
    Public Event Aggiorna(sender As Object, e As System.EventArgs)
    ''' <summary>
    ''' Passes the graphics control's refresh on, with this control as the sender.
    ''' </summary>
    Private Sub ctrGrafica_Aggiorna(sender As Object, e As EventArgs) Handles ctrGrafica.Aggiorna
        RaiseEvent Aggiorna(Me, New System.EventArgs)
    End Sub
End Class
End Namespace
