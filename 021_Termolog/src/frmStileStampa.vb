' Lets the user pick one of three print styles and store the choice. Load reads the stored style
' into stileSelezionato, and Shown then paints the three buttons to match it. Each style button
' click updates the field and repaints; ButtonX3 writes the field back through Strumenti.Programma
' before closing, while ButtonX4 closes without saving. The click handler and Shown set the same
' highlight colours, so a colour change has to be made in both places.
Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D
Imports Syncfusion.Windows.Forms
Imports TERMOLOG.Archivi


Public Class frmStileStampa

    ''' <summary>
    ''' Style index: 0, 1 and 2 map to btnStile1, btnStile2 and btnStile3, and it is the only state
    ''' passed back on save.
    ''' </summary>
    Private stileSelezionato As Integer = 0
    ''' <summary>
    ''' Highlight colour for the first style, RGB 0, 166, 0.
    ''' </summary>
    Dim VerdeTermolog As Color = Color.FromArgb(0, 166, 0)

    Private Sub btnCondividi4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStile1.Click, btnStile2.Click, btnStile3.Click


        ' Select Case True idiom: the first Case whose comparison evaluates to True runs, so the
        ' branch depends on which button raised the event.
        Dim ev As Boolean = True

        Select Case ev
            Case sender Is btnStile1
                ' The selected button gets a coloured background and white text, and the other two
                ' go back to a white background with black text: green for style 0, black for 1,
                ' red for 2.
                stileSelezionato = 0
                btnStile1.Checked = True
                btnStile2.Checked = False
                btnStile3.Checked = False
                btnStile1.BackColor = VerdeTermolog
                btnStile1.TextColor = System.Drawing.Color.White
                btnStile2.BackColor = System.Drawing.Color.White
                btnStile2.ForeColor = System.Drawing.Color.Black
                btnStile2.TextColor = System.Drawing.Color.Black
                btnStile3.BackColor = System.Drawing.Color.White
                btnStile3.ForeColor = System.Drawing.Color.Black
                btnStile3.TextColor = System.Drawing.Color.Black
            Case sender Is btnStile2
                stileSelezionato = 1
                btnStile1.Checked = False
                btnStile2.Checked = True
                btnStile3.Checked = False
                btnStile2.BackColor = System.Drawing.Color.Black
                btnStile2.TextColor = System.Drawing.Color.White
                btnStile1.BackColor = System.Drawing.Color.White
                btnStile1.ForeColor = System.Drawing.Color.Black
                btnStile1.TextColor = System.Drawing.Color.Black
                btnStile3.BackColor = System.Drawing.Color.White
                btnStile3.ForeColor = System.Drawing.Color.Black
                btnStile3.TextColor = System.Drawing.Color.Black
            Case sender Is btnStile3
                stileSelezionato = 2
                btnStile1.Checked = False
                btnStile2.Checked = False
                btnStile3.Checked = True
                btnStile3.BackColor = System.Drawing.Color.Red
                btnStile3.TextColor = System.Drawing.Color.White
                btnStile1.BackColor = System.Drawing.Color.White
                btnStile1.ForeColor = System.Drawing.Color.Black
                btnStile1.TextColor = System.Drawing.Color.Black
                btnStile2.BackColor = System.Drawing.Color.White
                btnStile2.ForeColor = System.Drawing.Color.Black
                btnStile2.TextColor = System.Drawing.Color.Black
        End Select

    End Sub

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub registra()
        ' Only registra stores the choice; closing the form any other way discards changes made
        ' while it was open.
        Strumenti.Programma.Set_StileStampa(stileSelezionato)
    End Sub

    Private Sub ButtonX3_Click(sender As Object, e As EventArgs) Handles ButtonX3.Click
        registra()
        Me.Close()
    End Sub

    Private Sub frmStileStampa_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Load runs before Shown, so the stored value is in place when Shown paints the buttons.
        stileSelezionato = Strumenti.Programma.StileStampa()


    End Sub

    Private Sub frmStileStampa_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        ' All text is set to black first, so only the selected button ends up with white text.
        btnStile1.ForeColor = System.Drawing.Color.Black
        btnStile1.TextColor = System.Drawing.Color.Black
        btnStile2.ForeColor = System.Drawing.Color.Black
        btnStile2.TextColor = System.Drawing.Color.Black
        btnStile3.ForeColor = System.Drawing.Color.Black
        btnStile3.TextColor = System.Drawing.Color.Black

        ' A stored value outside 0 to 2 matches no case, leaving no button checked and the
        ' background colours as the designer set them.
        Select Case stileSelezionato

            Case 0
                btnStile1.Checked = True
                btnStile2.Checked = False
                btnStile3.Checked = False
                btnStile1.BackColor = VerdeTermolog
                btnStile1.TextColor = System.Drawing.Color.White
                btnStile2.BackColor = System.Drawing.Color.White
                btnStile2.ForeColor = System.Drawing.Color.Black
                btnStile2.TextColor = System.Drawing.Color.Black
                btnStile3.BackColor = System.Drawing.Color.White
                btnStile3.ForeColor = System.Drawing.Color.Black
                btnStile3.TextColor = System.Drawing.Color.Black
            Case 1
                btnStile1.Checked = False
                btnStile2.Checked = True
                btnStile3.Checked = False
                btnStile2.BackColor = System.Drawing.Color.Black
                btnStile2.TextColor = System.Drawing.Color.White
                btnStile1.BackColor = System.Drawing.Color.White
                btnStile1.ForeColor = System.Drawing.Color.Black
                btnStile1.TextColor = System.Drawing.Color.Black
                btnStile3.BackColor = System.Drawing.Color.White
                btnStile3.ForeColor = System.Drawing.Color.Black
                btnStile3.TextColor = System.Drawing.Color.Black
            Case 2
                btnStile1.Checked = False
                btnStile2.Checked = False
                btnStile3.Checked = True
                btnStile3.BackColor = System.Drawing.Color.Red
                btnStile3.TextColor = System.Drawing.Color.White
                btnStile1.BackColor = System.Drawing.Color.White
                btnStile1.ForeColor = System.Drawing.Color.Black
                btnStile1.TextColor = System.Drawing.Color.Black
                btnStile2.BackColor = System.Drawing.Color.White
                btnStile2.ForeColor = System.Drawing.Color.Black
                btnStile2.TextColor = System.Drawing.Color.Black
        End Select

    End Sub

    Private Sub ButtonX4_Click(sender As Object, e As EventArgs) Handles ButtonX4.Click
        ' Closes without calling registra, so the stored style stays unchanged.
        Me.Close()
    End Sub

End Class
