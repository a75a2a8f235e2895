' Manages the structure grid (foglio) of a heat-loss control and describes its columns. Rows come
' in from a list by drag or double-click, or from a structure selector that opens a blank row
' under the current room or element row. Other handlers toggle the drag-and-drop panel, send the
' Delete key to the delete button, set a context tooltip and save a copy of a bundled Excel
' template. Colonne holds Colonna entries keyed by Posizione, not by list index. Its bulk setters
' all find entries through dammiColonna.
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Data.SqlServerCe
Imports System.IO
Imports DevComponents.DotNetBar.Controls
Imports Newtonsoft.Json
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms
Imports DevComponents.Editors


Partial Public Class ctrDispersioniGriglia
    Inherits System.Windows.Forms.UserControl

    Public Delegate Sub AvantiEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub IndietroEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)

#Region "Smartworking"

#End Region


#Region "Stratigrafie a DD"

    ''' <summary>
    ''' Row kinds that tipoRiga reports. The structure selector uses them to decide whether to open
    ''' a new row before copying.
    ''' </summary>
    Private Enum E_RIGA As Integer
        Nulla = 0
        Locale = 1
        Elemento = 2
    End Enum


    ''' <summary>
    ''' Plain data holder for one structure. It has no behaviour of its own.
    ''' </summary>
    Public Class Struttura
        Public Codice As String
        Public Nome As String
        Public U As Double
        Public Tabella As String
        Public Id As Integer
        Public Tipo As Integer
        Public TipoStruttura As Integer
        Public Colore As Integer
        Public Verso As String
        Public Beta As Single
    End Class

#End Region

#Region "Strutture a D&D"
    ''' <summary>
    ''' Picks a starting folder from the current project file, then the last folder used, then My
    ''' Documents. It copies the bundled template to the chosen path and overwrites any file already
    ''' there. If the template is missing, nothing happens and no message appears.
    ''' </summary>
    Private Sub btnScaricaModello_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScaricaModello.Click

        ' Errors in this handler do not propagate, so a cancelled or failed save never reaches the
        ' caller.
        On Error Resume Next
        ' Investigo se al corrente c'è già una cartella e un file che è stato usato
        Dim nome As String
        Dim sfd As New SaveFileDialog()
        nome = Globale.nomeFilePDCSmart



        ' Trim treats a name of only spaces as no file.
        If nome.Trim = "" Then
            ' Se non c'è un file al corrente vediamo se almeno una cartella è già specificata
            If pLastCartella <> "" Then
                nome = pLastCartella
            Else
                nome = FileIO.SpecialDirectories.MyDocuments
            End If
        End If


        ' GetDirectoryName drops the last path segment. A file path such as C:\Dati\casa.pdc
        ' yields C:\Dati, so a folder path such as C:\Dati\Progetti is used as it is.
        If System.IO.Directory.Exists(nome) Then
            sfd.InitialDirectory = nome
        Else
            sfd.InitialDirectory = System.IO.Path.GetDirectoryName(nome)
        End If
        sfd.FileName = "esempio_compilazione.xlsx"

        If sfd.ShowDialog(Me) = DialogResult.OK Then
            ' l'utente ha scelto il file
            Dim scorta As String = System.IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), "esempio_compilazione.xlsx")
            If File.Exists(scorta) Then

                ' Clears errors that On Error Resume Next has already swallowed in this handler,
                ' so the check below reports only a failed copy.
                Err.Clear()
                System.IO.File.Copy(scorta, sfd.FileName, True)
                If Err.Number <> 0 Then
                    MessageBox.Show(Me, Err.Description, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                ' The folder is remembered only after a copy succeeds, so a failed copy leaves
                ' pLastCartella unchanged.
                pLastCartella = System.IO.Path.GetDirectoryName(sfd.FileName)
            End If

        End If
    End Sub

    Private Sub ListView1_ItemDrag(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles ListView1.ItemDrag
        On Error Resume Next
        ' The drag carries only the text of the first selected item. With no selection, the
        ' indexer error is swallowed and no drag starts.
        ListView1.DoDragDrop(ListView1.SelectedItems.Item(0).Text, DragDropEffects.All)
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        On Error Resume Next

        If ListView1.SelectedItems.Count > 0 Then

            ' A RowIndex of -1 means no current cell. The text then goes to the row that
            ' CercaPrimaRigaLibera returns.
            Dim rigaCorrente = foglio.CurrentCell.RowIndex
            If rigaCorrente = -1 Then
                rigaCorrente = CercaPrimaRigaLibera()
            End If

            ' nuovoLocale receives the target row and the selected item's text.
            nuovoLocale(rigaCorrente, ListView1.SelectedItems.Item(0).Text)


        End If
    End Sub

    Private Sub CtrSelettoreStrutture1_Selezionato(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtrSelettoreStrutture1.Selezionato
        On Error Resume Next
        Dim rigaCorrente = foglio.CurrentCell.RowIndex
        'evito di inserire locale a ridosso del precedente
        Dim posDestinazione As Integer
        ' For a room or element row, one empty row opens right below it and becomes the target.
        ' For a Nulla row, no row is inserted and -1 is passed to CopiaStrutture. Example: current
        ' row 4 of kind Elemento gives an insert at 5, and the copy goes to 5.
        Select Case tipoRiga(rigaCorrente)
            Case E_RIGA.Locale
                foglio.Rows.InsertRange(rigaCorrente + 1, 1)
                posDestinazione = rigaCorrente + 1

            Case E_RIGA.Elemento
                foglio.Rows.InsertRange(rigaCorrente + 1, 1)
                posDestinazione = rigaCorrente + 1

            Case E_RIGA.Nulla
                posDestinazione = -1

        End Select

        CopiaStrutture(CtrSelettoreStrutture1.selezione, posDestinazione)

    End Sub

    Private Sub Panel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SymbolBox1.Click, PanelDivisione.Click


        ' Each click flips the panel, and SistemaColonne runs after every flip.
        PanelStruttureDD.Visible = Not PanelStruttureDD.Visible


        SistemaColonne()
    End Sub
    Private Sub btnNuovoLocale_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuovoLocale.MouseEnter
        On Error Resume Next
        ' A row of 0 or less, or beyond RowCount, is described as appending. Example: with the
        ' cursor on row 5 of 20, the tooltip reads "alla riga 5".
        If foglio.CurrentCell.RowIndex <= 0 OrElse foglio.CurrentCell.RowIndex > foglio.RowCount Then
            btnNuovoLocale.Tooltip = "Aggiunge un locale in ultima posizione"
        Else
            btnNuovoLocale.Tooltip = "Aggiunge un locale alla riga " & foglio.CurrentCell.RowIndex.ToString
        End If
    End Sub

    Private Sub foglio_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles foglio.KeyDown
        ' Delete is routed to the same handler as the delete button, with that button as sender.
        ' Setting Handled keeps the grid from also acting on the key.
        If e.KeyCode = Keys.Delete Then
            btnhoverElimina_Click(btnhoverElimina, e)
            e.Handled = True

        End If
    End Sub


#End Region

#Region "posizionamento"



    Private Sub foglio_TopRowChanged(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridRowColIndexChangedEventArgs) Handles foglio.TopRowChanged
        ' ReDim without Preserve replaces vis with a new five-element array (indices 0 to 4),
        ' dropping its old contents before spegniPulsanti runs.
        ReDim vis(4)
        spegniPulsanti()

    End Sub

#End Region



#Region "Colonne"

    ''' <summary>
    ''' Grid column positions, numbered 1 to 31 with no gaps.
    ''' </summary>
    Private Enum E_COL As Integer
        ICONA = 1
        ELEMENTO = 2
        CODICE = 3
        TIPO = 4
        VERSO = 5
        ZNR = 6
        ORIENTA = 7
        BETA = 8
        A = 9
        L = 10
        H1 = 11
        H2 = 12
        SOLE = 13
        COLORE = 14
        U = 15
        OST_A = 16
        OST_B = 17
        AGGH_A = 18
        AGGH_B = 19
        AGGH_H = 20
        AGGVS_C = 21
        AGGVS_D = 22
        AGGVS_B = 23
        AGGVD_C = 24
        AGGVD_D = 25
        AGGVD_B = 26
        PROTETTO = 27
        GRUPPO = 28
        iddb = 29
        guid = 30
        PRECALCOLATA = 31
    End Enum

    ''' <summary>
    ''' Metadata for one grid column. Posizione is the key that Colonne.dammiColonna matches.
    ''' </summary>
    Public Class Colonna
        Public Nome As String
        Public Tipo As String
        Public Statico As Boolean
        Public Combo As Boolean
        Public ComboEsclusivo As Boolean
        Public Tooltip As String
        Public FontStandard As Syncfusion.Windows.Forms.Grid.GridFontInfo
        Public Larghezza As Integer
        Public Gruppo As String
        Public Allineamento As Integer
        Public Formato As String
        Public Visibile As Boolean
        Public Posizione As Integer
        Public BordoDestro As Boolean
        Public CursoreMano As Boolean
        Public CaratteriPermessi As String
        Public AccettaFormula As Boolean

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Fields not set here keep their defaults: False for Booleans, 0 for Integers and Nothing
        ''' for strings and the font.
        ''' </summary>
        Public Sub New(ByVal _nome As String, ByVal _posizione As Integer, ByVal _tooltip As String)
            Nome = _nome
            Posizione = _posizione
            Tooltip = _tooltip
        End Sub

        Public Sub New(ByVal _nome As String, ByVal _posizione As Integer, ByVal _tooltip As String, ByVal _font As Syncfusion.Windows.Forms.Grid.GridFontInfo, ByVal _allinea As Integer, ByVal _statico As Boolean, ByVal _larg As Integer)
            Nome = _nome
            Posizione = _posizione
            Tooltip = _tooltip
            Larghezza = _larg
            Allineamento = _allinea
            FontStandard = _font
            Statico = _statico
        End Sub
    End Class

    ''' <summary>
    ''' A list of column descriptions plus lookup tables. The setters below take a value and any
    ''' number of positions and write that value into each matching column.
    ''' </summary>
    Public Class Colonne
        Inherits List(Of Colonna)

        Public chiaveElemento As Integer
        Public chiaveGruppo As Integer
        Public chiaveRigaBloccata As Integer
        Public chiaveCodice As Integer
        Public listaColonneCheCompongonoUnaFomula As New Dictionary(Of Integer, List(Of Integer))
        Public FormulaComplessa As New Dictionary(Of Integer, String)
        Public listaColonneCliccabili As New List(Of Integer)
        Public listaColonneRaggruppate As New List(Of Tuple(Of Integer, Integer))

        ''' <summary>
        ''' Every position passed must exist. Otherwise dammiColonna returns Nothing and the
        ''' assignment throws.
        ''' </summary>
        Public Sub Allinea(ByVal allineamento As Integer, ByVal ParamArray _colonne() As Integer)
            For Each posizione As Integer In _colonne
                dammiColonna(posizione).Allineamento = allineamento
            Next
        End Sub

        Public Sub Formato(ByVal _formato As String, ByVal ParamArray _colonne() As Integer)
            For Each posizione As Integer In _colonne
                dammiColonna(posizione).Formato = _formato
            Next
        End Sub

        Public Sub Borda(ByVal bordo As Boolean, ByVal ParamArray _colonne() As Integer)
            For Each posizione As Integer In _colonne
                dammiColonna(posizione).BordoDestro = bordo
            Next
        End Sub

        Public Sub Larghezza(ByVal largh As Integer, ByVal ParamArray _colonne() As Integer)
            For Each posizione As Integer In _colonne
                dammiColonna(posizione).Larghezza = largh
            Next
        End Sub

        Public Sub Gruppo(ByVal _gruppo As String, ByVal ParamArray _colonne() As Integer)
            For Each posizione As Integer In _colonne
                dammiColonna(posizione).Gruppo = _gruppo
            Next
        End Sub

        Public Sub Cursore(ByVal _cursoreMano As Boolean, ByVal ParamArray _colonne() As Integer)
            For Each posizione As Integer In _colonne
                dammiColonna(posizione).CursoreMano = _cursoreMano
            Next
        End Sub

        Public Sub CaratteriPermessi(ByVal _caratteri As String, ByVal ParamArray _colonne() As Integer)
            For Each posizione As Integer In _colonne
                dammiColonna(posizione).CaratteriPermessi = _caratteri
            Next
        End Sub

        Public Sub Formula(ByVal _accettaformula As Boolean, ByVal ParamArray _colonne() As Integer)
            For Each posizione As Integer In _colonne
                dammiColonna(posizione).AccettaFormula = _accettaformula
            Next
        End Sub

        ''' <summary>
        ''' In VB a Nothing string equals "", so a column without a Formato counts as non-numeric.
        ''' Example: Formato "0.00" gives True, and an unset Formato gives False.
        ''' </summary>
        Public Function isNumeric(ByVal _posizione As Integer) As Boolean
            Return dammiColonna(_posizione).Formato <> ""
        End Function

        ''' <summary>
        ''' Linear search that returns the first column with the given Posizione. If two entries
        ''' share a position, later ones are never returned. A missing position yields Nothing.
        ''' </summary>
        Public Function dammiColonna(ByVal _posizione As Integer) As Colonna
            For Each col As Colonna In Me
                If col.Posizione = _posizione Then Return col
            Next
            Return Nothing
        End Function
    End Class

#End Region



End Class
