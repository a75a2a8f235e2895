' Holds the state of a Windows Forms user control: panels, DotNetBar item panels, check boxes, a
' combo box and a colour picker, along with a private Eyeshot model reference and a Boolean flag.
' It also declares the public events through which a hosting form can be told to redraw, recolour,
' change lights, layers or height, or restore a style. The control fields are WithEvents, so
' handler methods can attach to them with Handles clauses.
Imports Bralerex.XCAD2D
Imports Bralerex.XCAD2D.IG
Imports devDept.Eyeshot
Imports devDept.Graphics
Imports devDept.Geometry
Imports TERMOLOG.Archivi

Namespace TERMOLOG.IG
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class ctrVisualizzazione
    Inherits System.Windows.Forms.UserControl

#Region " Codice generato da Progettazione Windows Form "

    ''' <summary>
    ''' Follows the designer convention of a container that collects non-visual components created
    ''' for this control.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The colour panels are plain Panels, so a colour shows only through their own properties such
    ''' as BackColor.
    ''' </summary>
    Friend WithEvents PanelColore1 As System.Windows.Forms.Panel
    Friend WithEvents PanelColore2 As System.Windows.Forms.Panel
    Friend WithEvents PanelColore3 As System.Windows.Forms.Panel
    Friend WithEvents PanelColore4 As System.Windows.Forms.Panel
    Friend WithEvents PanelColoreA As System.Windows.Forms.Panel
    Friend WithEvents ItemPanelStileElementi As DevComponents.DotNetBar.ItemPanel
    Friend WithEvents ItemPanel2 As DevComponents.DotNetBar.ItemPanel
    Friend WithEvents CheckBoxItem12 As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents CheckBoxItem14 As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents CheckBoxItem15 As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cmbQualiNomi As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    ''' <summary>
    ''' The picker is a separate control from the PanelColore panels, so a colour picked here
    ''' reaches a panel only if code copies it across.
    ''' </summary>
    Friend WithEvents ColorCombControl2 As DevComponents.DotNetBar.ColorPickers.ColorCombControl
    Friend WithEvents PanelColoreStrutture As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label

    ''' <summary>
    ''' A TableLayoutPanel places its children by row and column cells rather than by absolute
    ''' position.
    ''' </summary>
    Friend WithEvents TableLayoutPanel2D3D As System.Windows.Forms.TableLayoutPanel

    Friend WithEvents Panel1 As System.Windows.Forms.Panel

    Friend WithEvents Panel2 As System.Windows.Forms.Panel

    Friend WithEvents CheckBoxX5 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxX6 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxX7 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxX8 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxX4 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxX3 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxX2 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxX1 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxX13 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxX12 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxX11 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxX10 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxX9 As DevComponents.DotNetBar.Controls.CheckBoxX

#End Region

    Private daFare As Boolean

    ''' <summary>
    ''' Holds a reference to an Eyeshot Model. No code here assigns it, so it stays Nothing until
    ''' set.
    ''' </summary>
    Private pViewportig As devDept.Eyeshot.Model

    ''' <summary>
    ''' Each event's signature is fixed by its delegate type. Raising an event with no subscribers
    ''' does nothing.
    ''' </summary>
    Public Event CalcolaAbaco As CalcolaAbacoEventHandler

    Public Event Aggiorna As AggiornaEventHandler

    Public Event AggiornaConZoomFit As AggiornaConZoomFitEventHandler
    Public Event AggiornaColori As AggiornaColoriEventHandler
    Public Event UpdateLivello As UpdateLivelloEventHandler
    Public Event AggiornaLuci As AggiornaLuciEventHandler
    Public Event AggiornaLuciVere As AggiornaLuciVereEventHandler

    Public Event AggiornaAltezza As AggiornaAltezzaEventHandler

    Public Event SpostaPunto As SpostaPuntoEventHandler

    ''' <summary>
    ''' These three layer events are separate, so a subscriber handles each case on its own.
    ''' </summary>
    Public Event AccendiTuttiLayers As AccendiTuttiLayersEventHandler

    Public Event AccendiLayersCoperture As AccendiLayersCopertureEventHandler

    Public Event AccendiLayersCopertureLocali As AccendiLayersCopertureLocaliEventHandler

    Public Event VisualizzaSoloPianoCorrente As VisualizzaSoloPianoCorrenteEventHandler

    ''' <summary>
    ''' The OFF event has its own delegate type, so a host must subscribe to it separately from the
    ''' ON event.
    ''' </summary>
    Public Event VisualizzaSoloPianoCorrenteOFF As VisualizzaSoloPianoCorrenteOFFEventHandler

    Public Event RipristinaStile As RipristinaStileEventHandler

End Class
End Namespace
