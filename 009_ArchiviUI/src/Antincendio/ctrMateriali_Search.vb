' Shows materials in a searchable list and exposes module helpers that open it and its edit form.
' ctrMateriali_Search hands one MaterialiCollection to its base through DBItems. Each search
' reloads that collection from the database, sorts and filters it by name, and turns each material
' into a row holding name, a numeric value and a unit. Selecting a row enables toolbar buttons
' from the material's ID and protection flag. Elimina deletes the record before removing it from
' the collection and calling the base Elimina. HelperAntincendio wraps the dialogs so callers get
' back a selected or created ID, or -1.
Imports System.Windows.Forms
Imports TERMOLOG.Archivi.Antincendio
Imports LOGICAL_Archivio
Imports LOGICAL_Archivio.Base
Imports LOGICAL_ControlliBase.SearchAndEdit
Imports TERMOLOG.Strumenti

Namespace Antincendio
Public Class ctrMateriali_Search
    Inherits SearchControlListSCH

#Region "Membri"

    Private Materiali As MaterialiCollection

#End Region

#Region "Metodi statici"

    ''' <summary>
    ''' On Error Resume Next means a failure while showing the dialog still lets the ID be read
    ''' afterwards; the return value then stays DialogResult.None (0), which callers treat as not
    ''' OK. The Using block disposes the control only after the selected ID has been taken from it.
    ''' </summary>
    Public Overloads Shared Function MostraInForm(ByRef idSelezionato As Integer) As DialogResult
        On Error Resume Next
        Using contenuto As New ctrMateriali_Search
            Dim conten = DirectCast(contenuto, SearchControlBase)
            MostraInForm = SearchControlBase.MostraInForm(conten, TITOLO_FINESTRA)
            idSelezionato = contenuto.GetIDElementoSelezionato()
        End Using
    End Function

    Const TITOLO_FINESTRA As String = "Seleziona un materiale"

#End Region


#Region "Costruttori"

    ''' <summary>
    '''   Costruttore di default.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        ' impostazione a mano della dimensione di default
        Me.Size = New Size(500 + 100, 250 + 250)

        ' The base constructor has already set size 500x250 as minimum, so the 600x500 set just
        ' above only enlarges the control.
        Me.AbilitaContextMenu = True
        ' The same collection instance goes into both Materiali and DBItems, so the ReadFromDB,
        ' Find and Remove calls in this class act on the data the base works with.
        If Me.DesignMode = False Then
            Materiali = New MaterialiCollection()
            Me.DBItems = Materiali
        End If
    End Sub

#End Region

#Region "Inizializzazione"

    ''' <summary>
    '''   Inizializzazione del controllo.
    ''' </summary>
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

    End Sub


    ''' <summary>
    '''   Inizializza la ListView con le colonne adatte al tipo di oggetto trattato.
    ''' </summary>
    Protected Overrides Sub InitColonneLista(ByRef columnsColletion As ListView.ColumnHeaderCollection)
        MyBase.InitColonneLista(columnsColletion)
        ' The three headers line up with the item text and the two subitems that CreaItemMateriale
        ' adds, in that order, so adding or reordering a column needs the matching change there.
        columnsColletion.Add("Materiale", 250, HorizontalAlignment.Left)
        columnsColletion.Add("Calore specifico", 200, HorizontalAlignment.Right)
        columnsColletion.Add("U.M.", 70, HorizontalAlignment.Center)

        ' per far fare al controllo listview, anche la stretch to fill
        ' delle colonne in funzione della larghezza, impostare la FillCOlumnInde
        Me.ListRicerca.FillColumnIndex = 0

    End Sub

#End Region

#Region "Gestione della barra dei bottoni"

    ''' <summary>
    '''   Restituisce la collecion della visibilità dei bottoni di toolbar per il presente controllo.
    ''' </summary>
    Public Overrides Function GetVisibilitaBottoni() As Dictionary(Of UcSearchAndEdit.BottoniToolbar, Boolean)
        ' The base method has already inserted every key with Add, so these keys are changed
        ' through Item; calling Add again would throw on the existing keys.
        GetVisibilitaBottoni = MyBase.GetVisibilitaBottoni()
        GetVisibilitaBottoni.Item(UcSearchAndEdit.BottoniToolbar.GestioneRapida) = False
        GetVisibilitaBottoni.Item(UcSearchAndEdit.BottoniToolbar.Silenzia) = False

    End Function

