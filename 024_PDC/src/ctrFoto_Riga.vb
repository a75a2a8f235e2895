''' <summary>
''' Shows one row with a label, a yes/no checkbox pair and a text box. The setters always leave the
''' two boxes opposite, while the change handlers only stop both from being checked together.
''' </summary>
Public Class ctrFoto_Riga

    ''' <summary>
    ''' Hiding a checkbox only changes its visibility, so getSi and getNo still report its Checked
    ''' state.
    ''' </summary>
    Sub New(Optional ByVal mostraSi As Boolean = True, Optional ByVal mostraNo As Boolean = True)

        InitializeComponent()
        chkSi.Visible = mostraSi
        chkNo.Visible = mostraNo

    End Sub

    Public Sub settaDati(ByVal cella1 As String, ByVal si As Boolean, ByVal textbox1 As String)
        lblColonna1.Text = cella1
        chkSi.Checked = si
        chkNo.Checked = Not si
        txtColonna4.Text = textbox1
    End Sub

    Public Sub setSi(ByVal si As Boolean)
        chkSi.Checked = si
        chkNo.Checked = Not si
    End Sub


    Public Function getSi() As Boolean
        Return chkSi.Checked
    End Function

    Public Sub setNo(ByVal no As Boolean)
        chkSi.Checked = Not no
        chkNo.Checked = no
    End Sub
    Public Function getNo() As Boolean
        Return chkNo.Checked
    End Function

    Public Sub setText(ByVal testo As String)
        txtColonna4.Text = testo
    End Sub
    Public Function getText() As String
        Return txtColonna4.Text
    End Function


    ''' <summary>
    ''' Only checking a box clears the other one. Unchecking leaves the other unchanged, so getSi
    ''' and getNo can both return False.
    ''' </summary>
    Private Sub chkSi_CheckedChanged(sender As Object, e As EventArgs) Handles chkSi.CheckedChanged

        If sender.checked Then

            chkNo.Checked = False

        End If

    End Sub

    Private Sub chkNo_CheckStateChanged(sender As Object, e As EventArgs) Handles chkNo.CheckStateChanged

        If sender.checked Then
            chkSi.Checked = False
        End If

    End Sub

End Class
