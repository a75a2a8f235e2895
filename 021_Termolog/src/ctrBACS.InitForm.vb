' User control whose panels of check boxes and combo boxes are watched for edits. The constructor
' builds the designer controls. Outside design mode it then creates a change listener and
' registers the eight expandable panels with it. Next it stores the current global project and
' runs Init_Form. Init_Form suspends the listener while it sets the font, sets up each panel, and
' fills and sizes the combo boxes, then reactivates it so this setup is not counted as a user
' edit. Modificato reports whether the listener has seen a change since.
Partial Public Class ctrBACS
    Inherits System.Windows.Forms.UserControl

    Private WithEvents chkC_ControlloGeneratori As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkV_Umidita As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkV_Portata As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkV_Tuttaria As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkV_Misto As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkV_PortataEsterna As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkV_Uta As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkV_Antighiaccio As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkV_Recuperatore As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkV_Freecooling As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkV_Taria As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkL_Naturale As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkL_Occupanti As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkFin_Aperture As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkTBM_Smartgrid As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkTBM_Setpoint As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkTBM_Texe As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkTBM_Guasti As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkTBM_Report As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkTBM_Produzione As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkTBM_Recupero As DevComponents.DotNetBar.Controls.CheckBoxX
    ''' <summary>
    ''' Options panel: it is registered with the change listener and set up in Init_Form with the
    ''' same arguments as ExpandablePanelH.
    ''' </summary>
    Private WithEvents ExpandablePanelOpzioni As DevComponents.DotNetBar.ExpandablePanel
    Private WithEvents TableLayoutPanel1 As TableLayoutPanel
    Private WithEvents chkH_inerzia As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkResidenziale As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkC_inerzia As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents lblH_ClasseDistribuzioneBilanciamento As Label
    Private WithEvents cmbH_DistribuzioneBilanciamento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents chkH_DistribuzioneBilanciamento As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents lblC_ClasseTES As Label
    Private WithEvents lblC_ClasseDistribuzioneBilanciamento As Label
    Private WithEvents cmbC_TES As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbC_DistribuzioneBilanciamento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents chkC_TES As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkC_DistribuzioneBilanciamento As DevComponents.DotNetBar.Controls.CheckBoxX

    Public Sub New()
        InitializeComponent()

        ' When this branch is skipped, dataListener stays Nothing, so Modificato reports False and
        ' Init_Form does not suspend or reactivate anything.
        If Not Me.DesignMode Then
            dataListener = New RensaTra.Controlli.DataChangeListener()
            ' Registration is per panel, so a new panel needs its own line here as well as an
            ' initExpandable call in Init_Form, matching the existing eight.
            dataListener.RegistraControllo(ExpandablePanelOpzioni)
            dataListener.RegistraControllo(ExpandablePanelH)
            dataListener.RegistraControllo(ExpandablePanelW)
            dataListener.RegistraControllo(ExpandablePanelC)
            dataListener.RegistraControllo(ExpandablePanelV)
            dataListener.RegistraControllo(ExpandablePanelL)
            dataListener.RegistraControllo(ExpandablePanelFin)
            dataListener.RegistraControllo(ExpandablePanelTBM)
        End If

        ' Set before Init_Form is called, so it already holds the global project while the form is
        ' being initialized.
        progettoCorrente = TERMOLOG.Archivi.ClGlobal.prog
        Init_Form()
    End Sub

    Public ReadOnly Property Modificato As Boolean
        Get
            ' AndAlso short-circuits, so a control without a listener returns False instead of
            ' reading IsDataChanged from a Nothing reference.
            Return Not dataListener Is Nothing AndAlso dataListener.IsDataChanged
        End Get
    End Property

    Private Sub Init_Form()

        ' Any step that raises an error is skipped and execution continues with the next line, so
        ' AttivaListener at the end still runs even if a panel setup or combo fill fails earlier.
        On Error Resume Next

        Me.Font = TERMOLOG.Strumenti.clFont.FontStandard(10)

        ' Suspending first means values written by the setup below do not mark the data as
        ' changed.
        If Not dataListener Is Nothing Then
            dataListener.SospendiListener()
        End If

        ' Only Opzioni and H get True as the first argument; the other six panels get False.
        Strumenti.RibbonControl.initExpandable(ExpandablePanelOpzioni, True, True, True)
        TERMOLOG.Strumenti.RibbonControl.initExpandable(ExpandablePanelH, True, True, True)
        TERMOLOG.Strumenti.RibbonControl.initExpandable(ExpandablePanelW, False, True, True)
        TERMOLOG.Strumenti.RibbonControl.initExpandable(ExpandablePanelC, False, True, True)
        TERMOLOG.Strumenti.RibbonControl.initExpandable(ExpandablePanelV, False, True, True)
        TERMOLOG.Strumenti.RibbonControl.initExpandable(ExpandablePanelL, False, True, True)
        TERMOLOG.Strumenti.RibbonControl.initExpandable(ExpandablePanelFin, False, True, True)
        TERMOLOG.Strumenti.RibbonControl.initExpandable(ExpandablePanelTBM, False, True, True)

        RiempiCombo()
        ResizeCombo()


        ' From here on, edits in the registered panels can make Modificato return True.
        If Not dataListener Is Nothing Then
            dataListener.AttivaListener()
        End If
    End Sub



End Class