#End Region

    ' manage del selection cambiato per abilitare/disabilitare il menù di eliminazione
    ' occorre conterllare se l'elemento è protetto.
    Protected Overrides Sub OnAfterItemSelect(item As ListViewItem)
        MyBase.OnAfterItemSelect(item)

        ' GetIDElementoItem returns -1 when no item is selected, so a cleared selection takes this
        ' branch and disables all four buttons.
        Dim idElementoSelezionato As Integer = GetIDElementoItem(item)
        If idElementoSelezionato <= 0 Then
            DettaglioVisible = False
            Me.RaiseRichiestaAbilitazioneBottoni(UcSearchAndEdit.BottoniToolbar.Modifica, False)
            Me.RaiseRichiestaAbilitazioneBottoni(UcSearchAndEdit.BottoniToolbar.Elimina, False)
            Me.RaiseRichiestaAbilitazioneBottoni(UcSearchAndEdit.BottoniToolbar.Nuovo, False)
            Me.RaiseRichiestaAbilitazioneBottoni(UcSearchAndEdit.BottoniToolbar.GestioneRapida, False)
            Exit Sub
        End If
        Dim materiale As Materiale = Materiali.Find(idElementoSelezionato)
        Me.RaiseRichiestaAbilitazioneBottoni(UcSearchAndEdit.BottoniToolbar.Modifica, True)
        ' Deletion is allowed for unprotected materials, or for any material when
        ' isLogicalInterno(False) is true; for example, a protected material with isLogicalInterno
        ' false leaves Elimina disabled.
        Me.RaiseRichiestaAbilitazioneBottoni(UcSearchAndEdit.BottoniToolbar.Elimina, Not materiale.Protetto OrElse Programma.isLogicalInterno(False))
        Me.RaiseRichiestaAbilitazioneBottoni(UcSearchAndEdit.BottoniToolbar.Nuovo, True)
        Me.RaiseRichiestaAbilitazioneBottoni(UcSearchAndEdit.BottoniToolbar.GestioneRapida, True)

    End Sub


    Public Overrides Sub Elimina()
        On Error Resume Next
        Dim materialeSelezionato As Materiale = Me.GetElementoSelezionato()
        If materialeSelezionato Is Nothing Then Exit Sub

        ' Clearing here makes the check below reflect only a failure from Delete, not one left
        ' over from GetElementoSelezionato under On Error Resume Next.
        Err.Clear()
        materialeSelezionato.Delete()
        ' When Delete fails, the material stays in Materiali and MyBase.Elimina is skipped, so the
        ' list remains consistent with the database.
        If Err.Number <> 0 Then
            Trace.WriteLine("ctrMateriali_Search.Elimina() - " & Err.Description)
            Exit Sub
        End If
        Materiali.Remove(materialeSelezionato)
        MyBase.Elimina()
    End Sub


    '****************************************************************
    '*                      RICERCA                                 *
    '****************************************************************

    ''' <summary>
    '''   Effettua la ricerca in funzione del campo di ricerca.
    ''' </summary>
    Protected Overrides Sub RicercaItem(ByRef itemsCollection As ListView.ListViewItemCollection, Optional campoRicerca As String = "", Optional mostraPreferiti As Boolean = False, Optional ordineIndex As Integer = -1)
        Try

            ' The collection is reloaded on every search, so the list also shows changes saved
            ' elsewhere since the last search.
            Materiali.ReadFromDB()

            ' definizione dell'oridine originale
            Dim queryMateriali As IQueryable(Of Materiale) = Nothing

            ' viene fatto qui come ricerca originale
            Select Case ordineIndex
                ' A query exists only when ordineIndex is Ordine.NomeAZ or Ordine.NomeZA; the
                ' filter and Count below run on that query.
                Case Ordine.NomeAZ
                    queryMateriali = From a In Materiali.AsQueryable Order By a.Nome
                Case Ordine.NomeZA
                    queryMateriali = From a In Materiali.AsQueryable Order By a.Nome Descending
            End Select

            If Not String.IsNullOrEmpty(campoRicerca) Then
                ' Both sides are lowercased, giving a case-insensitive substring match: a search
                ' for "ABE" finds "Abete", because "abete" contains "abe".
                queryMateriali = From a In queryMateriali Where a.Nome.ToLower.Contains(campoRicerca.ToLower)
            End If

            ' When nothing matches, the method returns without adding anything to itemsCollection.
            If queryMateriali.Count = 0 Then Exit Sub
            Dim aItem As ListViewItem
            For Each materiale As Materiale In queryMateriali
                aItem = CreaItemMateriale(materiale)
                itemsCollection.Add(aItem)
            Next

        Catch ex As Exception
            Trace.WriteLine("ctrMateriali_Search.RicercaItem() - " & ex.Message)
            ' Throw with no argument rethrows the same exception with its original stack trace,
            ' after it has been logged.
            Throw

        End Try

    End Sub


    Private Function CreaItemMateriale(materiale As Materiale) As ListViewItem
        Dim aItem As ListViewItem = CreaItem(materiale)
        ' "N2" formats with two decimals in the current culture, so 1.5 becomes "1,50" under
        ' Italian settings and "1.50" under English ones.
        aItem.SubItems.Add(materiale.PotereCalorifico.ToString("N2"))
        ' The unit cell is "MJ/" followed by the material's UMstring, so a UMstring of X shows as
        ' "MJ/X".
        aItem.SubItems.Add("MJ/" & materiale.UMstring)
        Return aItem
    End Function

End Class

Public Module HelperAntincendio

    Public Function MostraRicercaMateriali() As Integer
        Dim idMaterialeSelezionato As Integer = -1
        ' The ID is returned only when the dialog closes with OK; any other result gives -1, even
        ' if a row was selected.
        If ctrMateriali_Search.MostraInForm(idMaterialeSelezionato) = DialogResult.OK Then
            Return idMaterialeSelezionato
        Else
            Return -1
        End If
    End Function

    Public Function MostraNuovoMateriale() As Integer
        Dim idNuovoMateriale As Integer = -1
        ' The result is whatever the edit form leaves in the variable; if the call does not write
        ' it back, -1 is returned.
        ctrMateriale_Edit.MostraInForm(idNuovoMateriale)
        Return idNuovoMateriale
    End Function

    Public Sub MostraModificaMateriale(id As Integer)
        ctrMateriale_Edit.MostraInForm(id)

    End Sub

    Public Sub MostraArchivioMateriali()

        ' Opens one window that pairs a new search list with a new edit control under the title
        ' "Archivio materiali".
        UcSearchAndEdit.MostraInForm(New ctrMateriali_Search, New ctrMateriale_Edit, "Archivio materiali")

    End Sub


End Module


End Namespace
