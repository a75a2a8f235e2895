' Shows a drawing of an opaque building structure in a PictureBox and lets the user browse and
' inspect it with the mouse. Clicking within 16 pixels of either side edge, or turning the wheel,
' moves the selection of the external cmbStrutture combo one step, and Paint draws a chevron at
' each edge that still has a structure to move to. Over the middle area, HitStrato turns the
' pointer position into a 1-based layer number. MouseMove uses that number to build a tooltip, and
' MouseUp uses it to raise StratoSelezionato. AnteprimaStruttura renders StrutturaDaDisegnare into
' a bitmap, and nothing in this class calls it by itself.
Imports TERMOLOG.Archivi.Elementi
Imports DevComponents.DotNetBar

Public Class ctrView_Opaca

    ''' <summary>
    ''' Holds the last tooltip text, so SetToolTip is called only when the text changes between
    ''' mouse moves.
    ''' </summary>
    Dim pOldTooltip1 As String
    Public Event DoppioClic(sender As Object, e As System.EventArgs)
    ''' <summary>
    ''' Raised on click, with the Materiali entry of the clicked layer as sender.
    ''' </summary>
    Public Event StratoSelezionato(sender As Object, e As System.EventArgs)

    ''' <summary>
    ''' Arrow characters used in the tooltip to point toward the inner or outer face of the layer.
    ''' </summary>
    Const frecciaSx = "←"
    Const frecciaDx = "→"
    Const frecciaSu = "↑"
    Const frecciaGiu = "↓"

    Public Property Modificato As Boolean
    Public Property cmbStrutture As DevComponents.DotNetBar.Controls.ComboTree
    Public Property StrutturaDaDisegnare As Elementi.OpacaPerDisegno
    Public Property Inverti As Boolean
    ''' <summary>
    ''' Holds the 1-based number of the last clicked layer, or -1 when the click was on an edge zone
    ''' or hit no layer.
    ''' </summary>
    Public Property Strato As Integer

    ''' <summary>
    ''' Stored only as the cursor shown over a layer, Hand when true and Cross when false, and the
    ''' getter reads it back by comparing that cursor.
    ''' </summary>
    Public Property Selezionabile As Boolean
        Get
            Return pCursore = Cursors.Hand
        End Get
        Set(value As Boolean)

            If value = True Then
                pCursore = Cursors.Hand
            Else
                pCursore = Cursors.Cross


            End If
        End Set
    End Property

    ''' <summary>
    ''' InitForm runs after InitializeComponent and sets the Cross cursor, so Selezionabile starts
    ''' as False.
    ''' </summary>
    Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata InitializeComponent().
        Call InitForm()

    End Sub


    Private Sub PictureBox1_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseUp
        On Error Resume Next

        Me.Strato = -1
        Dim mypic As PictureBox = sender


        ' With a width of 300, a click at x=10 selects the previous structure, a click past x=284
        ' selects the next one, and anything between is hit-tested.
        If e.X < 16 Then
            ' These checks keep SelectedIndex within 0 to Nodes.Count-1.
            If cmbStrutture.SelectedIndex > 0 Then
                cmbStrutture.SelectedIndex -= 1
            End If
        ElseIf e.X > mypic.Width - 16 Then
            If cmbStrutture.SelectedIndex < cmbStrutture.Nodes.Count - 1 Then
                cmbStrutture.SelectedIndex += 1
            End If
        Else

            Strato = HitStrato(e.X, e.Y)
            If Strato >= 1 Then
                ' Strato is 1-based while Materiali is indexed from 0, hence the -1.
                RaiseEvent StratoSelezionato(StrutturaDaDisegnare.Materiali(Strato - 1), New EventArgs())
            End If

        End If


    End Sub

    Dim pCursore As Cursor

    Private Sub PictureBox1_Paint(sender As Object, e As PaintEventArgs) Handles PictureBox1.Paint
        On Error Resume Next
        ' Each chevron is two 10-pixel diagonals meeting at mid-height; with a height of 100, the
        ' left one runs from (0,50) to (10,40) and to (10,60).
        Dim limitePix As Single = 10

        Dim myPen As Pen

        ' The chevrons are black while the pointer is in an edge zone and silver otherwise.
        If pNero Then


            myPen = New Pen(Brushes.Black, 2)
        Else
            myPen = New Pen(Brushes.Silver, 2)

        End If

        Dim sy As Single = PictureBox1.Height / 2
        If cmbStrutture.SelectedIndex > 0 Then
            e.Graphics.DrawLine(myPen, 0, sy, limitePix, sy - limitePix)
            e.Graphics.DrawLine(myPen, 0, sy, limitePix, sy + limitePix)
        End If

        If cmbStrutture.SelectedIndex < cmbStrutture.Nodes.Count - 1 Then
            ' Width-1 puts the tip on the last visible column.
            Dim sx As Single = PictureBox1.Width - 1
            e.Graphics.DrawLine(myPen, sx, sy, sx - limitePix, sy - limitePix)
            e.Graphics.DrawLine(myPen, sx, sy, sx - limitePix, sy + limitePix)
        End If


        myPen.Dispose()
    End Sub

    Private Sub PictureBox1_MouseEnter(sender As Object, e As EventArgs) Handles PictureBox1.MouseEnter
        Dim mypic As PictureBox = sender
        mypic.Refresh()
    End Sub

    Private Sub pctAnteprimaStruttura_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseMove
        On Error Resume Next
        ' Same 16-pixel edge zones that MouseUp uses to step between structures.
        If e.X < 16 OrElse e.X > PictureBox1.Width - 16 Then
            PictureBox1.Cursor = Cursors.Hand
            pNero = True
            PictureBox1.Refresh()
        Else
            PictureBox1.Refresh()
            pNero = False
            Dim mystrato As Integer = HitStrato(e.X, e.Y)
            Dim mytxt As String = ""

            If mystrato >= 1 Then
                PictureBox1.Cursor = pCursore
                mytxt = StrutturaDaDisegnare.Materiali(mystrato - 1).Nome & vbNewLine

                mytxt = mytxt & "λ="
                mytxt = mytxt & StrutturaDaDisegnare.Materiali(mystrato - 1).Lambda.ToString(Strumenti.Formattazione.FormatU)
                mytxt = mytxt & " W/mK" & vbNewLine
                mytxt = mytxt & "s="
                mytxt = mytxt & StrutturaDaDisegnare.Materiali(mystrato - 1).Spessore.ToString(Strumenti.Formattazione.FormatSpessori)
                mytxt = mytxt & " mm"

                ' Assigning Count/2 to an Integer rounds half to even, so 5 layers give 2 and
                ' layers 3 to 5 count as the far side, while 7 layers give 4.
                Dim mymeta As Integer = StrutturaDaDisegnare.Materiali.Count / 2

                mytxt = mytxt & vbNewLine

                ' In horizontal structures a floor (PAVIMENTO) has its outside below and other
                ' types have it above; in vertical ones Inverti swaps which side is labelled
                ' inside.
                If StrutturaDaDisegnare.isOrizzontale Then
                    If StrutturaDaDisegnare.TipoOpaca = Archivi.Elementi.Opaca.E_TIPO.PAVIMENTO Then
                        If mystrato > mymeta Then
                            mytxt = mytxt & frecciaGiu & " ESTERNO"
                        Else
                            mytxt = mytxt & frecciaSu & " INTERNO"
                        End If
                    Else


                        If mystrato > mymeta Then
                            mytxt = mytxt & frecciaSu & " ESTERNO"
                        Else
                            mytxt = mytxt & frecciaGiu & " INTERNO"

                        End If
                    End If
                Else
                    If Inverti Then

                        If mystrato > mymeta Then
                            mytxt = mytxt & "INTERNO " & frecciaDx
                        Else
                            mytxt = mytxt & frecciaSx & " ESTERNO"

                        End If

                    Else

                        If mystrato > mymeta Then
                            mytxt = mytxt & "ESTERNO " & frecciaDx
                        Else
                            mytxt = mytxt & frecciaSx & " INTERNO"

                        End If

                    End If

                End If

            Else
                ' Over no layer the tooltip text stays empty, which clears the tooltip.
                PictureBox1.Cursor = Cursors.Arrow

            End If

            If pOldTooltip1 <> mytxt Then
                Me.ToolTip1.SetToolTip(Me.PictureBox1, mytxt)

            End If
            pOldTooltip1 = mytxt
        End If
    End Sub

    ''' <summary>
    ''' Resets the chevrons to silver once the pointer leaves the box.
    ''' </summary>
    Private Sub PictureBox1_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox1.MouseLeave
        pNero = False
        PictureBox1.Refresh()

    End Sub


    ''' <summary>
    ''' Wheel up selects the previous structure and wheel down the next one, within the same bounds
    ''' as edge clicks.
    ''' </summary>
    Private Sub pctAnteprimaStrutturaTerza_MouseWheel(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseWheel
        On Error Resume Next

        If e.Delta > 0 Then
            If cmbStrutture.SelectedIndex > 0 Then
                cmbStrutture.SelectedIndex -= 1
            End If
        Else
            If cmbStrutture.SelectedIndex < cmbStrutture.Nodes.Count - 1 Then
                cmbStrutture.SelectedIndex += 1
            End If
        End If

    End Sub
    ''' <summary>
    ''' True while the pointer is in an edge zone; Paint reads it to pick the pen color.
    ''' </summary>
    Dim pNero As Boolean

    Private Sub InitForm()
        pCursore = Cursors.Cross
    End Sub

    Public Sub New_Load()

    End Sub


    Private Sub Mostra()

    End Sub

    Private Sub Registra()

    End Sub

    ''' <summary>
    ''' Returns 0 with no structure, -1 when no band contains the point, and otherwise a layer
    ''' number taken from consecutive bounds in ListOfY or ListOfX. Bounds are inclusive, so a point
    ''' on a shared edge goes to the earlier band. For example, ListOfX {0,40,100} with x=50 matches
    ''' at i=1 and returns 2.
    ''' </summary>
    Private Function HitStrato(x As Single, y As Single) As Integer
        On Error Resume Next

        If StrutturaDaDisegnare Is Nothing Then Return 0

        ' The layout is chosen by comparing Disposizione to "orizzontale" without regard to case.
        If StrutturaDaDisegnare.Disposizione.ToLower = "orizzontale" Then


            For i As Integer = 0 To StrutturaDaDisegnare.ListOfY.Count - 2
                If StrutturaDaDisegnare.TipoOpaca = Archivi.Elementi.Opaca.E_TIPO.PAVIMENTO Then
                    If y >= StrutturaDaDisegnare.ListOfY(i) AndAlso y <= StrutturaDaDisegnare.ListOfY(i + 1) Then
                        Return i + 1
                    End If

                Else
                    ' For horizontal types other than floors, the bounds are compared in
                    ' descending order and the result is i+2.
                    If y <= StrutturaDaDisegnare.ListOfY(i) AndAlso y >= StrutturaDaDisegnare.ListOfY(i + 1) Then
                        Return i + 2
                    End If

                End If

            Next
        Else


            For i As Integer = 0 To StrutturaDaDisegnare.ListOfX.Count - 2
                If x >= StrutturaDaDisegnare.ListOfX(i) AndAlso x <= StrutturaDaDisegnare.ListOfX(i + 1) Then
                    Return i + 1
                End If
            Next


        End If

        Return -1
    End Function

    Public Sub AnteprimaStruttura()
        On Error Resume Next
        Dim myBmp As Bitmap
        Dim myGraph As Graphics

        ' The previous image is detached and disposed first, so that repeated previews do not keep
        ' old bitmaps; the box stays empty when there is no structure or its Id is 0.
        Dim oldImg As Image = PictureBox1.Image
        PictureBox1.Image = Nothing
        If oldImg IsNot Nothing Then oldImg.Dispose()
        If StrutturaDaDisegnare Is Nothing OrElse StrutturaDaDisegnare.Id = 0 Then
            Return
        End If

        myBmp = New Bitmap(PictureBox1.Width, PictureBox1.Height, Imaging.PixelFormat.Format32bppArgb)
        myGraph = Graphics.FromImage(myBmp)
        myGraph.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

        If Inverti Then
            ' Materiali is reversed before DisegnaFEM draws it, so the drawing follows the Inverti
            ' order.
            StrutturaDaDisegnare.Materiali.Reverse()
        End If

        StrutturaDaDisegnare.DisegnaFEM(myGraph, New Rectangle(0, 0, PictureBox1.Bounds.Width, PictureBox1.Bounds.Height))
        ' The Graphics is released before the bitmap is given to the box, which keeps it until the
        ' next call disposes it.
        myGraph.Dispose()
        PictureBox1.Image = myBmp

    End Sub

End Class
