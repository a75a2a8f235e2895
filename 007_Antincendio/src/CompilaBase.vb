Imports System.ComponentModel
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Strumenti

Public Class CompilaBase : Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl
    Enum CONDIZIONE_DEROGA
        Nessuno
        OnTrue
        OnFalse
        OnSelectedIndex
        OnMaggiore
        OnMinore
        OnCompreso
        OnCheckedScelta
    End Enum

    ''' <summary>
    ''' Il testo della non conformità. 
    ''' Lo uso per aggiungere i vari testi, se voglio aggiungere testo a questa property devo fare base.testo.
    ''' </summary>
    <System.ComponentModel.Browsable(True), System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overridable Property Testo As String
        Get
            Return _Testo
        End Get
        Set(ByVal Value As String)
            _Testo = Value
        End Set
    End Property
    Private _Testo As String

    <System.ComponentModel.DefaultValue(False)>
    <System.ComponentModel.Browsable(True), System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property Precompilato As Boolean = False

    <System.ComponentModel.DefaultValue(CONDIZIONE_DEROGA.Nessuno)>
    <System.ComponentModel.Browsable(True), System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property CondizioneDeroga As CONDIZIONE_DEROGA = CONDIZIONE_DEROGA.Nessuno

    Private Deroghe As List(Of ctrDeroga)

    Sub New(ByVal CONDIZIONE_DEROGA As CONDIZIONE_DEROGA)
        ' La chiamata è richiesta da Progettazione
        Me.InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent()
        Me.CondizioneDeroga = CONDIZIONE_DEROGA
    End Sub
    Protected Overloads Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
        ' Stop before the font change in design mode; the existing note says it raises an
        ' exception there.
        If Me.DesignMode() Then Exit Sub 'Scatena exception nel FROMWARE
        Me.Font = New Font("arial", 14)
    End Sub
    Protected Overloads Overrides Sub ReLoad()
        MyBase.ReLoad()
        RidimensionaTesto()
    End Sub

    Public Overloads Overrides Function Controlla() As Boolean
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Public Sub SettaDeroghe(ByVal ParamArray deroga() As ctrDeroga)
        ' The list is created on the first call. Until then it stays Nothing, which VisibleDeroghe
        ' treats as having no waivers.
        If Me.Deroghe Is Nothing Then
            Me.Deroghe = New List(Of ctrDeroga)
        Else
            Me.Deroghe.Clear()
        End If
        ' An empty call still clears the list, so SettaDeroghe() with no arguments removes every
        ' registered waiver control.
        If deroga.Length = 0 Then Exit Sub
        Me.Deroghe.AddRange(deroga)
    End Sub

    ''' <summary>
    ''' Segnala al controllo che la NC può essere derogata, solo in questo momento il reason può non essere valorizzata e per questa condizione il valore non esiste.
    ''' </summary>
    Public Overridable Sub SettaDeroga(ByVal deroga As String)
        RidimensionaTesto()
        ' Only an empty or Nothing value hides the waivers. A non-empty value does not show them
        ' here.
        If String.IsNullOrEmpty(deroga) Then NascondiDeroghe()
    End Sub

    Protected Sub RidimensionaTesto()
        ' The Graphics object lives only for this call, so overrides must not keep g after
        ' returning.
        Using g As Graphics = Me.CreateGraphics
            Me.RidimensionaTesto(g)
        End Using
    End Sub

    ''' <summary>
    ''' Empty here; derived controls override it to fit their text using g.
    ''' </summary>
    Protected Overridable Sub RidimensionaTesto(ByRef g As Graphics)
    End Sub

    Protected Sub NascondiDeroghe()
        Me.VisibleDeroghe(False)
    End Sub

    Protected Sub MostraDeroghe()
        Me.VisibleDeroghe(True)
    End Sub

    Private Sub VisibleDeroghe(ByVal visible As Boolean)
        If Me.Deroghe Is Nothing OrElse Me.Deroghe.Count = 0 Then Exit Sub
        For Each obj As Control In Me.Deroghe
            obj.Visible = visible
        Next
    End Sub

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)
        Me.RidimensionaTesto()
    End Sub

    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        MyBase.OnEnabledChanged(e)
        ' Disabling hides the waivers, but enabling again does not show them.
        If Me.Enabled = False Then Me.NascondiDeroghe()
    End Sub

End Class
