' Shows a dialog of numbered link labels and lets the user pick one value from it. The caller may
' set Indice first, and on load the matching label is shown in bold. A click passes the label to
' Traduci, which stores the label's numeric text in fhinvtab and its zero-based position in
' Indice, then closes the form with OK. Escape closes it with Cancel and leaves both properties
' unchanged.
Namespace TERMOLOG.Contabilizzazione
Public Class frmProspetto7
    Dim _Modificato As Boolean
    Property Modificato() As Boolean
        Get
            Return _Modificato
        End Get
        Set(ByVal Value As Boolean)
            _Modificato = Value
        End Set
    End Property
    ''' <summary>
    ''' Backing value for fhinvtab, filled by Traduci through Val, so "12.5 cm" gives 12.5 and text
    ''' without a leading number gives 0.
    ''' </summary>
    Private _fhinvtab As Double
    Property fhinvtab() As Double
        Get
            Return _fhinvtab
        End Get
        Set(ByVal Value As Double)
            _fhinvtab = Value
        End Set
    End Property
    ''' <summary>
    ''' Zero-based index of the chosen label; -1 means none, and Load then highlights nothing.
    ''' </summary>
    Private _Indice As Integer = -1
    Property Indice() As Integer
        Get
            Return _Indice
        End Get
        Set(ByVal Value As Integer)
            _Indice = Value
        End Set
    End Property
    Public Sub New()
        InitializeComponent()
        InitForm()
    End Sub
    Private Sub frmProspetto7_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Cancel returns without touching fhinvtab or Indice, so the caller should read them only
        ' after OK.
        If e.KeyCode = Keys.Escape Then 'Uscita
            DialogResult = Windows.Forms.DialogResult.Cancel
            Close()
        End If
    End Sub

    Private Sub frmProspetto7_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Errors are ignored, so a failed highlight never stops the form from opening.
        On Error Resume Next
        If Indice <> -1 Then
            ' Label names are one-based, so Indice 0 looks for "LinkLabel1". TableLayoutPanel2 is
            ' searched first and TableLayoutPanel5 only if nothing matched there; if neither has
            ' it, no label is highlighted.
            If Not TrovaLink(TableLayoutPanel2, "LinkLabel{0}", (Indice + 1).ToString) Then
                If Not TrovaLink(TableLayoutPanel5, "LinkLabel{0}", (Indice + 1).ToString) Then
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each of the seventeen handlers forwards its sender, which tells Traduci which label was
    ''' clicked.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Traduci(sender)
    End Sub
    Private Sub LinkLabel2_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Traduci(sender)
    End Sub
    Private Sub LinkLabel3_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        Traduci(sender)
    End Sub
    Private Sub LinkLabel4_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        Traduci(sender)
    End Sub
    Private Sub LinkLabel5_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel5.LinkClicked
        Traduci(sender)
    End Sub
    Private Sub LinkLabel6_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel6.LinkClicked
        Traduci(sender)
    End Sub
    Private Sub LinkLabel7_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel7.LinkClicked
        Traduci(sender)
    End Sub
    Private Sub LinkLabel8_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel8.LinkClicked
        Traduci(sender)
    End Sub
    Private Sub LinkLabel9_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel9.LinkClicked
        Traduci(sender)
    End Sub
    Private Sub LinkLabel10_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel10.LinkClicked
        Traduci(sender)
    End Sub
    Private Sub LinkLabel11_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel11.LinkClicked
        Traduci(sender)
    End Sub
    Private Sub LinkLabel12_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel12.LinkClicked
        Traduci(sender)
    End Sub
    Private Sub LinkLabel13_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel13.LinkClicked
        Traduci(sender)
    End Sub
    Private Sub LinkLabel14_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel14.LinkClicked
        Traduci(sender)
    End Sub
    Private Sub LinkLabel15_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel15.LinkClicked
        Traduci(sender)
    End Sub
    Private Sub LinkLabel16_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel16.LinkClicked
        Traduci(sender)
    End Sub
    Private Sub LinkLabel17_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel17.LinkClicked
        Traduci(sender)
    End Sub
    ''' <summary>
    ''' Scans only the direct children of the panel and builds the target name with String.Format,
    ''' so "LinkLabel{0}" and "3" give "LinkLabel3". The first matching LinkLabel is set to bold
    ''' Arial 12 and the function returns True at once.
    ''' </summary>
    Private Function TrovaLink(dove As TableLayoutPanel, nome As String, indice2 As String) As Boolean
        On Error Resume Next
        ' Iterate through all controls in the given panel
        For i = 0 To dove.Controls.Count - 1


            ' Check if the control is a LinkLabel and if its name matches the given nome
            If TypeOf dove.Controls(i) Is LinkLabel Then

                If (CType(dove.Controls(i), LinkLabel)).Name = String.Format(nome, indice2) Then
                    CType((dove.Controls(i)), LinkLabel).Font = New Font("Arial", 12, FontStyle.Bold)
                    Return True
                End If

            End If
        Next

        Return False ' Return False if no matching LinkLabel is found
    End Function

    Private Sub InitForm()


    End Sub

    Public Sub New_Load()

    End Sub

    Private Sub Mostra()

    End Sub

    Private Sub Registra()

    End Sub


    Public Sub Traduci(sender As Object)
        ' Any failing step is skipped and the dialog still closes with OK, so fhinvtab or Indice
        ' may keep earlier values.
        On Error Resume Next
        Dim sender1 As LinkLabel = CType(sender, LinkLabel)
        fhinvtab = Val(sender1.Text)
        ' Substring(9) drops the nine-character "LinkLabel" prefix, so "LinkLabel12" gives "12"
        ' and Indice 11. This is the reverse of the +1 that Load uses to find the label.
        Dim numero As String = sender1.Name.Substring(9)
        Indice = CInt(numero) - 1
        ' Setting DialogResult before Close lets a caller using ShowDialog tell a choice apart
        ' from Escape.
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub
End Class
End Namespace
