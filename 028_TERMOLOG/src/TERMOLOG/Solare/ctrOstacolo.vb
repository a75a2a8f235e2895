' Edits one clOstacolo obstacle held in the Ostacolo property, so Ostacolo must be set before
' New_Load or Registra is called. New_Load copies the obstacle's settings into the controls and
' its polygon vertices into gridSezione, and Registra writes them back. Rectangle obstacles are
' edited through the left/right azimuth and height boxes, other shapes through the grid rows, and
' Mostra shows only the matching set. Heights are stored shifted down by 45 and shown with 45
' added back. Modificato is raised by edit events and cleared after each load or save, and
' controllo checks width, height or area.
Option Explicit On

Imports LOGICAL.STR.Funzioni

Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Geometria
Imports TERMOLOG.Archivi.Geometria.Extensions
Imports TERMOLOG.Archivi.Solare
Imports TERMOLOG.Strumenti
Imports WW.Math
Imports WW.Math.Geometry

Namespace TERMOLOG.Solare
''' <summary>
''' Controllo utente per l'inserimento degli ostacoli
''' </summary>
Public Class ctrOstacolo

    ''' <summary>
    ''' Set to True by the change handlers below and reset to False at the end of Mostra and
    ''' Registra, so callers can read it to know whether unsaved edits exist.
    ''' </summary>
    Public Property Modificato() As Boolean

        Get
            Return _Modificato
        End Get
        Set(ByVal Value As Boolean)
            _Modificato = Value
        End Set

    End Property

    Public Property Ostacolo() As clOstacolo

        Get
            Return _Ostacolo
        End Get
        Set(ByVal Value As clOstacolo)
            _Ostacolo = Value
        End Set

    End Property

    ''' <summary>
    ''' Double border drawn on the left of each row header cell by MostraCoordinatePoligono.
    ''' </summary>
    Private Bordo As New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.[Double], Color.FromArgb(CType(CType(147, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(163, Byte), Integer)))

    Public Sub New()

        Me.InitializeComponent()
        Me.InitForm()

    End Sub

    Private Sub Me_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        ' Mid$(1.1, 2, 1) turns 1.1 into text with the current culture and takes its second
        ' character, the decimal separator; a typed '.' (46) or ',' (44) is rewritten to it, so
        ' ',' becomes '.' under a culture that uses a point.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            ' il carattere premuto è il Punto
            If Not e.KeyChar.ToString.Equals(Trim(Mid$(1.1, 2, 1))) Then
                e.KeyChar = CChar(Trim(Mid$(1.1, 2, 1)))
            End If
        End If

    End Sub

    Private Sub chkDescVisibile_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDescVisibile.CheckedChanged

        Me.Modificato = True

    End Sub

    Private Sub txtSX_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSX.ValueChanged, txtH.ValueChanged, txtDX.ValueChanged, txtBeta.ValueChanged

        Me.Modificato = True

    End Sub

    Private Sub txtSX_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSX.GotFocus, txtH.GotFocus, txtDX.GotFocus, txtBeta.GotFocus

        ' Selects the whole displayed value when the box gets focus, so typing replaces it; the
        ' selection length comes from Value.ToString.
        On Error Resume Next
        With DirectCast(sender, NumericUpDown)
            .[Select](0, .Value.ToString.Length)
        End With

    End Sub

    Private Sub gridSezione_CurrentCellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridSezione.CurrentCellKeyPress

        ' Grid cells follow the same separator rule, but here the key is swallowed and the
        ' culture's separator is appended to the end of the cell text instead.
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            'il carattere premuto è il Punto o la Virgola
            If Asc(e.KeyChar.ToString) <> Asc(Trim(Mid$(1.1, 2, 1))) Then
                e.Handled = True
                Dim txtbox As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer = CType(Me.gridSezione.CurrentCell.Renderer, Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer)
                txtbox.ControlText = txtbox.ControlText + Trim(Mid$(1.1, 2, 1))
                txtbox.TextBox.SelectionStart = txtbox.TextBox.TextLength
                txtbox.TextBox.SelectionLength = 1
            End If
        End If
        ' Any key pressed in a grid cell marks the control as edited, separator or not.
        Me.Modificato = True

    End Sub

    Private Sub btnBordo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBordo.Click

        On Error Resume Next
        Dim dialog = New ColorDialog()

        ' The dialog opens on the obstacle's current colour; on OK both the obstacle and the
        ' button change at once, and Registra later copies the button colour again.
        dialog.Color = Ostacolo.Colore
        If dialog.ShowDialog() = DialogResult.OK Then
            Ostacolo.Colore = dialog.Color
            Me.btnBordo.BackColor = dialog.Color
        End If

    End Sub

    Private Sub btnSfondo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSfondo.Click

        On Error Resume Next
        Dim dialog = New ColorDialog()

        dialog.Color = Ostacolo.ColoreSfondo
        If dialog.ShowDialog() = DialogResult.OK Then
            Ostacolo.ColoreSfondo = dialog.Color
            Me.btnSfondo.BackColor = dialog.Color
        End If

    End Sub

    Private Sub InitForm()

        On Error Resume Next
        chkDescVisibile.CheckBoxImageChecked = My.Resources.Resources.visibile_16
        chkDescVisibile.CheckBoxImageUnChecked = My.Resources.Resources.visibile_non_16

    End Sub

    ''' <summary>
    ''' Mostra runs first, so the controls shown suit the obstacle type before the grid is filled.
    ''' </summary>
    Public Sub New_Load()

        Me.Mostra()
        Me.MostraCoordinatePoligono()
        txtDescrizione.Focus()

    End Sub

    Private Sub Mostra()

        On Error Resume Next
        If Ostacolo Is Nothing Then
            Exit Sub
        End If

        cmbOpacita.Text = CStr(Ostacolo.Opacità)
        cmbSpessore.Text = CStr(Ostacolo.Spessore)
        txtDescrizione.Text = Ostacolo.Descrizione
        btnBordo.BackColor = Ostacolo.Colore
        btnSfondo.BackColor = Ostacolo.ColoreSfondo
        chkBloccato.Checked = Ostacolo.Bloccato
        chkDescVisibile.Checked = Ostacolo.MostraTesto
        txtBeta.Text = CStr(Ostacolo.Beta)

        ' Only RETTANGOLO obstacles show the azimuth, height and inclination boxes; all other
        ' types show the vertex grid instead.
        Dim RettangoVisibile = Ostacolo.Tipo = clOstacolo.E_TIPO.RETTANGOLO

        lblAltezza.Visible = RettangoVisibile
        lblAzimutDx.Visible = RettangoVisibile
        lblAzimutSx.Visible = RettangoVisibile
        lblInclinazione.Visible = RettangoVisibile
        txtDX.Visible = RettangoVisibile
        txtSX.Visible = RettangoVisibile
        txtH.Visible = RettangoVisibile
        txtBeta.Visible = RettangoVisibile

        gridSezione.Visible = Not RettangoVisibile

        If RettangoVisibile Then
            ' Vertex 0 and vertex 2 hold the left and right azimuths, matching the order in which
            ' Registra builds the rectangle.
            txtSX.Text = CStr(Ostacolo.Poligono.Item(0).x)
            txtDX.Text = CStr(Ostacolo.Poligono.Item(2).x)
            txtH.Text = CStr((Ostacolo.Poligono.GetIngobmro.Top + 45))

            gridSezione.Visible = False
        End If

        ' Setting Checked and the text boxes above can raise the change handlers, so the flag is
        ' cleared afterwards and a fresh load does not count as an edit.
        Modificato = False

    End Sub

    Public Sub Registra()

        ' Under On Error Resume Next, a field whose text fails to convert is skipped and the
        ' remaining fields are still saved.
        On Error Resume Next
        If Ostacolo Is Nothing Then
            Exit Sub
        End If
        ' Grid values are copied first; for a rectangle the polygon is then rebuilt from the text
        ' boxes, overriding them.
        Call RegistraCoordinatePoligono()
        Ostacolo.Opacità = CSng(cmbOpacita.Text)
        Ostacolo.Spessore = CSng(cmbSpessore.Text)
        Ostacolo.Descrizione = txtDescrizione.Text
        Ostacolo.Colore = Me.btnBordo.BackColor
        Ostacolo.ColoreSfondo = Me.btnSfondo.BackColor
        Ostacolo.Bloccato = chkBloccato.Checked
        Ostacolo.MostraTesto = chkDescVisibile.Checked
        Ostacolo.Beta = CDbl(Me.txtBeta.Text)

        ' A thickness of zero or less is forced to 1.
        If Ostacolo.Spessore <= 0 Then Ostacolo.Spessore = 1

        If Ostacolo.Tipo = clOstacolo.E_TIPO.RETTANGOLO Then
            Call Ostacolo.Poligono.clear()
            ' Vertices go bottom-left, top-left, top-right, bottom-right, with 45 subtracted from
            ' heights: SX -30, DX 20 and H 25 give (-30,-45), (-30,-20), (20,-20), (20,-45).
            Call Ostacolo.Poligono.Add(New Punto(CDbl(txtSX.Text), -45))
            Call Ostacolo.Poligono.Add(New Punto(CDbl(txtSX.Text), CDbl(txtH.Text) - 45))
            Call Ostacolo.Poligono.Add(New Punto(CDbl(txtDX.Text), CDbl(txtH.Text) - 45))
            Call Ostacolo.Poligono.Add(New Punto(CDbl(txtDX.Text), -45))
        End If

        Modificato = False

    End Sub

    Private Sub MostraCoordinatePoligono()

        On Error Resume Next
        If Ostacolo Is Nothing Then
            Exit Sub
        End If
        ' The grid is reinitialised and cleared on each call. Row 0 holds the headers and vertex i
        ' goes in row i+1, with azimuth in column 1 and inclination (Y + 45) in column 2, both
        ' formatted as whole numbers.
        Call Griglia.initGriglia(gridSezione, Color.White, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(CType(CType(213, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(226, Byte), Integer))))
        Call Griglia.PulisciGriglia(gridSezione)
        Call Griglia.GrigliaDefaultAlignRight(gridSezione)
        gridSezione.RowCount = 0
        Me.gridSezione.Model.ColStyles(1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        Me.gridSezione.Model.ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        Me.gridSezione.Item(0, 1).CellValue = My.Resources.Azimut
        Me.gridSezione.Item(0, 2).CellValue = My.Resources.Inclinazione
        For i As Integer = 0 To Ostacolo.Poligono.Count - 1
            With gridSezione
                .RowCount = .RowCount + 1
            End With
            Me.gridSezione.Item(i + 1, 1).CellValue = Format(Ostacolo.Poligono(i).X, "0")
            Me.gridSezione.Item(i + 1, 2).CellValue = Format(Ostacolo.Poligono(i).Y + 45, "0")
            Me.gridSezione.Item(i + 1, 0).Borders.Left = Bordo
        Next
        ' Column 0 stays 16 wide; with a grid width of 200, column 1 gets 99 and column 2 gets 81.
        gridSezione.ColWidths(0) = 16
        gridSezione.ColWidths(1) = CInt(Me.gridSezione.GridBounds.Width / 2 - 1)
        gridSezione.ColWidths(2) = gridSezione.ColWidths(1) - 18


    End Sub

    Private Sub RegistraCoordinatePoligono()

        On Error Resume Next
        If Ostacolo Is Nothing Then
            Exit Sub
        End If
        ' Reads back only as many rows as the polygon already has vertices, so edits in the grid
        ' cannot add or remove vertices; each inclination minus 45 becomes Y.
        For i As Integer = 0 To Ostacolo.Poligono.Count - 1
            Ostacolo.Poligono(i).X = CDbl(Me.gridSezione.Item(i + 1, 1).CellValue)
            Ostacolo.Poligono(i).Y = CDbl(Me.gridSezione.Item(i + 1, 2).CellValue - 45)
        Next


    End Sub

    Private Function controllo() As Boolean

        On Error Resume Next
        If Ostacolo Is Nothing Then
            Return False
        End If
        ' Rectangles are rejected when the azimuth span or the height is below 1 in absolute
        ' value; for example, SX 10 and DX 10.5 give a width of 0.5 and a warning.
        If Ostacolo.Tipo = clOstacolo.E_TIPO.RETTANGOLO Then
            Dim larghezza = CSng(txtSX.Text) - CSng(txtDX.Text)
            If Math.Abs(larghezza) < 1 Then
                MsgBox(My.Resources.La_larghezza_dell_ostacolo_è_i, CType(MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, MsgBoxStyle), My.Resources.Attenzione0)
                txtSX.Focus()
                Return False
            End If
            larghezza = CSng(txtH.Text)
            If Math.Abs(larghezza) < 1 Then
                MsgBox(My.Resources.L_altezza_dell_ostacolo_è_infe, CType(MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, MsgBoxStyle), My.Resources.Attenzione0)
                txtH.Focus()
                Return False
            End If
        Else
            ' Other shapes are checked from the unsaved grid values, converted back with the same
            ' 45 shift. They are rejected when the polygon area is below 1 in absolute value, as
            ' when all vertices lie on one line.
            Dim Pol As New Polygon2D
            For i As Integer = 0 To Ostacolo.Poligono.Count - 1
                Pol.Add(New Point2D(CDbl(Me.gridSezione.Item(i + 1, 1).CellValue), CDbl(Me.gridSezione.Item(i + 1, 2).CellValue - 45)))
            Next
            If Math.Abs(Pol.GetArea) < 1 Then
                MsgBox(My.Resources.Attenzione_l_ostacolo_ha_un_ar, CType(MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, MsgBoxStyle), My.Resources.Attenzione0)
                Me.gridSezione.Focus()
                Return False
            End If
        End If

        Return True

    End Function

#Region " Dati Membro "

    Private _Modificato As Boolean
    Private _Ostacolo As clOstacolo

#End Region

End Class
End Namespace
