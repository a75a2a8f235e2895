Imports TERMOLOG.Archivi
Imports TERMOLOG.IG.clsConstants
Imports TERMOLOG.Viewer.clsModelResults
Namespace TERMOLOG.IG

    Partial Class ctrParete
        Inherits System.Windows.Forms.UserControl

        Friend WithEvents TableLayoutPanelStruttura As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents Label1 As System.Windows.Forms.Label
        Friend WithEvents cmbStruttura As DevComponents.DotNetBar.Controls.ComboBoxEx
        Friend WithEvents lblDisperdeVerso As System.Windows.Forms.Label
        Friend WithEvents cmbDisperdeVerso As DevComponents.DotNetBar.Controls.ComboBoxEx
        Friend WithEvents lblAllineamento As System.Windows.Forms.Label
        Friend WithEvents cmbAllinea As DevComponents.DotNetBar.Controls.ComboBoxEx
        Public WithEvents RadioIncludi As DevComponents.DotNetBar.Controls.CheckBoxX
        Friend WithEvents lblSole As System.Windows.Forms.Label
        Friend WithEvents lblSchermo As System.Windows.Forms.Label
        Friend WithEvents cmbSchermo_11300 As DevComponents.DotNetBar.Controls.ComboBoxEx
        Friend WithEvents lblColorazioneinterna As System.Windows.Forms.Label
        Friend WithEvents cmbColorazioneInterna As DevComponents.DotNetBar.Controls.ComboBoxEx
        Friend WithEvents cmbbtrgAmbienteConfinante_11300 As DevComponents.DotNetBar.Controls.ComboBoxEx
        Friend WithEvents lblbtrg As System.Windows.Forms.Label
        Friend WithEvents chkAltezza As DevComponents.DotNetBar.Controls.CheckBoxX
        Friend WithEvents chkAltezzaPartenza As DevComponents.DotNetBar.Controls.CheckBoxX
        Friend WithEvents chkMisuraManuale As DevComponents.DotNetBar.Controls.CheckBoxX
        Friend WithEvents Label2 As System.Windows.Forms.Label
        Friend WithEvents Label3 As System.Windows.Forms.Label
        Friend WithEvents Label4 As System.Windows.Forms.Label
        Friend WithEvents Label6 As System.Windows.Forms.Label
        Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
        Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
        Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
        Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
        Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
        Friend WithEvents ComboItem6 As DevComponents.Editors.ComboItem
        Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
        Friend WithEvents Label8 As System.Windows.Forms.Label
        Friend WithEvents Label9 As System.Windows.Forms.Label
        Friend WithEvents Label10 As System.Windows.Forms.Label
        Friend WithEvents Label11 As System.Windows.Forms.Label
        Friend WithEvents txtLL As Syncfusion.Windows.Forms.Tools.DoubleTextBox
        Friend WithEvents txtLn As Syncfusion.Windows.Forms.Tools.DoubleTextBox
        Friend WithEvents Label12 As System.Windows.Forms.Label
        Friend WithEvents Label13 As System.Windows.Forms.Label
        Friend WithEvents txtHp As Syncfusion.Windows.Forms.Tools.DoubleTextBox
        Friend WithEvents Label5 As System.Windows.Forms.Label
        Friend WithEvents Label7 As System.Windows.Forms.Label
        Friend WithEvents Label14 As System.Windows.Forms.Label
        Friend WithEvents Label15 As System.Windows.Forms.Label
        Friend WithEvents txtH1L As Syncfusion.Windows.Forms.Tools.DoubleTextBox
        Friend WithEvents txtH1n As Syncfusion.Windows.Forms.Tools.DoubleTextBox
        Friend WithEvents txtH2L As Syncfusion.Windows.Forms.Tools.DoubleTextBox
        Friend WithEvents txtH2n As Syncfusion.Windows.Forms.Tools.DoubleTextBox
        Friend WithEvents Label16 As System.Windows.Forms.Label
        Friend WithEvents Label17 As System.Windows.Forms.Label
        Friend WithEvents Label18 As System.Windows.Forms.Label
        Friend WithEvents Label19 As System.Windows.Forms.Label
        Friend WithEvents lblbtrg2 As System.Windows.Forms.Label
        Friend WithEvents txtBtrg_11300 As Syncfusion.Windows.Forms.Tools.DoubleTextBox
        Friend WithEvents CtrColore1 As TERMOLOG.Strumenti.ctrColore
        Friend WithEvents Label20 As System.Windows.Forms.Label
        Friend WithEvents lblS As System.Windows.Forms.Label
        Friend WithEvents txtS As System.Windows.Forms.NumericUpDown
        Friend WithEvents lblH As System.Windows.Forms.Label
    End Class
End Namespace
