' Declares the designer-managed fields of an edit control derived from
' RensaTra.SearchAndEdit.EditControlBase. The fields are text boxes, check boxes, three
' LookupComune lookups, a date picker, panels inside a split container, and two picture boxes with
' buttons. It also holds a clAnagrafica instance and two suggestion values.
Imports TERMOLOG.Strumenti
Imports RensaTra.Controlli

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class UcEditAnagrafica
    Inherits RensaTra.SearchAndEdit.EditControlBase

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Friend WithEvents lets methods with Handles clauses bind to each control's events, and
    ''' reassigning a field moves those handlers from the old instance to the new one.
    ''' </summary>
    Friend WithEvents txtNote As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCCIAA As DevComponents.DotNetBar.Controls.TextBoxX
    ''' <summary>
    ''' lookupStudio, lookupAbitazione and lookupNascita share the type Lookup.LookupComune, so a
    ''' change to that type affects all three.
    ''' </summary>
    Friend WithEvents lookupStudio As Lookup.LookupComune
    Friend WithEvents lookupAbitazione As Lookup.LookupComune
    Friend WithEvents chkNascondi As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lookupNascita As Lookup.LookupComune
    Friend WithEvents chkIT As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents DateNascita As DateTimePicker
    Friend WithEvents panelNascita As Panel
    Friend WithEvents txtNome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtPIVA As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents panelIndirizzoAbi As Panel
    Friend WithEvents panelAbitazione As Panel
    Friend WithEvents panelStudio As Panel
    Friend WithEvents panelIndirizzoSt As Panel
    Friend WithEvents panelLaterale As Panel
    Friend WithEvents SplitMAIN As SplitContainer
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents txtNrProfessionale As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Button1 As Button
    Friend WithEvents panelRecapitiAbi As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Button2 As Button
    Friend WithEvents PanelMiniatura As Panel
    Friend WithEvents pctBoxMini As PictureBox
    Friend WithEvents tlAnteprima As TableLayoutPanel
    Friend WithEvents pctBoxMaxi As PictureBox
    Friend WithEvents pnlAnteprima As Panel
    Friend WithEvents pnlPctMaxi As Panel
    Friend WithEvents btnRimuovi As Button
    Friend WithEvents lblNomeCognome As Label
    Friend WithEvents btnChiudiAnteprima As Button
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Line1 As Panel
    Friend WithEvents Line2 As Panel

    ''' <summary>
    ''' It holds its type's default value until it is assigned.
    ''' </summary>
    Private anagrafica As Elementi.clAnagrafica

    ''' <summary>
    ''' _suggerisciImpresa starts False, and _suggerisciSoggetto starts at the enum's zero value
    ''' until each is assigned.
    ''' </summary>
    Private _suggerisciImpresa As Boolean
    Private _suggerisciSoggetto As Elementi.clAnagrafica.E_TIPO_SOGGETTO

End Class
