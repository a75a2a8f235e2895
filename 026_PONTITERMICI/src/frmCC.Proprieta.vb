' Holds the frmCC form's public flags, database name and autocomplete list, and its constructor,
' which builds the designer controls before calling initForm so that initForm runs with those
' controls already created.
Imports Syncfusion.Windows.Forms.Grid
Imports RensaTra
Imports System.IO.Directory
Imports LiteDB
Imports TERMOLOG.ArchiviUI
Imports System.Math
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports WW
Imports DevComponents.DotNetBar


Partial Public Class frmCC
    Inherits RensaTra.LogicalForm

    Private Property pListaAutoComplete As System.Windows.Forms.AutoCompleteStringCollection
    ''' <summary>
    ''' WithEvents lets methods of this class handle the tooltip's events through Handles clauses.
    ''' </summary>
    Private WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
    Public Property MostraPSI As Boolean
    Public Property MostraMesh As Boolean
    Public Property Modificato As Boolean
    Public Property AvviatoDaTERMOLOG As Boolean
    Public Property nomedb As String

    Public Sub New()
        InitializeComponent()

        Call initForm()
    End Sub

End Class
