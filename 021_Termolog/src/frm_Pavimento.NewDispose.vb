' Holds part of a form's state: public controls bound with WithEvents, a few private settings and
' flags, a constructor that builds the controls through InitializeComponent, and a Dispose
' override that releases the component container before the base form's own cleanup.
Imports System.ComponentModel
Imports LogicalTool.Utility
Imports RensaTra
Imports Strumenti
Imports TERMOLOG.Archivi

Partial Friend Class frm_Pavimento
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' WithEvents lets handler methods with Handles clauses bind to these controls; being Public,
    ''' they can also be reached from outside the form.
    ''' </summary>
    Public WithEvents lblSpessIsB As System.Windows.Forms.Label
    Public WithEvents lblMSpessIsB As System.Windows.Forms.Label
    Public WithEvents lblLarghIsB As System.Windows.Forms.Label
    Public WithEvents lblWLambdaIsol As System.Windows.Forms.Label
    Public WithEvents lblLambdaIsol As System.Windows.Forms.Label
    Public WithEvents lblMLarghIsB As System.Windows.Forms.Label
    Public WithEvents _Label3_1 As System.Windows.Forms.Label
    Public WithEvents _Label1_18 As System.Windows.Forms.Label
    Public WithEvents _Label1_3 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents _Label6_1 As System.Windows.Forms.Label
    Public WithEvents _Label1_4 As System.Windows.Forms.Label
    Public WithEvents _Label1_23 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents cmdFormule As System.Windows.Forms.Button
    Public WithEvents txth As System.Windows.Forms.TextBox
    Public WithEvents txtEpsilon As System.Windows.Forms.TextBox
    Public WithEvents _Label1_8 As System.Windows.Forms.Label
    Public WithEvents _Label1_9 As System.Windows.Forms.Label
    Public WithEvents _Label1_10 As System.Windows.Forms.Label
    Public WithEvents _Label1_11 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents _Label6_0 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label

    ''' <summary>
    ''' Starts at -1 rather than 0, so its initial value differs from the first zero-based position.
    ''' </summary>
    Dim pIndiceZonaComune As Integer = -1
    Dim pControllareComuneELimiti As Boolean = False
    Dim pFolderTemp As String = ""
    ''' <summary>
    ''' Public and starting False, so code holding the form can read or reset it.
    ''' </summary>
    Public HoRegistrato_Cancellato_Qualcosa As Boolean = False

    Dim pStrutturaUtilizzataNelleDispersioni As Boolean = False

    ''' <summary>
    ''' InitializeComponent runs first so the controls declared above exist before other members use
    ''' them.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only for an explicit Dispose call, so managed components are released
        ' only then and not during finalization.
        If Disposing Then
            ' components stays Nothing when no designer component needed a container, hence the
            ' check.
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        ' The base call runs whatever Disposing is, so LogicalForm's own cleanup is never skipped.
        MyBase.Dispose(Disposing)
    End Sub

End Class
