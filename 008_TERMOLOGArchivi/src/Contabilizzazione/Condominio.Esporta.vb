' Fills a Syncfusion GridControl with a flat table of the condominium's heating layout, starting
' with a bold title row. It walks Edifici, then each building's Appartamenti, then each unit's
' Ambienti, writing one row per radiator, or a single row with empty radiator cells for a room
' that has none. Below the data it adds a legend that explains each column. It then lists the
' numbered radiator types for the UNI 10200 edition chosen by Normativa, so the numeric codes in
' column 18 can be read against it. The grid is emptied at the start, so each call replaces what
' an earlier call wrote, and column widths are fitted only once all text is in place.
Imports System.Web
Imports System.Xml.Serialization
Imports System.Data.SqlClient
Imports TERMOLOG.Utilita
Imports System.Linq.Enumerable
Imports RensaTra
Namespace Contabilizzazione
Partial Public Class Condominio
    Implements ICloneable, IXmlSerializable

    ''' <summary>
    ''' Rebuilds the whole content of the given grid from this condominium. The variable row always
    ''' points at the last row written. Each block of the method moves it forward before writing, so
    ''' the title row, the data rows, the legend and the type list follow one another with no
    ''' overlap.
    ''' </summary>
    Public Sub Esporta(griglia As Syncfusion.Windows.Forms.Grid.GridControl)
        ' With this handler, any statement that throws is skipped and execution goes on with the
        ' next one. For example, a radiator whose Ripartitore, valvola or Detentore cannot be read
        ' leaves only those cells unwritten, and the rest of its row and every later row are still
        ' filled. The method therefore never passes an exception to its caller.
        On Error Resume Next
        Dim i As Integer
        Dim row As Integer
        Dim testo As String

        ' Setting RowCount to zero discards every row from an earlier export before anything is
        ' written. ColCount fixes the 22 columns that the title row, the data rows and the legend
        ' all address by index.
        griglia.RowCount = 0
        griglia.ColCount = 22

        'Riempio i titoli extra
        griglia.RowCount += 1
        ' Row 1 holds the column titles as ordinary cells. The grid's own row and column headers
        ' are hidden at the end, so this row serves as the visible header.
        row = 1
        griglia.Item(row, 1).Text = My.Resources.Edificio
        griglia.Item(row, 2).Text = My.Resources.Unità_immobiliare
        griglia.Item(row, 3).Text = My.Resources.Locale_uso_comune
        griglia.Item(row, 4).Text = My.Resources.Nome
        griglia.Item(row, 5).Text = My.Resources.Cognome
        griglia.Item(row, 6).Text = My.Resources.Millesimi
        griglia.Item(row, 7).Text = My.Resources.Piano
        griglia.Item(row, 8).Text = My.Resources.Interno
        griglia.Item(row, 9).Text = My.Resources.Scala
        griglia.Item(row, 10).Text = My.Resources.Locale
        griglia.Item(row, 11).Text = My.Resources.Radiatore
        griglia.Item(row, 12).Text = My.Resources.Ripartitore
        ' Titles that carry a unit are literal strings rather than resources, so they read the
        ' same in every language.
        griglia.Item(row, 13).Text = "L (m)"
        griglia.Item(row, 14).Text = "H (m)"
        griglia.Item(row, 15).Text = "P (m)"
        griglia.Item(row, 16).Text = My.Resources.N_elementi
        griglia.Item(row, 17).Text = My.Resources.Potenza_W
        griglia.Item(row, 18).Text = My.Resources.Tipologia_10200
        griglia.Item(row, 19).Text = "C (W/m3)"
        griglia.Item(row, 20).Text = "Kc"
        ' Column 20 is given both the Kc and the Kq titles; the data rows below use column 20 in
        ' the same way for both coefficients.
        griglia.Item(row, 20).Text = "Kq"
        griglia.Item(row, 21).Text = "Tbin (mm)"
        griglia.Item(row, 22).Text = "Tbout (mm)"

        ' Styles every title cell: typed as text, shaded, bold, centred, with a thin grey bottom
        ' border.
        For i = 1 To griglia.ColCount
            griglia.Item(row, i).CellValueType = GetType(String)
            griglia.Item(row, i).BackColor = Drawing.Color.WhiteSmoke
            griglia.Item(row, i).Font.Bold = True
            ' Columns 13 to 15 are left out of upper-casing so their unit stays as "(m)". The
            ' other titles are upper-cased, so for example "Tbin (mm)" is shown as "TBIN (MM)" and
            ' "Kq" as "KQ".
            If Not i = 13 And Not i = 14 And Not i = 15 Then
                griglia.Item(row, i).Text = griglia.Item(row, i).Text.ToUpper
            End If
            griglia.Item(row, i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            griglia.Item(row, i).Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Drawing.Color.Gray, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Thin)
        Next

        ' Rows are written in model order: building, then unit, then room. Each room adds as many
        ' rows as it has radiators, with a minimum of one. For example, a unit with one bare room
        ' and one room holding three radiators adds four rows, taking row from 1 to 5.
        For Each Edificio In Me.Edifici
            For Each appartamento In Edificio.Appartamenti
                For Each Ambiente In appartamento.Ambienti
                    ' A room with no radiators still gets a row, so every room of every unit
                    ' appears in the export. All its radiator columns are set to empty strings.
                    If Ambiente.Radiatori.Count = 0 Then
                        row += 1
                        griglia.RowCount += 1
                        griglia.Item(row, 1).CellValue = Edificio.Nome 'nome edificio
                        ' Shared-use units put their name in column 3 and leave column 2 empty;
                        ' all other units use column 2. This way the two kinds can be told apart
                        ' by which column is filled.
                        If Not appartamento.UsoCollettivo Then
                            griglia.Item(row, 2).CellValue = appartamento.Nome 'nome appartamento
                        Else
                            griglia.Item(row, 3).CellValue = appartamento.Nome  'nome appartamento ad uso collettivo
                        End If

                        ' Chooses whose name to show. If the occupant is marked as the owner, the
                        ' occupant's name is used. Otherwise the owner's name is used, unless the
                        ' owner's first and last name are both empty strings, in which case it
                        ' falls back to the occupant.
                        If appartamento.OccupanteUgualeProprietario Then
                            griglia.Item(row, 4).CellValue = appartamento.Occupante.Nome 'nome dell'inquilino
                            griglia.Item(row, 5).CellValue = appartamento.Occupante.Cognome 'cognome dell'inquilino
                        Else
                            If appartamento.Proprietario.Cognome = "" And appartamento.Proprietario.Nome = "" Then
                                griglia.Item(row, 4).CellValue = appartamento.Occupante.Nome 'nome dell'inquilino
                                griglia.Item(row, 5).CellValue = appartamento.Occupante.Cognome 'cognome dell'inquilino
                            Else
                                griglia.Item(row, 4).CellValue = appartamento.Proprietario.Nome 'nome del proprietario
                                griglia.Item(row, 5).CellValue = appartamento.Proprietario.Cognome 'cognome del proprietario
                            End If

                        End If

                        griglia.Item(row, 6).CellValue = appartamento.Millesimi 'millesimi  
                        griglia.Item(row, 7).CellValue = appartamento.Piano   'piano
                        griglia.Item(row, 8).CellValue = appartamento.Interno  'nr. interno
                        griglia.Item(row, 9).CellValue = appartamento.Scala    'scala
                        griglia.Item(row, 10).CellValue = Ambiente.Nome  'nome locale

                        griglia.Item(row, 11).CellValue = String.Empty 'nr. del radiatore
                        griglia.Item(row, 12).CellValue = String.Empty 'nr. del ripartitore
                        griglia.Item(row, 13).CellValue = String.Empty 'lunghezza radiatore
                        griglia.Item(row, 14).CellValue = String.Empty 'altezza radiatore
                        griglia.Item(row, 15).CellValue = String.Empty 'profondità radiatore
                        griglia.Item(row, 16).CellValue = String.Empty 'numero elementi radiatore
                        griglia.Item(row, 17).CellValue = String.Empty 'potenza in watt
                        griglia.Item(row, 18).CellValue = String.Empty 'tipologia secondo uni 10200
                        griglia.Item(row, 19).CellValue = String.Empty 'C=coefficiente caratteristico
                        griglia.Item(row, 20).CellValue = String.Empty 'Kc coefficiente di emissione per effetto termometrico
                        griglia.Item(row, 20).CellValue = String.Empty 'kq coefficiente di emissione per cui effetto ripartitore di calore
                        griglia.Item(row, 21).CellValue = String.Empty 'lunghezza tubo
                        griglia.Item(row, 22).CellValue = String.Empty 'lunghezza tubo

                        ' Cell types are set per row. Identity and code columns, including the
                        ' type column 18, are typed as text, while the dimension, element count,
                        ' power, coefficient and pipe length columns are typed as Double.
                        griglia.Item(row, 1).CellValueType = GetType(String)
                        griglia.Item(row, 2).CellValueType = GetType(String)
                        griglia.Item(row, 3).CellValueType = GetType(String)
                        griglia.Item(row, 4).CellValueType = GetType(String)
                        griglia.Item(row, 5).CellValueType = GetType(String)
                        griglia.Item(row, 6).CellValueType = GetType(String)
                        griglia.Item(row, 7).CellValueType = GetType(String)
                        griglia.Item(row, 8).CellValueType = GetType(String)
                        griglia.Item(row, 9).CellValueType = GetType(String)
                        griglia.Item(row, 10).CellValueType = GetType(String)
                        griglia.Item(row, 11).CellValueType = GetType(String)
                        griglia.Item(row, 12).CellValueType = GetType(String)
                        griglia.Item(row, 18).CellValueType = GetType(String)

                        griglia.Item(row, 13).CellValueType = GetType(Double)
                        griglia.Item(row, 14).CellValueType = GetType(Double)
                        griglia.Item(row, 15).CellValueType = GetType(Double)
                        griglia.Item(row, 16).CellValueType = GetType(Double)
                        griglia.Item(row, 17).CellValueType = GetType(Double)
                        griglia.Item(row, 19).CellValueType = GetType(Double)
                        griglia.Item(row, 20).CellValueType = GetType(Double)
                        griglia.Item(row, 20).CellValueType = GetType(Double)
                        griglia.Item(row, 21).CellValueType = GetType(Double)
                        griglia.Item(row, 22).CellValueType = GetType(Double)

                    Else
                        ' One row per radiator, indexed by position in the room's Radiatori list.
                        ' The building, unit, owner and room cells are repeated on every row, so
                        ' each row can be read on its own.
                        For i = 0 To Ambiente.Radiatori.Count - 1
                            row += 1
                            griglia.RowCount += 1
                            griglia.Item(row, 1).CellValue = Edificio.Nome 'nome edificio
                            If Not appartamento.UsoCollettivo Then
                                griglia.Item(row, 2).CellValue = appartamento.Nome  'nome appartamento
                            Else
                                griglia.Item(row, 3).CellValue = appartamento.Nome  'nome appartamento ad uso collettivo
                            End If
                            ' Same name rule as for rooms without radiators: occupant when marked
                            ' as owner, owner otherwise, and occupant again when the owner has no
                            ' first or last name.
                            If appartamento.OccupanteUgualeProprietario Then
                                griglia.Item(row, 4).CellValue = appartamento.Occupante.Nome 'nome dell'inquilino
                                griglia.Item(row, 5).CellValue = appartamento.Occupante.Cognome   'cognome dell'inquilino
                            Else
                                If appartamento.Proprietario.Cognome = "" And appartamento.Proprietario.Nome = "" Then
                                    griglia.Item(row, 4).CellValue = appartamento.Occupante.Nome    'nome dell'inquilino
                                    griglia.Item(row, 5).CellValue = appartamento.Occupante.Cognome     'cognome dell'inquilino
                                Else
                                    griglia.Item(row, 4).CellValue = appartamento.Proprietario.Nome     'nome del proprietario
                                    griglia.Item(row, 5).CellValue = appartamento.Proprietario.Cognome     'cognome del proprietario
                                End If
                            End If

                            griglia.Item(row, 6).CellValue = appartamento.Millesimi  'millesimi  
                            griglia.Item(row, 7).CellValue = appartamento.Piano    'piano
                            griglia.Item(row, 8).CellValue = appartamento.Interno   'nr. interno
                            griglia.Item(row, 9).CellValue = appartamento.Scala     'scala

                            griglia.Item(row, 10).CellValue = Ambiente.Nome  'nome locale
                            griglia.Item(row, 11).CellValue = Ambiente.Radiatori.Item(i).Codice 'nr. del radiatore
                            ' The meter code and the Kc and Kq values are read through the
                            ' radiator's Ripartitore. The pipe lengths in columns 21 and 22 come
                            ' from the valvola and the Detentore respectively.
                            griglia.Item(row, 12).CellValue = Ambiente.Radiatori.Item(i).Ripartitore.Codice 'nr. del ripartitore
                            griglia.Item(row, 13).CellValue = Ambiente.Radiatori.Item(i).Larghezza 'lunghezza radiatore
                            griglia.Item(row, 14).CellValue = Ambiente.Radiatori.Item(i).Altezza 'altezza radiatore
                            griglia.Item(row, 15).CellValue = Ambiente.Radiatori.Item(i).Profondità 'profondità radiatore
                            griglia.Item(row, 16).CellValue = Ambiente.Radiatori.Item(i).NumeroElementi 'numero elementi radiatore
                            griglia.Item(row, 17).CellValue = Ambiente.Radiatori.Item(i).PotenzaRadiatore 'potenza in watt
                            ' The UNI 10200 type code is written only for radiators using the
                            ' dimensional method, and it is stored as its integer value. That
                            ' number matches the "n = description" lines listed at the end of the
                            ' sheet. Radiators using any other method show "-".
                            If Ambiente.Radiatori.Item(i).MetodoCalcolo = Radiatore.E_TIPO_CALCOLO.METODODIMENSIONALE Then
                                griglia.Item(row, 18).CellValue = CInt(Ambiente.Radiatori.Item(i).TipologiaUNI10200)
                            Else
                                griglia.Item(row, 18).CellValue = "-" 'tipologia secondo uni 10200
                            End If

                            griglia.Item(row, 19).CellValue = Ambiente.Radiatori.Item(i).C 'coefficiente caratteristico
                            griglia.Item(row, 20).CellValue = Ambiente.Radiatori.Item(i).Ripartitore.Kc 'kc coefficiente di emissione per effetto termometrico
                            ' Column 20 is written first with Kc and then with Kq, so after this
                            ' line the cell holds the value from Kq.
                            griglia.Item(row, 20).CellValue = Ambiente.Radiatori.Item(i).Ripartitore.Kq 'kq coefficiente di emissione per cui effetto ripartitore di calore
                            griglia.Item(row, 21).CellValue = Ambiente.Radiatori.Item(i).valvola.LunghezzaTubo 'lunghezza tubo
                            griglia.Item(row, 22).CellValue = Ambiente.Radiatori.Item(i).Detentore.LunghezzaTubo 'lunghezza tubo

                            ' Same column typing as for rooms without radiators, so both kinds of
                            ' row can be sorted or read back in the same way.
                            griglia.Item(row, 1).CellValueType = GetType(String)
                            griglia.Item(row, 2).CellValueType = GetType(String)
                            griglia.Item(row, 3).CellValueType = GetType(String)
                            griglia.Item(row, 4).CellValueType = GetType(String)
                            griglia.Item(row, 5).CellValueType = GetType(String)
                            griglia.Item(row, 6).CellValueType = GetType(String)
                            griglia.Item(row, 7).CellValueType = GetType(String)
                            griglia.Item(row, 8).CellValueType = GetType(String)
                            griglia.Item(row, 9).CellValueType = GetType(String)
                            griglia.Item(row, 10).CellValueType = GetType(String)
                            griglia.Item(row, 11).CellValueType = GetType(String)
                            griglia.Item(row, 12).CellValueType = GetType(String)
                            griglia.Item(row, 18).CellValueType = GetType(String)

                            griglia.Item(row, 13).CellValueType = GetType(Double)
                            griglia.Item(row, 14).CellValueType = GetType(Double)
                            griglia.Item(row, 15).CellValueType = GetType(Double)
                            griglia.Item(row, 16).CellValueType = GetType(Double)
                            griglia.Item(row, 17).CellValueType = GetType(Double)
                            griglia.Item(row, 19).CellValueType = GetType(Double)
                            griglia.Item(row, 20).CellValueType = GetType(Double)
                            griglia.Item(row, 20).CellValueType = GetType(Double)
                            griglia.Item(row, 21).CellValueType = GetType(Double)
                            griglia.Item(row, 22).CellValueType = GetType(Double)

                        Next
                    End If
                Next
            Next
        Next

        ' Room is reserved below the last data row for the legend. Adding three to row leaves two
        ' blank rows between the data and the legend title. For example, if the last data row is
        ' 5, the title goes to row 8 and the first column explanation to row 9.
        griglia.RowCount += 25
        row += 3
        griglia.Item(row, 1).Text = My.Resources.Legenda_delle_colonne
        row += 1
        ' Each legend row pairs a column's title, in column 1, with its explanation, in column 2.
        ' The entries follow the order of the title row, except that the type column is explained
        ' last, just above the list of type codes.
        griglia.Item(row, 1).Text = My.Resources.EDIFICIO0
        griglia.Item(row, 2).Text = My.Resources.Nome_dell_edificio
        row += 1
        griglia.Item(row, 1).Text = My.Resources.UNITÀ_IMMOBILIARE0
        griglia.Item(row, 2).Text = My.Resources.Nome_dell_appartamento
        row += 1
        griglia.Item(row, 1).Text = My.Resources.LOCALI_USO_COMUNE
        griglia.Item(row, 2).Text = My.Resources.Nome_del_locale_ad_uso_comune
        row += 1
        griglia.Item(row, 1).Text = My.Resources.NOME0
        griglia.Item(row, 2).Text = My.Resources.Nome_dell_inquilino
        row += 1
        griglia.Item(row, 1).Text = My.Resources.COGNOME0
        griglia.Item(row, 2).Text = My.Resources.Cognome_dell_inquilino
        row += 1
        griglia.Item(row, 1).Text = My.Resources.MILLESIMI0
        griglia.Item(row, 2).Text = My.Resources.Millesimi_dell_appartamento
        row += 1
        griglia.Item(row, 1).Text = My.Resources.PIANO0
        griglia.Item(row, 2).Text = My.Resources.Numero_del_piano
        row += 1
        griglia.Item(row, 1).Text = My.Resources.INTERNO0
        griglia.Item(row, 2).Text = My.Resources.Numero_dell_interno
        row += 1
        griglia.Item(row, 1).Text = My.Resources.SCALA0
        griglia.Item(row, 2).Text = My.Resources.Numero_della_scala
        row += 1
        griglia.Item(row, 1).Text = My.Resources.LOCALE0
        griglia.Item(row, 2).Text = My.Resources.Nome_del_locale
        row += 1
        griglia.Item(row, 1).Text = My.Resources.RADIATORE0
        griglia.Item(row, 2).Text = My.Resources.Codice_del_radiatore_non_sono_
        row += 1
        griglia.Item(row, 1).Text = My.Resources.RIPARTITORE0
        griglia.Item(row, 2).Text = My.Resources.Codice_a_8_caratteri_del_ripar
        row += 1
        ' As in the title row, titles carrying a unit are literal strings and the other titles
        ' come from resources.
        griglia.Item(row, 1).Text = "L (m)"
        griglia.Item(row, 2).Text = My.Resources.Larghezza_in_metri_del_radiato
        row += 1
        griglia.Item(row, 1).Text = "H (m)"
        griglia.Item(row, 2).Text = My.Resources.Altezza_in_metri_del_radiatore
        row += 1
        griglia.Item(row, 1).Text = "P (m)"
        griglia.Item(row, 2).Text = My.Resources.Profondità_in_metri_del_radiat
        row += 1
        griglia.Item(row, 1).Text = My.Resources.N_ELEMENTI0
        griglia.Item(row, 2).Text = My.Resources.Numero_di_elementi_del_radiato
        row += 1
        griglia.Item(row, 1).Text = My.Resources.POTENZA_W0
        griglia.Item(row, 2).Text = My.Resources.Potenza_in_Watt_del_radiatore
        row += 1
        griglia.Item(row, 1).Text = "C (W/m3)"
        griglia.Item(row, 2).Text = My.Resources.Coefficiente_caratteristico_C
        row += 1
        griglia.Item(row, 1).Text = "Kc"
        griglia.Item(row, 2).Text = My.Resources.Coefficiente_di_emissione_term
        row += 1
        griglia.Item(row, 1).Text = "Kq"
        griglia.Item(row, 2).Text = My.Resources.Coefficiente_di_accoppiamento_
        row += 1
        griglia.Item(row, 1).Text = "Tbin (mm)"
        griglia.Item(row, 2).Text = My.Resources.Lunghezza_del_tubo_in_ingresso
        row += 1
        griglia.Item(row, 1).Text = "Tbout (mm)"
        griglia.Item(row, 2).Text = My.Resources.Lunghezza_del_tubo_in_uscita
        row += 1
        ' The type entry comes last so that its explanation sits directly above the numbered list
        ' of type codes that follows.
        griglia.Item(row, 1).Text = My.Resources.TIPOLOGIA_102000
        griglia.Item(row, 2).Text = My.Resources.Tipologia_di_radiatore_secondo


        ' Further rows are added for the list of type codes. Each enum member takes one row in
        ' column 2, and row moves forward once per member.
        row += 1
        griglia.RowCount += 20
        ' The code list follows the edition chosen by Normativa. UNI_10200_2015 uses the 2015
        ' enum, and any other value uses the 2018 enum. The codes written in column 18 above
        ' always come from TipologiaUNI10200, whichever edition is selected.
        If Normativa = E_NORMATIVA.UNI_10200_2015 Then
            For Each value As Radiatore.E_TIPO_CORPO_SCALDANTE_10200 In [Enum].GetValues(GetType(Radiatore.E_TIPO_CORPO_SCALDANTE_10200))
                ' In Visual Basic, joining an enum value with a string gives its underlying
                ' number, so each line reads like "3 = description". This is the same integer that
                ' CInt writes into column 18.
                testo = value & " = " & value.GetEnumDescription
                griglia.Item(row, 2).Text = testo
                row += 1
            Next
        Else
            For Each value As Radiatore.E_TIPO_CORPO_SCALDANTE_10200_2018 In [Enum].GetValues(GetType(Radiatore.E_TIPO_CORPO_SCALDANTE_10200_2018))
                testo = value & " = " & value.GetEnumDescription
                griglia.Item(row, 2).Text = testo
                row += 1
            Next
        End If


        ' The grid's own row and column headers are hidden, so row 1 and column 1 hold the first
        ' visible content.
        griglia.Properties.RowHeaders = False
        griglia.Properties.ColHeaders = False

        ' Widths are fitted only after the data, the legend and the code list are all written. As
        ' a result, the long explanation texts in column 2 also take part in sizing that column.
        For i = 1 To griglia.ColCount
            griglia.ColStyles(i).AutoSize = True
        Next

    End Sub

End Class
End Namespace
