' Presents one check as a row: a code, a title, a state dot with a result icon, a calculate button
' and a panel of errors. Setting Verifica changes the dot, the icon and the button caption
' together. Init builds a ctrErrori that fills PanelErrori, and SettaErrori feeds it a list,
' showing the panel only when the list has items. Button clicks, double-clicks on the code or
' title, and error clicks are all re-raised from this control so that a host can handle them.
Imports System.ComponentModel
Imports DevComponents.DotNetBar
Imports System.Collections.Generic
Imports System.Drawing.Design

Namespace Controlli
Public Class ctrVerifica

    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
        Me.Init()
    End Sub

    Private WithEvents ctrErrori As ctrErrori


#Region "Property"
    'STATO VERIFICA
    Public Enum STATO_VERIFICA
        ND = 0
        Verificato = 1
        NonVerificato = 2
    End Enum
    ''' <summary>
    ''' Starts at ND, but Init still assigns ND through the property so that the setter applies the
    ''' grey dot and the "Verifica" caption.
    ''' </summary>
    Private stato As STATO_VERIFICA = STATO_VERIFICA.ND
    <Category("Aspetto"), [Browsable](True), DefaultValue(0), Description("Imposta lo stato della verifica del criterio."), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Property Verifica() As STATO_VERIFICA
        Get
            Return stato
        End Get
        Set(ByVal Value As STATO_VERIFICA)
            stato = Value
            ' ND clears the result icon and asks for a first run. Both outcomes switch the caption
            ' to "Ricalcola" and differ only in dot colour and icon. A value outside the enum
            ' matches no Case: stato changes, but the visuals stay as they were.
            Select Case stato
                Case STATO_VERIFICA.ND
                    PicPallino.Image = My.Resources.Resources.pointer_grigio
                    PicVerifica.Image = Nothing
                    btnCalcola.Text = "Verifica"
                Case STATO_VERIFICA.Verificato
                    PicPallino.Image = My.Resources.Resources.pointer_verde
                    PicVerifica.Image = My.Resources.Resources.verifica_24
                    btnCalcola.Text = "Ricalcola"
                Case STATO_VERIFICA.NonVerificato
                    PicPallino.Image = My.Resources.Resources.pointer_arancione
                    PicVerifica.Image = My.Resources.Resources.warning_24new
                    btnCalcola.Text = "Ricalcola"
            End Select
        End Set
    End Property

    'CODICE
    <Category("Aspetto"), [Browsable](True), DefaultValue(""), Description("Codice della verifica."), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Property Codice() As String
        Get
            Return lblCodice.Text
        End Get
        Set(ByVal Value As String)
            lblCodice.Text = Value
            ' An empty or Nothing code hides the label, so setting Codice also overrides any
            ' earlier CodiceVisible setting.
            lblCodice.Visible = (Not String.IsNullOrEmpty(Value))
        End Set
    End Property

    'CODICE VISIBLE
    <Category("Aspetto"), [Browsable](True), DefaultValue(True), Description("Mostra o nasconde il codice della verifica."), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Property CodiceVisible() As Boolean
        Get
            Return lblCodice.Visible
        End Get
        Set(ByVal Value As Boolean)
            lblCodice.Visible = Value
            'mi occupo della riduzione della col del codice 
            Me.tblCriterio.ColumnStyles(1).Width = IIf(Value, 65, 0)
        End Set
    End Property


    'TITOLO
    <Category("Aspetto"), [Browsable](True), DefaultValue(""), Description("Titolo della verifica."), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Property Titolo() As String
        Get
            Return lblTitolo.Text
        End Get
        Set(ByVal Value As String)
            lblTitolo.Text = Value
        End Set
    End Property

    'COLORE RIGA
    <Category("Aspetto"), [Browsable](True), Description("Colore della riga di separazione."), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Property ColoreRiga() As System.Drawing.Color
        Get
            Return PanelRiga.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            PanelRiga.BackColor = Value
        End Set
    End Property
#End Region

#Region "Eventi"
    Public Event EseguiCalcolo(ByVal sender As Object)

    Private Sub btnCalcola_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalcola.Click
        ' Passes this control as the sender so one handler can serve many rows. The calculation
        ' itself is left to subscribers, which are expected to set Verifica afterwards.
        RaiseEvent EseguiCalcolo(Me)
    End Sub

    Private Sub lblCodice_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCodice.DoubleClick, lblTitolo.DoubleClick
        ' A double-click on either the code label or the title label is re-raised as the control's
        ' own DoubleClick.
        Me.OnDoubleClick(e)
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)
        Me.AutoSize = True
        Me.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink

        ' Five pixels of bottom padding become part of the auto-sized height, which separates rows
        ' stacked one under another.
        Me.Padding = New Padding(0, 0, 0, 5)
    End Sub

    Public Event ErroreClick(ByVal errore As Object)
    Private Sub ctrErrori_ErroreClick(ByVal errore As Object) Handles ctrErrori.ErroreClick
        RaiseEvent ErroreClick(errore)
    End Sub
#End Region

#Region "Metodi"
    Private Sub Init()
        ' With Resume Next, a failing line is skipped and the following lines still run, so no
        ' exception ever leaves the constructor.
        On Error Resume Next
        Me.Verifica = STATO_VERIFICA.ND
        ' ctrErrori is created here in code, and assigning the WithEvents field is what connects
        ' ctrErrori_ErroreClick.
        Me.ctrErrori = New ctrErrori
        PanelErrori.Controls.Add(Me.ctrErrori)
        ctrErrori.Dock = System.Windows.Forms.DockStyle.Fill
        ctrErrori.Padding = New Padding(10, 0, 0, 0)
    End Sub

    Public Sub SettaErrori(ByVal errori As IEnumerable(Of Object))
        On Error Resume Next
        ' The panel is hidden first, so a Nothing or empty list leaves it hidden without clearing
        ' what ctrErrori already holds. For example, three errors are passed on and the panel is
        ' shown, while zero errors keep it hidden.
        PanelErrori.Visible = False
        If (Not errori Is Nothing AndAlso errori.Count > 0) Then
            Me.ctrErrori.SettaErrori(errori, False)
            ' Under Resume Next, this line still runs even if the inner SettaErrori call fails, so
            ' the panel is shown anyway.
            PanelErrori.Visible = True
        End If
    End Sub
#End Region

End Class
End Namespace
