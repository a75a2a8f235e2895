' Computes totals for one or more priced item lists stored as XML files, and lists the available
' price catalogs. calcolaTotale maps each identifier to prev_<id>.xml in the given folder. For
' each file that exists, it walks the numbered item elements in a fixed order and adds price times
' quantity to two totals: a net total, which it returns, and a VAT-inclusive total, which it
' passes back by reference and which only counts items that carry a VAT rate. The branch for a
' single identifier and the branch for several identifiers parse files the same way, and missing
' files are skipped. caricaListini turns the catalogs held by clCPM into pipe-separated strings,
' optionally reloading them first.
Imports TERMOLOG.Computi.Computi
Imports TERMOLOG.Computi.ListiniCloud

Namespace TERMOLOG.Computi.ComputiCloud
    Public Module HelperComputi

        Public Function calcolaTotale(stringaGUIDs As String, pFolderTemp As String, ByRef totaleConIVA As Double) As Double

            ' Errors do not raise exceptions. A malformed value or element just makes execution
            ' continue with the next statement, so the totals hold whatever had been added up to
            ' that point plus anything added afterwards.
            On Error Resume Next

            Dim nomeFilePrev As String = String.Empty
            Dim nUnit As Integer = 0

            Dim prezzo As Double
            Dim qta As Double
            Dim iva As String

            Dim totale As Double = 0.0
            ' Resets the ByRef total, so the caller's previous value is overwritten rather than
            ' added to.
            totaleConIVA = 0.0

            Dim isPrezzo As Boolean
            Dim isQta As Boolean
            Dim isMite As Boolean

            'capire se la stringa GUIDs è multipla o meno. Se multipla allora processare tutti gli elementi del computo
            If stringaGUIDs.Contains("|") Then
                ' Each segment becomes one file name. An empty segment, as from a trailing "|",
                ' gives prev_.xml, which is summed only if such a file exists.
                Dim stringaSplitted As List(Of String) = stringaGUIDs.Split("|"c).ToList

                For Each numeroPrev As String In stringaSplitted

                    nomeFilePrev = IO.Path.Combine(pFolderTemp, "prev_" & numeroPrev & ".xml")
                    Dim inFile As New IO.FileInfo(nomeFilePrev)
                    If inFile.Exists Then

                        Dim fileReader As New IO.StreamReader(nomeFilePrev)
                        Dim textReader As New Xml.XmlTextReader(fileReader)

                        prezzo = 0.0
                        qta = 0.0

                        ' NumeroVoci, read only when it is the first child of the Computo root,
                        ' sets how many numbered items the loop walks.
                        textReader.ReadStartElement("Computo")
                        If textReader.Name = "NumeroVoci" Then
                            nUnit = CInt(textReader.ReadElementString("NumeroVoci"))
                        End If
                        ' Items are expected as flat sibling elements suffixed with their 1-based
                        ' index, for example Codice1, ID1 … datimite1, then Codice2. Each test
                        ' reads an element only when the reader is already on that name, so
                        ' optional elements may be absent, but their order must hold.
                        For i As Integer = 1 To nUnit
                            ' The flags and IVA are reset for each item, so a previous item's
                            ' price, quantity or rate cannot count toward this one.
                            isMite = False
                            isQta = False
                            isPrezzo = False
                            iva = String.Empty
                            If textReader.Name = "Codice" & i.ToString Then textReader.ReadElementString("Codice" & i.ToString)
                            If textReader.Name = "ID" & i.ToString Then textReader.ReadElementString("ID" & i.ToString)
                            If textReader.Name = "Descrizione" & i.ToString Then textReader.ReadElementString("Descrizione" & i.ToString)
                            If textReader.Name = "IDListino" & i.ToString Then textReader.ReadElementString("IDListino" & i.ToString)
                            If textReader.Name = "UM" & i.ToString Then textReader.ReadElementString("UM" & i.ToString)

                            ' When Prezzo is not the current element, the reader advances one node
                            ' instead of reading a value, and isPrezzo stays False.
                            If textReader.Name = "Prezzo" & i.ToString Then
                                prezzo = CDbl(textReader.ReadElementString("Prezzo" & i.ToString))
                                isPrezzo = True
                            Else
                                textReader.Read()
                            End If

                            If textReader.Name = "Quantita" & i.ToString Then
                                qta = CDbl(textReader.ReadElementString("Quantita" & i.ToString))
                                isQta = True
                            Else
                                textReader.Read()
                            End If

                            ' IVA is kept as text and converted with CSng only when summing, where
                            ' it is read as a percentage: "22" means 22%.
                            If textReader.Name = "IVA" & i.ToString Then iva = textReader.ReadElementString("IVA" & i.ToString)
                            If textReader.Name = "Progressivo" & i.ToString Then textReader.ReadElementString("Progressivo" & i.ToString)
                            If textReader.Name = "nonModificabile" & i.ToString Then textReader.ReadElementString("nonModificabile" & i.ToString)
                            If textReader.Name = "segnaposto" & i.ToString Then textReader.ReadElementString("segnaposto" & i.ToString)
                            If textReader.Name = "Formula" & i.ToString Then textReader.ReadElementString("Formula" & i.ToString)
                            If textReader.Name = "raggUnit" & i.ToString Then textReader.ReadElementString("raggUnit" & i.ToString)
                            If textReader.Name = "raggUnitDesc" & i.ToString Then textReader.ReadElementString("raggUnitDesc" & i.ToString)
                            If textReader.Name = "raggCat" & i.ToString Then textReader.ReadElementString("raggCat" & i.ToString)
                            If textReader.Name = "raggCatDesc" & i.ToString Then textReader.ReadElementString("raggCatDesc" & i.ToString)
                            If textReader.Name = "raggInt" & i.ToString Then textReader.ReadElementString("raggInt" & i.ToString)
                            If textReader.Name = "raggIntDesc" & i.ToString Then textReader.ReadElementString("raggIntDesc" & i.ToString)
                            If textReader.Name = "mite" & i.ToString Then isMite = CBool(textReader.ReadElementString("mite" & i.ToString))
                            If textReader.Name = "datimite" & i.ToString Then textReader.ReadElementString("datimite" & i.ToString)

                            ' An item counts only if both its price and its quantity were read.
                            ' For example, prezzo 10, qta 3 and IVA "22" add 30 to totale and 30 ×
                            ' 1.22 = 36.6 to totaleConIVA.
                            If isPrezzo And isQta Then

                                totale += prezzo * qta

                                ' An item with an empty IVA adds to the net total only. So when
                                ' some items lack a rate, totaleConIVA is not simply totale plus
                                ' VAT.
                                If iva.Trim <> "" Then
                                    totaleConIVA += prezzo * qta * ((CSng(iva) / 100) + 1)
                                End If
                            End If
                        Next

                        textReader.Close()
                        fileReader.Close()

                    End If

                Next
            Else
                ' Parses the single identifier's file with exactly the same steps as the loop
                ' above.
                nomeFilePrev = IO.Path.Combine(pFolderTemp, "prev_" & stringaGUIDs & ".xml")
                Dim inFile As New IO.FileInfo(nomeFilePrev)
                If inFile.Exists Then

                    Dim fileReader As New IO.StreamReader(nomeFilePrev)
                    Dim textReader As New Xml.XmlTextReader(fileReader)

                    prezzo = 0.0
                    qta = 0.0

                    textReader.ReadStartElement("Computo")
                    If textReader.Name = "NumeroVoci" Then
                        nUnit = CInt(textReader.ReadElementString("NumeroVoci"))
                    End If
                    For i As Integer = 1 To nUnit
                        isMite = False
                        isQta = False
                        isPrezzo = False
                        iva = String.Empty
                        If textReader.Name = "Codice" & i.ToString Then textReader.ReadElementString("Codice" & i.ToString)
                        If textReader.Name = "ID" & i.ToString Then textReader.ReadElementString("ID" & i.ToString)
                        If textReader.Name = "Descrizione" & i.ToString Then textReader.ReadElementString("Descrizione" & i.ToString)
                        If textReader.Name = "IDListino" & i.ToString Then textReader.ReadElementString("IDListino" & i.ToString)
                        If textReader.Name = "UM" & i.ToString Then textReader.ReadElementString("UM" & i.ToString)

                        If textReader.Name = "Prezzo" & i.ToString Then
                            prezzo = CDbl(textReader.ReadElementString("Prezzo" & i.ToString))
                            isPrezzo = True
                        Else
                            textReader.Read()
                        End If

                        If textReader.Name = "Quantita" & i.ToString Then
                            qta = CDbl(textReader.ReadElementString("Quantita" & i.ToString))
                            isQta = True
                        Else
                            textReader.Read()
                        End If

                        If textReader.Name = "IVA" & i.ToString Then iva = textReader.ReadElementString("IVA" & i.ToString)
                        If textReader.Name = "Progressivo" & i.ToString Then textReader.ReadElementString("Progressivo" & i.ToString)
                        If textReader.Name = "nonModificabile" & i.ToString Then textReader.ReadElementString("nonModificabile" & i.ToString)
                        If textReader.Name = "segnaposto" & i.ToString Then textReader.ReadElementString("segnaposto" & i.ToString)
                        If textReader.Name = "Formula" & i.ToString Then textReader.ReadElementString("Formula" & i.ToString)
                        If textReader.Name = "raggUnit" & i.ToString Then textReader.ReadElementString("raggUnit" & i.ToString)
                        If textReader.Name = "raggUnitDesc" & i.ToString Then textReader.ReadElementString("raggUnitDesc" & i.ToString)
                        If textReader.Name = "raggCat" & i.ToString Then textReader.ReadElementString("raggCat" & i.ToString)
                        If textReader.Name = "raggCatDesc" & i.ToString Then textReader.ReadElementString("raggCatDesc" & i.ToString)
                        If textReader.Name = "raggInt" & i.ToString Then textReader.ReadElementString("raggInt" & i.ToString)
                        If textReader.Name = "raggIntDesc" & i.ToString Then textReader.ReadElementString("raggIntDesc" & i.ToString)
                        If textReader.Name = "mite" & i.ToString Then isMite = CBool(textReader.ReadElementString("mite" & i.ToString))
                        If textReader.Name = "datimite" & i.ToString Then textReader.ReadElementString("datimite" & i.ToString)

                        If isPrezzo And isQta Then

                            totale += prezzo * qta

                            If iva.Trim <> "" Then
                                totaleConIVA += prezzo * qta * ((CSng(iva) / 100) + 1)
                            End If
                        End If
                    Next

                    textReader.Close()
                    fileReader.Close()

                End If
            End If

            ' Only the net total is returned. The VAT-inclusive total reaches the caller through
            ' the ByRef argument.
            Return totale

        End Function

        ''' <summary>
        ''' Returns one "Descrizione|Codice|ID|Autore" string per catalog; a catalog whose ID is 5
        ''' gives 5 as the third field. With ricarica set to True, the catalogs are reloaded first.
        ''' When clCPM.Listini is Nothing, the returned list is empty.
        ''' </summary>
        Public Function caricaListini(ricarica As Boolean) As List(Of String)

            On Error Resume Next

#Region "Variabili interne"

            Dim risultato As New List(Of String)

#End Region

            If ricarica Then
                LOGICAL_STR_TeamSystem.CPM.clCPM.RicaricaListini()
            End If

            If IsNothing(LOGICAL_STR_TeamSystem.CPM.clCPM.Listini) = False Then

                For Each Listino In LOGICAL_STR_TeamSystem.CPM.clCPM.Listini
                    risultato.Add(Listino.Descrizione & "|" & Listino.Codice & "|" & Listino.ID & "|" & Listino.Autore)
                Next

            End If

            Return risultato

        End Function

    End Module
End Namespace
