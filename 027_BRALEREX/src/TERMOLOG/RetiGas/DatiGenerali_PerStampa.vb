' Fills a Word template with the general data of a gas network and saves the result as a document
' in a temporary folder. The constructor only records the tree, the chapter number and the
' template and output paths. Stampa loads the template into a TextControl created in code and
' gathers the appliance nodes from the tree. It then replaces each application field with a value
' taken from the meter at the first root node, from its gas, or from those appliances.
Imports TXTextControl
Imports BRALEREX.Strumenti
Imports BRALEREX.Archivi
Imports Newtonsoft.Json

Namespace TERMOLOG.RetiGas
Public Class DatiGenerali_PerStampa

    Private p_Capitolo As String
    Private p_cartellaTEMP As String
    Private settings As New JsonSerializerSettings()
    Private _tv As TreeView

    Private _nomeTemplate As String = ""
    Private _nomeFileFinale As String
    Private _datigenerali As ctrDatiGenerali
    ''' <summary>
    ''' Full path of the generated document, fixed by the constructor; the file itself exists only
    ''' after Stampa has run.
    ''' </summary>
    ReadOnly Property nomeFileFinale As String
        Get
            Return _nomeFileFinale
        End Get
    End Property

    Public Function nomeTemplate() As String
        Return IO.Path.Combine(Programma.Folder_Templates, "GAS_Relazione_dim_dati_generali_2(1).docx")
    End Function

    ''' <summary>
    ''' Only stores its arguments and derives the two paths; an empty chapter becomes "1".
    ''' </summary>
    Public Sub New(cartellaTEMP As String, tv As TreeView, datigenerali As ctrDatiGenerali, Optional ByVal capitolo As String = "")
        On Error Resume Next
        _tv = tv
        _datigenerali = datigenerali

        If capitolo = "" Then capitolo = "1"
        p_Capitolo = capitolo
        p_cartellaTEMP = cartellaTEMP

        _nomeTemplate = nomeTemplate()
        _nomeFileFinale = IO.Path.Combine(p_cartellaTEMP, "Scheda_dati_generali.doc")


    End Sub

    ''' <summary>
    ''' Flattens the whole tree in depth-first pre-order: roots A and D, with B under A and C under
    ''' B, give A, B, C, D.
    ''' </summary>
    Private Function GetAllNodes() As List(Of TreeNode)
        Dim ris As New List(Of TreeNode)
        For i As Integer = 0 To _tv.Nodes.Count - 1
            GetAllNodes(_tv.Nodes(i), ris)
        Next
        Return ris
    End Function

    Private Sub GetAllNodes(ByVal subRoot As TreeNode, ByVal allNodes As List(Of TreeNode))
        If (subRoot Is Nothing) Then Return
        allNodes.Add(subRoot)
        For i As Integer = 0 To subRoot.Nodes.Count - 1
            GetAllNodes(subRoot.Nodes(i), allNodes)
        Next
    End Sub
    Public Sub Stampa()
        ' Any statement that throws is skipped and execution goes on with the next one, so a
        ' failed field keeps its template text while the rest is still filled and saved.
        On Error Resume Next
        Dim tx As New TXTextControl.TextControl
        tx.CreateControl()

        CaricaFile(tx, _nomeTemplate, False)
        ' Requires the first root node to carry the meter object; its gas and pressure values feed
        ' most fields below.
        Dim cont As tContatore = _tv.Nodes(0).Tag
        Dim g As c_gas = cont.gas
        Dim all As List(Of TreeNode) = GetAllNodes()
        Dim allut As New List(Of TreeNode)

        For Each x As TreeNode In all
            Dim cIN As tElemento = x.Tag

            ' Keeps only the five appliance types, in the order GetAllNodes returned them, so
            ' allut(0) is the first appliance met in the tree.
            If TypeOf cIN Is tUtilizzatore Or TypeOf cIN Is tCaldaia Or TypeOf cIN Is tCucina Or TypeOf cIN Is tScaldabagno Or TypeOf cIN Is tStufa Then allut.Add(x)

        Next

        Dim dpu As Double
        Dim qgas As Double
        Dim DPmin As Double

        Dim FieldsE As TextFieldCollectionBase.TextFieldEnumerator = tx.ApplicationFields.GetEnumerator()
        While FieldsE.MoveNext()
            Dim applicationField As ApplicationField = DirectCast(FieldsE.Current, ApplicationField)

            ' Both sides are upper-cased, so template parameters match regardless of case; a field
            ' whose first parameter matches no case keeps its template text.
            Select Case applicationField.Parameters(0).ToUpper
                Case "ncap".ToUpper
                    applicationField.Text = p_Capitolo


                ' Empties the field, puts the selection at its start and loads the stored extended
                ' description there as formatted text in the control's internal Unicode format.
                Case "DescrImpianto".ToUpper
                    Dim settingsl As New TXTextControl.LoadSettings
                    applicationField.Text = ""
                    tx.Selection.Start = applicationField.Start
                    tx.Selection.Load(laReteGas.DatiGenerali.DescrizioneEstesa, TXTextControl.BinaryStreamType.InternalUnicodeFormat, settingsl)


                Case "TipoGas".ToUpper
                    applicationField.Text = g.nome

                Case "FamGas".ToUpper
                    applicationField.Text = g.famiglia

                Case "HS_Gas".ToUpper
                    applicationField.Text = Format(g.HsS, "0.00")

                Case "Hi_Gas".ToUpper
                    applicationField.Text = Format(g.HiS, "0.00")

                Case "DensRel_Gas".ToUpper
                    applicationField.Text = Format(g.d, "0.00")

                Case "TempCalc".ToUpper
                    applicationField.Text = "15"

                Case "PresAlim".ToUpper
                    applicationField.Text = Format(cont.P2, "0.00")

                ' Only the first appliance in tree order supplies the value, and only when the gas
                ' follows UNI7129; with no appliances or another standard the field shows "--".
                Case "DPamm".ToUpper

                    If cont.gas.UNI7129 AndAlso allut.Count > 0 Then

                        ' Cases are tested top to bottom and the first match wins, so
                        ' tUtilizzatore, checked last, is used only if none of the other four
                        ' types matches.
                        Select Case True
                            Case TypeOf allut(0).Tag Is tCaldaia
                                applicationField.Text = Format(CType(allut(0).Tag, tCaldaia).dPMax, "0.00")

                            Case TypeOf allut(0).Tag Is tCucina
                                applicationField.Text = Format(CType(allut(0).Tag, tCucina).dPMax, "0.00")
                            Case TypeOf allut(0).Tag Is tScaldabagno
                                applicationField.Text = Format(CType(allut(0).Tag, tScaldabagno).dPMax, "0.00")
                            Case TypeOf allut(0).Tag Is tStufa
                                applicationField.Text = Format(CType(allut(0).Tag, tStufa).dPMax, "0.00")

                            Case TypeOf allut(0).Tag Is tUtilizzatore
                                applicationField.Text = Format(CType(allut(0).Tag, tUtilizzatore).dPMax, "0.00")

                        End Select
                    Else
                        applicationField.Text = "--"
                    End If

                Case "Presreg".ToUpper
                    If cont.gas.UNI7129 Then
                        If cont.gas.regolatoreAmonte Then
                            applicationField.Text = "SI"
                        Else
                            applicationField.Text = "NO"
                        End If
                    Else
                        applicationField.Text = "--"
                    End If

                Case "VelMax".ToUpper
                    applicationField.Text = Format(cont.vlim, "0.00")

                Case "TabRiassGeneratori".ToUpper
                    ' Moves the input position into the field so that GetItem returns the table
                    ' containing it.
                    tx.InputPosition = New TXTextControl.InputPosition(applicationField.Start)
                    Dim B As TXTextControl.Table = tx.Tables.GetItem()
                    Dim icol As Integer = 3
                    Dim cont1 As Integer = 0
                    ' Adds allut.Count - 1 rows after the current one, for example two rows for
                    ' three appliances; with no appliances nothing is added and the loop below
                    ' does nothing.
                    If allut.Count > 0 Then
                        B.Rows.Add(TXTextControl.TableAddPosition.After, allut.Count - 1)
                    End If

                    For j As Integer = 0 To allut.Count - 1
                        Dim descr As String = CType(allut(j).Tag, tElemento).Nome

                        Select Case True

                            Case TypeOf allut(j).Tag Is tCaldaia
                                dpu = CType(allut(j).Tag, tCaldaia).potenza_utilizzatore
                                qgas = CType(allut(j).Tag, tCaldaia).portata_utilizzatore
                                DPmin = CType(allut(j).Tag, tCaldaia).minPres

                            Case TypeOf allut(j).Tag Is tCucina
                                dpu = CType(allut(j).Tag, tCucina).potenza_utilizzatore
                                qgas = CType(allut(j).Tag, tCucina).portata_utilizzatore
                                DPmin = CType(allut(j).Tag, tCucina).minPres
                            Case TypeOf allut(j).Tag Is tScaldabagno
                                dpu = CType(allut(j).Tag, tScaldabagno).potenza_utilizzatore
                                qgas = CType(allut(j).Tag, tScaldabagno).portata_utilizzatore
                                DPmin = CType(allut(j).Tag, tScaldabagno).minPres
                            Case TypeOf allut(j).Tag Is tStufa
                                dpu = CType(allut(j).Tag, tStufa).potenza_utilizzatore
                                qgas = CType(allut(j).Tag, tStufa).portata_utilizzatore
                                DPmin = CType(allut(j).Tag, tStufa).minPres
                            Case TypeOf allut(j).Tag Is tUtilizzatore
                                dpu = CType(allut(j).Tag, tUtilizzatore).potenza_utilizzatore
                                qgas = CType(allut(j).Tag, tUtilizzatore).portata_utilizzatore
                                DPmin = CType(allut(j).Tag, tUtilizzatore).minPres
                        End Select

                        ' Writes name, power, flow and minimum pressure to positions 1 to 4, each
                        ' number with two decimals (10.5 becomes "10.50"); icol starts at 3 and
                        ' moves on by one per appliance.
                        ScriviCella_TabelleVariabili(tx, B, icol, 1, descr)
                        ScriviCella_TabelleVariabili(tx, B, icol, 2, Format(dpu, "0.00"))
                        ScriviCella_TabelleVariabili(tx, B, icol, 3, Format(qgas, "0.00"))
                        ' A minimum pressure of zero is printed as "--" instead of "0.00".
                        If DPmin = 0 Then
                            ScriviCella_TabelleVariabili(tx, B, icol, 4, "--")
                        Else
                            ScriviCella_TabelleVariabili(tx, B, icol, 4, Format(DPmin, "0.00"))
                        End If


                        icol += 1
                    Next



            End Select

        End While
        ' Header and footer are added after all fields are filled, then the document is saved and
        ' the control disposed.
        Aggiungi_Intestazione_PieDiPagina(tx, True, "")
        SalvaDOC(tx, _nomeFileFinale)
        tx.Dispose()
    End Sub
End Class
End Namespace
