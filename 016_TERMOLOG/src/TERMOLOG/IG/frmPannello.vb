' Dialog for choosing a panel, a step and an edge distance, which closes with OK or Cancel for the
' caller to read. The caller loads the panels through Pannelli and may then select one through
' Pannello. Selecting a panel runs Riconosci, which loads that panel's step list into cmbPasso and
' sets the current step from the global plant step. The edge distance in txtPadding is half the
' step divided by 100, and it is recomputed whenever the step selection changes.
Imports RensaTra

Namespace TERMOLOG.IG
Public Class frmPannello
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Indica che l'oggetto e' stato modificato</summary>
    ''' <returns>Read/Write Boolean</returns>
    Public Property Modificato As Boolean

#Region "Function"

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        InitForm()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' This runs only when the user commits a choice, not when code sets SelectedIndex; the
    ''' Pannello setter calls Riconosci itself.
    ''' </summary>
    Private Sub cmbPannello_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPannello.SelectionChangeCommitted
        Riconosci()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next
        ' Passo reads 0 when the step text is not numeric, so non-numeric text is also rejected
        ' here.
        If Me.Passo = 0 Then
            MsgBox(My.Resources.Il_passo_non_può_essere_nullo, MsgBoxStyle.Information, "TERMOLOG")
            Exit Sub
        End If
        ' A panel is required only when the combo is enabled; Pannelli enables it only for more
        ' than one panel.
        If cmbPannello.Items.Count > 0 AndAlso cmbPannello.Enabled Then
            If cmbPannello.SelectedIndex = -1 Then
                MsgBox(My.Resources.Devi_scegliere_un_pannello, MsgBoxStyle.Information, "TERMOLOG")
                Exit Sub
            End If
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub InitForm()

        ' Index 0 is what Spirale reports as True, so new dialogs default to spiral.
        cmbTipo.SelectedIndex = 0

    End Sub

    Public Sub New_Load()


    End Sub

    Private Sub Mostra()


    End Sub

    Private Sub Registra()


    End Sub

    Private Sub Riconosci()
        On Error Resume Next
        Dim vPannello As TERMOLOG.Archivi.clPannello = Me.Pannello
        Dim vDistSnap As Double
        If vPannello.GUID_Locale <> "" AndAlso TERMOLOG.Archivi.ClGlobal.impi.collLocali.Find(vPannello.GUID_Locale) IsNot Nothing Then
            If TERMOLOG.Archivi.ClGlobal.impi.collLocali.Find(vPannello.GUID_Locale).HaDistanzaSnap Then
                vDistSnap = TERMOLOG.Archivi.ClGlobal.impi.collLocali.Find(vPannello.GUID_Locale).DistanzaSnap / 100
            End If
        End If

        ' This replaces the step list with the selected panel's semicolon-separated steps.
        Me.Passi = vPannello.Passi

        Me.Passo = TERMOLOG.Archivi.ClGlobal.impi.Passo * 100

        ' For example, a step of 60 gives 60 / 2 / 100 = 0.3.
        Me.txtPadding.Text = Me.Passo / 2 / 100

    End Sub


    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Codes 46 and 44 are '.' and ',', so either key becomes the program's decimal separator
        ' and typed numbers parse the same way.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(TERMOLOG.Strumenti.Programma.Sep_Dec) Then
                e.KeyChar = TERMOLOG.Strumenti.Programma.Sep_Dec
            End If
        End If
    End Sub

    Private Sub cmbPasso_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPasso.SelectedIndexChanged
        On Error Resume Next
        ' This uses the same formula as Riconosci, so a step text of "120" gives 0.6.
        Me.txtPadding.Text = Me.cmbPasso.Text / 2 / 100
    End Sub

    Private Sub frmPannello_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        On Error Resume Next
        Me.cmbPasso.Focus()
    End Sub

#End Region

#Region "Property"


    Public Property Passi As String
        Get
            Passi = Nothing
            Dim sb As New System.Text.StringBuilder
            On Error Resume Next
            ' Each item is followed by ";", so items 60 and 120 give "60;120;".
            For i As Integer = 0 To Me.cmbPasso.Items.Count - 1
                sb.Append(Me.cmbPasso.Items(i))
                sb.Append(";")
            Next
            Passi = sb.ToString
        End Get
        Set(ByVal value As String)

            ' A trailing ";" leaves an empty last piece that Val turns into 0, so feeding the
            ' getter's output back adds a 0 item.
            Dim vPassi() As String = value.Split(";")
            Me.cmbPasso.Items.Clear()
            For i As Integer = 0 To vPassi.Length - 1
                Me.cmbPasso.Items.Add(Val(vPassi(i)))
            Next

        End Set
    End Property

    ''' <summary>
    ''' Passo del sistema costruttivo</summary>
    ''' <returns>Read/Write Double</returns>
    ''' <remarks>Non e' la distanza tra i montanti bensi la distanza tra lo scorrimento dei pannelli</remarks>
    Public Property Passo As Double
        Get
            Passo = 0
            ' Any non-numeric text, including empty, yields 0.
            If IsNumeric(Me.cmbPasso.Text) Then Passo = Me.cmbPasso.Text
        End Get
        Set(ByVal value As Double)
            Me.cmbPasso.Text = value

        End Set
    End Property

    Public Property DistanzaBordo As Double
        Get
            DistanzaBordo = 0

            If IsNumeric(Me.txtPadding.Text) Then DistanzaBordo = Me.txtPadding.Text

        End Get
        Set(ByVal value As Double)
            Me.txtPadding.Text = value

        End Set
    End Property

    Public Property Pannelli As System.Collections.Generic.List(Of TERMOLOG.Archivi.clPannello)
        Get
            ' Reading always gives Nothing, because the list is only pushed into the combo.
            Return Nothing
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of TERMOLOG.Archivi.clPannello))
            On Error Resume Next
            If value IsNot Nothing Then
                ' AddRange appends without clearing, so setting the list twice duplicates the
                ' entries.
                Me.cmbPannello.Items.AddRange(value.ToArray)
                Me.cmbPannello.Enabled = (value.Count > 1)
            End If
        End Set
    End Property
    Public Property Pannello As TERMOLOG.Archivi.clPannello
        Get
            If Me.cmbPannello.SelectedIndex <> -1 Then
                Return Me.cmbPannello.SelectedItem
            Else
                Return Nothing
            End If

        End Get
        Set(ByVal value As TERMOLOG.Archivi.clPannello)
            For i As Integer = 0 To Me.cmbPannello.Items.Count - 1
                ' Panels are matched by GUID rather than by reference. The first match is
                ' selected, and no match leaves the selection unchanged.
                If CType(Me.cmbPannello.Items(i), TERMOLOG.Archivi.clPannello).GUID = value.GUID Then
                    Me.cmbPannello.SelectedIndex = i
                    Riconosci()
                    Exit For
                End If
            Next
        End Set
    End Property


    Public Property Spirale As Boolean
        Get
            Return (Me.cmbTipo.SelectedIndex = 0)
        End Get
        Set(value As Boolean)
            ' True selects index 0 and False selects index 1.
            Me.cmbTipo.SelectedIndex = IIf(value, 0, 1)
        End Set
    End Property

#End Region


End Class
End Namespace
