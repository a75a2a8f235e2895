' A user control that lays out twelve tiles in a table grid, each tagged with a TipoIntervento
' value, and raises InterventoClick with that value when a tile is clicked. The constructor sizes
' the grid and creates the tiles. New_Load resets every tile's shadow and selection, then starts a
' background worker that asks clIntervento whether each enum value is enabled. Its completion
' handler turns the answers into each tile's Prova and Novita flags. If New_Load is called while
' the worker is still running, RileggiAbilitazione tells the completion handler to restart it.
Imports Logical
Imports System.ComponentModel
Imports TERMOLOG.Strumenti.Wizard

Public Class ctrPiastrelleMain


    Public Event InterventoClick(ByVal intervento As TERMOLOG.Strumenti.Wizard.TipoIntervento)

#Region "Metodi, proprietà e variabili propri del myForm"
    Const PiastrelleSpacingV As Integer = 37
    Const PiastrelleSpacingH As Integer = 28
    Const PiastrellePadding As Integer = 18
    Const PiastrelleWidth As Integer = 230
    Const PiastrelleHeight As Integer = 120
    ''' <summary>
    ''' Added to each tile column width and row height, and passed to each tile, so a cell is 238 by
    ''' 128 pixels.
    ''' </summary>
    Const ShadowSpread As Integer = 8

    Public Sub New()
        MyBase.New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' The control paints itself entirely in WM_PAINT into an off-screen buffer, which limits
        ' flicker.
        Me.SetStyle(ControlStyles.UserPaint Or _
                ControlStyles.AllPaintingInWmPaint Or _
                ControlStyles.OptimizedDoubleBuffer, _
                True)

        Init_Form()
    End Sub

    Private Sub Init_Form()
        Me.BackColor = Color.White
        Me.Margin = Padding.Empty
        Me.DoubleBuffered = True

        ' WorkerSupportsCancellation must be True, otherwise the CancelAsync call in New_Load
        ' throws.
        Me.BackgroundWorkerAbilitazione = New BackgroundWorker
        Me.BackgroundWorkerAbilitazione.WorkerSupportsCancellation = True

        With Me.tblPiastrelle
            Dim cs As ColumnStyle
            Dim rs As RowStyle

            ' The first and last columns are fixed outer margins of 18 pixels.
            .ColumnStyles(0).Width = PiastrellePadding
            .ColumnStyles(.ColumnCount - 1).Width = PiastrellePadding

            ' Odd inner columns (1, 3, 5, 7, 9, 11) hold tiles at an absolute 238 pixels. Even
            ' inner columns are 20 percent gutters that share the leftover width.
            For c As Integer = 1 To .ColumnCount - 2
                cs = .ColumnStyles(c)
                If (c Mod 2) = 0 Then
                    cs.SizeType = SizeType.Percent
                    cs.Width = 20
                Else
                    cs.SizeType = SizeType.Absolute
                    cs.Width = PiastrelleWidth + ShadowSpread
                End If
            Next

            ' Row 0 is a fixed 23-pixel header. Odd rows hold tiles at 128 pixels and even rows
            ' are 21-pixel gaps.
            .RowStyles(0).Height = 23
            For r As Integer = 1 To .RowCount - 2
                rs = .RowStyles(r)
                rs.SizeType = SizeType.Absolute
                If (r Mod 2) = 0 Then
                    rs.Height = 21
                Else
                    rs.Height = PiastrelleHeight + ShadowSpread
                End If
            Next

        End With

        Init_Piastrelle()


        ' Fixed minimum scroll area; scrollbars appear when the control is smaller than this.
        Dim TotalWidth As Integer = 1556
        Dim TotalHeight As Integer = 318
        Me.AutoScrollMinSize = New Size(TotalWidth, TotalHeight)
    End Sub

    Private Sub Init_Piastrelle()
        On Error Resume Next

        ' Layout is suspended so the grid is not recomputed after each of the twelve additions.
        Me.tblPiastrelle.SuspendLayout()

        ' The integers are converted to TipoIntervento values. Values 1 to 6 go in row 1 and
        ' values 7 to 12 go in row 3, always in the odd tile columns.
        Init_Piastrella(1, 1, 1)
        Init_Piastrella(2, 1, 3)
        Init_Piastrella(3, 1, 5)
        Init_Piastrella(4, 1, 7)
        Init_Piastrella(5, 1, 9)
        Init_Piastrella(6, 1, 11)

        Init_Piastrella(7, 3, 1)
        Init_Piastrella(8, 3, 3)
        Init_Piastrella(9, 3, 5)
        Init_Piastrella(10, 3, 7)
        Init_Piastrella(11, 3, 9)
        Init_Piastrella(12, 3, 11)

        Me.tblPiastrelle.ResumeLayout()
    End Sub

    Private Sub Init_Piastrella(ByVal i As TipoIntervento, ByVal row As Integer, ByVal col As Integer)
        On Error Resume Next

        Dim p As New ctrPiastrellaMain

        p.Dock = DockStyle.Fill
        p.Margin = Padding.Empty
        ' The enum value kept in Tag is the key that the lookup property, the click handler and
        ' the completion handler all read back.
        p.Tag = i
        p.Titolo = clIntervento.InterventoToString(i)
        p.Descrizione = clIntervento.InterventoTooltip(i)
        p.Immagine = clIntervento.ImmagineIntervento(i)
        p.ShadowSpread = ShadowSpread
        AddHandler p.Click, AddressOf PiastrellaClick
        Me.tblPiastrelle.Controls.Add(p, col, row)
    End Sub

    ''' <summary>
    ''' Linear scan over the grid children; returns Nothing when no tile carries that value.
    ''' </summary>
    Private ReadOnly Property CtrPiastrella(ByVal i As TipoIntervento) As ctrPiastrellaMain
        Get
            For Each p As ctrPiastrellaMain In Me.tblPiastrelle.Controls
                If p.Tag = i Then
                    Return p
                End If
            Next
            Return Nothing
        End Get
    End Property

    Public Sub New_Load()
        On Error Resume Next

        ' While the worker is busy it cannot be restarted. Setting the flag and cancelling lets
        ' the completion handler start a fresh run, and the second check then skips the start.
        If Me.BackgroundWorkerAbilitazione.IsBusy Then
            Me.RileggiAbilitazione = True
            Me.BackgroundWorkerAbilitazione.CancelAsync()
        End If

        If Not Me.BackgroundWorkerAbilitazione.IsBusy Then
            Me.BackgroundWorkerAbilitazione.RunWorkerAsync()
        End If

        With Me.tblPiastrelle
            Dim c As ctrPiastrellaMain
            For Each c In .Controls
                c.ShowShadow = True
                c.Selected = False
            Next
        End With
    End Sub

    Private Sub PiastrellaClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Late-bound read of the Tag set in Init_Piastrella.
        RaiseEvent InterventoClick(sender.tag)
    End Sub

    ''' <summary>
    ''' Handles both entering and leaving the grid, clearing the selection on every tile.
    ''' </summary>
    Private Sub tblPiastrelle_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tblPiastrelle.MouseEnter, tblPiastrelle.MouseLeave
        Dim c As ctrPiastrellaMain
        With Me.tblPiastrelle
            For Each c In .Controls
                c.Selected = False
            Next
        End With
    End Sub

