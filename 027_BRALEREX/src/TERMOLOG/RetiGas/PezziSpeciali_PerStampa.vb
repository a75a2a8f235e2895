' Fills a Word report template with a gas network's pipe, appliance and special-fitting tables,
' built from the elements in a TreeView, and saves the result into a temporary folder. The
' constructor stores the tree and the chapter number and fixes both the template path and the
' output path, so Stampa needs no arguments. Stampa loads the template into an off-screen
' TextControl and flattens the tree with GetAllNodes. It sorts the nodes' Tag elements into three
' lists by type. It then walks the template's application fields, filling each one it recognises
' from those lists, and finally adds header and footer, saves and disposes the control.
Imports BRALEREX.Strumenti
Imports TXTextControl
Imports System.Windows.Forms
Imports Newtonsoft
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq


Namespace TERMOLOG.RetiGas
Public Class PezziSpeciali_PerStampa
    ''' <summary>
    ''' Chapter number written into the "ncap" field; the constructor sets it to "1" when no chapter
    ''' is given.
    ''' </summary>
    Dim p_Capitolo As String
    Dim p_cartellaTEMP As String
    Dim settings As New JsonSerializerSettings()
    ''' <summary>
    ''' Tree whose node Tags hold the network elements; the first root's Tag is read as the meter
    ''' element in Stampa.
    ''' </summary>
    Private _tv As TreeView
    Private _nomeTemplate As String = ""
    Private _nomeFileFinale As String
    Private _datigenerali As ctrDatiGenerali
    Public ReadOnly Property nomeFileFinale As String
        Get
            Return _nomeFileFinale
        End Get
    End Property
    ''' <summary>
    ''' Builds the template path each time from the program's template folder and a fixed .docx
    ''' name.
    ''' </summary>
    Public Function nomeTemplate() As String
        Return System.IO.Path.Combine(Programma.Folder_Templates, "GAS_Relazione_dim_computo_5.docx")
    End Function
    Public Sub New(cartellaTEMP As String, tv As TreeView, datigenerali As ctrDatiGenerali, Optional capitolo As String = "")
        ' With On Error Resume Next, a failing assignment here does not stop the remaining ones,
        ' so the paths may still be set even if an earlier step failed.
        On Error Resume Next
        _tv = tv
        If capitolo = "" Then
            capitolo = "1"
        End If
        p_Capitolo = capitolo
        p_cartellaTEMP = cartellaTEMP
        _nomeTemplate = nomeTemplate()
        ' The output keeps the template's base name but with a .doc extension, inside the
        ' temporary folder given by the caller.
        _nomeFileFinale = System.IO.Path.Combine(p_cartellaTEMP, "GAS_Relazione_dim_computo_5.doc")
    End Sub
    ''' <summary>
    ''' Flattens the whole tree depth-first in pre-order: each root in order, then each node before
    ''' its children. The report tables are filled in this order.
    ''' </summary>
    Private Function GetAllNodes() As List(Of System.Windows.Forms.TreeNode)
        Dim allNodes As New List(Of System.Windows.Forms.TreeNode)
        For ii As Integer = 0 To _tv.Nodes.Count - 1
            GetAllNodes(_tv.Nodes.Item(ii), allNodes)
        Next
        Return allNodes
    End Function
    ''' <summary>
    ''' Recursive helper that appends subRoot and then all of its descendants to the shared list; a
    ''' Nothing node adds nothing.
    ''' </summary>
    Private Sub GetAllNodes(ByVal subRoot As TreeNode, ByVal allNodes As List(Of System.Windows.Forms.TreeNode))
        If subRoot Is Nothing Then Exit Sub
        allNodes.Add(subRoot)
        For ii As Integer = 0 To subRoot.Nodes.Count - 1
            GetAllNodes(subRoot.Nodes.Item(ii), allNodes)
        Next
    End Sub
    Public Sub Stampa()
        ' Any runtime error in a step is skipped and execution resumes at the next statement, so a
        ' bad element or cell write does not abort the report.
        On Error Resume Next
        Dim tc As New TextControl
        ' The control is never shown, so it is created explicitly before the template is loaded
        ' into it.
        tc.CreateControl()
        CaricaFile(tc, _nomeTemplate, False)
        ' Assumes the tree has at least one root node.
        Dim tcont As tContatore = _tv.Nodes.Item(0).Tag
        Dim gass As c_gas = tcont.gas
        Dim allnodi As List(Of TreeNode) = GetAllNodes()
        'In AllNodi devono starci solo gli elementi gia' costruiti
        Dim listaUtenze As New List(Of TreeNode)
        Dim listaPezziConcentratiDaContatoreCAldaia As New List(Of TreeNode)
        Dim listaPezziConcentratiPuri As New List(Of TreeNode)

        Dim el As tElemento

        Dim riga As Integer = 0
        ' Each node is tested against three disjoint sets of types: appliances, pure concentrated
        ' fittings (crosses, bends, valves and so on), and pipe-like sections. Nodes of any other
        ' type go into no list.
        For Each nodo_originale As TreeNode In allnodi
            el = nodo_originale.Tag
            If TypeOf el Is tUtilizzatore Or TypeOf el Is tCaldaia Or TypeOf el Is tCucina Or TypeOf el Is tScaldabagno Or TypeOf el Is tStufa Then
                listaUtenze.Add(nodo_originale)
            End If
            If TypeOf el Is tCroce Or TypeOf el Is tCurva Or TypeOf el Is tGiuntoDielettrico Or TypeOf el Is tPresaPressione Or TypeOf el Is tT Or TypeOf el Is tValvola Or TypeOf el Is tValvolaSquadra Then
                listaPezziConcentratiPuri.Add(nodo_originale)
            End If
            If TypeOf el Is tCPassante Or TypeOf el Is tPassante Or TypeOf el Is tTubo Or TypeOf el Is tTpassante Or TypeOf el Is tVerso Then
                listaPezziConcentratiDaContatoreCAldaia.Add(nodo_originale)
            End If
        Next
        Dim f_NomeTabella As String

        ' Each application field's first parameter is matched case-insensitively against a known
        ' tag. Fields with unknown tags are left untouched.
        Dim enuma As TextFieldCollectionBase.TextFieldEnumerator = tc.ApplicationFields.GetEnumerator
        Do While enuma.MoveNext
            With DirectCast(enuma.Current, ApplicationField)
                Select Case .Parameters(0).ToUpper
                    Case "ncap".ToUpper
                        .Text = p_Capitolo
                    Case "comptubaz".ToUpper
                        ' Moving the input position to the field's start lets Tables.GetItem
                        ' return the table that contains the field.
                        tc.InputPosition = New InputPosition(.Start)
                        Dim tab As Table = tc.Tables.GetItem()
                        ' Rows 1 and 2 are the table headers, so data starts at row 3.
                        Dim h_rigidat As Integer = 3
                        Dim rr As Integer = 0
                        Dim dNominale As Double
                        ' The template supplies one data row, so Count-1 rows are added below it.
                        ' For example, 4 sections add 3 rows, giving data rows 3 to 6.
                        If listaPezziConcentratiDaContatoreCAldaia.Count > 1 Then
                            tab.Rows.Add(TableAddPosition.Below, listaPezziConcentratiDaContatoreCAldaia.Count - 1)
                        End If
                        Dim lunghezzaTotale As Double
                        Dim massaTot As Double
                        For i As Integer = 0 To listaPezziConcentratiDaContatoreCAldaia.Count - 1
                            f_NomeTabella = DirectCast(listaPezziConcentratiDaContatoreCAldaia(i).Tag, tElemento).Nome
                            Dim materiale As String = ""
                            Dim Di As Double = 0, De As Double = 0, Dn As Double = 0
                            ' Elements without diameter/material data keep zeros and empty text,
                            ' so their row still appears with Di, De and DN written as 0.
                            If DirectCast(listaPezziConcentratiDaContatoreCAldaia(i).Tag, tElemento).diaMat IsNot Nothing Then
                                materiale = DirectCast(listaPezziConcentratiDaContatoreCAldaia(i).Tag, tElemento).diaMat.materiale
                                Di = DirectCast(listaPezziConcentratiDaContatoreCAldaia(i).Tag, tElemento).diaMat.Di
                                De = DirectCast(listaPezziConcentratiDaContatoreCAldaia(i).Tag, tElemento).diaMat.De
                                Dn = DirectCast(listaPezziConcentratiDaContatoreCAldaia(i).Tag, tElemento).diaMat.DN
                            End If
                            Dim q As Double = DirectCast(listaPezziConcentratiDaContatoreCAldaia(i).Tag, tTubo).Q
                            Dim dP As Double = DirectCast(listaPezziConcentratiDaContatoreCAldaia(i).Tag, tTubo).dP
                            ' The first matching TypeOf case wins. Because this list was filled
                            ' only with these five types, one case sets the length for every
                            ' element.
                            Select Case True
                                Case TypeOf listaPezziConcentratiDaContatoreCAldaia(i).Tag Is tTubo
                                    dNominale = DirectCast(listaPezziConcentratiDaContatoreCAldaia(i).Tag, tTubo).Lunghezza
                                Case TypeOf listaPezziConcentratiDaContatoreCAldaia(i).Tag Is tTpassante
                                    dNominale = DirectCast(listaPezziConcentratiDaContatoreCAldaia(i).Tag, tTpassante).Lunghezza
                                Case TypeOf listaPezziConcentratiDaContatoreCAldaia(i).Tag Is tCPassante
                                    dNominale = DirectCast(listaPezziConcentratiDaContatoreCAldaia(i).Tag, tCPassante).Lunghezza
                                Case TypeOf listaPezziConcentratiDaContatoreCAldaia(i).Tag Is tVerso
                                    dNominale = DirectCast(listaPezziConcentratiDaContatoreCAldaia(i).Tag, tVerso).Lunghezza
                                Case TypeOf listaPezziConcentratiDaContatoreCAldaia(i).Tag Is tPassante
                                    dNominale = DirectCast(listaPezziConcentratiDaContatoreCAldaia(i).Tag, tPassante).Lunghezza
                            End Select
                            ' The length is summed here for the totals row written after the loop.
                            lunghezzaTotale += dNominale
                            Dim massa1 As Double = 0
                            Dim Filettatura As String = ""
                            Dim materiale1 As String = ""
                            If DirectCast(listaPezziConcentratiDaContatoreCAldaia(i).Tag, tElemento).diaMat IsNot Nothing Then
                                ' Mass comes from mass per unit length times length. For example,
                                ' 1.5 per metre over 4.00 m gives 6.00; it is 0 when there is no
                                ' diameter/material data.
                                massa1 = DirectCast(listaPezziConcentratiDaContatoreCAldaia(i).Tag, tElemento).diaMat.massa * dNominale
                                Filettatura = DirectCast(listaPezziConcentratiDaContatoreCAldaia(i).Tag, tElemento).diaMat.Filettatura
                                materiale1 = DirectCast(listaPezziConcentratiDaContatoreCAldaia(i).Tag, tElemento).diaMat.Nome
                            End If
                            massaTot += massa1
                            ScriviCella_TabelleVariabili(tc, tab, h_rigidat, 1, f_NomeTabella)
                            ScriviCella_TabelleVariabili(tc, tab, h_rigidat, 2, Di)
                            ScriviCella_TabelleVariabili(tc, tab, h_rigidat, 3, De)
                            ' Produces text such as "20 (3/4)" for DN 20 with thread 3/4, or "0
                            ' ()" when there is no diameter/material data.
                            ScriviCella_TabelleVariabili(tc, tab, h_rigidat, 4, (Dn.ToString & " (" & Filettatura) & ")")
                            ' Joins both material descriptors with a dash, giving just "-" when
                            ' the element has none.
                            ScriviCella_TabelleVariabili(tc, tab, h_rigidat, 5, materiale & "-" & materiale1)
                            ScriviCella_TabelleVariabili(tc, tab, h_rigidat, 6, Format(dNominale, "0.00"))
                            ScriviCella_TabelleVariabili(tc, tab, h_rigidat, 7, DirectCast(listaPezziConcentratiDaContatoreCAldaia(i).Tag, tElemento).tipoPosa)
                            ScriviCella_TabelleVariabili(tc, tab, h_rigidat, 8, Format(massa1, "0.00"))
                            h_rigidat += 1
                        Next
                        ' The totals go in the row just after the last data row, Count+3. With the
                        ' single added-rows rule above, this is a fourth template row beneath the
                        ' one data row.
                        ScriviCella_TabelleVariabili(tc, tab, h_rigidat, 6, Format(lunghezzaTotale, "0.00"))
                        ScriviCella_TabelleVariabili(tc, tab, h_rigidat, 7, "")
                        ScriviCella_TabelleVariabili(tc, tab, h_rigidat, 8, Format(massaTot, "0.00"))

                    ' The appliance table follows the same layout: data from row 3, one template
                    ' data row, extra rows added below.
                    Case "CompUtenze".ToUpper
                        tc.InputPosition = New InputPosition(.Start)
                        Dim tab As Table = tc.Tables.GetItem()
                        Dim h_rigidat As Integer = 3
                        Dim rr As Integer = 0
                        Dim potenzauti As Double
                        Dim dpmax As Double
                        Dim qq As Double
                        If listaUtenze.Count > 1 Then
                            tab.Rows.Add(TableAddPosition.Below, listaUtenze.Count - 1)
                        End If
                        For i As Integer = 0 To listaUtenze.Count - 1
                            Dim f_NomeTabella1 As String = DirectCast(listaUtenze(i).Tag, tElemento).Nome
                            qq = DirectCast(listaUtenze(i).Tag, tElemento).Q
                            Dim dP As Double = DirectCast(listaUtenze(i).Tag, tElemento).dP
                            ' Every appliance type in the list is handled here, so power is taken
                            ' from the element's own type for each row.
                            Select Case True
                                Case TypeOf listaUtenze(i).Tag Is tUtilizzatore
                                    potenzauti = DirectCast(listaUtenze(i).Tag, tUtilizzatore).potenza_utilizzatore
                                    dpmax = DirectCast(listaUtenze(i).Tag, tUtilizzatore).dPMax
                                Case TypeOf listaUtenze(i).Tag Is tCaldaia
                                    potenzauti = DirectCast(listaUtenze(i).Tag, tCaldaia).potenza_utilizzatore
                                    dpmax = DirectCast(listaUtenze(i).Tag, tCaldaia).dPMax
                                Case TypeOf listaUtenze(i).Tag Is tCucina
                                    potenzauti = DirectCast(listaUtenze(i).Tag, tCucina).potenza_utilizzatore
                                    dpmax = DirectCast(listaUtenze(i).Tag, tCucina).dPMax
                                Case TypeOf listaUtenze(i).Tag Is tScaldabagno
                                    potenzauti = DirectCast(listaUtenze(i).Tag, tScaldabagno).potenza_utilizzatore
                                    dpmax = DirectCast(listaUtenze(i).Tag, tScaldabagno).dPMax
                                Case TypeOf listaUtenze(i).Tag Is tStufa
                                    potenzauti = DirectCast(listaUtenze(i).Tag, tStufa).potenza_utilizzatore
                                    dpmax = DirectCast(listaUtenze(i).Tag, tStufa).dPMax
                            End Select
                            ' Only name, power and flow are written; the table has no totals row.
                            ScriviCella_TabelleVariabili(tc, tab, h_rigidat, 1, f_NomeTabella1)
                            ScriviCella_TabelleVariabili(tc, tab, h_rigidat, 2, Format(potenzauti, "0.00"))
                            ScriviCella_TabelleVariabili(tc, tab, h_rigidat, 3, Format(qq, "0.00"))
                            h_rigidat += 1
                        Next
                    Case "CompPezSpec".ToUpper
                        tc.InputPosition = New InputPosition(.Start)
                        Dim r As Integer
                        Dim tab As Table = tc.Tables.GetItem()
                        r = 3      '''''Row 1 ed 2 sono Table header (row 2 deve ripetere titolo in ogni nuova pagina)
                        Dim nomeTestobase As String
                        Dim K_base As Double
                        Dim dnBase As Double
                        Dim filettattura As String

                        ' Counters for concentrated losses inside pipe sections, grouped as
                        ' bends/elbows (c5), taps/pressure points (c6) and reductions (c7). Each
                        ' adds px.numero, so one entry of three bends counts 3.
                        Dim c4 As Integer = 0
                        Dim c5 As Integer = 0
                        Dim c6 As Integer = 0
                        Dim c7 As Integer = 0
                        For Each nodo_originale As TreeNode In listaPezziConcentratiDaContatoreCAldaia
                            For Each px As cl_concentrata In DirectCast(nodo_originale.Tag, tElemento).concentrate
                                If px.tipo = cl_concentrata.E_Tipo.curva45 Or px.tipo = cl_concentrata.E_Tipo.curva60 Or px.tipo = cl_concentrata.E_Tipo.curva90 Or px.tipo = cl_concentrata.E_Tipo.gomito Then
                                    c5 += px.numero
                                End If
                                If px.tipo = cl_concentrata.E_Tipo.rubinetto Or px.tipo = cl_concentrata.E_Tipo.presa Then
                                    c6 += px.numero
                                End If
                                If px.tipo = cl_concentrata.E_Tipo.restringimento Then
                                    c7 += px.numero
                                End If
                            Next
                        Next
                        ' Rows needed are one per pure fitting plus one per counted concentrated
                        ' loss, minus the template row. For example, 2 pure fittings and a section
                        ' with 2 bends and 1 tap add 1+2+1 = 4 rows, giving 5 data rows.
                        Dim tmp = listaPezziConcentratiPuri.Count - 1 + c5 + c6 + c7
                        If tmp > 0 Then
                            tab.Rows.Add(TableAddPosition.Below, tmp)
                        End If
                        For Each nodo_originale As TreeNode In listaPezziConcentratiDaContatoreCAldaia
                            For Each px As cl_concentrata In DirectCast(nodo_originale.Tag, tElemento).concentrate
                                ' One table row is written per unit, so a concentrate with numero
                                ' 3 produces three identical rows.
                                For iii As Integer = 0 To px.numero - 1
                                    nomeTestobase = ""
                                    Select Case px.tipo
                                        ' All bend angles share one label; the text only names the
                                        ' section the bend sits in.
                                        Case cl_concentrata.E_Tipo.curva45, cl_concentrata.E_Tipo.curva60, cl_concentrata.E_Tipo.curva90
                                            nomeTestobase = "Curva in tratto " & DirectCast(nodo_originale.Tag, tElemento).Nome
                                        Case cl_concentrata.E_Tipo.gomito
                                            nomeTestobase = "Gomito in tratto " & DirectCast(nodo_originale.Tag, tElemento).Nome
                                        Case cl_concentrata.E_Tipo.rubinetto
                                            nomeTestobase = "Rubinetto in tratto " & DirectCast(nodo_originale.Tag, tElemento).Nome
                                    End Select
                                    ' The loss coefficient comes from the concentrate itself,
                                    ' while DN and thread come from the host section's
                                    ' diameter/material data.
                                    K_base = px.k
                                    dnBase = 0
                                    filettattura = ""
                                    If DirectCast(nodo_originale.Tag, tElemento).diaMat IsNot Nothing Then
                                        filettattura = DirectCast(nodo_originale.Tag, tElemento).diaMat.Filettatura
                                        dnBase = DirectCast(nodo_originale.Tag, tElemento).diaMat.DN
                                    End If
                                    ScriviCella_TabelleVariabili(tc, tab, r, 1, nomeTestobase)
                                    ScriviCella_TabelleVariabili(tc, tab, r, 2, dnBase.ToString & " (" & filettattura & ")")
                                    ScriviCella_TabelleVariabili(tc, tab, r, 3, Format(K_base, "0.00"))
                                    r += 1
                                Next
                            Next
                        Next
                        ' Pure fittings follow the section concentrates, continuing from the same
                        ' row counter r, with their own name and coefficient.
                        For i As Integer = 0 To listaPezziConcentratiPuri.Count - 1
                            nomeTestobase = DirectCast(listaPezziConcentratiPuri(i).Tag, tElemento).Nome
                            K_base = DirectCast(listaPezziConcentratiPuri(i).Tag, tElemento).k
                            dnBase = 0
                            filettattura = ""
                            If DirectCast(listaPezziConcentratiPuri(i).Tag, tElemento).diaMat IsNot Nothing Then
                                filettattura = DirectCast(listaPezziConcentratiPuri(i).Tag, tElemento).diaMat.Filettatura
                                dnBase = DirectCast(listaPezziConcentratiPuri(i).Tag, tElemento).diaMat.DN
                            End If
                            ScriviCella_TabelleVariabili(tc, tab, r, 1, nomeTestobase)
                            ScriviCella_TabelleVariabili(tc, tab, r, 2, dnBase.ToString & " (" & filettattura & ")")
                            ScriviCella_TabelleVariabili(tc, tab, r, 3, Format(K_base, "0.00"))
                            r += 1
                        Next

                End Select
            End With
        Loop

        ' Headers and footers are added after all fields are filled, and before the document is
        ' saved.
        Aggiungi_Intestazione_PieDiPagina(tc, True, "")
        SalvaDOC(tc, _nomeFileFinale)

        ' The off-screen control is disposed only after saving, which releases it once the output
        ' file is written.
        tc.Dispose()

    End Sub
End Class
End Namespace
