' Builds the condominium-level heat-accounting report inside a TX Text Control document by loading
' Word templates at the current selection and filling their application fields from the Condominio
' data. CompilaCapitolo maps chapter indices 0, 1 and 2 to the cover, the condominium section and
' the heating-bodies section, and InitProgress sizes the progress bar to match the steps those
' chapters take. Every filler reads Selection.Start before loading a template and then skips
' fields that start before it, so content filled earlier is left alone. The routines share the
' TxText insertion point and the NumCapitolo counter. Each routine leaves the insertion point
' where the next template must go, and each CODICECAPITOLO field it fills takes the next chapter
' number.
Imports TXTextControl
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.GestoreTxtControl
Imports TERMOLOG.Archivi.Contabilizzazione
Imports TERMOLOG.Archivi
Imports System.IO

Namespace TERMOLOG.Contabilizzazione

    ''' <summary>
    ''' Supplies the condominium template file names to the inherited routines and adds its own
    ''' heating-bodies chapter, which summarises components building by building.
    ''' </summary>
    Public Class clStampa_Condominio
        Inherits clStampa_Base

        ''' <summary>
        ''' All arguments go straight to the base. InitProgress reads _compila at indices 0, 1 and
        ''' 2, and these match the chapter numbers that CompilaCapitolo handles.
        ''' </summary>
        Public Sub New(_txText As TXTextControl.TextControl, _condo As Condominio, _compila As List(Of Boolean), _prgBar As System.Windows.Forms.ProgressBar, _lblBar As System.Windows.Forms.Label)
            MyBase.New(_txText, _condo, _compila, _prgBar, _lblBar)
        End Sub

        ''' <summary>
        ''' Adds this report's steps on top of the base maximum. Example: two buildings with 6 and 4
        ''' units and all three flags set gives 1 + 10 + 2 = 13 extra steps. Because of On Error
        ''' Resume Next, a failing line such as a missing Edifici list is skipped and the rest still
        ''' runs.
        ''' </summary>
        Protected Overrides Sub InitProgress()
            On Error Resume Next

            MyBase.InitProgress()
            ' Total number of units (Appartamenti) across all buildings, used as the step count
            ' for chapter 1.
            Dim _ui As Integer = 0

            For i As Integer = 0 To Condo.Edifici.Count - 1
                _ui += Condo.Edifici(i).Appartamenti.Count
            Next

            If Compila(0) Then PrgBar.Maximum += 1
            If Compila(1) Then PrgBar.Maximum += _ui
            ' One step per building matches the AvanzaProgress call made for each building in
            ' Compila_CorpiScaldanti.
            If Compila(2) Then PrgBar.Maximum += Condo.Edifici.Count

        End Sub

        ''' <summary>
        ''' Indices other than 0, 1 and 2 fall through the Select and produce nothing.
        ''' </summary>
        Protected Overrides Sub CompilaCapitolo(capitolo As Integer)
            On Error Resume Next

            Select Case capitolo
                Case 0
                    Compila_Copertina(Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), "Contabilizzazione_copertina - cond.doc"))
                Case 1
                    Compila_Condominio(Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), "Contabilizzazione_cond_I.doc"))

                Case 2
                    Compila_CorpiScaldanti()
            End Select
        End Sub

        ''' <summary>
        ''' Passes the building-section template to the inherited overload that takes a file name.
        ''' </summary>
        Protected Overrides Sub Compila_Edificio(edificio As Archivi.Contabilizzazione.Edificio)
            Compila_Edificio(Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), "Contabilizzazione_cond_I_edificio.doc"), edificio)
        End Sub

        ''' <summary>
        ''' Same pattern for the unit page: the inherited overload receives the condominium unit
        ''' template.
        ''' </summary>
        Protected Overrides Sub Compila_UI(txText As TextControl, ui As Archivi.Contabilizzazione.Appartamento)
            Compila_UI(txText, Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), "Contabilizzazione_cond_UI_ZR.doc"), ui)
        End Sub

        ''' <summary>
        ''' Loads the radiator data-sheet template at the selection of the given control and fills
        ''' its fields from one radiator. It works on the txText parameter, not on the TxText
        ''' property. Because of On Error Resume Next, a missing sub-object (for example no
        ''' Ripartitore) leaves that field's template text and moves on to the next field.
        ''' </summary>
        Protected Overrides Sub Compila_Radiatore(txText As TextControl, radiatore As Radiatore)
            On Error Resume Next

            Dim nomeFileTemplate As String = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), "Contabilizzazione_cond_UI_CS.doc")

            ' Fields before this position belong to sheets already filled, so they are skipped
            ' below. The filter uses position only, so any field at or after _pos is rewritten
            ' whichever template it came from.
            Dim _pos As Integer = txText.Selection.Start

            Dim args As New TXTextControl.LoadSettings
            ' The MSWord field format makes the template's merge fields show up as
            ' ApplicationFields whose first parameter is the field name used in the Select below.
            args.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.MSWord
            txText.Selection.Load(nomeFileTemplate, TXTextControl.StreamType.InternalUnicodeFormat, args)

            Dim enumerator As TXTextControl.TextFieldCollectionBase.TextFieldEnumerator = txText.ApplicationFields.GetEnumerator()
            While enumerator.MoveNext()

                Dim field As ApplicationField = CType(enumerator.Current, ApplicationField)
                If field.Start < _pos Then Continue While

                ' ToUpper makes the match case-insensitive. Names not listed keep their template
                ' text.
                Select Case field.Parameters(0).ToUpper
                    Case "NOME_RAD"
                        field.Text = radiatore.Codice

                    Case "MARCA_RAD"
                        field.Text = radiatore.Anagrafica.Marca

                    Case "MODELLO_RAD"
                        field.Text = radiatore.Anagrafica.Modello

                    Case "METODO_CALCOLO"
                        field.Text = GetEnumDescription(radiatore.MetodoCalcolo)

                    Case "L_EL"
                        ' The stored size is divided by 1000 and shown with two decimals, so 550
                        ' becomes 0.55, with the separator set by the current culture.
                        field.Text = (radiatore.Larghezza / 1000).ToString("N2")

                    Case "H_EL"
                        field.Text = (radiatore.Altezza / 1000).ToString("N2")

                    Case "P_EL"
                        field.Text = (radiatore.Profondità / 1000).ToString("N2")

                    Case "Q_N"
                        ' Shows a dash under the dimensional calculation method and the computed
                        ' value under any other method. N_EL below follows the same rule.
                        field.Text = "-"
                        If (radiatore.MetodoCalcolo <> TERMOLOG.Archivi.Contabilizzazione.Radiatore.E_TIPO_CALCOLO.METODODIMENSIONALE) Then
                            field.Text = radiatore.Qn.ToString("N2")
                        End If

                    Case "N_EL"
                        field.Text = "-"
                        If (radiatore.MetodoCalcolo <> TERMOLOG.Archivi.Contabilizzazione.Radiatore.E_TIPO_CALCOLO.METODODIMENSIONALE) Then
                            field.Text = radiatore.NumeroElementi.ToString("N0")
                        End If

                    Case "ESP_N"
                        ' Decimal places differ per quantity: three for exponent and coefficients,
                        ' four for surface and volume, none for powers.
                        field.Text = radiatore.Esponente442.ToString("N3")

                    Case "SUP_RAD"
                        field.Text = radiatore.Superficie.ToString("N4")

                    Case "VOL_RAD"
                        field.Text = radiatore.Volume.ToString("N4")

                    Case "COEFF_C"
                        field.Text = radiatore.C.ToString("N0")

                    Case "FI_DT60"
                        field.Text = radiatore.Q_UNI_60.ToString("N0")

                    Case "L_TBIN"
                        ' Pipe lengths are scaled by 1000 the same way as the element dimensions.
                        field.Text = (radiatore.valvola.LunghezzaTubo / 1000).ToString("N2")

                    Case "P_TBIN"
                        field.Text = radiatore.PotenzaTuboValvola.ToString("N0")

                    Case "L_TBOUT"
                        field.Text = (radiatore.Detentore.LunghezzaTubo / 1000).ToString("N2")

                    Case "P_TBOUT"
                        field.Text = radiatore.PotenzaTuboDetentore.ToString("N0")

                    Case "P_TOT"
                        field.Text = radiatore.PotenzaTotale.ToString("N0")

                    Case "MARCA_VALVOLA"
                        field.Text = radiatore.valvola.Anagrafica.Marca

                    Case "MODELLO_VALVOLA"
                        field.Text = radiatore.valvola.Anagrafica.Modello

                    Case "VAL_POSIZIONE"
                        field.Text = GetEnumDescription(radiatore.valvola.Posizione)

                    Case "VAL_TIPOLOGIA"
                        field.Text = GetEnumDescription(radiatore.valvola.Tipologia)

                    Case "VAL_MATTUB"
                        field.Text = GetEnumDescription(radiatore.valvola.MaterialeTubo)

                    Case "VAL_DIAM"
                        field.Text = radiatore.valvola.DiametroTubo

                    Case "MARCO_DET"
                        field.Text = radiatore.Detentore.Anagrafica.Marca

                    Case "MODELLO_DET"
                        field.Text = radiatore.Detentore.Anagrafica.Modello

                    Case "DET_POSIZIONE"
                        field.Text = GetEnumDescription(radiatore.Detentore.Posizione)

                    Case "DET_TIPOLOGIA"
                        field.Text = GetEnumDescription(radiatore.Detentore.Tipologia)

                    Case "DET_MATTUB"
                        field.Text = GetEnumDescription(radiatore.Detentore.MaterialeTubo)

                    Case "DET_DIAM"
                        field.Text = radiatore.Detentore.DiametroTubo

                    Case "MARCA_VALTER"
                        field.Text = radiatore.TestinaTermostatica.Marca

                    Case "MODELLO_VALTER"
                        field.Text = radiatore.TestinaTermostatica.Modello

                    Case "VALTER_MONTAGGIO"
                        field.Text = GetEnumDescription(radiatore.MontaggioTestina)

                    Case "VALTER_DISTANZA"
                        field.Text = radiatore.DistanzaTestinaDalRadiatore.ToString("N0")

                    Case "VALTER_ALTEZZA"
                        ' The unit is appended here because the template field holds only the
                        ' number. ALTEZZA_RIP does the same.
                        field.Text = radiatore.AltezzaTestinadaTerra.ToString("N0") & " mm"

                    Case "MARCA_RIP"
                        field.Text = radiatore.Ripartitore.Anagrafica.Marca

                    Case "MODELLO_RIP"
                        field.Text = radiatore.Ripartitore.Anagrafica.Modello

                    Case "CODICE_RIP"
                        field.Text = radiatore.Ripartitore.Codice

                    Case "KC_RIP"
                        field.Text = radiatore.Ripartitore.Kc.ToString("N3")

                    Case "KQ_RIP"
                        field.Text = radiatore.Ripartitore.Kq.ToString("N3")

                    Case "SENSORI_RIP"
                        field.Text = GetEnumDescription(radiatore.Ripartitore.SensoriTemperatura)

                    Case "LETTURA_RIP"
                        field.Text = GetEnumDescription(radiatore.Ripartitore.Lettura)

                    Case "INSTALLAZIONE_RIP"
                        field.Text = GetEnumDescription(radiatore.Ripartitore.Installazione)

                    Case "ALTEZZA_RIP"
                        field.Text = radiatore.Ripartitore.AltezzaRealeMontaggio.ToString("N0") & " mm"
                End Select

            End While

        End Sub

        ''' <summary>
        ''' Loads the chapter II template at the main control's selection, then expands the building
        ''' placeholder once per building. Each CODICECAPITOLO field met takes the current
        ''' NumCapitolo and advances it, so chapter codes run on across the whole document.
        ''' </summary>
        Private Sub Compila_CorpiScaldanti()
            On Error Resume Next

            Dim nomeFileTemplate As String = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), "Contabilizzazione_cond_II.doc")

            Dim _pos As Integer = TxText.Selection.Start

            Dim args As New TXTextControl.LoadSettings
            args.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.MSWord
            TxText.Selection.Load(nomeFileTemplate, TXTextControl.StreamType.InternalUnicodeFormat, args)

            Dim enumerator As TXTextControl.TextFieldCollectionBase.TextFieldEnumerator = TxText.ApplicationFields.GetEnumerator()
            While enumerator.MoveNext()

                Dim field As ApplicationField = CType(enumerator.Current, ApplicationField)
                If field.Start < _pos Then Continue While

                Select Case field.Parameters(0).ToUpper
                    Case "CODICECAPITOLO"
                        field.Text = NumCapitolo.ToString : NumCapitolo += 1

                    Case "CONTABILIZZAZIONE_COND_II_EDIFICIO"
                        ' The placeholder text is removed and the insertion point moved to its
                        ' start. Each Compila_CorpiScaldantiEdificio call reads Selection.Start
                        ' there as its own _pos.
                        field.Text = ""
                        TxText.InputPosition = New InputPosition(field.Start)

                        For i As Integer = 0 To Condo.Edifici.Count - 1

                            ' One AvanzaProgress per building matches the per-building step count
                            ' added in InitProgress.
                            AvanzaProgress("Corpi scaldanti - " & Condo.Edifici(i).Nome)
                            Compila_CorpiScaldantiEdificio(Condo.Edifici(i))
                        Next
                End Select

            End While

        End Sub

        ''' <summary>
        ''' Fills the chapter II section for one building. Each marker field (COMPRAD, COMPVAL,
        ''' COMPDET, COMPTER, COMPRIP) is replaced by a table that groups the building's radiators,
        ''' or their components, by catalogue identity and counts them. The END marker sets the
        ''' point where the next building's section is loaded.
        ''' </summary>
        Private Sub Compila_CorpiScaldantiEdificio(edificio As Edificio)
            On Error Resume Next

            Dim nomeFileTemplate As String = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), "Contabilizzazione_cond_II_edificio.doc")

            Dim _pos As Integer = TxText.Selection.Start

            Dim args As New TXTextControl.LoadSettings
            args.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.MSWord
            TxText.Selection.Load(nomeFileTemplate, TXTextControl.StreamType.InternalUnicodeFormat, args)

            Dim enumerator As TXTextControl.TextFieldCollectionBase.TextFieldEnumerator = TxText.ApplicationFields.GetEnumerator()
            While enumerator.MoveNext()

                Dim field As ApplicationField = CType(enumerator.Current, ApplicationField)
                If field.Start < _pos Then Continue While

                ' Every new field is first offered to HelperStampa.StampaEdificio with this
                ' building, then matched against the component markers below.
                HelperStampa.StampaEdificio(TxText, field, edificio)

                Select Case field.Parameters(0).ToUpper
                    Case "CODICECAPITOLO"
                        field.Text = NumCapitolo.ToString : NumCapitolo += 1


                    ' Radiator summary. Radiators are grouped by catalogue IDDB plus element
                    ' count, so one model with 10 and with 8 elements gives two rows, such as keys
                    ' "12|10" and "12|8".
                    Case "COMPRAD"
                        field.Text = ""
                        TxText.InputPosition = New InputPosition(field.Start)

                        Dim lstRadiatori As New Dictionary(Of String, Radiatore)
                        Dim lstRadiatoriNumeroCorpi As New Dictionary(Of String, Integer)
                        Dim lstRadiatoriVolume As New Dictionary(Of String, Double)
                        Dim lstRadiatoriNumeroElementi As New Dictionary(Of String, Integer)
                        Dim _keyRadiatore As String = ""

                        For Each appa As Appartamento In edificio.Appartamenti
                            For Each Amb As Ambiente In appa.Ambienti
                                For Each _radiatore As Radiatore In Amb.Radiatori

                                    ' Only the key is built here. Calcola runs next so that Volume
                                    ' reflects the ilCondo.NuovaNorma setting before it is summed.
                                    _keyRadiatore = String.Concat(_radiatore.Anagrafica.IDDB.ToString, "|", _radiatore.NumeroElementi.ToString)

                                    _radiatore.Calcola(ilCondo.NuovaNorma)

                                    ' The first radiator of each group is kept as the row's source
                                    ' for brand and model. Later ones only add to the count,
                                    ' volume and element totals. Example: three radiators of 10
                                    ' elements with volume 0.0040 each give 3 bodies, 30 elements
                                    ' and 0.0120.
                                    If Not (lstRadiatori.ContainsKey(_keyRadiatore)) Then
                                        lstRadiatori.Add(_keyRadiatore, _radiatore)
                                        lstRadiatoriNumeroCorpi.Add(_keyRadiatore, 1)
                                        lstRadiatoriVolume.Add(_keyRadiatore, _radiatore.Volume)
                                        lstRadiatoriNumeroElementi.Add(_keyRadiatore, _radiatore.NumeroElementi)

                                    Else
                                        lstRadiatoriNumeroCorpi(_keyRadiatore) += 1
                                        lstRadiatoriVolume(_keyRadiatore) += _radiatore.Volume
                                        lstRadiatoriNumeroElementi(_keyRadiatore) += _radiatore.NumeroElementi
                                    End If

                                Next
                            Next
                        Next

                        'Righe possibili
                        Dim _nroRighePossibili As Integer = lstRadiatori.Count

                        ' The field is cleared and the input position reset again right before
                        ' Tables.GetItem(), which returns the table at the current input position,
                        ' so the marker must sit inside the target table.
                        field.Text = ""
                        TxText.InputPosition = New InputPosition(field.Start)

                        'Prendo la tabella
                        Dim _table As TXTextControl.Table = TxText.Tables.GetItem()

                        'Aggiungo eventuali righe 
                        If _nroRighePossibili > 1 Then _table.Rows.Add(TableAddPosition.After, _nroRighePossibili - 1)

                        ' Data rows start at row 3, so rows 1 and 2 are left to the template's
                        ' headings. Columns 1 to 5 hold count, brand, model, total elements and
                        ' total volume.
                        Dim rigaTabella As Int32 = 3

                        For Each _rad As KeyValuePair(Of String, Radiatore) In lstRadiatori

                            ScriviCella_TabelleVariabili(TxText, _table, rigaTabella, 1, lstRadiatoriNumeroCorpi(_rad.Key).ToString)
                            ' Alignment is set right after each write, so it applies to whatever
                            ' selection ScriviCella_TabelleVariabili leaves in that cell.
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                            'Marca
                            ScriviCella_TabelleVariabili(TxText, _table, rigaTabella, 2, lstRadiatori(_rad.Key).Anagrafica.Marca)
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                            'Modello
                            ScriviCella_TabelleVariabili(TxText, _table, rigaTabella, 3, lstRadiatori(_rad.Key).Anagrafica.Modello)
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                            'Numero elementi
                            ScriviCella_TabelleVariabili(TxText, _table, rigaTabella, 4, lstRadiatoriNumeroElementi(_rad.Key).ToString("N0"))
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                            'Volume
                            ScriviCella_TabelleVariabili(TxText, _table, rigaTabella, 5, lstRadiatoriVolume(_rad.Key).ToString("N4"))
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center


                            rigaTabella += 1

                        Next

                    ' Valve summary. Valves are grouped by their catalogue IDDB, with a separate
                    ' count for the DESTRA position (Dx) and for every other position (Sx).
                    Case "COMPVAL"
                        field.Text = ""
                        TxText.InputPosition = New InputPosition(field.Start)

                        Dim _lstElementiPossibili As New Dictionary(Of String, Radiatore)
                        Dim _lstElementiPosDx As New Dictionary(Of String, Integer)
                        Dim _lstElementiPosSx As New Dictionary(Of String, Integer)
                        Dim _keyElemento As String = ""
                        Dim _posizione As String

                        For Each appa As Appartamento In edificio.Appartamenti
                            For Each Amb As Ambiente In appa.Ambienti
                                For Each _elemento As Radiatore In Amb.Radiatori

                                    _keyElemento = _elemento.valvola.Anagrafica.IDDB.ToString

                                    _elemento.Calcola(ilCondo.NuovaNorma)

                                    ' A new key goes into exactly one of the two side
                                    ' dictionaries. Later radiators with the same valve either
                                    ' increment that entry or create the other side's entry.
                                    If Not (_lstElementiPossibili.ContainsKey(_keyElemento)) Then
                                        _lstElementiPossibili.Add(_keyElemento, _elemento)
                                        If _elemento.valvola.Posizione = ValvolaDetentore.E_POSIZIONE_VALVOLADETENTORE.DESTRA Then
                                            _lstElementiPosDx.Add(_keyElemento, 1)
                                        Else
                                            _lstElementiPosSx.Add(_keyElemento, 1)
                                        End If

                                    Else
                                        If _elemento.valvola.Posizione = ValvolaDetentore.E_POSIZIONE_VALVOLADETENTORE.DESTRA Then
                                            If _lstElementiPosDx.ContainsKey(_keyElemento) Then
                                                _lstElementiPosDx(_keyElemento) += 1
                                            Else
                                                _lstElementiPosDx.Add(_keyElemento, 1)
                                            End If
                                        Else
                                            If _lstElementiPosSx.ContainsKey(_keyElemento) Then
                                                _lstElementiPosSx(_keyElemento) += 1
                                            Else
                                                _lstElementiPosSx.Add(_keyElemento, 1)
                                            End If
                                        End If
                                    End If
                                Next
                            Next
                        Next

                        'Righe possibili
                        Dim _nroRighePossibili As Integer = _lstElementiPossibili.Count

                        field.Text = ""
                        TxText.InputPosition = New InputPosition(field.Start)

                        'Prendo la tabella
                        Dim _table As TXTextControl.Table = TxText.Tables.GetItem()

                        'Aggiungo eventuali righe 
                        If _nroRighePossibili > 1 Then _table.Rows.Add(TableAddPosition.After, _nroRighePossibili - 1)

                        Dim rigaTabella As Int32 = 3

                        ' Every key is in at least one side dictionary, so when Dx lacks the key
                        ' the Sx lookup finds it. Example: 3 right-hand and 1 other give "3 Dx, 1
                        ' Sx", and right-hand only gives "3 Dx".
                        For Each _rad As KeyValuePair(Of String, Radiatore) In _lstElementiPossibili
                            If Not (_lstElementiPosDx.ContainsKey(_rad.Key)) Then
                                _posizione = String.Concat(_lstElementiPosSx(_rad.Key).ToString, " Sx")
                            Else
                                If Not (_lstElementiPosSx.ContainsKey(_rad.Key)) Then
                                    _posizione = String.Concat(_lstElementiPosDx(_rad.Key).ToString, " Dx")
                                Else
                                    _posizione = String.Format("{0} Dx, {1} Sx", _lstElementiPosDx(_rad.Key).ToString, _lstElementiPosSx(_rad.Key).ToString)
                                End If
                            End If

                            ' Columns are the side count text, brand, model, type and connection
                            ' diameter, again starting at row 3.
                            ScriviCella_TabelleVariabili(TxText, _table, rigaTabella, 1, _posizione)
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                            'Marca
                            ScriviCella_TabelleVariabili(TxText, _table, rigaTabella, 2, _lstElementiPossibili(_rad.Key).valvola.Anagrafica.Marca)
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                            'Modello
                            ScriviCella_TabelleVariabili(TxText, _table, rigaTabella, 3, _lstElementiPossibili(_rad.Key).valvola.Anagrafica.Modello)
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                            'Tipologia
                            ScriviCella_TabelleVariabili(TxText, _table, rigaTabella, 4, _lstElementiPossibili(_rad.Key).valvola.Anagrafica.Tipo)
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                            'Ø Attacco alla valvola
                            ScriviCella_TabelleVariabili(TxText, _table, rigaTabella, 5, _lstElementiPossibili(_rad.Key).valvola.DiametroTubo)
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                            rigaTabella += 1
                        Next

                    ' Lockshield summary. It uses the same grouping, side counting and row layout
                    ' as the valve table, keyed on the Detentore catalogue IDDB.
                    Case "COMPDET"
                        field.Text = ""
                        TxText.InputPosition = New InputPosition(field.Start)

                        Dim _lstElementiPossibili As New Dictionary(Of String, Radiatore)
                        Dim _lstElementiPosDx As New Dictionary(Of String, Integer)
                        Dim _lstElementiPosSx As New Dictionary(Of String, Integer)
                        Dim _keyElemento As String = ""
                        Dim _posizione As String

                        For Each appa As Appartamento In edificio.Appartamenti
                            For Each Amb As Ambiente In appa.Ambienti
                                For Each _elemento As Radiatore In Amb.Radiatori

                                    _keyElemento = _elemento.Detentore.Anagrafica.IDDB.ToString

                                    _elemento.Calcola(ilCondo.NuovaNorma)

                                    If Not (_lstElementiPossibili.ContainsKey(_keyElemento)) Then

                                        _lstElementiPossibili.Add(_keyElemento, _elemento)

                                        If _elemento.Detentore.Posizione = ValvolaDetentore.E_POSIZIONE_VALVOLADETENTORE.DESTRA Then
                                            _lstElementiPosDx.Add(_keyElemento, 1)
                                        Else
                                            _lstElementiPosSx.Add(_keyElemento, 1)
                                        End If

                                    Else
                                        If _elemento.Detentore.Posizione = ValvolaDetentore.E_POSIZIONE_VALVOLADETENTORE.DESTRA Then
                                            If _lstElementiPosDx.ContainsKey(_keyElemento) Then
                                                _lstElementiPosDx(_keyElemento) += 1
                                            Else
                                                _lstElementiPosDx.Add(_keyElemento, 1)
                                            End If
                                        Else
                                            If _lstElementiPosSx.ContainsKey(_keyElemento) Then
                                                _lstElementiPosSx(_keyElemento) += 1
                                            Else
                                                _lstElementiPosSx.Add(_keyElemento, 1)
                                            End If
                                        End If
                                    End If
                                Next
                            Next
                        Next

                        'Righe possibili
                        Dim _nroRighePossibili As Integer = _lstElementiPossibili.Count

                        field.Text = ""
                        TxText.InputPosition = New InputPosition(field.Start)

                        'Prendo la tabella
                        Dim _table As TXTextControl.Table = TxText.Tables.GetItem()

                        'Aggiungo eventuali righe 
                        If _nroRighePossibili > 1 Then _table.Rows.Add(TableAddPosition.After, _nroRighePossibili - 1)

                        Dim rigaTabella As Int32 = 3

                        For Each _rad As KeyValuePair(Of String, Radiatore) In _lstElementiPossibili
                            ' As with the valves, a key missing from Dx is always present in Sx.
                            If Not (_lstElementiPosDx.ContainsKey(_rad.Key)) Then
                                _posizione = String.Concat(_lstElementiPosSx(_rad.Key).ToString, " Sx")
                            Else
                                If Not (_lstElementiPosSx.ContainsKey(_rad.Key)) Then
                                    _posizione = String.Concat(_lstElementiPosDx(_rad.Key).ToString, " Dx")
                                Else
                                    _posizione = String.Format("{0} Dx, {1} Sx", _lstElementiPosDx(_rad.Key).ToString, _lstElementiPosSx(_rad.Key).ToString)
                                End If
                            End If

                            ScriviCella_TabelleVariabili(TxText, _table, rigaTabella, 1, _posizione)
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                            'Marca
                            ScriviCella_TabelleVariabili(TxText, _table, rigaTabella, 2, _lstElementiPossibili(_rad.Key).Detentore.Anagrafica.Marca)
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                            'Modello
                            ScriviCella_TabelleVariabili(TxText, _table, rigaTabella, 3, _lstElementiPossibili(_rad.Key).Detentore.Anagrafica.Modello)
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                            'Tipologia
                            ScriviCella_TabelleVariabili(TxText, _table, rigaTabella, 4, _lstElementiPossibili(_rad.Key).Detentore.Anagrafica.Tipo)
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                            'Ø Attacco in uscita
                            ScriviCella_TabelleVariabili(TxText, _table, rigaTabella, 5, _lstElementiPossibili(_rad.Key).Detentore.DiametroTubo)
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                            rigaTabella += 1
                        Next

                    ' Thermostatic head summary. It is keyed on TestinaTermostatica.IDDB directly,
                    ' and _lstElementiPosDx holds the total count per head regardless of side.
                    Case "COMPTER"
                        field.Text = ""
                        TxText.InputPosition = New InputPosition(field.Start)

                        Dim _lstElementiPossibili As New Dictionary(Of String, Radiatore)
                        Dim _lstElementiPosDx As New Dictionary(Of String, Integer)
                        Dim _keyElemento As String = ""

                        For Each appa As Appartamento In edificio.Appartamenti
                            For Each Amb As Ambiente In appa.Ambienti
                                For Each _elemento As Radiatore In Amb.Radiatori

                                    _keyElemento = _elemento.TestinaTermostatica.IDDB.ToString

                                    _elemento.Calcola(ilCondo.NuovaNorma)

                                    If Not (_lstElementiPossibili.ContainsKey(_keyElemento)) Then

                                        _lstElementiPossibili.Add(_keyElemento, _elemento)
                                        _lstElementiPosDx.Add(_keyElemento, 1)

                                    Else
                                        _lstElementiPosDx(_keyElemento) += 1
                                    End If
                                Next
                            Next
                        Next

                        'Righe possibili
                        Dim _nroRighePossibili As Integer = _lstElementiPossibili.Count

                        field.Text = ""
                        TxText.InputPosition = New InputPosition(field.Start)

                        'Prendo la tabella
                        Dim _table As TXTextControl.Table = TxText.Tables.GetItem()

                        'Aggiungo eventuali righe 
                        If _nroRighePossibili > 1 Then _table.Rows.Add(TableAddPosition.After, _nroRighePossibili - 1)

                        Dim rigaTabella As Int32 = 3

                        For Each _rad As KeyValuePair(Of String, Radiatore) In _lstElementiPossibili

                            ' Only three columns are written here: count, brand and model.
                            ScriviCella_TabelleVariabili(TxText, _table, rigaTabella, 1, _lstElementiPosDx(_rad.Key).ToString)
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                            'Marca
                            ScriviCella_TabelleVariabili(TxText, _table, rigaTabella, 2, _lstElementiPossibili(_rad.Key).TestinaTermostatica.Marca)
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                            'Modello
                            ScriviCella_TabelleVariabili(TxText, _table, rigaTabella, 3, _lstElementiPossibili(_rad.Key).TestinaTermostatica.Modello)
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                            rigaTabella += 1
                        Next

                    ' Allocator summary. It is keyed on the Ripartitore catalogue IDDB with one
                    ' total count per key. Unlike the other markers, the field text is cleared
                    ' only after grouping, just before the table lookup.
                    Case "COMPRIP"
                        Dim _lstElementiPossibili As New Dictionary(Of String, Radiatore)
                        Dim _lstElementiPosDx As New Dictionary(Of String, Integer)
                        Dim _keyElemento As String = ""

                        For Each appa As Appartamento In edificio.Appartamenti
                            For Each Amb As Ambiente In appa.Ambienti
                                For Each _elemento As Radiatore In Amb.Radiatori

                                    _keyElemento = _elemento.Ripartitore.Anagrafica.IDDB.ToString

                                    _elemento.Calcola(ilCondo.NuovaNorma)

                                    If Not (_lstElementiPossibili.ContainsKey(_keyElemento)) Then

                                        _lstElementiPossibili.Add(_keyElemento, _elemento)
                                        _lstElementiPosDx.Add(_keyElemento, 1)

                                    Else
                                        _lstElementiPosDx(_keyElemento) += 1
                                    End If
                                Next
                            Next
                        Next

                        'Righe possibili
                        Dim _nroRighePossibili As Integer = _lstElementiPossibili.Count

                        field.Text = ""
                        TxText.InputPosition = New InputPosition(field.Start)

                        'Prendo la tabella
                        Dim _table As TXTextControl.Table = TxText.Tables.GetItem()

                        'Aggiungo eventuali righe 
                        If _nroRighePossibili > 1 Then _table.Rows.Add(TableAddPosition.After, _nroRighePossibili - 1)

                        Dim rigaTabella As Int32 = 3

                        For Each _rad As KeyValuePair(Of String, Radiatore) In _lstElementiPossibili

                            ' Columns are count, brand, model and type.
                            ScriviCella_TabelleVariabili(TxText, _table, rigaTabella, 1, _lstElementiPosDx(_rad.Key).ToString)
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                            'Marca
                            ScriviCella_TabelleVariabili(TxText, _table, rigaTabella, 2, _lstElementiPossibili(_rad.Key).Ripartitore.Anagrafica.Marca)
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                            'Modello
                            ScriviCella_TabelleVariabili(TxText, _table, rigaTabella, 3, _lstElementiPossibili(_rad.Key).Ripartitore.Anagrafica.Modello)
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                            'Tipologia
                            ScriviCella_TabelleVariabili(TxText, _table, rigaTabella, 4, _lstElementiPossibili(_rad.Key).Ripartitore.Anagrafica.Tipo)
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                            rigaTabella += 1
                        Next

                    ' Clearing the END marker and moving the input position to it makes the next
                    ' building's template, loaded by the loop in Compila_CorpiScaldanti, go in
                    ' after this building's section.
                    Case "END"
                        field.Text = ""
                        TxText.InputPosition = New InputPosition(field.Start)
                End Select

            End While

        End Sub

    End Class

End Namespace
