' Builds a vertical palette of pattern previews that can be dragged onto a layer, plus two colour
' buttons for line and background. initForm creates 21 spacer-and-picture pairs in PanelRetini
' once, and new_load redraws every picture and rewrites its Name, which carries the drag payload.
' Changing either colour calls new_load again, so previews and payloads always use the current
' colours. Dragging a picture sends its Name, while dragging a colour button sends "colore|ARGB"
' or "sfondo|ARGB".
Imports TERMOLOG.Archivi

Public Class ctrOpaca_Retini
#Region "Initializer"
    Public Sub New()
        MyBase.New()
        ' With On Error Resume Next, a failing statement here or in initForm is skipped and
        ' construction continues.
        On Error Resume Next

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        'inserisce inizializzazione del Form dopo la chiamata InitializeComponent
        initForm()
    End Sub

    Private Sub initForm()
        On Error Resume Next
        Me.Width = 94
        ColorPickerButton1.SelectedColor = Color.Gray
        ColorPickerButton2.SelectedColor = Color.White

        ToolTip1.SetToolTip(ColorPickerButton1, "Linea: clicca e trascina sullo strato")
        ToolTip1.SetToolTip(ColorPickerButton2, "Sfondo: clicca e trascina sullo strato")
        ToolTip1.SetToolTip(pctRetino, "Clicca e trascina sullo strato")

        Dim myLoop As Integer
        Dim pctRetino_new As PictureBox
        Dim Panel_new As Panel

        ' Each pass adds a 5-pixel spacer Panel and then a PictureBox, both docked to the top. The
        ' 8 passes with myLoop from 21 to 14 get 20-pixel pictures, and the 13 passes below that
        ' get 25-pixel ones.
        For myLoop = 21 To 1 Step -1
            Panel_new = New Panel
            Panel_new.Height = 5
            Panel_new.Dock = DockStyle.Top
            PanelRetini.Controls.Add(Panel_new)

            pctRetino_new = New PictureBox
            pctRetino_new.CreateControl()
            pctRetino_new.Cursor = Cursors.Hand
            If myLoop >= 14 Then
                pctRetino_new.Height = 20
            Else
                pctRetino_new.Height = 25
            End If
            ' Dynamic pictures share the designer picture's handlers, so they drag their own Name
            ' and draw the same grey border.
            AddHandler pctRetino_new.MouseMove, AddressOf pctRetino_MouseMove
            AddHandler pctRetino_new.Paint, AddressOf pctRetino_Paint
            ToolTip1.SetToolTip(pctRetino_new, "Clicca e trascina sullo strato")
            pctRetino_new.Dock = DockStyle.Top
            PanelRetini.Controls.Add(pctRetino_new)
        Next
    End Sub

    Public Sub new_load()
        On Error Resume Next
        ' Every preview is drawn with half of pctRetino's client width as its size argument.
        Dim myval As Single = pctRetino.ClientRectangle.Width / 2
        Dim coloreIndex As Integer = ColorPickerButton1.SelectedColor.ToArgb
        Dim sfondoIndex As Integer = ColorPickerButton2.SelectedColor.ToArgb
        Dim currentPictureBox As PictureBox
        Dim myLoop As Integer
        Dim tipomat As String = ""
        Dim pattMatR As Integer
        Dim pattMatG As Integer
        Dim pattMatColore As Integer
        Dim myDrawMat As New Draw.DrawMateriale

        myLoop = 0
        ' Spacer panels are skipped, and myLoop counts only the pictures, in PanelRetini.Controls
        ' order.
        For Each currentControl As Control In PanelRetini.Controls
            If TypeOf currentControl Is Panel Then Continue For
            currentPictureBox = CType(currentControl, PictureBox)
            myDrawMat = New Draw.DrawMateriale()
            ' Pictures 0–13 are patterns with R=8 and G=index+1 on the chosen background, so index
            ' 5 gives 8|6. Picture 14 is "solido" with 0|1 on silver, picture 15 is "trasparente"
            ' with 1|1 on silver, and later pictures use (index−14)|1 on white.
            If myLoop <= 13 Then
                tipomat = ""
                pattMatR = 8
                pattMatG = myLoop + 1
                pattMatColore = sfondoIndex
            Else
                If myLoop = 14 Then
                    tipomat = "solido"
                    pattMatR = myLoop - 14
                    pattMatG = 1
                    pattMatColore = Color.Silver.ToArgb
                Else    'trasparente
                    If myLoop = 15 Then
                        tipomat = "trasparente"
                        pattMatR = myLoop - 14
                        pattMatG = 1
                        pattMatColore = Color.Silver.ToArgb
                    Else
                        tipomat = ""
                        pattMatR = myLoop - 14
                        pattMatG = 1
                        pattMatColore = Color.White.ToArgb
                    End If
                End If
            End If
            myDrawMat.Materiale_DisegnaRiempimento(currentPictureBox, myval, pattMatColore, coloreIndex, pattMatR, pattMatG, tipomat)
            ' The name is the drag payload, split by "|": materiale|R|G|line ARGB|background ARGB.
            ' Index 3, grey on white, gives "materiale|8|4|-8355712|-1".
            currentPictureBox.Name = "materiale|"
            If myLoop <= 13 Then
                currentPictureBox.Name &= "8|" & (myLoop + 1).ToString
            Else
                currentPictureBox.Name &= (myLoop - 14).ToString & "|1"
            End If
            currentPictureBox.Name &= "|" & coloreIndex.ToString & "|" & sfondoIndex.ToString
            myLoop += 1
        Next
    End Sub

