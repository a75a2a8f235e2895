' Builds a question panel for a cost-estimate wizard from an Excel questionnaire, evaluates the
' questionnaire's directives against the answers and the project's quantity data, and writes
' instruction text files into ClGlobal.folderTemp. new_load must run first: it loads the
' questionnaire and fills dizionarioProprietà from the project QTO, and that step reads
' GUIDStruttureIntervento, so the list has to be set beforehand. mostra then creates one control
' per question, restoring earlier answers from a per-workbook .txt file, and rispostaChanged shows
' or hides the questions that depend on a changed answer. preparaPerCIC saves the answers,
' evaluates the directives and writes Computo_CIC.txt and Computo_CIC_Mite.txt, while Shared
' helpers locate wizard workbooks and map MiTE categories to CM codes.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.BonusFiscali.Detrazioni

Public Class ctrDomandeComputo

    ''' <summary>
    ''' Maps each question code, in its original casing, to the control shown for it. mostra fills
    ''' it, and rispostaChanged and registra read it, skipping any code it lacks.
    ''' </summary>
    Private DizDomande As Dictionary(Of String, ctrDomandaComputo)

    ''' <summary>
    ''' Path of the questionnaire workbook. Its file name without extension also names the answers
    ''' file kept in ClGlobal.folderTemp.
    ''' </summary>
    Private fileXLS As String

    ''' <summary>
    ''' Questionnaire loaded from fileXLS. Its sections and questions form the shared model: mostra
    ''' applies saved defaults to it, registra overwrites it with the current answers, and calcola
    ''' reads it.
    ''' </summary>
    Private questionarioComputo As clQuestionarioComputo
    ''' <summary>
    ''' Structure keys under intervention. generaDizionarioQTOsemplificato adds intervention totals
    ''' only for QTO rows whose element key, up to any '#', is in this list.
    ''' </summary>
    Private listaGUIDStruttureIntervento As List(Of String)

    ''' <summary>
    ''' Named quantities that calcola passes as variables to the formula interpreter. Keys are
    ''' lower-case and values are Single sums built from QTO rows. calcola adds question values only
    ''' for codes that are not already present.
    ''' </summary>
    Private dizionarioProprietà As Dictionary(Of String, Single)

    ''' <summary>
    ''' MiTE category used for the bonus fields of Computo_CIC.txt and for Computo_CIC_Mite.txt.
    ''' When it is Nothing, the bonus is written as five empty fields, and the MiTE file is deleted
    ''' but not rewritten.
    ''' </summary>
    Public Property categoriaMite As Archivi.BonusFiscali.clCategoriaMiTE

    ''' <summary>
    ''' Returns and replaces the list object itself. Later changes the caller makes to the assigned
    ''' list are therefore seen by the next new_load.
    ''' </summary>
    Public Property GUIDStruttureIntervento As List(Of String)
        Get
            Return listaGUIDStruttureIntervento
        End Get
        Set(value As List(Of String))
            listaGUIDStruttureIntervento = value
        End Set
    End Property

    ''' <summary>
    ''' Loads the questionnaire and rebuilds the property dictionary from the project QTO.
    ''' GUIDStruttureIntervento must already be set whenever the project has QTO rows, because each
    ''' row is checked against it.
    ''' </summary>
    Public Sub new_load(ByVal fileXLS As String)
        Me.fileXLS = fileXLS

        Me.questionarioComputo = New clQuestionarioComputo
        questionarioComputo.carica(fileXLS)

        ' Runs after the load, so that calcola later finds the QTO totals already in
        ' dizionarioProprietà. Question values then only fill the names this pass left undefined.
        generaDizionarioQTOsemplificato()
    End Sub
    ''' <summary>
    ''' Empties the panel and both dictionaries but keeps the loaded questionnaire and file path, so
    ''' mostra can rebuild the controls. The QTO totals are gone until new_load runs again, and a
    ''' later calcola would see only question values.
    ''' </summary>
    Public Sub reset()
        PanelDomande.Controls.Clear()

        If Not IsNothing(DizDomande) Then DizDomande.Clear()

        If Not IsNothing(dizionarioProprietà) Then dizionarioProprietà.Clear()

    End Sub
    ''' <summary>
    ''' Rebuilds the question panel from the loaded questionnaire. Saved answers are applied to the
    ''' model first, and then one docked control is created per question.
    ''' </summary>
    Public Sub mostra()
        'carica default da file
        Dim DizDefault As New Dictionary(Of String, String)

        Try
            ' Answers file written by registra for the same workbook, with one line per question
            ' in the form code|checked|selectedIndex|value.
            Dim fileTXT As String = IO.Path.Combine(ClGlobal.folderTemp, IO.Path.GetFileNameWithoutExtension(fileXLS) & ".txt")

            If IO.File.Exists(fileTXT) Then
                Dim sRead As IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(fileTXT)

                While sRead.Peek() <> -1
                    ' Splitting into at most four parts keeps any '|' inside the value intact. For
                    ' example, 'A1|True|2|x|y' yields the value 'x|y'.
                    Dim line() As String = sRead.ReadLine.Split(New Char() {"|"c}, 4)
                    ' Keys are lower-cased so that the lookup below matches question codes in any
                    ' casing. A line with fewer than three separators, or a code repeated in any
                    ' casing, throws here, and the Catch then keeps only the entries read before
                    ' that line.
                    DizDefault.Add(line(0).ToLower, line(1) & "|" & line(2) & "|" & line(3))
                End While

                sRead.Close()

            End If
        Catch ex As Exception

            ' A read failure is only logged to the console. The panel is still built from the
            ' questionnaire's own values plus any lines read before the failure.
            Console.WriteLine("Wizard computi: Errore nel caricamento dei default")

        End Try


        ' A fresh dictionary is created on every call. Controls from an earlier call stay in the
        ' panel unless reset has cleared them.
        DizDomande = New Dictionary(Of String, ctrDomandaComputo)
        ' The panel stays hidden while the controls are added and docked, and is shown again after
        ' both loops.
        Me.PanelDomande.Visible = False

        For ix = 0 To questionarioComputo.sezioni.Count - 1

            Dim sezione As clDomandeComputo = questionarioComputo.sezioni.Item(ix)

            Dim separatore As New ctrSeparatoreComputo
            ' Each section is introduced by a separator that shows its code and description,
            ' followed by its question controls.
            separatore.Titolo = sezione.codice
            separatore.Descrizione = sezione.descrizione

            Me.PanelDomande.Controls.Add(separatore)
            separatore.Dock = DockStyle.Bottom

            For iy = 0 To sezione.domande.Count - 1

                Dim item As clDomandaComputo = sezione.domande(iy)
                Dim ctrlDomanda As New ctrDomandaComputo

                ' A saved answer overrides the model values before the control is built from them.
                ' CBool and CInt throw on a malformed entry, and this part is outside the Try.
                If DizDefault.ContainsKey(item.codice.ToLower) Then
                    ' Example: the stored text 'True|2|x|y' splits into 'True', '2' and 'x|y'.
                    Dim line() As String = DizDefault(item.codice.ToLower).Split(New Char() {"|"c}, 3)
                    item.checked = CBool(line(0))
                    item.selectedIndex = CInt(line(1))
                    item.value = line(2)
                End If

                ' The control is loaded from the model item, so it shows any saved default applied
                ' just above.
                ctrlDomanda.new_load(item)

                Me.PanelDomande.Controls.Add(ctrlDomanda)

                ctrlDomanda.Dock = DockStyle.Bottom

                ' Add throws if two questions share a code, even when they are in different
                ' sections.
                DizDomande.Add(item.codice, ctrlDomanda)

                ' Questions tied to another answer always start hidden, whatever their saved
                ' state. rispostaChanged reveals them once the answer they depend on is checked.
                If sezione.domande.Item(iy).condizionatoA <> "" Then
                    ctrlDomanda.Visible = False
                End If

                ' Every control reports changes through rispostaChanged, which receives the code
                ' of the changed question.
                AddHandler ctrlDomanda.rispostaChanged, AddressOf rispostaChanged
            Next
        Next


        Me.PanelDomande.Visible = True

    End Sub
    ''' <summary>
    ''' Each question whose condizionatoA contains the changed code takes the changed control's
    ''' checked state as both its visibility and its own checked flag. The match is a substring
    ''' test, so the code 'A1' also matches a condizionatoA of 'A10'.
    ''' </summary>
    Private Sub rispostaChanged(ByVal codice As String)
        ' Codes without a control in the current panel are ignored.
        If Not DizDomande.ContainsKey(codice) Then Exit Sub

        For Each sez In questionarioComputo.sezioni

            For Each domanda As clDomandaComputo In sez.domande
                If domanda.condizionatoA.Contains(codice) Then
                    DizDomande(domanda.codice).Visible = DizDomande(codice).checked
                    domanda.checked = DizDomande(codice).checked
                End If
            Next

        Next
    End Sub
    ''' <summary>
    ''' Order matters. registra copies the answers into the model, calcola evaluates the directives
    ''' on that model, and only then are the two instruction files written. Here the MiTE file is
    ''' replaced, not appended to.
    ''' </summary>
    Public Sub preparaPerCIC(ByVal quantità As Double)
        Me.registra()
        Me.calcola()
        Me.generaIstruzioniCiC(quantità)
        Me.generaIstruzioniCiCMite(Me.categoriaMite, quantità, False)
    End Sub
    ''' <summary>
    ''' Copies each control's state into the questionnaire model and saves it as the answers file
    ''' that mostra reads back. Hidden questions are reset to unchecked, no selection and an empty
    ''' value, both in the model and in the file, so answers left in hidden dependent questions
    ''' never reach calcola.
    ''' </summary>
    Private Sub registra()
        If IsNothing(questionarioComputo) Then Exit Sub

        ' Same path that mostra reads: the temp folder plus the workbook name with a .txt
        ' extension.
        Dim fileTXT As String = IO.Path.Combine(ClGlobal.folderTemp, IO.Path.GetFileNameWithoutExtension(fileXLS) & ".txt")

        ' Opened with append False, so the file holds only this run's answers. Every question with
        ' a control is written, whether visible or not.
        Dim sWrite As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(fileTXT, False)

        For Each sez In questionarioComputo.sezioni

            For Each domanda As clDomandaComputo In sez.domande

                ' Questions without a control keep their current model values and are left out of
                ' the file.
                If Not DizDomande.ContainsKey(domanda.codice) Then Continue For

                If DizDomande(domanda.codice).Visible Then

                    'carica item
                    domanda.checked = DizDomande(domanda.codice).checked
                    domanda.selectedIndex = DizDomande(domanda.codice).selectedIndex
                    domanda.value = DizDomande(domanda.codice).value

                Else

                    domanda.checked = False
                    ' -1 means no selection. A '-' condition in calcola compares selectedIndex +
                    ' 1, so this state only matches a position of 0.
                    domanda.selectedIndex = -1
                    domanda.value = ""

                End If

                ' The value is written as typed. mostra reads back everything after the third "|".
                sWrite.WriteLine(domanda.codice & "|" & domanda.checked.ToString & "|" & domanda.selectedIndex & "|" & domanda.value)

            Next

        Next

        sWrite.Close()
    End Sub
    ''' <summary>
    ''' Evaluates each directive. Its codice is a list of conditions joined by '&amp;', and all of
    ''' them must hold. Each condition names a question code, optionally followed by an operator and
    ''' a number or position, and a code that matches no question makes the directive fail. A
    ''' passing directive gets ok = True, the isMite flag of the question named by its last
    ''' condition, and risultato from evaluating its formula with dizionarioProprietà as the
    ''' variables.
    ''' </summary>
    Private Sub calcola()

        'valutare direttive
        If IsNothing(questionarioComputo) Then Exit Sub

        ' Holds the isMite flag of the most recently matched question. It is overwritten on every
        ' match.
        Dim isMite As Boolean

        For Each direttiva As clDirettivaComputo In questionarioComputo.direttive

            Dim isVisibile As Boolean = True

            ' Example: 'A1&B2-3&H>2.5' requires A1 to be checked, B2 to be on its third option
            ' (selectedIndex 2), and the value of H to be above 2.5.
            Dim cndz() As String = direttiva.codice.Split("&")
            For Each cnd As String In cndz

                ' Cases are tried in order, so '<' and '>' first exclude their two-character
                ' forms. '=' is reached only after '<=' and '>=' are ruled out, and '-' only when
                ' no comparison operator is present.
                Select Case True
                    Case cnd.Contains("<") AndAlso Not cnd.Contains("<=")
                        'domanda treshold numerico
                        Dim elementi() As String = cnd.Split("<")

                        Dim trovato As Boolean = False
                        For Each sez In questionarioComputo.sezioni

                            For Each domanda As clDomandaComputo In sez.domande
                                ' The code comparison is case-sensitive, unlike the dictionary
                                ' keys, which are lower-cased.
                                If domanda.codice = elementi(0) Then

                                    ' The answer becomes a formula variable only if the QTO pass
                                    ' did not already define that name, so QTO totals take
                                    ' precedence. Val reads a leading number with '.' as the
                                    ' decimal separator regardless of culture: '2,5' gives 2, and
                                    ' an empty value gives 0.
                                    If Not Me.dizionarioProprietà.ContainsKey(domanda.codice.ToLower) Then
                                        Me.dizionarioProprietà.Add(domanda.codice.ToLower, Val(domanda.value))
                                    End If

                                    ' Only TESTO and TESTOCHECK questions are compared, and
                                    ' TESTOCHECK also needs its box ticked. For any other type the
                                    ' condition leaves isVisibile unchanged, so it passes as long
                                    ' as the code exists.
                                    Select Case domanda.tipo
                                        Case clDomandaComputo.E_tipoDomanda.TESTO
                                            ' Example: the value '12' against the condition
                                            ' 'SPESS<15' gives 12 < 15, so the condition holds.
                                            isVisibile = isVisibile And (Val(domanda.value) < Val(elementi(1)))
                                        Case clDomandaComputo.E_tipoDomanda.TESTOCHECK
                                            isVisibile = isVisibile And domanda.checked And (Val(domanda.value) < Val(elementi(1)))
                                    End Select

                                    trovato = True

                                    isMite = domanda.isMite

                                    ' Exit For leaves only the inner loop, and trovato stops the
                                    ' outer one. The first question with that code, in section
                                    ' order, decides the condition.
                                    Exit For
                                End If
                            Next

                            If trovato Then Exit For

                        Next

                        ' A condition naming an unknown code rejects the whole directive.
                        If Not trovato Then isVisibile = False

                    ' Same evaluation as '<' but with an inclusive bound. Splitting on the
                    ' two-character separator keeps '=' out of the threshold text, so 'H<=3'
                    ' compares against 3.
                    Case cnd.Contains("<=")
                        'domanda treshold numerico
                        Dim elementi() As String = cnd.Split(New String() {"<="}, StringSplitOptions.None)

                        Dim trovato As Boolean = False
                        For Each sez In questionarioComputo.sezioni

                            For Each domanda As clDomandaComputo In sez.domande
                                If domanda.codice = elementi(0) Then

                                    If Not Me.dizionarioProprietà.ContainsKey(domanda.codice.ToLower) Then
                                        Me.dizionarioProprietà.Add(domanda.codice.ToLower, Val(domanda.value))
                                    End If

                                    Select Case domanda.tipo
                                        Case clDomandaComputo.E_tipoDomanda.TESTO
                                            isVisibile = isVisibile And (Val(domanda.value) <= Val(elementi(1)))
                                        Case clDomandaComputo.E_tipoDomanda.TESTOCHECK
                                            isVisibile = isVisibile And domanda.checked And (Val(domanda.value) <= Val(elementi(1)))
                                    End Select

                                    trovato = True

                                    isMite = domanda.isMite

                                    Exit For
                                End If
                            Next

                            If trovato Then Exit For

                        Next

                        ' An unknown code rejects the directive, as in the other cases.
                        If Not trovato Then isVisibile = False

                    ' Strict lower bound, mirroring '<'. 'H>2.5' holds for the value '3' but not
                    ' for '2.5'.
                    Case cnd.Contains(">") AndAlso Not cnd.Contains(">=")
                        'domanda treshold numerico
                        Dim elementi() As String = cnd.Split(">")

                        Dim trovato As Boolean = False
                        For Each sez In questionarioComputo.sezioni

                            For Each domanda As clDomandaComputo In sez.domande
                                If domanda.codice = elementi(0) Then

                                    If Not Me.dizionarioProprietà.ContainsKey(domanda.codice.ToLower) Then
                                        Me.dizionarioProprietà.Add(domanda.codice.ToLower, Val(domanda.value))
                                    End If

                                    Select Case domanda.tipo
                                        Case clDomandaComputo.E_tipoDomanda.TESTO
                                            isVisibile = isVisibile And (Val(domanda.value) > Val(elementi(1)))
                                        Case clDomandaComputo.E_tipoDomanda.TESTOCHECK
                                            isVisibile = isVisibile And domanda.checked And (Val(domanda.value) > Val(elementi(1)))
                                    End Select

                                    trovato = True

                                    isMite = domanda.isMite

                                    Exit For
                                End If
                            Next

                            If trovato Then Exit For

                        Next

                        If Not trovato Then isVisibile = False

                    ' Inclusive lower bound. 'H>=2.5' holds for the value '2.5'.
                    Case cnd.Contains(">=")
                        'domanda treshold numerico
                        Dim elementi() As String = cnd.Split(New String() {">="}, StringSplitOptions.None)

                        Dim trovato As Boolean = False
                        For Each sez In questionarioComputo.sezioni

                            For Each domanda As clDomandaComputo In sez.domande
                                If domanda.codice = elementi(0) Then

                                    If Not Me.dizionarioProprietà.ContainsKey(domanda.codice.ToLower) Then
                                        Me.dizionarioProprietà.Add(domanda.codice.ToLower, Val(domanda.value))
                                    End If

                                    Select Case domanda.tipo
                                        Case clDomandaComputo.E_tipoDomanda.TESTO
                                            isVisibile = isVisibile And (Val(domanda.value) >= Val(elementi(1)))
                                        Case clDomandaComputo.E_tipoDomanda.TESTOCHECK
                                            isVisibile = isVisibile And domanda.checked And (Val(domanda.value) >= Val(elementi(1)))
                                    End Select

                                    trovato = True

                                    isMite = domanda.isMite

                                    Exit For
                                End If
                            Next

                            If trovato Then Exit For

                        Next

                        If Not trovato Then isVisibile = False

                    ' The comparison is numeric after Val, so 'N=2' holds for the answers '2',
                    ' '2.0' or '2 pz'.
                    Case cnd.Contains("=")
                        'domanda treshold numerico
                        Dim elementi() As String = cnd.Split("=")

                        Dim trovato As Boolean = False
                        For Each sez In questionarioComputo.sezioni

                            For Each domanda As clDomandaComputo In sez.domande
                                If domanda.codice = elementi(0) Then

                                    If Not Me.dizionarioProprietà.ContainsKey(domanda.codice.ToLower) Then
                                        Me.dizionarioProprietà.Add(domanda.codice.ToLower, Val(domanda.value))
                                    End If

                                    Select Case domanda.tipo
                                        Case clDomandaComputo.E_tipoDomanda.TESTO
                                            isVisibile = isVisibile And (Val(domanda.value) = Val(elementi(1)))
                                        Case clDomandaComputo.E_tipoDomanda.TESTOCHECK
                                            isVisibile = isVisibile And domanda.checked And (Val(domanda.value) = Val(elementi(1)))
                                    End Select

                                    trovato = True

                                    isMite = domanda.isMite

                                    Exit For
                                End If
                            Next

                            If trovato Then Exit For

                        Next

                        If Not trovato Then isVisibile = False

                    ' '-' selects a combo position counted from 1, so 'TIPO-2' holds when
                    ' selectedIndex is 1. CHECKCOMBO also needs its box ticked, and other types
                    ' pass once the code is found. No variable is added for these questions.
                    Case cnd.Contains("-")
                        'domanda da combo o checkcombo selezionata in una certa posizione
                        Dim elementi() As String = cnd.Split("-")

                        Dim trovato As Boolean = False
                        For Each sez In questionarioComputo.sezioni

                            For Each domanda As clDomandaComputo In sez.domande
                                If domanda.codice = elementi(0) Then

                                    Select Case domanda.tipo
                                        Case clDomandaComputo.E_tipoDomanda.COMBO
                                            isVisibile = isVisibile And (Val(elementi(1)) = domanda.selectedIndex + 1)
                                        Case clDomandaComputo.E_tipoDomanda.CHECKCOMBO
                                            isVisibile = isVisibile And domanda.checked And (Val(elementi(1)) = domanda.selectedIndex + 1)
                                    End Select

                                    trovato = True

                                    isMite = domanda.isMite

                                    Exit For
                                End If
                            Next

                            If trovato Then Exit For

                        Next

                        If Not trovato Then isVisibile = False

                    ' A bare code only requires the question to be checked, whatever its type. For
                    ' TESTOCHECK, its value is also offered to the formula as a variable if the
                    ' QTO pass did not define that name.
                    Case Else
                        'altra domanda checkbox o valore checkbox
                        Dim trovato As Boolean = False
                        For Each sez In questionarioComputo.sezioni

                            For Each domanda As clDomandaComputo In sez.domande
                                If domanda.codice = cnd Then

                                    Select Case domanda.tipo
                                        Case clDomandaComputo.E_tipoDomanda.TESTOCHECK
                                            If Not Me.dizionarioProprietà.ContainsKey(domanda.codice.ToLower) Then
                                                Me.dizionarioProprietà.Add(domanda.codice.ToLower, Val(domanda.value))
                                            End If
                                    End Select

                                    isVisibile = isVisibile And domanda.checked

                                    trovato = True

                                    isMite = domanda.isMite

                                    Exit For
                                End If
                            Next

                            If trovato Then Exit For

                        Next

                        If Not trovato Then isVisibile = False

                End Select

            Next

            ' Every directive is re-evaluated on each call, and ok is cleared when the conditions
            ' fail, so repeated calls follow the latest answers. On failure, risultato keeps its
            ' previous value.
            If isVisibile Then
                direttiva.ok = True
                direttiva.isMite = isMite

                ' The interpreter receives the formula and the shared variable dictionary. Its
                ' result becomes the quantity that generaIstruzioniCiC writes for the directive.
                Dim inter As Computi.clInterprete = New Computi.clInterprete(direttiva.formula, dizionarioProprietà)
                inter.interpreta()
                direttiva.risultato = inter.risultato
            Else
                direttiva.ok = False
            End If
        Next
    End Sub
    ''' <summary>
    ''' Writes Computo_CIC.txt with one line per directive that passed calcola, in the form
    ''' listino|voce|risultato|isMite flag as 1 or 0|bonus. The file is rebuilt from scratch on
    ''' every call.
    ''' </summary>
    Private Sub generaIstruzioniCiC(ByVal quantità As Double)
        If IsNothing(questionarioComputo) Then Exit Sub

        Dim fileTXT As String = IO.Path.Combine(ClGlobal.folderTemp, "Computo_CIC.txt")
        If IO.File.Exists(fileTXT) Then
            IO.File.Delete(fileTXT)
        End If

        Dim sWrite As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(fileTXT, False)

        For Each direttiva As clDirettivaComputo In questionarioComputo.direttive

            Dim codiceMiTE As String = ""
            ' The bonus packs the MiTE code, SpesaSpecifica, UM, Nome and quantità as five
            ' '&'-separated fields. The '&&&&' default keeps the same field count when no category
            ' is set. It is identical for every directive, because it depends only on
            ' categoriaMite, the zone index and quantità.
            Dim bonus As String = "&&&&"
                If Not IsNothing(Me.categoriaMite) Then
                    ' An empty code can result when the category's code depends on a zone index
                    ' outside 0 to 5.
                    codiceMiTE = codificaMitePerCiC(categoriaMite.Categoria, ClGlobal.prog.istanzaComune.ZonaClimatica_INDICE)
                    bonus = codiceMiTE & "&" & Str(Me.categoriaMite.SpesaSpecifica) _
                          & "&" & Me.categoriaMite.UM & "&" & Me.categoriaMite.Nome & "&" & Str(quantità)
                End If


            If direttiva.ok Then
                ' Str always writes '.' as the decimal separator and puts a leading space before
                ' non-negative numbers, so 3.75 becomes ' 3.75'.
                sWrite.WriteLine(direttiva.listino & "|" & direttiva.voce & "|" & Str(direttiva.risultato) & "|" & If(direttiva.isMite, "1", "0") & "|" & bonus)
            End If

        Next

        sWrite.Close()

    End Sub
    ''' <summary>
    ''' Writes the line code|SpesaSpecifica|UM|Nome|quantità for one MiTE category to
    ''' Computo_CIC_Mite.txt. With append False, any old file is deleted first, even when
    ''' categoriaMite is Nothing, so a call with Nothing just clears the file. With append True,
    ''' lines accumulate across calls. Being Shared, it uses no instance state.
    ''' </summary>
    Public Shared Sub generaIstruzioniCiCMite(ByVal categoriaMite As Archivi.BonusFiscali.clCategoriaMiTE, ByVal quantità As Double, ByVal append As Boolean)


        Dim fileTXT As String = IO.Path.Combine(ClGlobal.folderTemp, "Computo_CIC_Mite.txt")
        If IO.File.Exists(fileTXT) AndAlso Not append Then
            IO.File.Delete(fileTXT)

        End If

        If IsNothing(categoriaMite) Then Exit Sub

        Dim sWrite As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(fileTXT, append)

        Dim codiceMiTE As String
        ' For a zone-dependent category with a zone index outside 0 to 5, the code is empty and
        ' the line starts with '|'.
        codiceMiTE = codificaMitePerCiC(categoriaMite.Categoria, ClGlobal.prog.istanzaComune.ZonaClimatica_INDICE)

        sWrite.WriteLine(codiceMiTE & "|" & Str(categoriaMite.SpesaSpecifica) & "|" & categoriaMite.UM & "|" & categoriaMite.Nome & "|" & Str(quantità))

        sWrite.Close()

    End Sub
    ''' <summary>
    ''' Removes the directive file written by generaIstruzioniCiC. A missing file is ignored.
    ''' </summary>
    Public Shared Sub eliminaIstruzioniCiC()
        Dim fileTXT As String = IO.Path.Combine(ClGlobal.folderTemp, "Computo_CIC.txt")
        If IO.File.Exists(fileTXT) Then
            IO.File.Delete(fileTXT)
        End If
    End Sub
    Public Shared Sub eliminaIstruzioniCiCMite()
        ' Removes the file written by generaIstruzioniCiCMite. A missing file is ignored.
        Dim fileTXT As String = IO.Path.Combine(ClGlobal.folderTemp, "Computo_CIC_Mite.txt")
        If IO.File.Exists(fileTXT) Then
            IO.File.Delete(fileTXT)
        End If

    End Sub
    ''' <summary>
    ''' Flattens the project QTO into 'category|element|property|value' strings, groups door and
    ''' window rows by element key, and accumulates named totals in dizionarioProprietà. Each
    ''' property name gets its total over all rows. Rows whose structure key is in
    ''' GUIDStruttureIntervento also add to '&lt;property&gt;_intervento', and, once per distinct
    ''' element key, expand the doors and windows listed after '#'.
    ''' </summary>
    Private Sub generaDizionarioQTOsemplificato()
        '-----PARTE 1: semplificazione QTO
        Me.dizionarioProprietà = New Dictionary(Of String, Single)
        Dim dizPareti As New Dictionary(Of String, List(Of String))
        Dim dizSoffitti As New Dictionary(Of String, List(Of String))
        Dim dizPavimenti As New Dictionary(Of String, List(Of String))
        Dim dizCoperture As New Dictionary(Of String, List(Of String))
        ' Rows of each door and window element, keyed by element. The second pass looks up here
        ' the paths listed in a structure key.
        Dim dizPorte As New Dictionary(Of String, List(Of String))
        Dim dizSerramenti As New Dictionary(Of String, List(Of String))
        Dim dizBalconi As New Dictionary(Of String, List(Of String))

        ' Element keys already expanded, so a key that occurs in several rows contributes its
        ' doors and windows only once.
        Dim listaUnivoci As New List(Of String)
        Dim QTOsemplificato As New List(Of String)
        Dim parts() As String


        ' Each leaf of the nested dictionary becomes one row. For example, Porte, P1,
        ' Porta_Larghezza and 0.9 give 'Porte|P1|Porta_Larghezza| .9', and Val later reads ' .9'
        ' back as 0.9.
        If Not IsNothing(ClGlobal.prog.IstanzaProprieta.dizionarioQTO) Then
            For Each riga In ClGlobal.prog.IstanzaProprieta.dizionarioQTO

                For Each priceString In riga.Value

                    For Each tek In priceString.Value
                        QTOsemplificato.Add(riga.Key & "|" & priceString.Key & "|" & tek.Key & "|" & Str(tek.Value))
                    Next

                Next

            Next
        End If


        'suddivido qto in categorie macroscopiche (se occorre)
        For Each riga As String In QTOsemplificato

            parts = riga.Split("|")

            'inserito: <OR_CATEGORIA> = "Pareti" or "Soffitti" or "Pavimenti" or "Coperture" or "Porte" 
            ' or "Serramenti" or "Balconi"
            Select Case parts(0)
                ' Wall rows are grouped only by the part of the key before '#', while the other
                ' categories use the whole key.
                Case "Pareti"

                    If Not dizPareti.ContainsKey(parts(1).Split("#")(0)) Then
                        dizPareti.Add(parts(1).Split("#")(0), New List(Of String))
                    End If

                    dizPareti(parts(1).Split("#")(0)).Add(riga)

                Case "Soffitti"
                    If Not dizSoffitti.ContainsKey(parts(1)) Then
                        dizSoffitti.Add(parts(1), New List(Of String))
                    End If

                    dizSoffitti(parts(1)).Add(riga)

                Case "Pavimenti"
                    If Not dizPavimenti.ContainsKey(parts(1)) Then
                        dizPavimenti.Add(parts(1), New List(Of String))
                    End If

                    dizPavimenti(parts(1)).Add(riga)

                Case "Coperture"
                    If Not dizCoperture.ContainsKey(parts(1)) Then
                        dizCoperture.Add(parts(1), New List(Of String))
                    End If

                    dizCoperture(parts(1)).Add(riga)

                Case "Porte"

                    If Not dizPorte.ContainsKey(parts(1)) Then
                        dizPorte.Add(parts(1), New List(Of String))
                    End If

                    dizPorte(parts(1)).Add(riga)

                Case "Serramenti"

                    If Not dizSerramenti.ContainsKey(parts(1)) Then
                        dizSerramenti.Add(parts(1), New List(Of String))
                    End If

                    dizSerramenti(parts(1)).Add(riga)

                Case "Balconi"

                    If Not dizBalconi.ContainsKey(parts(1)) Then
                        dizBalconi.Add(parts(1), New List(Of String))
                    End If

                    dizBalconi(parts(1)).Add(riga)

                Case Else

            End Select
        Next


        '-----PARTE 2: generazione parametri proprieta' specifiche
        For Each riga As String In QTOsemplificato

            ' Every row adds its value to a total named by its lower-cased property, across all
            ' categories and elements.
            parts = riga.Split("|")
            'genera parametri per valore
            If Not Me.dizionarioProprietà.ContainsKey(parts(2).ToLower) Then
                Me.dizionarioProprietà.Add(parts(2).ToLower, Val(parts(3)))
            Else
                Me.dizionarioProprietà(parts(2).ToLower) += Val(parts(3))
            End If

            'genera parametri strutture specifiche -----PARETI e/o SOFFITTI
            'parete: istruzioni IG:
            '		Porta: 1) N° totale porte. 2) Architrave porta: 2.1) area architrave - 2.2) lunghezza architrave. 3) Intradosso porta
            '			(superficie). 4) Imbotte porta (superficie). 5) Soglia porta (lunghezza)
            ' 	Relativi (termico/economico):Serramento: 8) N° totale serramenti (superficie) - 9)  Serramento: 2.1) area architrave -
            ' 	2.2) lunghezza architravi. Serramento: 3) Intradosso serramenti (superficie) - 4)  Serramento: Imbotte serramenti 5) N°
            '		davanzali totali relativi serramenti. 6) lunghezza davanzali relativi serramenti

            Dim line() As String = parts(1).Split("#")

            'strutture oggetto dell'intervento con porte e/o serramenti
            If Me.listaGUIDStruttureIntervento.Contains(line(0)) Then
                ' Keys look like 'structure#path&path'. The part before '#' was matched against
                ' the intervention list, and each path after it may name a door or window group
                ' built above.
                If Not listaUnivoci.Contains(parts(1)) Then
                    listaUnivoci.Add(parts(1))

                    If line.Length > 1 Then

                        Dim parteVerticale As String = line(1)

                        ' Example: the key 'W1#D1&F2' expands door D1 and window F2. A path found
                        ' in neither group is skipped.
                        Dim percorsi() As String = parteVerticale.Split("&")
                        For Each percorso In percorsi
                            If dizPorte.ContainsKey(percorso) Then
                                'se è presente una porta ricostruisce la porta relativa alla struttura determinata
                                Dim numeroPorte As Integer = 0
                                Dim areaInterventoArchitrave As Single = 0
                                Dim areaInterventoIntradosso As Single = 0
                                Dim lunghezzaInterventoArchitrave As Single = 0
                                Dim lunghezzaInterventoImbotte As Single = 0
                                Dim larghezzaPorta As Single = 0
                                Dim altezzaPorta As Single = 0

                                ' Each listed door path counts as exactly one door, whatever rows
                                ' it has.
                                numeroPorte += 1

                                ' Area rows feed areaInterventoArchitrave and
                                ' areaInterventoIntradosso. Width rows feed the architrave and
                                ' imbotte lengths. If several width or height rows exist, the last
                                ' one is kept for the perimeter.
                                For Each element In dizPorte(percorso)
                                    Dim line2() As String = element.Split("|")
                                    Select Case line2(2).ToLower

                                        Case "Porta_Area".ToLower
                                            areaInterventoArchitrave += Val(line2(3))
                                            areaInterventoIntradosso += Val(line2(3))

                                        Case "Porta_Larghezza".ToLower
                                            larghezzaPorta = Val(line2(3))
                                            lunghezzaInterventoArchitrave += Val(line2(3))
                                            lunghezzaInterventoImbotte += Val(line2(3))

                                        Case "Porta_Altezza".ToLower
                                            altezzaPorta = Val(line2(3))


                                    End Select
                                Next
                                ' Perimeter of the door opening: width 0.9 and height 2.1 give
                                ' 0.9*2 + 2.1*2 = 6.0.
                                Dim areaInterventoImbotte As Single = larghezzaPorta * 2 + altezzaPorta * 2

                                ' The six door totals are created at zero on first use, so the
                                ' additions below always find their keys.
                                If Not Me.dizionarioProprietà.ContainsKey("Numero_Porte_Intervento".ToLower) Then
                                    Me.dizionarioProprietà.Add("Numero_Porte_Intervento".ToLower, 0)
                                End If

                                If Not Me.dizionarioProprietà.ContainsKey("Porta_Area_Intervento".ToLower) Then
                                    Me.dizionarioProprietà.Add("Porta_Area_Intervento".ToLower, 0)
                                End If

                                If Not Me.dizionarioProprietà.ContainsKey("Architrave_Porta_Intervento".ToLower) Then
                                    Me.dizionarioProprietà.Add("Architrave_Porta_Intervento".ToLower, 0)
                                End If

                                If Not Me.dizionarioProprietà.ContainsKey("Porta_Intradosso_Intervento".ToLower) Then
                                    Me.dizionarioProprietà.Add("Porta_Intradosso_Intervento".ToLower, 0)
                                End If

                                If Not dizionarioProprietà.ContainsKey("Porta_Imbotte_Intervento".ToLower) Then
                                    dizionarioProprietà.Add("Porta_Imbotte_Intervento".ToLower, 0)
                                End If

                                If Not dizionarioProprietà.ContainsKey("Porta_Soglia_Intervento".ToLower) Then
                                    dizionarioProprietà.Add("Porta_Soglia_Intervento".ToLower, 0)
                                End If

                                ' Each door adds its count and its summed measures to the running
                                ' totals shared by all intervention structures.
                                Me.dizionarioProprietà("Numero_Porte_Intervento".ToLower) += numeroPorte

                                Me.dizionarioProprietà("Porta_Area_Intervento".ToLower) += areaInterventoArchitrave

                                Me.dizionarioProprietà("Architrave_Porta_Intervento".ToLower) += lunghezzaInterventoArchitrave

                                Me.dizionarioProprietà("Porta_Intradosso_Intervento".ToLower) += areaInterventoImbotte

                                Me.dizionarioProprietà("Porta_Imbotte_Intervento".ToLower) += areaInterventoIntradosso

                                Me.dizionarioProprietà("Porta_Soglia_Intervento".ToLower) += lunghezzaInterventoImbotte

                            ElseIf dizSerramenti.ContainsKey(percorso) Then
                                'se è presente un serramento ricostruisce il serramento relativo alla struttura determinata

                                Dim numeroSerramenti As Integer = 0
                                Dim numeroArchitravi As Integer = 0
                                Dim numeroDavanzali As Integer = 0

                                Dim areaInterventoIntradosso As Single = 0
                                Dim lunghezzaInterventoArchitrave As Single = 0
                                Dim lunghezzaInterventoImbotte As Single = 0
                                Dim areaImbotte As Single = 0
                                Dim lunghezzaDavanzali As Single = 0

                                ' Each listed window path counts as one window, one architrave and
                                ' one davanzale.
                                numeroSerramenti += 1
                                numeroArchitravi += 1
                                numeroDavanzali += 1

                                ' Area rows add to areaInterventoIntradosso. Width rows add to
                                ' both lunghezzaInterventoArchitrave and lunghezzaDavanzali.
                                For Each element In dizSerramenti(percorso)
                                    Dim line2() As String = element.Split("|")
                                    Select Case line2(2).ToLower

                                        Case "Serramento_Area".ToLower
                                            areaInterventoIntradosso += Val(line2(3))

                                        Case "Serramento_Larghezza".ToLower
                                            lunghezzaInterventoArchitrave += Val(line2(3))
                                            lunghezzaDavanzali += Val(line2(3))

                                        Case "Serramento_Altezza".ToLower

                                    End Select
                                Next


                                ' The eight window totals are created at zero on first use, so the
                                ' additions below always find their keys.
                                If Not Me.dizionarioProprietà.ContainsKey("Numero_Serramenti_Intervento".ToLower) Then
                                    Me.dizionarioProprietà.Add("Numero_Serramenti_Intervento".ToLower, 0)
                                End If

                                If Not Me.dizionarioProprietà.ContainsKey("Serramenti_Area_Intervento".ToLower) Then
                                    Me.dizionarioProprietà.Add("Serramenti_Area_Intervento".ToLower, 0)
                                End If

                                If Not Me.dizionarioProprietà.ContainsKey("Numero_Architravi".ToLower) Then
                                    Me.dizionarioProprietà.Add("Numero_Architravi".ToLower, 0)
                                End If

                                If Not Me.dizionarioProprietà.ContainsKey("Architravi_lunghezza_Intervento".ToLower) Then
                                    Me.dizionarioProprietà.Add("Architravi_lunghezza_Intervento".ToLower, 0)
                                End If

                                If Not Me.dizionarioProprietà.ContainsKey("Serramenti_Imbotte_Intervento".ToLower) Then
                                    Me.dizionarioProprietà.Add("Serramenti_Imbotte_Intervento".ToLower, 0)
                                End If

                                If Not Me.dizionarioProprietà.ContainsKey("Serramenti_ImbotteArea_Intervento".ToLower) Then
                                    Me.dizionarioProprietà.Add("Serramenti_ImbotteArea_Intervento".ToLower, 0)
                                End If

                                If Not Me.dizionarioProprietà.ContainsKey("Numero_Davanzali_Intervento".ToLower) Then
                                    Me.dizionarioProprietà.Add("Numero_Davanzali_Intervento".ToLower, 0)
                                End If

                                If Not Me.dizionarioProprietà.ContainsKey("Serramenti_Davanzali_Lunghezza".ToLower) Then
                                    Me.dizionarioProprietà.Add("Serramenti_Davanzali_Lunghezza".ToLower, 0)
                                End If


                                Me.dizionarioProprietà("Numero_Serramenti_Intervento".ToLower) += numeroSerramenti

                                Me.dizionarioProprietà("Serramenti_Area_Intervento".ToLower) += areaInterventoIntradosso

                                Me.dizionarioProprietà("Numero_Architravi".ToLower) += numeroArchitravi

                                Me.dizionarioProprietà("Architravi_lunghezza_Intervento".ToLower) += lunghezzaInterventoArchitrave

                                Me.dizionarioProprietà("Serramenti_Imbotte_Intervento".ToLower) += areaImbotte

                                Me.dizionarioProprietà("Serramenti_ImbotteArea_Intervento".ToLower) += lunghezzaInterventoImbotte

                                Me.dizionarioProprietà("Numero_Davanzali_Intervento".ToLower) += numeroDavanzali

                                Me.dizionarioProprietà("Serramenti_Davanzali_Lunghezza".ToLower) += lunghezzaDavanzali

                            End If

                        Next
                    End If
                End If


                'generica proprieta' intervento netta

                If Not Me.dizionarioProprietà.ContainsKey((parts(2) & "_" & "Intervento").ToLower) Then
                    ' Intervention rows also accumulate under '<property>_intervento'. For
                    ' example, walls with Area 10 (listed) and 15 (not listed) give area 25 and
                    ' area_intervento 10.
                    Me.dizionarioProprietà.Add((parts(2) & "_" & "Intervento").ToLower, Val(parts(3)))
                Else
                    Me.dizionarioProprietà((parts(2) & "_" & "Intervento").ToLower) += Val(parts(3))
                End If
            End If

        Next

    End Sub
    ''' <summary>Restituisce il file excel appartenente al collegamento cartella guidato del computo puntmeti</summary>
    Public Shared Function dammiXLSWizard(ByVal sostituzione As Archivi.Certificazione.Sostituzione, ByVal codiceListino As String) As String
        ' Builds the workbook path from TipoStruttura and codiceListino. For example, type 5 with
        ' the code 'X' gives 'REN1_Isolamento pareti_X.xlsx' in Folder_INI\wizardComputi. Only the
        ' folder's existence is checked, not the file's. A missing folder, a Nothing sostituzione,
        ' a Tipo other than 0 or an unlisted structure type all return an empty string.
        Dim folder As String = IO.Path.Combine(Strumenti.Programma.Folder_INI, "wizardComputi")
        If Not IO.Directory.Exists(folder) Then Return ""

        If IsNothing(sostituzione) Then Return ""

        Select Case sostituzione.Tipo
            Case 0
                'ricerca dei wizard excel in base a: tipo struttura e codice listino
                Select Case sostituzione.TipoStruttura
                    Case 5 'parete esterna

                        Return IO.Path.Combine(folder, "REN1_Isolamento pareti_" & codiceListino & ".xlsx")

                    Case 1 'serramento

                        Return IO.Path.Combine(folder, "REN2_Sostituzione serramenti_" & codiceListino & ".xlsx")

                    Case 6 'copertura

                        Return IO.Path.Combine(folder, "REN1_Isolamento coperture_" & codiceListino & ".xlsx")

                    Case 8 'pavimento

                        Return IO.Path.Combine(folder, "REN1_Isolamento pavimenti_" & codiceListino & ".xlsx")

                    Case 10 'soffitto

                        Return IO.Path.Combine(folder, "REN1_Isolamento soffitti_" & codiceListino & ".xlsx")

                    Case Else

                        Return "" 'struttura non ammessa

                End Select

        End Select

        Return ""

    End Function
    ''' <summary>
    ''' Reports whether any workbook in the wizard folder matches the structure type by file-name
    ''' substring, ignoring codiceListino. Tipo 0 accepts E_PARETE, Serramento, E_COPERTURA,
    ''' E_PAVIMENTO and E_SOFFITTO, and Tipo 18 accepts E_COPERTURA only. An empty folder or any
    ''' other Tipo returns False.
    ''' </summary>
    Public Shared Function esisteXLSWizard(ByVal sostituzione As Archivi.Certificazione.Sostituzione) As Boolean

        Dim folder As String = IO.Path.Combine(Strumenti.Programma.Folder_INI, "wizardComputi")
        If Not IO.Directory.Exists(folder) Then Return False

        If IsNothing(sostituzione) Then Return False

        Dim files As List(Of String) = IO.Directory.GetFiles(folder).ToList

        Select Case sostituzione.Tipo
            Case 0 'pareti, soffitti, pavimenti, (porte e serramenti), soffitti
                'ricerca dei wizard excel in base al tipo struttura
                For Each el In files

                    ' The structure type does not change inside the loop, so every file takes the
                    ' same branch. An unsupported type returns False on the first file, and a
                    ' supported one returns True at the first matching name.
                    Select Case sostituzione.TipoStruttura
                        Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE
                            If el.Contains("REN1_Isolamento pareti_") Then Return True
                        Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.Serramento
                            If el.Contains("REN2_Sostituzione serramenti_") Then Return True
                        Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA
                            If el.Contains("REN1_Isolamento coperture_") Then Return True
                        Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO
                            If el.Contains("REN1_Isolamento pavimenti_") Then Return True
                        Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO
                            If el.Contains("REN1_Isolamento soffitti_") Then Return True
                        Case Else
                            Return False 'struttura non ammessa
                    End Select
                Next

            Case 18
                'solo coperture permesso
                For Each el In files
                    Select Case sostituzione.TipoStruttura
                        Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA
                            If el.Contains("REN1_Isolamento coperture_") Then Return True
                        Case Else
                            Return False 'struttura non ammessa
                    End Select
                Next
            Case Else
                Return False
        End Select

        Return False

    End Function
    ''' <summary>
    ''' Maps a MiTE category to its CM code. Five categories depend on the zone index: 0 to 2 give
    ''' the first code and 3 to 5 the second, so scaldaAcqua gives CM8 for 1 and CM11 for 4.
    ''' </summary>
    Public Shared Function codificaMitePerCiC(ByVal cat As Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE, ByVal zonaClimatica As Integer) As String
        Select Case cat
            Case Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.solareTermico
                Return "CM3"

            Case Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.solarefotovoltaico
                Return "CM4"

            Case Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.colonnineRicarica
                Return "CM5"

            Case Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.accumuli
                Return "CM6"

            Case Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.batterie
                Return "CM7"

            Case Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.scaldaAcqua
                Select Case zonaClimatica
                    Case 0, 1, 2
                        Return "CM8"
                    Case 3, 4, 5
                        Return "CM11"
                End Select

            Case Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.pdcSanitario
                Select Case zonaClimatica
                    Case 0, 1, 2
                        Return "CM9"
                    Case 3, 4, 5
                        Return "CM12"
                End Select

            Case Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.scaldaSanitarioIbrido
                Select Case zonaClimatica
                    Case 0, 1, 2
                        Return "CM10"
                    Case 3, 4, 5
                        Return "CM13"
                End Select

            Case Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.generatoreBiomassa
                Select Case zonaClimatica
                    Case 0, 1, 2
                        Return "CM14"
                    Case 3, 4, 5
                        Return "CM16"
                End Select

            Case Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.pdcIbrido
                Select Case zonaClimatica
                    Case 0, 1, 2
                        Return "CM15"
                    Case 3, 4, 5
                        Return "CM17"
                End Select

            Case Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.generatoreGasCondensazione
                Return "CM18"

            Case Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.pdcCompleto
                Return "CM19"

            Case Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.pdcSaltoTermico
                Return "CM20"

            Case Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.pdcSorgenteAcqua
                Return "CM21"

            Case Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.pdcAssorbimento
                Return "CM22"

            Case Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.scaldaImmediato
                Return "CM23"

            Case Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.registri
                Return "CM24"

            Case Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.terminaleDiffusione
                Return "CM25"

            Case Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.treniteValvole
                Return "CM26"

            Case Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.pompe
                Return "CM27"

            Case Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.BACTST
                Return "CM28"

            Case Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.BACRVD
                Return "CM29"

            Case Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.ripresaUTA
                Return "CM30"

            Case Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.pdcBweAcqua
                Return "CM31"

            Case Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.pdcTermodinamico
                Return "CM32"

            Case Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.batteriaVentilConvettori
                Return "CM33"

            Case Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.PDCcombiMultisplit
                Return "CM34"

        End Select
        ' Reached when no case returned: for a category not listed above, or for a zone-dependent
        ' category whose index lies outside 0 to 5.
        Return String.Empty
    End Function

End Class
