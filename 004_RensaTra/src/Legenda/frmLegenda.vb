' Window that lays out a Legenda as a two-column table: bold symbol on the left, description on
' the right, shading every other row. The constructor stores the legend and sizes the table;
' labels are created only in OnLoad, and the shared bold font is created on first use and disposed
' with the form.
Imports System.Windows.Forms

Namespace Legenda
Public Class frmLegenda
    Private legendaCorrente As Legenda
    Private fontSimbolo As Font
    Sub New(legenda As Legenda)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata InitializeComponent().
        Me.legendaCorrente = legenda
        InitLegenda()
    End Sub

    Private Sub InitLegenda()
        On Error Resume Next
        ' FixedSize stops the table adding rows on its own, so RowCount at the end must cover
        ' every entry; an empty legend gives zero rows.
        tblLegenda.GrowStyle = TableLayoutPanelGrowStyle.FixedSize
        tblLegenda.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
        tblLegenda.AutoSize = True
        tblLegenda.ColumnCount = 2
        tblLegenda.ColumnStyles(0).SizeType = SizeType.AutoSize
        tblLegenda.ColumnStyles(1).SizeType = SizeType.AutoSize
        tblLegenda.RowCount = legendaCorrente.Count
    End Sub

    Private Sub MostraLegenda()
        On Error Resume Next
        Dim i As Integer = 0
        For Each voce As VoceLegenda In legendaCorrente
            MostraVoce(voce, i)
            i += 1
        Next
    End Sub

    Private Sub MostraVoce(voce As VoceLegenda, row As Integer)
        On Error Resume Next
        Dim simbolo As New Label
        simbolo.Text = voce.Simbolo
        ' One bold font built from the form's font is shared by all symbol labels.
        If fontSimbolo Is Nothing Then fontSimbolo = New Font(Me.Font, FontStyle.Bold)
        simbolo.Font = fontSimbolo
        simbolo.AutoSize = True
        simbolo.Margin = New Padding(3)
        tblLegenda.Controls.Add(simbolo, 0, row)
        simbolo.Dock = DockStyle.Fill

        Dim descrizione As New Label
        descrizione.Text = voce.Descrizione
        descrizione.Font = Me.Font
        descrizione.AutoSize = True
        descrizione.Margin = New Padding(3)
        tblLegenda.Controls.Add(descrizione, 1, row)
        descrizione.Dock = DockStyle.Fill

        ' imposto colore alternato alle righe
        If row Mod 2 <> 0 Then
            simbolo.BackColor = Color.LightGray
            descrizione.BackColor = Color.LightGray
        End If
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        MostraLegenda()

        ' imposto le dimensioni della form
        Me.MinimumSize = New Size(300, 200)
        Me.MaximumSize = New Size(600, 600)
        Me.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AutoSize = True
        Me.AutoScroll = True

        tblLegenda.Location = New Point(0, 0)
        tblLegenda.Refresh()
    End Sub

    Private Sub frmLegenda_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        ' Releases the font created in MostraVoce; the labels themselves go with the form's
        ' controls.
        If fontSimbolo IsNot Nothing Then fontSimbolo.Dispose()
    End Sub


End Class
End Namespace
