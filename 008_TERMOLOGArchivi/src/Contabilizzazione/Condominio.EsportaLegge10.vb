' Builds grid views and sample data for a condominium stored in Edifici. EsportaLegge10 clears a
' Syncfusion grid and writes a bold header row, then one row for each room of each apartment of
' each building, then a legend below the data. CreaEsempio appends generated buildings,
' apartments, rooms and optional radiators, then rescales every unit's millesimi so they sum to
' about 1000. The shared helpers NomePersona, CognomePersona and NomiLocali turn an index into a
' sample name. The private E_COL enum fixes the grid column of each field for the header, the data
' rows and the legend alike.
Option Explicit On
Option Strict Off

Imports System.Drawing
Imports System.Windows.Forms
Imports DevComponents.DotNetBar.Controls
Imports LOGICAL.ArchivioBase
Imports LOGICAL.Archivio
Imports LOGICAL.Strumenti
Imports System.Xml.Serialization

Namespace Contabilizzazione

    Partial Public Class Condominio
        Implements ICloneable
        Implements IXmlSerializable


        ''' <summary>
        ''' Esporta l'impianto termico (come unico edificio, indipendentemente della possibilità di averne più di uno) secondo il template Legge 10
        ''' </summary>
        Public Sub EsportaLegge10(griglia As Syncfusion.Windows.Forms.Grid.GridControl)
            ' With On Error Resume Next, a failing statement is skipped and the export goes on
            ' with the next cell. Reading Occupante or Proprietario when it is Nothing is one such
            ' case, and it can leave a row partly filled.
            On Error Resume Next
            griglia.RowCount = 0
            ' Columns are 1-based because E_COL starts at 1. Setting ColCount to tbout (23) makes
            ' every E_COL member a valid column.
            griglia.ColCount = E_COL.tbout
            ' rigaCorrente always holds the last row written. RowCount is raised by one before
            ' each row, so the cells exist when they are addressed.
            Dim rigaCorrente As Integer = 1 'Mette Valori  colonne

            griglia.RowCount += 1
            With griglia
                .Item(rigaCorrente, E_COL.edificio).Text = My.Resources.Resources.EDIFICIO0
                .Item(rigaCorrente, E_COL.ui).Text = My.Resources.Resources.UNITÀ_IMMOBILIARE0
                .Item(rigaCorrente, E_COL.luc).Text = My.Resources.Resources.LOCALE_USO_COMUNE0
                .Item(rigaCorrente, E_COL.nome).Text = My.Resources.Resources.NOME0
                .Item(rigaCorrente, E_COL.cognome).Text = My.Resources.Resources.COGNOME0
                .Item(rigaCorrente, E_COL.millesimi).Text = My.Resources.Resources.MILLESIMI0
                .Item(rigaCorrente, E_COL.piano).Text = My.Resources.Resources.PIANO0
                .Item(rigaCorrente, E_COL.interno).Text = My.Resources.Resources.INTERNO0
                .Item(rigaCorrente, E_COL.scala).Text = My.Resources.Resources.SCALA0
                .Item(rigaCorrente, E_COL.locale).Text = My.Resources.Resources.LOCALE0
                ' Columns radiatore and ripartitore (11 and 12) get no heading. Columns l, h, p
                ' and n carry the surface and height labels.
                .Item(rigaCorrente, E_COL.l).Text = My.Resources.Resources.SUP_UTILE_m
                .Item(rigaCorrente, E_COL.h).Text = My.Resources.Resources.H_NETTA_m
                .Item(rigaCorrente, E_COL.p).Text = My.Resources.Resources.SUP_LORDA_m
                .Item(rigaCorrente, E_COL.n).Text = My.Resources.Resources.H_LORDA_m
                .Item(rigaCorrente, E_COL.pot).Text = My.Resources.Resources.FOGLIO
                .Item(rigaCorrente, E_COL.tip).Text = My.Resources.Resources.PARTICELLA
                .Item(rigaCorrente, E_COL.c).Text = My.Resources.Resources.SUBALTERNO
                .Item(rigaCorrente, E_COL.kc).Text = My.Resources.Resources.SEZ_AMM
                .Item(rigaCorrente, E_COL.kq).Text = My.Resources.Resources.SEZ_URB
                .Item(rigaCorrente, E_COL.tbin).Text = My.Resources.Resources.CATEGORIA_CAT
                .Item(rigaCorrente, E_COL.tbout).Text = My.Resources.Resources.PIANI
                ' Styling covers all 23 columns, including those without a heading, so the whole
                ' first row is formatted as one band.
                For i = 1 To griglia.ColCount
                    .Item(rigaCorrente, i).CellValueType = GetType(String)
                    .Item(rigaCorrente, i).BackColor = Color.WhiteSmoke
                    .Item(rigaCorrente, i).Font.Bold = True
                    .Item(rigaCorrente, i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                    .Item(rigaCorrente, i).Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Gray, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Medium)
                Next
            End With

            ' Each room gets its own row. An apartment with three rooms gives three rows that
            ' repeat the building, unit and name data and differ only in the locale column. An
            ' apartment without rooms produces no row.
            For Each edificioCorrente As Edificio In Me.Edifici
                For Each unita As Appartamento In edificioCorrente.Appartamenti
                    For Each locale As Ambiente In unita.Ambienti
                        rigaCorrente += 1
                        griglia.RowCount += 1
                        With griglia
                            .Item(rigaCorrente, E_COL.edificio).CellValue = edificioCorrente.Nome
                            ' Units flagged UsoCollettivo put their name in the common-area column
                            ' instead of the unit column, so exactly one of the two is filled.
                            If unita.UsoCollettivo = False Then
                                .Item(rigaCorrente, E_COL.ui).CellValue = unita.Nome
                            Else
                                .Item(rigaCorrente, E_COL.luc).CellValue = unita.Nome
                            End If
                            ' The occupant's name is shown when occupant and owner coincide, or
                            ' when the owner has both name and surname empty. Otherwise the
                            ' owner's name is shown.
                            If unita.OccupanteUgualeProprietario Then
                                .Item(rigaCorrente, E_COL.nome).CellValue = unita.Occupante.Nome
                                .Item(rigaCorrente, E_COL.cognome).CellValue = unita.Occupante.Cognome
                            Else
                                If unita.Proprietario.Cognome = "" And unita.Proprietario.Nome = "" Then
                                    .Item(rigaCorrente, E_COL.nome).CellValue = unita.Occupante.Nome
                                    .Item(rigaCorrente, E_COL.cognome).CellValue = unita.Occupante.Cognome
                                Else
                                    .Item(rigaCorrente, E_COL.nome).CellValue = unita.Proprietario.Nome
                                    .Item(rigaCorrente, E_COL.cognome).CellValue = unita.Proprietario.Cognome
                                End If
                            End If
                            ' Only the columns from edificio to locale receive values. The
                            ' surface, height and cadastral columns stay empty in data rows.
                            .Item(rigaCorrente, E_COL.millesimi).CellValue = unita.Millesimi
                            .Item(rigaCorrente, E_COL.piano).CellValue = unita.Piano
                            .Item(rigaCorrente, E_COL.interno).CellValue = unita.Interno
                            .Item(rigaCorrente, E_COL.scala).CellValue = unita.Scala
                            .Item(rigaCorrente, E_COL.locale).CellValue = locale.Nome
                            ' Every data cell except radiatore, ripartitore, l, h, p and n is
                            ' typed String, so numeric values such as millesimi and piano are held
                            ' as String-typed cells.
                            .Item(rigaCorrente, E_COL.edificio).CellValueType = GetType(String)
                            .Item(rigaCorrente, E_COL.ui).CellValueType = GetType(String)
                            .Item(rigaCorrente, E_COL.luc).CellValueType = GetType(String)
                            .Item(rigaCorrente, E_COL.nome).CellValueType = GetType(String)
                            .Item(rigaCorrente, E_COL.cognome).CellValueType = GetType(String)
                            .Item(rigaCorrente, E_COL.millesimi).CellValueType = GetType(String)
                            .Item(rigaCorrente, E_COL.piano).CellValueType = GetType(String)
                            .Item(rigaCorrente, E_COL.interno).CellValueType = GetType(String)
                            .Item(rigaCorrente, E_COL.scala).CellValueType = GetType(String)
                            .Item(rigaCorrente, E_COL.locale).CellValueType = GetType(String)
                            .Item(rigaCorrente, E_COL.pot).CellValueType = GetType(String)
                            .Item(rigaCorrente, E_COL.tip).CellValueType = GetType(String)
                            .Item(rigaCorrente, E_COL.c).CellValueType = GetType(String)
                            .Item(rigaCorrente, E_COL.kc).CellValueType = GetType(String)
                            .Item(rigaCorrente, E_COL.kq).CellValueType = GetType(String)
                            .Item(rigaCorrente, E_COL.tbin).CellValueType = GetType(String)
                            .Item(rigaCorrente, E_COL.tbout).CellValueType = GetType(String)
                        End With

                    Next
                Next
            Next
            ' Skipping three rows leaves two blank rows between the data and the legend. For
            ' example, with 6 rooms in total the data ends on row 7, the legend title goes on row
            ' 10, and RowCount becomes 7 + 34 = 41.
            rigaCorrente += 3
            With griglia
                ' The legend needs its title row plus 21 entry rows, ending at the title row + 21.
                ' Adding 34 rows reaches the title row + 31, which leaves spare rows below.
                .RowCount += 34
                .Item(rigaCorrente, E_COL.edificio).Text = My.Resources.Resources.Legenda_delle_colonne
                'Asse delle colonne Legenda-------------------------------------------------------------------------------------------------------------
                rigaCorrente += 1
                ' Each legend row puts a column label in the edificio column and its description
                ' in the ui column, in the same order as the header row.
                .Item(rigaCorrente, E_COL.edificio).Text = My.Resources.Resources.EDIFICIO0
                .Item(rigaCorrente, E_COL.ui).Text = My.Resources.Resources.Nome_dell_edificio
                rigaCorrente += 1
                .Item(rigaCorrente, E_COL.edificio).Text = My.Resources.Resources.UNITÀ_IMMOBILIARE0
                .Item(rigaCorrente, E_COL.ui).Text = My.Resources.Resources.Nome_dell_appartamento
                rigaCorrente += 1
                .Item(rigaCorrente, E_COL.edificio).Text = My.Resources.Resources.LOCALI_USO_COMUNE
                .Item(rigaCorrente, E_COL.ui).Text = My.Resources.Resources.Nome_del_locale_ad_uso_comune
                rigaCorrente += 1
                .Item(rigaCorrente, E_COL.edificio).Text = My.Resources.Resources.NOME0
                .Item(rigaCorrente, E_COL.ui).Text = My.Resources.Resources.Nome_dell_inquilino
                rigaCorrente += 1
                .Item(rigaCorrente, E_COL.edificio).Text = My.Resources.Resources.COGNOME0
                .Item(rigaCorrente, E_COL.ui).Text = My.Resources.Resources.Cognome_dell_inquilino
                rigaCorrente += 1
                .Item(rigaCorrente, E_COL.edificio).Text = My.Resources.Resources.MILLESIMI0
                .Item(rigaCorrente, E_COL.ui).Text = My.Resources.Resources.Millesimi_dell_appartamento
                rigaCorrente += 1
                .Item(rigaCorrente, E_COL.edificio).Text = My.Resources.Resources.PIANO0
                .Item(rigaCorrente, E_COL.ui).Text = My.Resources.Resources.Numero_del_piano
                rigaCorrente += 1
                .Item(rigaCorrente, E_COL.edificio).Text = My.Resources.Resources.INTERNO0
                .Item(rigaCorrente, E_COL.ui).Text = My.Resources.Resources.Numero_dell_interno
                rigaCorrente += 1
                .Item(rigaCorrente, E_COL.edificio).Text = My.Resources.Resources.SCALA0
                .Item(rigaCorrente, E_COL.ui).Text = My.Resources.Resources.Numero_della_scala
                rigaCorrente += 1
                .Item(rigaCorrente, E_COL.edificio).Text = My.Resources.Resources.LOCALE0
                .Item(rigaCorrente, E_COL.ui).Text = My.Resources.Resources.Nome_del_locale
                rigaCorrente += 1
                .Item(rigaCorrente, E_COL.edificio).Text = My.Resources.Resources.SUP_UTILE 'Colonna L
                .Item(rigaCorrente, E_COL.ui).Text = My.Resources.Resources.Superficie_utile_netta_in_metr
                rigaCorrente += 1
                ' Hn and Hl are literal labels rather than resources, so they stay the same
                ' whatever resource language is loaded.
                .Item(rigaCorrente, E_COL.edificio).Text = "Hn" 'Colonna H
                .Item(rigaCorrente, E_COL.ui).Text = My.Resources.Resources.Altezza_netta_in_metri_del_loc
                rigaCorrente += 1
                .Item(rigaCorrente, E_COL.edificio).Text = My.Resources.Resources.SUP_LORDA 'Colonna P
                .Item(rigaCorrente, E_COL.ui).Text = My.Resources.Resources.Superficie_utile_lorda_in_metr
                rigaCorrente += 1
                .Item(rigaCorrente, E_COL.edificio).Text = "Hl"
                .Item(rigaCorrente, E_COL.ui).Text = My.Resources.Resources.Altezza_lorda_in_metri_del_loc
                rigaCorrente += 1
                .Item(rigaCorrente, E_COL.edificio).Text = My.Resources.Resources.FOGLIO 'Colonna POT
                .Item(rigaCorrente, E_COL.ui).Text = My.Resources.Resources.Foglio_dell_appartamento
                rigaCorrente += 1
                .Item(rigaCorrente, E_COL.edificio).Text = My.Resources.Resources.PARTICELLA 'Colonna TIP
                .Item(rigaCorrente, E_COL.ui).Text = My.Resources.Resources.Particella_dell_appartamento
                rigaCorrente += 1
                .Item(rigaCorrente, E_COL.edificio).Text = My.Resources.Resources.SUBALTERNO 'Colonna C
                .Item(rigaCorrente, E_COL.ui).Text = My.Resources.Resources.Subalterno_dell_appartamento
                rigaCorrente += 1
                .Item(rigaCorrente, E_COL.edificio).Text = My.Resources.Resources.SEZ_AMM 'Colonna KC
                .Item(rigaCorrente, E_COL.ui).Text = My.Resources.Resources.Sezione_amministrativa_dell_ap
                rigaCorrente += 1
                .Item(rigaCorrente, E_COL.edificio).Text = My.Resources.Resources.SEZ_URB 'Colonna KQ
                .Item(rigaCorrente, E_COL.ui).Text = My.Resources.Resources.Sezione_urbana_dell_appartamen
                rigaCorrente += 1
                .Item(rigaCorrente, E_COL.edificio).Text = My.Resources.Resources.CATEGORIA_CAT 'Colonna TB_IN
                .Item(rigaCorrente, E_COL.ui).Text = My.Resources.Resources.Categoria_catastale_dell_appar
                rigaCorrente += 1
                .Item(rigaCorrente, E_COL.edificio).Text = My.Resources.Resources.PIANI 'Colonna TB_OU
                .Item(rigaCorrente, E_COL.ui).Text = My.Resources.Resources.Numero_di_piani_dell_edificio
                rigaCorrente += 1



                ' Hiding the row and column headers means the grid shows only the cells written
                ' above, and each column is then set to auto-size.
                .Properties.RowHeaders = False
                .Properties.ColHeaders = False
                For i = 1 To griglia.ColCount
                    .ColStyles(i).AutoSize = True
                Next
            End With
        End Sub

        ''' <summary>
        ''' Permette di creare un condominio di prova
        ''' </summary>
        ''' <param name="nPiani">Piani</param>
        ''' <param name="numAppa">Appartamenti per piano</param>
        ''' <param name="numLocali">Locali per appartamento</param>
        Public Sub CreaEsempio(numEdifici As Integer, nPiani As Integer, numAppa As Integer, numLocali As Integer, conRad As Integer, Metodo As Integer)
            ' Generation continues past any statement that fails, and anything already added to
            ' Edifici stays.
            On Error Resume Next
            Dim i As Integer
            Dim k As Integer
            ' codice numbers the radiators and codice_Loc numbers the apartments. Neither resets
            ' per building, so apartment names and radiator codes stay distinct across all
            ' buildings created here.
            Dim codice As Integer = 1
            Dim codice_Loc As Integer = 1
            Dim Appartamento As Appartamento
            Dim Luogo As Ambiente
            Dim Edificio As Edificio
            Dim rad As Radiatore

            ' Counts every room plus one gym per building. For example, 1 building with 2 floors,
            ' 2 apartments per floor and 3 rooms gives 1 * (2*2*3 + 1) = 13. The base is then 2500
            ' / 13 ≈ 192.3 millesimi per unit before rescaling.
            Dim totaleLocali As Double = numEdifici * (nPiani * numAppa * numLocali + 1)     'Locali + Palestra
            Dim sollecitazione As Double = 2500 / totaleLocali       'Millisimi di prova
            Dim variazione As Double

            For j = 1 To numEdifici
                Edificio = New Edificio
                Edificio.Nome = String.Format(My.Resources.Edificio_0, j.ToString)
                Edifici.Add(Edificio)
                For i = 1 To nPiani
                    For k = 1 To numAppa
                        Appartamento = New Appartamento
                        Appartamento.Nome = String.Format(My.Resources.Appartamento_0, codice_Loc.ToString)
                        Appartamento.Scala = ""
                        ' Floors are numbered from 1, while the gym added below is on floor 0.
                        Appartamento.Piano = i
                        ' Int(13 * Rnd()) yields 0 to 12 and Int(6 * Rnd()) yields 0 to 5. The
                        ' helpers send indices at or past the array length to entry 0.
                        Appartamento.Occupante.Nome = NomePersona(Int(13 * Rnd()))
                        Appartamento.Occupante.Cognome = CognomePersona(Int(6 * Rnd()))
                        Appartamento.Tipo = Appartamento.E_TIPO.ABITATO
                        ' Int(50 * Rnd() - 10) ranges from -10 to 39, so apartment values move
                        ' around the base mostly upward. Math.Max keeps them non-negative.
                        variazione = Int(50 * Rnd() - 10)
                        Appartamento.Millesimi = Math.Max(sollecitazione + variazione, 0)
                        ' codice_Loc advances once per apartment and once per gym. With 4
                        ' apartments per building, the second building's first apartment is
                        ' therefore number 6.
                        codice_Loc += 1
                        For l = 1 To numLocali
                            Luogo = New Ambiente
                            ' Rooms take names in array order from index 0. If numLocali exceeds
                            ' the array, the extra rooms reuse the first name.
                            Luogo.Nome = NomiLocali(l - 1)
                            Appartamento.Ambienti.Add(Luogo)
                            ' Any non-zero conRad adds exactly one radiator per room, with one
                            ' element and the given calculation method.
                            If conRad <> 0 Then
                                rad = New Radiatore
                                rad.MetodoCalcolo = Metodo
                                ' Codes read RAD-1, RAD-2 and so on, in creation order across all
                                ' buildings.
                                rad.Codice = String.Format("RAD-{0}", codice.ToString("0"))
                                rad.NumeroElementi = 1
                                Luogo.Radiatori.Add(rad)
                                codice += 1
                            End If
                        Next
                        Edificio.Appartamenti.Add(Appartamento)
                    Next
                Next

                'aggiungo Palestra
                Appartamento = New Appartamento
                Appartamento.Nome = "Palestra comune"
                Appartamento.Scala = ""
                Appartamento.Piano = 0
                Appartamento.Occupante.Nome = ""
                Appartamento.Occupante.Cognome = ""
                ' The gym is typed PUBBLICO with empty occupant names. Its millesimi vary by -25
                ' to 24 around the same base.
                Appartamento.Tipo = Appartamento.E_TIPO.PUBBLICO
                codice_Loc += 1
                variazione = Int(50 * Rnd() - 25)
                Appartamento.Millesimi = Math.Max(sollecitazione + variazione, 0)
                'Palestra
                Luogo = New Ambiente
                Luogo.Nome = "Palestra comune"
                Appartamento.Ambienti.Add(Luogo)
                If conRad <> 0 Then
                    rad = New Radiatore
                    rad.MetodoCalcolo = Metodo
                    rad.Codice = String.Format("RAD-{0}", codice.ToString("0"))     'Numeriamo progressivamente tutti i radiatori
                    rad.NumeroElementi = 1
                    Luogo.Radiatori.Add(rad)
                    codice += 1
                End If
                Edificio.Appartamenti.Add(Appartamento)
            Next
            ' somma totals the millesimi of every unit in Edifici, including units that were there
            ' before this call.
            Dim somma As Double = 0
            For i = 0 To Edifici.Count - 1
                For k = 0 To CType(Edifici(i), Edificio).Appartamenti.Count - 1
                    somma += (CType(CType(Edifici(i), Edificio).Appartamenti(k), Appartamento).Millesimi)
                Next
            Next

            For i = 0 To Edifici.Count - 1
                For k = 0 To CType(Edifici(i), Edificio).Appartamenti.Count - 1
                    ' Each unit becomes its share of 1000, rounded to three decimals, so the total
                    ' is 1000 up to rounding. For example, values 100 and 300 (sum 400) become 250
                    ' and 750.
                    CType(CType(Edifici(i), Edificio).Appartamenti(k), Appartamento).Millesimi = Math.Round(1000 * (CType(CType(Edifici(i), Edificio).Appartamenti(k), Appartamento).Millesimi / somma), 3)
                Next
            Next
        End Sub

        ''' <summary>
        ''' Restituisce il nome di una persona dato un numero
        ''' </summary>
        ''' <param name="numero"></param>
        Public Shared Function NomePersona(numero As Integer) As String
            ' Only indices at or beyond the array length are redirected to entry 0.
            If numero >= ArrayNomi.Length Then numero = 0
            Return ArrayNomi(numero)
        End Function

        ''' <summary>
        ''' Restituisce un cognome dato un numero
        ''' </summary>
        ''' <param name="numero"></param>
        Public Shared Function CognomePersona(numero As Integer) As String
            ' Same fallback as NomePersona: an index at or past the end returns the first surname.
            If numero >= ArrayCognnomi.Length Then numero = 0
            Return ArrayCognnomi(numero)
        End Function

        ''' <summary>
        ''' Restituisce il nome di un locale dato un numero
        ''' </summary>
        ''' <param name="numero"></param>
        Public Shared Function NomiLocali(numero As Integer) As String
            ' Same fallback: an index at or past the end returns the first room name.
            If numero >= ArrayLocali.Length Then numero = 0
            Return ArrayLocali(numero)
        End Function

        Enum E_CONFIGURAZIONE_CONDOMINIO
            UNO_PIU_EDIFICI_SENZA_CONTABILIZZAZIONE_SEPARATA = 0
            PIU_EDIFICI_CON_CONTABILIZZAZIONE_SEPARATA = 1
        End Enum


        ''' <summary>
        ''' The first two members take 0 and 1 implicitly, so the values run without gaps from 0 to
        ''' 8 together with the explicit ones.
        ''' </summary>
        Enum E_NORMATIVA
            UNI_10200_2015
            UNI_10200_2018
            ' named by part 012 (heat accounting)
            UNI10200 = 2
            UNI_TS_11300 = 3
            E_1_952 = 4
            UNI_11242_1986 = 5
            UNI_DIN = 6
            UNI_TS_10200_2009 = 7
            en10200_1998 = 8
        End Enum
        ''' <summary>
        ''' Members take 0 to 4 in declaration order, so inserting a member before the end changes
        ''' the numbers of the members after it.
        ''' </summary>
        Enum E_SISTEMA_CONTABILIZZAZIONE
            CONTATORI_DIRETTI
            CONTATORI_INDIRETTI
            CONTATORI_DIRETTI_INDIRETTI
            CONTATORI_DIRETTI_RIPARTITORI
            RIPARTITORI
        End Enum

        Enum E_ERRORI
            NessunServizio
            NessunCombustibile
            CombustibileSenzaServizi
            CombustibileSenzaCosto
            CombustibileSenzaPCI
            CombustibileSenzaConsumo
            NessunGeneratore
            GeneratoreSenzaServizi
            GeneratoreSenzaQgn_H
            GeneratoreSenzaQgn_W
            GeneratoreSenzaQgn_C
            GeneratoreSenzaQgn_V
        End Enum

        ''' <summary>
        ''' Grid column numbers used throughout EsportaLegge10. Because edificio = 1, the rest
        ''' follow as 2 to 23, and tbout = 23 also sets ColCount.
        ''' </summary>
        Private Enum E_COL
            edificio = 1 : ui : luc : nome : cognome : millesimi : piano : interno : scala : locale : radiatore : ripartitore : l : h : p : n : pot : tip : c : kc : kq : tbin : tbout
        End Enum

        ''' <summary>
        ''' BeginUpdate and EndUpdate group the changes. Each item shows the building name and
        ''' carries the building GUID in InfoAggiuntiva, so a selection can be matched to its
        ''' building by GUID rather than by name.
        ''' </summary>
        Public Sub RiempiCombo_Edifici(ByRef combo As DevComponents.DotNetBar.Controls.ComboBoxEx)
            On Error Resume Next
            combo.BeginUpdate()
            combo.Items.Clear()
            Dim elemento As TERMOLOG.Strumenti.clElementoComboInfoAggiuntiva
            For Each edificioCorrente In Edifici
                elemento = New TERMOLOG.Strumenti.clElementoComboInfoAggiuntiva
                elemento.InfoAggiuntiva = edificioCorrente.GUID
                elemento.Text = edificioCorrente.Nome
                combo.Items.Add(elemento)
            Next
            combo.DisplayMember = "Text"
            combo.EndUpdate()
        End Sub

        ''' <summary>
        ''' Returns two lines: the condominium name, then the text of Città.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim risultato As String
            risultato = String.Format("{0}{1}{2}", Nome, vbNewLine, Città.ToString)
            Return risultato
        End Function

    End Class

End Namespace
