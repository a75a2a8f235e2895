' Declares the controls of a form derived from RensaTra.LogicalForm: a column of nine buttons, ten
' text boxes with ten labels for a person's details, a stamp-image group with a path box, two
' buttons and a picture box, plus two check boxes and a link label. Every control field is
' declared WithEvents, so any method with a Handles clause on one of them is attached when that
' field is assigned. A private Boolean flag is the only state that is not a control.
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.SuperGrid
Imports Syncfusion.DocIO.DLS
Imports WW
Imports TERMOLOG.Archivi.Controlli

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmStampaCAM
    Inherits RensaTra.LogicalForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' The nine ButtonX fields from here on are DotNetBar buttons; because they are WithEvents,
    ''' assigning a new instance detaches Handles-clause handlers from the old button and attaches
    ''' them to the new one.
    ''' </summary>
    Friend WithEvents ButAnagCAM As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButTecAcusticaAmb As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButProgAcustico As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButTecnicoAPE As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButProgIllum As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButProgSistRicAria As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButProgIsolamTer As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButProgImpTer As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButCommittente As DevComponents.DotNetBar.ButtonX
    Friend WithEvents tblAllegati As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents PanelDatiGenAsseverazione As System.Windows.Forms.Panel
    ''' <summary>
    ''' The ten text boxes from here to txtSottoscritto hold plain strings, so a value such as a
    ''' birth date in txtDataNascita is neither parsed nor checked by the control itself.
    ''' </summary>
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtCellulare As System.Windows.Forms.TextBox
    Friend WithEvents txtNumIscrAlbo As System.Windows.Forms.TextBox
    Friend WithEvents txtAlbo As System.Windows.Forms.TextBox
    Friend WithEvents txtResidenza As System.Windows.Forms.TextBox
    Friend WithEvents txtDataNascita As System.Windows.Forms.TextBox
    Friend WithEvents txtProvincia As System.Windows.Forms.TextBox
    Friend WithEvents txtNatoA As System.Windows.Forms.TextBox
    Friend WithEvents txtCFPiva As System.Windows.Forms.TextBox
    Friend WithEvents txtSottoscritto As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents ApriTimbro As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Label12 As System.Windows.Forms.Label
    ''' <summary>
    ''' The stamp path is kept as text, and a TextBox never checks that the file exists, so code
    ''' that reads it must cope with an empty or stale path.
    ''' </summary>
    Friend WithEvents txtPercorsoTimbro As System.Windows.Forms.TextBox
    Friend WithEvents CancellaTimbro As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PanelSeparatore2 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel7 As System.Windows.Forms.LinkLabel
    Friend WithEvents chkBACS As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllTop As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Not a control: Visual Basic starts a Boolean field at False, and being private it can change
    ''' only from within this class.
    ''' </summary>
    Private asseverazione As Boolean

End Class
