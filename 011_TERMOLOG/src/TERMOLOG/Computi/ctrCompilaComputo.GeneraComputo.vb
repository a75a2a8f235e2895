' Manages the computo grid grigliaComputi: it saves its rows to XML, saves and restores the
' default listino, computes totals, and builds computo rows from pipe-separated text files by
' looking up codes in a CPM listino. Every loop over the grid skips rows whose column 1 holds a
' control and rows where èRigaTotale is True, so only item rows are written, summed or renumbered.
' The totals routines store their result in pTotale. The token in t must be obtained through
' richiediToken before richiediAzienda reads it. The paint handlers draw the silver borders of the
' surrounding panels.
Imports System.IO
Imports System.IO.Compression
Imports System.Xml
Imports System.Math
Imports LOGICAL_STR_TeamSystem.CPM
Imports LOGICAL_STR_TeamSystem.CPM.Classi
Imports LOGICAL_STR_TeamSystem.CPM.Token
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Dati.ZOOM

Namespace TERMOLOG.Computi
Partial Public Class ctrCompilaComputo
    Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl



#Region "SUPPORTO PER CREA COMPUTO DA WIZARD"

#End Region

    '------------------------------ routine---------------------------------

    Private Sub convertiRaggruppatoriIntervento(ByRef mnemonic As String, ByRef desc As String)
        ' The check ignores case, so "b02" is kept as it is, while any other value such as "C01"
        ' is overwritten in both ByRef arguments with "B01" and "SuperEcobonus".
        If Not mnemonic.ToUpper = "B01" AndAlso
           Not mnemonic.ToUpper = "B02" AndAlso
           Not mnemonic.ToUpper = "B03" Then
            mnemonic = "B01"
            desc = "SuperEcobonus"
        End If


    End Sub


    ''' <summary>
    ''' scrive il computo nel file xml
    ''' </summary>
    ''' <param name="writer"></param>
    ''' <remarks></remarks>
    Public Sub WriteXml(ByVal writer As XmlWriter)

        ' Under On Error Resume Next a failing statement is skipped and writing goes on, so one
        ' element can be missing while the rest of the row is still written.
        On Error Resume Next
        Dim nv As Integer = 0

        writer.WriteStartDocument()
        writer.WriteStartElement("Computo")

        ' This first pass uses the same filter as the writing loop, so NumeroVoci equals the
        ' number of row groups written.
        For r As Integer = 1 To grigliaComputi.RowCount
            If IsNothing(grigliaComputi(r, 1).Control) AndAlso Not èRigaTotale(r) Then
                nv += 1
            End If

        Next
        writer.WriteElementString("NumeroVoci", nv.ToString)
        For r As Integer = 1 To grigliaComputi.RowCount
            ' Element names end with the grid row index r, not a running count, so the suffixes
            ' can have gaps: if row 3 is a total row, the names go Codice1, Codice2, Codice4.
            If Not IsNothing(grigliaComputi(r, 1).Control) OrElse èRigaTotale(r) Then
                Continue For
            End If
            ' Column map: 3 holds the code (Text) and ID (Tag), 4 the description, 2 the listino
            ' (Text) and progressivo (Tag), 5 the UM, 6 the price with the formula in its Tag, 7
            ' the quantity, 8 the IVA, and 9 to 11 the grouping IDs (Tag) and their descriptions
            ' (CellValue).
            writer.WriteElementString("Codice" & r.ToString, grigliaComputi(r, 3).Text)
            writer.WriteElementString("ID" & r.ToString, grigliaComputi(r, 3).Tag)
            writer.WriteElementString("Descrizione" & r.ToString, grigliaComputi(r, 4).Text)
            writer.WriteElementString("IDListino" & r.ToString, grigliaComputi(r, 2).Text)
            writer.WriteElementString("UM" & r.ToString, grigliaComputi(r, 5).Text)
            writer.WriteElementString("Prezzo" & r.ToString, grigliaComputi(r, 6).Text)
            writer.WriteElementString("Quantita" & r.ToString, grigliaComputi(r, 7).Text)
            writer.WriteElementString("IVA" & r.ToString, grigliaComputi(r, 8).Text)
            writer.WriteElementString("Progressivo" & r.ToString, grigliaComputi(r, 2).Tag)
            ' CBool turns a Nothing tag into False, so rows without a tag are written as "False".
            writer.WriteElementString("nonModificabile" & r.ToString, CBool(grigliaComputi(r, 1).Tag).ToString)
            writer.WriteElementString("segnaposto" & r.ToString, grigliaComputi(r, 7).Tag)
            writer.WriteElementString("Formula" & r.ToString, grigliaComputi(r, 6).Tag)
            writer.WriteElementString("raggUnit" & r.ToString, grigliaComputi(r, 9).Tag)
            writer.WriteElementString("raggUnitDesc" & r.ToString, grigliaComputi(r, 9).CellValue)

            writer.WriteElementString("raggCat" & r.ToString, grigliaComputi(r, 10).Tag)
            writer.WriteElementString("raggCatDesc" & r.ToString, grigliaComputi(r, 10).CellValue)

            writer.WriteElementString("raggInt" & r.ToString, grigliaComputi(r, 11).Tag)
            writer.WriteElementString("raggIntDesc" & r.ToString, grigliaComputi(r, 11).CellValue)

            writer.WriteElementString("mite" & r.ToString, CBool(grigliaComputi(r, 5).Tag).ToString)

            writer.WriteElementString("datimite" & r.ToString, grigliaComputi(r, 8).Tag)
        Next
        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Reads the document written by WriteXmlSettings, and takes listinoDefault only when the
    ''' reader is positioned on that element.
    ''' </summary>
    Public Sub ReadXmlSettings(ByVal reader As XmlReader)
        On Error Resume Next
        Dim v As String
        reader.ReadStartElement("ComputoSettings")
        If reader.Name = "listinoDefault" Then
            v = reader.ReadElementString("listinoDefault")
        End If

        ' A blank stored value selects the first entry of cmbListino; otherwise the combo text is
        ' set to the saved listino name.
        If v.Trim = "" Then
            cmbListino.SelectedIndex = 0
        Else
            cmbListino.Text = v
        End If
    End Sub
    ''' <summary>
    ''' Writes one ComputoSettings element holding only listinoDefault, taken from the current text
    ''' of cmbListino.
    ''' </summary>
    Public Sub WriteXmlSettings(ByVal writer As XmlWriter)
        On Error Resume Next
        Dim nv As Integer = 0

        writer.WriteStartDocument()
        writer.WriteStartElement("ComputoSettings")
        writer.WriteElementString("listinoDefault", cmbListino.Text)

        writer.WriteEndElement()
    End Sub


    ''' <summary>
    ''' Stores the CPM token in t, which richiediAzienda and later CPM calls use.
    ''' </summary>
    Private Sub richiediToken()
        t = clCPM.Token()
    End Sub
    Private Sub richiediAzienda()
        Dim token As JSON.UserInfo = t.GetUserInfo()
        Dim aziende As JSON.CompanysJSON = t.GetAziende()
        ' "AZ1" stays unless a company whose CompanyId matches the user's is found; if several
        ' match, the last one in the list wins.
        menmonicAzienda = "AZ1"
        If Not IsNothing(token) Then
            If Not IsNothing(aziende) AndAlso Not IsNothing(aziende.Aziende) Then
                For c1 As Integer = 0 To aziende.Aziende.Count - 1
                    If aziende.Aziende(c1).CompanyId = token.CompanyId Then
                        menmonicAzienda = aziende.Aziende(c1).MnemonicId
                    End If
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sums price times quantity over item rows only, with no IVA, so the text in columns 6 and 7
    ''' must convert to numbers.
    ''' </summary>
    Private Function calcolaTotale() As Double
        Dim temp As Double
        temp = 0
        For i As Integer = 1 To grigliaComputi.RowCount
            If Not IsNothing(grigliaComputi(i, 1).Control) OrElse èRigaTotale(i) Then
                Continue For
            End If
            temp += CDbl(grigliaComputi(i, 6).Text) * CDbl(grigliaComputi(i, 7).Text)
        Next
        pTotale = temp
        Return temp
    End Function


    ''' <summary>
    ''' Per row, totRiga is price times quantity and the IVA is that times column 8 over 100; for
    ''' example price 12.5, quantity 4 and IVA 10 give 50 without IVA, 5 of IVA and 55 in total. A
    ''' blank IVA cell adds no tax.
    ''' </summary>
    Private Function calcolaTotaleNew(ByRef TotaleSenzaIVA As Single, ByRef TotaleIVA As Single) As Single
        Dim TotaleComputo As Single = 0
        Dim totRiga As Single
        Dim percIVA As Single
        TotaleIVA = 0
        TotaleSenzaIVA = 0

        For i As Integer = 1 To grigliaComputi.RowCount
            If Not IsNothing(grigliaComputi(i, 1).Control) OrElse èRigaTotale(i) Then
                Continue For
            End If
            totRiga = CSng(grigliaComputi(i, 6).Text) * CSng(grigliaComputi(i, 7).Text)
            TotaleSenzaIVA += totRiga
            TotaleComputo += totRiga
            If Not grigliaComputi(i, 8).Text.Trim = "" Then
                percIVA = totRiga * (CSng(grigliaComputi(i, 8).Text) / 100)
                TotaleIVA += percIVA
                TotaleComputo += percIVA
            End If
        Next
        pTotale = TotaleComputo
        Return TotaleComputo
    End Function

    Private Sub foglio_CurrentCellErrorMessage(ByVal sender As Object, ByVal e As GridCurrentCellErrorMessageEventArgs) Handles grigliaComputi.CurrentCellErrorMessage
        ' Cancels the grid's own message for columns 6 and 7. The replacement is shown only when
        ' noUI is False.
        If grigliaComputi.CurrentCell.ColIndex = 6 OrElse grigliaComputi.CurrentCell.ColIndex = 7 Then
            e.Cancel = True
            If Not noUI Then
                MsgBox("E' necessario inserire un valore numerico", MsgBoxStyle.Information, "TERMOLOG")
            End If
        End If
    End Sub





    ''' <summary>
    ''' Loads each prev_&lt;guid&gt;.xml from pFolderTemp into the same grid in list order, then
    ''' renumbers, totals and adds a total row.
    ''' </summary>
    Public Sub generaComputoCollettivo(listaGUID As List(Of String))

        pDisattivaCopiaLocale = True ' distruggila funzionlalità di backup/delete automatico che è invasivo per questa routine

        For Each comp As String In listaGUID
            Carica(Path.Combine(pFolderTemp, ("prev_" & comp & ".xml")), True)
        Next
        ' Renumbering after all files are loaded gives the merged rows one run of progressivi (10,
        ' 20, 30 and so on).
        ricalcolaProgressivi()
        Dim TotaleSenzaIVA, TotaleIVA As Single
        ' The totals go into the ByRef locals first because aggiungiRigaTotaleNew needs both
        ' values.
        calcolaTotaleNew(TotaleSenzaIVA, TotaleIVA)
        aggiungiRigaTotaleNew(TotaleSenzaIVA, TotaleIVA)
        abilitaDisabilitaBottoneSalva()

        sistemaLarghezzaColonneGrigliaComputi()

    End Sub

    ''' <summary>
    ''' Each line must have at least five pipe-separated fields; the five lists grow in parallel, so
    ''' index i in each refers to the same line. The lists are not cleared here, so a second call
    ''' appends to them.
    ''' </summary>
    Public Sub leggiDatiMite(fileTXT As String)
        Dim ColDati() As String

        Dim MyFile As System.IO.StreamReader
        ' Open the file by using File class object myfile
        MyFile = My.Computer.FileSystem.OpenTextFileReader(fileTXT)
        Try

        Do While (MyFile.Peek <> -1)
            ColDati = (MyFile.ReadLine()).Split("|")
            miteLimitAmountID.Add(ColDati(0))
            ' Val reads the leading number with a period as decimal separator, so "12.5" gives
            ' 12.5 and text with no leading digits gives 0.
            miteUnitPrice.Add(Val(ColDati(1)))
            miteUM.Add(ColDati(2))
            miteDesc.Add(ColDati(3))
            miteQtà.Add(ColDati(4))

        Loop
        Finally
            MyFile.Close()
        End Try

    End Sub


    ''' <summary>
    ''' Each text line is expected as listino code, item code, quantity, type flag and formula. Only
    ''' the first field of the first line chooses the listino for every row.
    ''' </summary>
    Public Sub generaComputoDaTXT(fileTXT As String)
        Dim ColDati() As String
        Dim ListaCodici As List(Of String)
        Dim ListaIDListino As List(Of String)
        Dim ListaQtà As List(Of Single)
        Dim ListaTipo As List(Of Boolean)
        Dim ListaFormula As List(Of String)

        Try
            richiediToken()
            ' The wizard flag is set before any row is added and is not reset in this method.
            pModalitàCreaDaWizard = True


            ListaCodici = New List(Of String)
            ListaIDListino = New List(Of String)
            ListaQtà = New List(Of Single)
            ListaTipo = New List(Of Boolean)
            ListaFormula = New List(Of String)


            Dim dictVociListini As Dictionary(Of String, LOGICAL_STR_TeamSystem.CPM.Classi.Prodotto)
            dictVociListini = New Dictionary(Of String, LOGICAL_STR_TeamSystem.CPM.Classi.Prodotto)
            Dim MyFile As System.IO.StreamReader

            MyFile = My.Computer.FileSystem.OpenTextFileReader(fileTXT)
            Try

            Do While (MyFile.Peek <> -1)
                ColDati = (MyFile.ReadLine()).Split("|")
                ListaCodici.Add(ColDati(0))
                ListaIDListino.Add(ColDati(1))
                ListaQtà.Add(Val(ColDati(2)))
                ' Only the exact text "1" gives True; any other value gives False.
                ListaTipo.Add(ColDati(3) = "1")
                ListaFormula.Add(ColDati(4))

            Loop
            Finally
                MyFile.Close()
            End Try


            clCPM.RicaricaListini()

            Dim listiniDisponibili As LOGICAL_STR_TeamSystem.CPM.Classi.Cataloghi
            listiniDisponibili = clCPM.Listini()

            ' With no catalogs, or no catalog whose code matches, the method returns without
            ' adding rows.
            If IsNothing(listiniDisponibili) Then Return

            Dim vociListino As LOGICAL_STR_TeamSystem.CPM.Classi.Prodotti
            Dim nomeListino As String

            For ic As Integer = 0 To listiniDisponibili.Count - 1
                ' The listino code is compared without case, and the first matching catalog is
                ' used.
                If listiniDisponibili(ic).Codice.ToLower = ListaCodici(0).ToLower Then
                    vociListino = clCPM.TutteVociListino(listiniDisponibili(ic).ID, dimmiTipoListino(listiniDisponibili(ic).Tipo, listiniDisponibili(ic).Autore))
                    nomeListino = listiniDisponibili(ic).Codice
                    nomeListinoWizard = listiniDisponibili(ic).Descrizione
                    Exit For
                End If
            Next

            If IsNothing(vociListino) Then Return

            ' The listino tree is flattened so that items at any depth can be found by code.
            Dim vociListinoPiatto As New LOGICAL_STR_TeamSystem.CPM.Classi.Prodotti

            For jc As Integer = 0 To vociListino.Count - 1
                vociListinoPiatto.AddRange(dammiVociPlain(vociListino(jc)))
            Next

            For c As Integer = 0 To vociListinoPiatto.Count - 1
                ' Keys are lower case, so lookups ignore case; when codes repeat, the first item
                ' wins and later ones are ignored.
                If Not dictVociListini.ContainsKey(vociListinoPiatto(c).Codice.ToLower) Then
                    dictVociListini.Add(vociListinoPiatto(c).Codice.ToLower, vociListinoPiatto(c))
                End If

            Next

            Dim voceDaAggiungere As LOGICAL_STR_TeamSystem.CPM.Classi.Prodotto

            For i As Integer = 0 To ListaIDListino.Count - 1
                voceDaAggiungere = New LOGICAL_STR_TeamSystem.CPM.Classi.Prodotto
                voceDaAggiungere.Codice = ListaIDListino(i)
                ' An unknown code still produces a row, holding only the code and the quantity
                ' from the file.
                If dictVociListini.ContainsKey(ListaIDListino(i).ToLower) Then
                    voceDaAggiungere.ID = dictVociListini(ListaIDListino(i).ToLower).ID
                    voceDaAggiungere.Prezzo = dictVociListini(ListaIDListino(i).ToLower).Prezzo
                    voceDaAggiungere.UnitàMisura = dictVociListini(ListaIDListino(i).ToLower).UnitàMisura
                    voceDaAggiungere.Descrizione = dictVociListini(ListaIDListino(i).ToLower).Descrizione
                    voceDaAggiungere.DescrizioneCompleta = dictVociListini(ListaIDListino(i).ToLower).DescrizioneCompleta
                    voceDaAggiungere.Classificazione = dictVociListini(ListaIDListino(i).ToLower).Classificazione
                    voceDaAggiungere.Padre = dictVociListini(ListaIDListino(i).ToLower).Padre
                    ' Found items get an IVA of "10" whatever the listino holds.
                    voceDaAggiungere.IVA = "10"

                End If
                aggiungiRigaComputo(voceDaAggiungere, ListaQtà(i), nomeListino, dammiProgressivoSuccessivo(), False, 5, "", "", "", "", "", "", "", ListaTipo(i), ListaFormula(i))

            Next


            ' The old total row is removed first so the grid ends with a single total row.
            rimuoviRigaTotale()
            Dim TotaleSenzaIVA, TotaleIVA As Single
            calcolaTotaleNew(TotaleSenzaIVA, TotaleIVA)
            aggiungiRigaTotaleNew(TotaleSenzaIVA, TotaleIVA)

            abilitaDisabilitaBottoneSalva()
            sistemaLarghezzaColonneGrigliaComputi()
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            logga(ex.Message)

            ' The GUID in the file name gives each failure its own log file in pFolderTemp.
            System.IO.File.WriteAllText(Path.Combine(pFolderTemp, "LOGCiC_" & Guid.NewGuid.ToString & ".txt"), ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns all descendants, not the item itself. If A has children B and E, and B has children
    ''' C and D, the result for A is B, E, C, D: direct children first, then what each child
    ''' returns. An item with no children gives an empty list.
    ''' </summary>
    Private Function dammiVociPlain(prod As Prodotto) As Prodotti

        Dim VociPadri As New LOGICAL_STR_TeamSystem.CPM.Classi.Prodotti
        If prod.haFiglie Then
            Dim Figlie = New LOGICAL_STR_TeamSystem.CPM.Classi.Prodotti
            VociPadri = clCPM.dammiFigli(prod.ID)
            For c As Integer = 0 To VociPadri.Count - 1
                Dim tem As Object = dammiVociPlain(VociPadri(c))
                If Not IsNothing(tem) Then
                    Figlie.AddRange(tem)
                End If
            Next
            VociPadri.AddRange(Figlie)
        End If
        Return VociPadri
    End Function


    ''' <summary>
    ''' Writes 10, 20, 30 and so on into the column 2 Tag of item rows in grid order; with a header
    ''' in row 1, items in rows 2 and 3 and a total in row 4, rows 2 and 3 get "10" and "20".
    ''' </summary>
    Private Sub ricalcolaProgressivi()
        Dim PR As Integer = 10

        For i As Integer = 1 To grigliaComputi.RowCount
            If Not IsNothing(grigliaComputi(i, 1).Control) OrElse èRigaTotale(i) Then
                Continue For
            End If
            grigliaComputi(i, 2).Tag = PR.ToString
            PR += 10
        Next

    End Sub

    ''' <summary>
    ''' The Tag of the selected item carries the listino; items without a Tag are ignored. Otherwise
    ''' the search box is cleared, ctrVociListino1 loads that listino's items, and the selection is
    ''' kept in listinoSelezionato.
    ''' </summary>
    Private Sub ComboBoxEx1_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles cmbListino.SelectionChangeCommitted
        If Not IsNothing(sender.selectedItem.tag) Then
            txtRicerca.Text = ""
            ctrVociListino1.New_Load(sender.selectedItem.tag.ID, dimmiTipoListino(sender.selectedItem.tag.Tipo, sender.selectedItem.tag.Autore))
            listinoSelezionato = sender.selectedItem.tag
        End If
    End Sub


    ''' <summary>
    ''' Import and save go through ImportaDaCIC and SalvaSuCIC; the save button passes True.
    ''' </summary>
    Private Sub btnImportaDaCIC_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImportaDaCIC.Click
        ImportaDaCIC()

    End Sub
    Private Sub btnSalvaSuCIC_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSalvaSuCIC.Click
        SalvaSuCIC(True)
    End Sub
    ''' <summary>
    ''' Each paint handler draws 1-pixel silver lines on chosen sides; Width - 1 and Height - 1 keep
    ''' the lines inside the panel's drawable area.
    ''' </summary>
    Private Sub Panel3_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelRicerca.Paint
        e.Graphics.DrawLine(Pens.Silver, sender.Width - 1, 0, sender.Width - 1, sender.Height - 1) 'right
    End Sub
    Private Sub Panel2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelSelezioneListino.Paint
        e.Graphics.DrawLine(Pens.Silver, 0, 0, sender.Width - 1, 0)     'top
        e.Graphics.DrawLine(Pens.Silver, sender.Width - 1, 0, sender.Width - 1, sender.Height - 1) 'right
        e.Graphics.DrawLine(Pens.Silver, 0, sender.Height - 1, sender.Width - 1, sender.Height - 1) 'bottom
    End Sub

    Private Sub Panel5_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelComputo.Paint
        e.Graphics.DrawLine(Pens.Silver, 0, sender.Height - 1, sender.Width - 1, sender.Height - 1) 'bottom
    End Sub

    Private Sub PanelDescrizione_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelDescrizione.Paint

        e.Graphics.DrawLine(Pens.Silver, 0, 0, 0, sender.Height - 1)     'left
        e.Graphics.DrawLine(Pens.Silver, sender.Width - 1, 0, sender.Width - 1, sender.Height - 1) 'right
        e.Graphics.DrawLine(Pens.Silver, 0, sender.Height - 1, sender.Width - 1, sender.Height - 1) 'bottom
    End Sub

End Class
End Namespace
