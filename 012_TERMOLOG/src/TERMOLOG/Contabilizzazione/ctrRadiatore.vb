' Holds the child controls, one event and private state of a Windows Forms user control. Four
' ButtonX controls each come with three ButtonItem entries, suffixed Condominio, Edificio and
' Appartamento. Three lookup controls, plus labels and panels, sit alongside them. Every control
' field is Friend WithEvents, so methods of this class can bind to them with Handles clauses and
' code in the same assembly can reach them. The Registrato event and two private fields carry
' state out of and within the control.
Namespace TERMOLOG.Contabilizzazione
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrRadiatore
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each ButtonX below is followed by its three ButtonItem fields. The pairing comes only from
    ''' the shared name prefix, so renaming one field breaks the pattern that ties it to its button.
    ''' </summary>
    Friend WithEvents btnRipartitore_Imposta As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnRipartitore_Imposta_Condominio As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnRipartitore_Imposta_Edificio As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnRipartitore_Imposta_Appartamento As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnValvolaTermostatica_Imposta As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnValvolaTermostatica_Imposta_Condominio As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnValvolaTermostatica_Imposta_Edificio As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnValvolaTermostatica_Imposta_Appartamento As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnRadiatore_Imposta As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnRadiatore_Imposta_Condominio As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnRadiatore_Imposta_Edificio As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnRadiatore_Imposta_Appartamento As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnRadiatore10200_Imposta As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnRadiatore10200_Imposta_Condominio As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnRadiatore10200_Imposta_Edificio As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnRadiatore10200_Imposta_Appartamento As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Label54 As System.Windows.Forms.Label
    ''' <summary>
    ''' The three lookup controls come from the TERMOLOG.Archivi.Lookup and TERMOLOG.Impianti.Lookup
    ''' namespaces.
    ''' </summary>
    Friend WithEvents lookupValvola As TERMOLOG.Archivi.Lookup.LookupValvolaTermostatica
    Friend WithEvents lookupDetentore As TERMOLOG.Impianti.Lookup.LookupValvoleDetentori
    Friend WithEvents lookupRadiatore As TERMOLOG.Impianti.Lookup.LookupRadiatori
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label

#Region "Events"
    ''' <summary>
    ''' Raising Registrato with no subscribers does nothing.
    ''' </summary>
    Public Event Registrato As RegistratoEventHandler
#End Region

    ''' <summary>
    ''' As an Integer field, _oldNorma holds 0 until it is first assigned.
    ''' </summary>
    Private _oldNorma As Integer
    ''' <summary>
    ''' pRadiatore is Nothing until it is assigned, so any code that reads it before then must allow
    ''' for Nothing.
    ''' </summary>
    Private pRadiatore As TERMOLOG.Archivi.Contabilizzazione.Radiatore

End Class
End Namespace
