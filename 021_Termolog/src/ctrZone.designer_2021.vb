' Declares the child controls of a Windows Forms user control as private WithEvents fields, so
' that methods of this partial class can receive their events through Handles clauses; these
' fields only hold references, and nothing here creates, sizes or places the controls.
Partial Class ctrZone
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Assigning a new object to any WithEvents field detaches the Handles-bound handlers from the
    ''' old object and attaches them to the new one, so a control replaced at run time keeps its
    ''' handlers.
    ''' </summary>
    Private WithEvents LinkZonaC As System.Windows.Forms.LinkLabel
    Private WithEvents Panel3 As Panel
    Private WithEvents Panel2 As Panel
    Private WithEvents Panel8 As Panel
    Private WithEvents Panel6 As Panel
    Private WithEvents Panel4 As Panel
    Private WithEvents Panel11 As Panel
    Private WithEvents Panel9 As Panel
    Private WithEvents LinkCopiaC As LinkLabel
    Private WithEvents LinkCopiaH As LinkLabel
    Private WithEvents Label5 As Label
    Private WithEvents lblQHWStd As Label
    Private WithEvents lblQintStd As Label
    Private WithEvents lblVentStd As Label
    Private WithEvents tblApportiFabbisogni As TableLayoutPanel
    Private WithEvents SplitContainer1 As SplitContainer
    ''' <summary>
    ''' This field holds a DotNetBar style object rather than a visible control.
    ''' </summary>
    Private WithEvents ElementStyleBold As DevComponents.DotNetBar.ElementStyle
    Private WithEvents Panel14 As Panel
    Private WithEvents Panel17 As Panel
    Private WithEvents Panel18 As Panel
    Private WithEvents LinkCopiaL As LinkLabel
    Private WithEvents chkOreL As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents LinkZonaL As LinkLabel
    Private WithEvents Label6 As Label
    Private WithEvents PanelIlluminazione As Panel
    Private WithEvents Label8 As Label
    Private WithEvents Label7 As Label
    Private WithEvents LinkCopiaRicambi As LinkLabel
    Private WithEvents LinkCopiaApporti As LinkLabel
    Private WithEvents LinkCopiaFabb As LinkLabel
    Private WithEvents PanelHome_T As Panel
    Private WithEvents pctInfoTMedie As System.Windows.Forms.PictureBox
    Private WithEvents gridLetture As Syncfusion.Windows.Forms.Grid.GridControl
End Class
