' A dialog that edits the data of a building obstacle: callers set the properties before showing
' it and read them back after it closes with DialogResult OK or Cancel. Each property reads or
' writes a control directly, except the colour, which is held in a field until the form is shown.
' Numeric fields fall back to 0 when their text is not a number. Typed points and commas are
' turned into the decimal separator of the current culture.
Imports VB = Microsoft.VisualBasic

Namespace TERMOLOG.Solare
Public Class frmOstacoloEdificio

    Sub New()
        InitializeComponent()
        chkDescVisibile.CheckBoxImageChecked = Archivi.My.Resources.visibile_16
        chkDescVisibile.CheckBoxImageUnChecked = Archivi.My.Resources.visibile_non_16
    End Sub
    Public Property Opacita() As Integer
        Get
            Return Slider1.Value
        End Get
        Set(ByVal Value As Integer)
            Slider1.Value = Value
        End Set
    End Property
    Public Property Descrizione() As String
        Get
            Return txtDescrizione.Text
        End Get
        Set(ByVal Value As String)
            txtDescrizione.Text = Value
        End Set
    End Property
    Public Property Altezza() As Double
        Get
            ' The text is checked with IsNumeric and then converted to Double using the current
            ' culture. For example, "2,5" under a comma culture returns 2.5, and "abc" or an empty
            ' box returns 0 instead of throwing.
            If IsNumeric(txtH.Text) Then
                Return txtH.Text
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            txtH.Text = Value
        End Set
    End Property
    Public Property Distanza() As Double
        Get
            If IsNumeric(txtD.Text) Then
                Return txtD.Text
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            txtD.Text = Value
        End Set
    End Property
    Public Property Larghezza() As Double
        Get
            If IsNumeric(txtL.Text) Then
                Return txtL.Text
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            txtL.Text = Value
        End Set
    End Property
    Public Property Angolo() As Double
        Get
            If IsNumeric(txtTeta.Text) Then
                Return txtTeta.Text
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            txtTeta.Text = Value
        End Set
    End Property
    Public Property DescrioneVisibile() As Boolean
        Get
            Return chkDescVisibile.Checked
        End Get
        Set(ByVal Value As Boolean)
            chkDescVisibile.Checked = Value
        End Set
    End Property
    Private pColore As Color
    ''' <summary>
    ''' The setter only stores the value in pColore, and the Shown handler copies it into the colour
    ''' combo. The getter reads the combo, so a value set and then read back before the form is
    ''' shown returns the combo's colour rather than the stored one.
    ''' </summary>
    Public Property Colore() As Color
        Get
            Return ColorCombControl1.SelectedColor
        End Get
        Set(ByVal Value As Color)
            pColore = Value
        End Set
    End Property


    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub Me_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then ' virgola o punto
            ' Formatting 1.1 as text under the current culture puts the decimal separator at
            ' position 2. With a comma culture, "1,1" gives ",", so a typed "." is replaced by
            ' ",".
            If Not e.KeyChar.ToString.Equals(Trim(Mid(1.1, 2, 1))) Then e.KeyChar = Trim(Mid(1.1, 2, 1))
        End If

    End Sub
    Private Sub frmOstacoloEdificio_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' This runs after the controls exist, so the colour chosen by the caller is applied before
        ' the user sees the form.
        ColorCombControl1.SelectedColor = pColore
        txtDescrizione.Focus()
    End Sub
    Private Sub Slider1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Slider1.ValueChanged

    End Sub
End Class
End Namespace
