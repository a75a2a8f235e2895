' Base class for list-style search controls, which derived controls such as ctrMateriali_Search
' extend. The constructor fixes the default and minimum size. Init_Controllo shows the find, order
' and favourites tools, and in SelezioneRapida mode strips the list down to a header-less,
' single-column, drag-enabled view. GetVisibilitaBottoni builds the full toolbar visibility
' dictionary that derived classes then adjust. Each row stores its record ID as text in the item
' Name, written by CreaItem and read back by GetIDElementoItem, and gets a star or dot image
' depending on Preferito.
Imports System.ComponentModel
Imports LOGICAL_Archivio.Base
Imports LOGICAL_ControlliBase.SearchAndEdit
Imports LOGICAL_ControlliBase.Helper.HelperEnumeratori

Public Class SearchControlListSCH
    Inherits SearchControlList

#Region "Costruttori"

    ''' <summary>
    '''   Costruttore di default.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        ' dimensione di default e minima
        Me.Size = New Size(500, 250)
        Me.MinimumSize = New Size(500, 250)

        Me.AbilitaContextMenu = True
    End Sub

#End Region

#Region "Proprietà"

    ''' <summary>
    ''' Init_Controllo reads this value, so it must be set before initialization for the
    ''' quick-selection layout to apply; DefaultValue(0) matches Modalità.Standard.
    ''' </summary>
    <Category("Comportamento"), Browsable(False), DefaultValue(0), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property ModalitàRicerca As Modalità = Modalità.Standard

#End Region

#Region "Inizializzazione"

    ''' <summary>
    '''   Inizializzazione del controllo.
    ''' </summary>
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
        Me.TrovaVisible = True
        Me.OrdinaVisible = True
        Me.PreferitiVisible = True

        ' In quick-selection mode the ordering tool and context menu are turned off and both the
        ' control and its list accept drops.
        If ModalitàRicerca = Modalità.SelezioneRapida Then
            Me.OrdinaVisible = False
            Me.AbilitaContextMenu = False
            Me.AllowDrop = True
            Me.ListRicerca.AllowDrop = True
            Me.ListRicerca.HeaderStyle = ColumnHeaderStyle.None
            ' in selezione rapida resta visibile solo la prima colonna
            If Me.ListRicerca.Columns.Count > 1 Then
                ' Columns from index 1 on are collapsed to zero width, and column 0 is set to fill
                ' the width; this only affects columns that already exist when this runs.
                For j As Integer = 1 To Me.ListRicerca.Columns.Count - 1
                    Me.ListRicerca.Columns(j).Width = 0
                Next
                Me.ListRicerca.FillColumnIndex = 0
            End If
        End If
    End Sub

    Public Overrides Sub ReLoad()
        MyBase.ReLoad()
    End Sub

#End Region

#Region "Gestione della barra dei bottoni"

    ''' <summary>
    '''   Restituisce la collecion della visibilità dei bottoni di toolbar per il presente controllo.
    ''' </summary>
    Public Overrides Function GetVisibilitaBottoni() As Dictionary(Of UcSearchAndEdit.BottoniToolbar, Boolean)
        GetVisibilitaBottoni = MyBase.GetVisibilitaBottoni()
        ' Each key is inserted with Add, which throws if the base dictionary already holds it;
        ' derived classes change these entries through Item instead.
        GetVisibilitaBottoni.Add(UcSearchAndEdit.BottoniToolbar.Modifica, True)
        GetVisibilitaBottoni.Add(UcSearchAndEdit.BottoniToolbar.Elimina, True)
        GetVisibilitaBottoni.Add(UcSearchAndEdit.BottoniToolbar.Silenzia, False)
        GetVisibilitaBottoni.Add(UcSearchAndEdit.BottoniToolbar.Salva, True)
        GetVisibilitaBottoni.Add(UcSearchAndEdit.BottoniToolbar.Nuovo, True)
        GetVisibilitaBottoni.Add(UcSearchAndEdit.BottoniToolbar.Annulla, True)
        GetVisibilitaBottoni.Add(UcSearchAndEdit.BottoniToolbar.Duplica, True)
        GetVisibilitaBottoni.Add(UcSearchAndEdit.BottoniToolbar.GestioneRapida, False)
    End Function

#End Region

#Region "Ordinamento e immagini"

    Protected Overrides Sub InitComboOrdine(comboItemsCollection As ComboBox.ObjectCollection)
        MyBase.InitComboOrdine(comboItemsCollection)
        ' The combo is filled from the Ordine enum, whose values 0 and 1 are the ones
        ' ctrMateriali_Search.RicercaItem compares ordineIndex against.
        HelperEnumeratori.FillCollection(comboItemsCollection, GetType(Ordine))
    End Sub

    Protected Overrides Sub CaricaImmagini(ByRef listaImmagini As ImageList)
        MyBase.CaricaImmagini(listaImmagini)
        listaImmagini.ImageSize = New Size(16, 16)
        ' Rows created by CreaItem look up their image by the keys "STELLA" and "PUNTO" in this
        ' small image list.
        ListRicerca.SmallImageList = listaImmagini
    End Sub

#End Region

#Region "Gestione degli item"

    Protected Overrides Function GetIDElementoItem(item As ListViewItem) As Integer
        If item Is Nothing Then
            Return -1
        Else
            ' Name holds the ID text written by CreaItem; a Name that is not numeric makes CInt
            ' throw InvalidCastException.
            Return CInt(item.Name)
        End If
    End Function

    ''' <summary>
    '''   Crea l'item della lista con nome, ID e immagine del preferito.
    ''' </summary>
    Protected Function CreaItem(item As DBItem) As ListViewItem
        Dim aItem As New ListViewItem()
        aItem.Name = CStr(item.ID)
        aItem.Text = item.Nome
        ' IIf returns Object, hence CStr; a favourite record gets the "STELLA" image and any other
        ' record gets "PUNTO".
        aItem.ImageIndex = Me.GetIndexImageList(CStr(IIf(item.Preferito, "STELLA", "PUNTO")))
        Return aItem
    End Function

#End Region

#Region "Enumeratori"

    Public Enum Modalità As Integer
        Standard = 0
        SelezioneRapida = 1
    End Enum

    Protected Enum Ordine As Integer
        ''' <summary>
        ''' These Description texts are attached to the enum values shown in the ordering combo.
        ''' </summary>
        <Description("Nome (A-Z)")>
        NomeAZ = 0
        <Description("Nome (Z-A)")>
        NomeZA = 1
    End Enum

#End Region

End Class