#End Region
#Region "Local Events"
    Private Sub pctRetino_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pctRetino.MouseMove
        If e.Button = MouseButtons.Left Then
            ' Sender is late-bound, so any picture using this handler starts a copy drag of its
            ' own Name.
            sender.DoDragDrop(sender.Name, DragDropEffects.Copy)
        End If
    End Sub

    Private Sub pctRetino_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pctRetino.Paint
        ' Width−1 and height−1 keep the right and bottom edges of the border inside the client
        ' area.
        e.Graphics.DrawRectangle(Pens.Gray, 0, 0, sender.width - 1, sender.height - 1)
    End Sub

    Private Sub ColorPickerButton1_MouseMove(sender As Object, e As MouseEventArgs) Handles ColorPickerButton1.MouseMove, ColorPickerButton2.MouseMove
        If e.Button = MouseButtons.Left Then
            If sender Is ColorPickerButton1 Then
                ColorPickerButton1.DoDragDrop("colore|" & ColorPickerButton1.SelectedColor.ToArgb.ToString, DragDropEffects.All)
            Else
                ColorPickerButton2.DoDragDrop("sfondo|" & ColorPickerButton2.SelectedColor.ToArgb.ToString, DragDropEffects.All)
            End If
        End If
    End Sub

    Private Sub ColorPickerButton1_SelectedColorChanged(sender As Object, e As EventArgs) Handles ColorPickerButton1.SelectedColorChanged, ColorPickerButton2.SelectedColorChanged
        ' Both colour buttons share this handler, so either change rebuilds all previews and
        ' payload names.
        new_load()
    End Sub
#End Region

    Private Sub PanelRetiniColore_SizeChanged(sender As Object, e As EventArgs) Handles PanelRetiniColore.SizeChanged
        ' The 36 pixels cover three 12-pixel gaps: left, middle and right. At a width of 94, each
        ' button is 29 wide, with the first at 12 and the second at 53, leaving 12 on the right.
        Dim myWidth As Integer = PanelRetiniColore.Width - 36
        myWidth /= 2
        ColorPickerButton1.Left = 12
        ColorPickerButton1.Width = myWidth
        ColorPickerButton2.Left = ColorPickerButton1.Left + ColorPickerButton1.Width + 12
        ColorPickerButton2.Width = myWidth
    End Sub

End Class
