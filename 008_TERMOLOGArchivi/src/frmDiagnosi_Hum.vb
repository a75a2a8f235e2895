' A dialog for editing one Double, Gint, through the text box txtHum: Shown writes Gint into the
' box, and OK parses the box back into Gint. The dialog closes with DialogResult.OK only when that
' parse succeeds, so callers should set Gint before showing it and read Gint afterwards.
Option Strict Off
Option Explicit On

Public Class frmDiagnosi_Hum

    Public Property Modificato As Boolean
    Public Property Gint As Double
    ''' <summary>
    ''' Replica and PermettiReplica keep no state of their own; they read and write the checkbox's
    ''' Checked and Visible flags directly.
    ''' </summary>
    Public Property Replica() As Boolean
        Get
            Replica = CheckBoxX1.Checked
        End Get
        Set(ByVal Value As Boolean)
            CheckBoxX1.Checked = Value
        End Set
    End Property
    Public Property PermettiReplica() As Boolean
        Get
            PermettiReplica = CheckBoxX1.Visible
        End Get
        Set(ByVal Value As Boolean)
            CheckBoxX1.Visible = Value
        End Set
    End Property

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitForm()
    End Sub

    ''' <summary>
    ''' Gint is read at this point, so a value the caller sets before showing the dialog is the one
    ''' displayed.
    ''' </summary>
    Private Sub frmDiagnosi_Hum_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        On Error Resume Next

        Call Mostra()
        txtHum.Focus()

    End Sub
    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' 46 is '.' and 44 is ','; either key is swapped for the program's decimal separator.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Strumenti.Programma.Sep_Dec) Then
                e.KeyChar = CChar(Strumenti.Programma.Sep_Dec)
            End If
        End If
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' If parsing fails, the dialog stays open without a message so the user can correct the
        ' text.
        If Not Registra() Then
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtHum_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHum.KeyPress
        ' Setting Handled to True makes the text box discard the key.
        e.Handled = Strumenti.Decimali.txtNumbersWithDecimalOnly(e.KeyChar, Me.txtHum.Text, CChar(Trim(Strumenti.Programma.Sep_Dec)))
    End Sub

    Private Sub InitForm()
    End Sub
    Private Sub Mostra()
        txtHum.Text = Gint.ToString
    End Sub
    Private Function Registra() As Boolean
        ' If CDbl fails, for example on empty text, Gint keeps its previous value and the result
        ' is False.
        On Error Resume Next

        ' CDbl parses with the current culture's separator.
        Gint = CDbl(txtHum.Text)
        If Err.Number <> 0 Then
            Registra = False
            Exit Function
        End If

        Registra = True
    End Function
End Class