#End Region

#Region "Gestione abilitazione moduli"
    Private WithEvents BackgroundWorkerAbilitazione As BackgroundWorker
    Private RileggiAbilitazione As Boolean = False

    Private Sub BackgroundWorkerAbilitazione_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerAbilitazione.DoWork
        On Error Resume Next

        ' Answers are gathered for every enum value, not only the values shown as tiles.
        Dim abilitazioni As New Dictionary(Of TipoIntervento, Boolean)
        Dim Interventi = [Enum].GetValues(GetType(TipoIntervento)).GetEnumerator

        While Interventi.MoveNext
            Dim intervento As TipoIntervento = Interventi.Current
            ' Cancellation is checked before each lookup, so a restart does not wait for the
            ' remaining values.
            If BackgroundWorkerAbilitazione.CancellationPending Then
                e.Cancel = True
                Exit While
            End If

            Dim abilitato As Boolean = clIntervento.InterventoAbilitato(intervento)
            abilitazioni.Add(intervento, abilitato)

        End While
        e.Result = abilitazioni
    End Sub

    Private Sub BackgroundWorkerAbilitazione_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerAbilitazione.RunWorkerCompleted
        On Error Resume Next

        ' A cancelled run is restarted only when New_Load asked for it. The stale result is then
        ' discarded.
        If e.Cancelled Then
            If Me.RileggiAbilitazione Then
                Me.RileggiAbilitazione = False
                Me.BackgroundWorkerAbilitazione.RunWorkerAsync()
                Exit Sub
            End If
        End If

        Dim abilitazioni As Dictionary(Of TipoIntervento, Boolean) = e.Result

        With Me.tblPiastrelle
            For Each p As ctrPiastrellaMain In .Controls
                Dim intervento As TipoIntervento = p.Tag
                ' Novita is cleared first so that only the two special types can set it.
                p.Novita = False
                If abilitazioni.ContainsKey(intervento) Then
                    ' For Bypass and DotazioneAusiliare a disabled value shows as Novita; every
                    ' other value shows as Prova. For example, disabled Bypass gives Prova False
                    ' and Novita True, while a disabled value of any other type gives Prova True.
                    Select Case intervento
                        Case TipoIntervento.Bypass, TipoIntervento.DotazioneAusiliare
                            p.Prova = False
                            p.Novita = Not abilitazioni(intervento)
                        Case Else
                            p.Prova = Not abilitazioni(intervento)
                    End Select
                Else
                    p.Prova = False
                End If
            Next
        End With
    End Sub

#End Region
End Class
