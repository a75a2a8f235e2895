' Maintenance routines for the GridDispersioni table. They extract structure rows into
' clElementoComboOpaca items, delete rows by zone, by zone and locale, or by direction name, and
' set a structure's NomeZNR from the insertion combo. They also copy one grid row into a DataRow
' for saving and rewrite the direction column from each row's structure. Rows are numbered from 1;
' column 16 holds the structure type, and other fields sit at fixed column numbers or fld_
' constants. The deletion routines pair grid rows with rigaTab(row).gruppo as rows shift up after
' each removal, and every method runs under On Error Resume Next, so a failing statement is
' skipped and the routine carries on.
Imports System.Timers
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Archivi
Imports TERMOLOG.IG
Imports TERMOLOG.Strumenti
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Tools
Imports System.Drawing.Text
Imports TERMOLOG.Computi


Partial Public Class ctrDispersioni
    Inherits System.Windows.Forms.UserControl

    'inserisco per comodità

    Private Function EstraiListaOpache() As List(Of clElementoComboOpaca)
        ' Builds one clElementoComboOpaca for each grid row whose column 16 type is 1, 5 or 7.
        ' Rows are read from 1 downward, and the scan stops at the first row whose column 16 is
        ' empty, so rows after a gap are never listed. If a conversion fails, that property stays
        ' unset, but the item is still added.
        On Error Resume Next
        Dim lista As New List(Of clElementoComboOpaca)

        Dim elemento As clElementoComboOpaca

        Dim nrighe As Integer
        'scorro le righe selezionando solo quelle che hanno strutture

        Dim tipoStruttura As Integer
        nrighe = Me.GridDispersioni.RowCount

        For i = 1 To nrighe

            If Convert.ToString(GridDispersioni.Item(i, 16).CellValue) = "" Then
                ' Esci dal ciclo se incontri una riga senza dispersione
                Exit For
            Else
                tipoStruttura = Convert.ToInt32(GridDispersioni.Item(i, 16).CellValue)
                If tipoStruttura = 1 Or tipoStruttura = 5 Or tipoStruttura = 7 Then
                    elemento = New clElementoComboOpaca
                    elemento.Codice = GridDispersioni.Item(i, 1).Text
                    elemento.Text = GridDispersioni.Item(i, 2).Text
                    ' SupLungh is text: 1234.5 becomes "1,234.50", with separators following the
                    ' current culture.
                    elemento.SupLungh = Format(GridDispersioni.Item(i, 7).CellValue, "#,##0.00")
                    elemento.Orientamento = GridDispersioni.Item(i, 5).Text
                    elemento.DisperdeVerso = GridDispersioni.Item(i, 4).Text
                    elemento.U = CDbl(GridDispersioni.Item(i, fld_idStruttura).CellValue)
                    ' riga stores the grid row number, so the item points back to its row only
                    ' until rows are inserted or removed.
                    elemento.riga = i
                    ' IDzona is read from the fld_boolSonda column, the same cell SalvaRigaPerRiga
                    ' saves as idzona.
                    elemento.IDzona = CInt(GridDispersioni.Item(i, fld_boolSonda).CellValue)
                    elemento.IDlocale = CInt(GridDispersioni.Item(i, 32).CellValue)

                    lista.Add(elemento)
                    elemento = Nothing
                End If
            End If
        Next

        Return lista
    End Function

    Public Sub EliminaZona(ByVal idZona As Integer)
        ' Removes every row whose rigaTab group has zone idZona. RigaSkip is the row under test.
        ' After a removal the next row slides into the same index, so RigaSkip advances only when
        ' the row is kept. The loop count is fixed at the starting RowCount, so there is one pass
        ' per original row.
        On Error Resume Next
        ' BeginUpdate and EndUpdate batch the removals into one repaint. On Error Resume Next lets
        ' EndUpdate run even after a failure.
        GridDispersioni.BeginUpdate()
        Dim RigaSkip As Integer = 1

        Dim NumZona As Integer
        For i = 1 To GridDispersioni.RowCount
            If rigaTab(RigaSkip).gruppo.idZona = idZona Then
                ' RemoveRange(RigaSkip, RigaSkip) removes the single row at RigaSkip.
                GridDispersioni.Rows.RemoveRange(RigaSkip, RigaSkip)

            Else
                RigaSkip = RigaSkip + 1

            End If
            NumZona = rigaTab(RigaSkip).gruppo.idZona

        Next i
        GridDispersioni.EndUpdate()

    End Sub

    Public Sub EliminaZonaNon_ContemplaVERSO(ByVal idZona As Integer, Optional nomezonaNON As String = "")
        ' Uses the same row walk as EliminaZona, with two deletion rules.
        On Error Resume Next
        GridDispersioni.BeginUpdate()
        Dim RigaSkip As Integer = 1

        Dim NumZona As Integer
        For i = 1 To GridDispersioni.RowCount
            ' Matches only negative group zones equal to minus the absolute value of idZona. For
            ' example, idZona 3 or -3 removes rows whose group zone is -3, and idZona 0 removes
            ' nothing by this rule.
            If rigaTab(RigaSkip).gruppo.idZona = 0 - (Math.Abs(idZona)) And rigaTab(RigaSkip).gruppo.idZona < 0 Then
                GridDispersioni.Rows.RemoveRange(RigaSkip, RigaSkip)
            ElseIf nomezonaNON <> "" And GridDispersioni.Item(RigaSkip, 4).Text.ToUpper = nomezonaNON.ToUpper Then

                ' When nomezonaNON is given, a row whose column 4 text equals it ignoring case is
                ' deleted through the normal path: its cell is activated, the whole dispersion is
                ' selected, and EliminaDispersione(True) removes it. RigaSkip is not advanced, so
                ' the row that moves up is tested next.
                GridDispersioni.CurrentCell.Activate(RigaSkip, 1)
                TabellaDispersioni_AbilitaDisabilitaPulsantiInAlto_e_SelezionaDispersioneIntera(RigaSkip)
                EliminaDispersione(True)
            Else
                RigaSkip = RigaSkip + 1
            End If
            NumZona = rigaTab(RigaSkip).gruppo.idZona

        Next i
        GridDispersioni.EndUpdate()

    End Sub

    Public Sub EliminaZonaLocale(ByVal idZona As Integer, ByVal idLocale As Integer)
        ' Removes a row only when both the zone and the locale of its rigaTab group match. A row
        ' with the right zone but another locale is kept.
        On Error Resume Next
        GridDispersioni.BeginUpdate()
        Dim RigaSkip As Integer = 1

        Dim NumZona As Integer
        For i = 1 To GridDispersioni.RowCount
            If rigaTab(RigaSkip).gruppo.idZona = idZona And rigaTab(RigaSkip).gruppo.idLocale = idLocale Then
                GridDispersioni.Rows.RemoveRange(RigaSkip, RigaSkip)
            Else
                RigaSkip = RigaSkip + 1
            End If
            NumZona = rigaTab(RigaSkip).gruppo.idZona

        Next i
        GridDispersioni.EndUpdate()

    End Sub

    Public Sub SettaVersoDispersione(ByVal struttura As ElementiGrafici.Struttura)
        ' Sets struttura.NomeZNR from the direction code shown in the insertion combo.
        On Error Resume Next
        Dim versoCorr As String
        versoCorr = ""
        ' The code is the text after the last "[" in the combo: "Parete [Vs Est]" gives "Vs Est"
        ' once the brackets are stripped. With no "[", InStrRev returns 0 and Mid raises an error.
        ' The assignment is then skipped, versoCorr stays empty, no case matches, and NomeZNR is
        ' left unchanged.
        versoCorr = Mid(Ig1.cmbStrutturaInInserimento.Text, InStrRev(Ig1.cmbStrutturaInInserimento.Text, "["))
        versoCorr = Replace(versoCorr, "[", "")
        versoCorr = Replace(versoCorr, "]", "")
        ' Both sides are lower-cased, so matching ignores case.
        Select Case versoCorr.ToLower
            Case ("Vs Est").ToLower
                struttura.NomeZNR = "Verso ESTERNO"
            Case ("Vs Ter").ToLower
                struttura.NomeZNR = "Verso TERRENO"
            Case ("Vs ZNR").ToLower
                ' Takes the first gb_ZoneNon entry, from 1 to gb_numZoneNon, whose TipoZNR is 0 or
                ' 1. If none qualifies, NomeZNR keeps its previous value.
                For i As Int16 = 1 To progettoCorrente.IstanzaProprieta.gb_numZoneNon
                    With progettoCorrente.IstanzaProprieta.gb_ZoneNon(i)
                        If .TipoZNR = 0 Or .TipoZNR = 1 Then
                            struttura.NomeZNR = progettoCorrente.IstanzaProprieta.gb_ZoneNon(i).Nome
                            Exit For
                        End If
                    End With
                Next
            Case ("Vs Ed Conf").ToLower
                ' Same search, but for the first entry with TipoZNR 2.
                For i As Int16 = 1 To progettoCorrente.IstanzaProprieta.gb_numZoneNon
                    With progettoCorrente.IstanzaProprieta.gb_ZoneNon(i)
                        If .TipoZNR = 2 Then
                            struttura.NomeZNR = progettoCorrente.IstanzaProprieta.gb_ZoneNon(i).Nome
                            Exit For
                        End If
                    End With
                Next
            ' "ZNR Vs Est" gives the same name as "Vs Est".
            Case ("ZNR Vs Est").ToLower
                '06/10/2016 IFC
                struttura.NomeZNR = "Verso ESTERNO"
            Case ("Vs interno").ToLower
                ''''''11/10/2019'''
                struttura.NomeZNR = "Verso INTERNO"
        End Select

    End Sub

    Private Sub SalvaRigaPerRiga(_dataRow_ As System.Data.DataRow, ByVal i As Integer)
        ' Fills a DataRow from grid row i, with Crono holding the row number. Several fields read
        ' fld_ columns of a different name: k from fld_idStruttura, idStruttura from
        ' fld_NElementi, GUIDGrafica from fld_Altezza1. Keep these pairs as written. A failing
        ' assignment is skipped and leaves that field at the DataRow's earlier value.
        On Error Resume Next
        _dataRow_.Item("Crono") = i

        Dim Curr As clProprietaProgetto = progettoCorrente.IstanzaProprieta
        Dim tsCorr As Integer = CInt(GridDispersioni.Item(i, 16).CellValue)
        Dim IDstrutt As Integer = CInt(GridDispersioni.Item(i, fld_NElementi).CellValue)
        Dim Esiste As Boolean = False
        Dim StruttSalv As clProprietaProgetto.STRUTTURA_STRUTTURE
        ' Looks up the structure by type (column 16) and id. Nome is written only when a structure
        ' is returned.
        StruttSalv = Curr.RecuperaStruttura(tsCorr, IDstrutt, Esiste)
        If Not StruttSalv Is Nothing Then
            _dataRow_.Item("Nome") = StruttSalv.Nome
        End If
        StruttSalv = Nothing
        _dataRow_.Item("Area") = GridDispersioni.Item(i, 7).CellValue
        If IsNumeric(GridDispersioni.Item(i, 8).CellValue) Then
            _dataRow_.Item("AreaDetratta") = GridDispersioni.Item(i, 8).CellValue
        End If
        _dataRow_.Item("AreaNetta") = GridDispersioni.Item(i, 9).CellValue
        ' For type 4, AreaNetta is replaced by the gross area from column 7.
        If GridDispersioni.Item(i, 16).CellValue = 4 Then _dataRow_.Item("AreaNetta") = GridDispersioni.Item(i, 7).CellValue
        _dataRow_.Item("k") = GridDispersioni.Item(i, fld_idStruttura).CellValue
        _dataRow_.Item("tipostru") = GridDispersioni.Item(i, 16).CellValue
        _dataRow_.Item("idStruttura") = GridDispersioni.Item(i, fld_NElementi).CellValue
        If Convert.ToBoolean(GridDispersioni.Item(i, 15).CellValue) Then
            ' Tipo is 3 when column 15 converts to True, otherwise 2.
            _dataRow_.Item("Tipo") = 3
        Else
            _dataRow_.Item("Tipo") = 2
        End If

        ' An empty orientation is stored as "-".
        _dataRow_.Item("Direzione") = IIf(GridDispersioni.Item(i, 5).Text = "", "-", GridDispersioni.Item(i, 5).Text)
        _dataRow_.Item("GUIDApporti") = GridDispersioni.Item(i, fld_Base).Text ' 29/7/2011
        _dataRow_.Item("apportosolare") = CBool(GridDispersioni.Item(i, fld_GUIDApporti).CellValue)

        _dataRow_.Item("schermo") = CInt(GridDispersioni.Item(i, fld_GUIDGrafica).CellValue)

        ''''17/10/2017

        _dataRow_.Item("verso") = Strings.Left(GridDispersioni.Item(i, 4).Text, 50)
        _dataRow_.Item("gruppo") = GridDispersioni.Item(i, fld_schermo).Text
        _dataRow_.Item("GUIDGrafica") = GridDispersioni.Item(i, fld_Altezza1).Text


        '''''''''''''''''''11/01/2018'''''''''''''''''''''''''''
        _dataRow_.Item("idzona") = System.Math.Abs(CDbl(GridDispersioni.Item(i, fld_boolSonda).CellValue))

        ' The idzona written above is an absolute value, so a row carrying zone -3 (the form
        ' EliminaZonaNon_ContemplaVERSO looks for) is stored as 3.
        _dataRow_.Item("idlocale") = GridDispersioni.Item(i, 32).CellValue

        ''''''''''02/04/2024
        _dataRow_.Item("GUIDUIEI") = ""
        ' GUIDUIEI stays empty unless the row has idlocale > 0 and DizionarioZoneUI holds an entry
        ' for its zone.
        If _dataRow_.Item("idlocale") > 0 Then
            If progettoCorrente.IstanzaProprieta.DizionarioZoneUI.ContainsKey(CInt(_dataRow_.Item("idzona"))) Then
                _dataRow_.Item("GUIDUIEI") = progettoCorrente.IstanzaProprieta.DizionarioZoneUI.Item(CInt(_dataRow_.Item("idzona")))
            End If
        End If

        _dataRow_.Item("Spenta") = 0


        ' Empty fld_AreaSingola and fld_crono cells are set to "0" in the grid itself before being
        ' copied, so saving also changes the grid.
        If GridDispersioni.Item(i, fld_AreaSingola).Text = "" Then GridDispersioni.Item(i, fld_AreaSingola).CellValue = "0"
        If (GridDispersioni.Item(i, fld_crono).Text = "") Then GridDispersioni.Item(i, fld_crono).CellValue = "0"
        _dataRow_.Item("MaggPonteTermico11300") = GridDispersioni.Item(i, fld_AreaSingola).CellValue
        _dataRow_.Item("indexMaggPonteTermico11300") = GridDispersioni.Item(i, fld_crono).CellValue

        '''''''''''''''''gamma

        If GridDispersioni.Item(i, fld_gamma).Text = "" Or GridDispersioni.Item(i, fld_gamma).Text = "0" Then
            ' An empty or "0" fld_gamma cell is set to 1 in the grid, so such a row saves
            ' NElementi = 1.
            GridDispersioni.Item(i, fld_gamma).CellValue = 1 'INSERIMENTO COERENZIALE AUTOMATICO DI 1 come fattore anche se vuoto (30/10/2018)
        End If
        _dataRow_.Item("NElementi") = CInt(GridDispersioni.Item(i, fld_gamma).CellValue)

        If GridDispersioni.Item(i, 33).Text <> "" Then
            ' NonSostituibile defaults to False when column 33 is empty.
            _dataRow_.Item("NonSostituibile") = CBool(GridDispersioni.Item(i, 33).CellValue)
        Else
            _dataRow_.Item("NonSostituibile") = False
        End If
        _dataRow_.Item("nota") = GridDispersioni.Item(i, 12).Text
        _dataRow_.Item("Codice") = GridDispersioni.Item(i, 1).Text
        _dataRow_.Item("FattoreEsposizione") = GridDispersioni.Item(i, 6).CellValue

        ' Altezza1, Altezza2 and Base are written only from numeric cells; otherwise they keep
        ' what the DataRow already had.
        If IsNumeric(GridDispersioni.Item(i, fld_codice).Text) Then _dataRow_.Item("Altezza1") = GridDispersioni.Item(i, fld_codice).CellValue
        If IsNumeric(GridDispersioni.Item(i, fld_FattoreEsposizione).Text) Then _dataRow_.Item("Altezza2") = GridDispersioni.Item(i, fld_FattoreEsposizione).CellValue
        If IsNumeric(GridDispersioni.Item(i, fld_AreaDetratta).Text) Then _dataRow_.Item("Base") = GridDispersioni.Item(i, fld_AreaDetratta).CellValue

        ' AreaSingolaNetta first copies AreaSingola, then column 38 overrides it when that cell is
        ' numeric.
        If IsNumeric(GridDispersioni.Item(i, fld_areaNetta).Text) Then
            _dataRow_.Item("AreaSingola") = GridDispersioni.Item(i, fld_areaNetta).CellValue
            _dataRow_.Item("AreaSingolaNetta") = _dataRow_.Item("AreaSingola")
        End If
        If IsNumeric(GridDispersioni.Item(i, 38).Text) Then _dataRow_.Item("AreaSingolaNetta") = GridDispersioni.Item(i, 38).CellValue
        If IsNumeric(GridDispersioni.Item(i, 39).Text) Then _dataRow_.Item("Altezza1Netta") = GridDispersioni.Item(i, 39).CellValue
        If IsNumeric(GridDispersioni.Item(i, 40).Text) Then _dataRow_.Item("Altezza2Netta") = GridDispersioni.Item(i, 40).CellValue
        If IsNumeric(GridDispersioni.Item(i, 41).Text) Then _dataRow_.Item("BaseNetta") = GridDispersioni.Item(i, 41).CellValue


        _dataRow_.Item("gamma") = GridDispersioni.Item(i, 34).CellValue
        _dataRow_.Item("beta") = GridDispersioni.Item(i, 35).CellValue

        _dataRow_.Item("boolSpecificaGamma") = CBool(GridDispersioni.Item(i, 36).CellValue)


        _dataRow_.Item("sonda") = CBool(GridDispersioni.Item(i, 42).CellValue)

        ' GUIDDispersione is read from column nColonneTotali.
        _dataRow_.Item("GUIDDispersione") = GridDispersioni.Item(i, nColonneTotali).Text
        ' The remaining geometric and graphic fields are reset to 0, and Sostituita to False, on
        ' every save.
        _dataRow_.Item("idgrafico") = 0
        _dataRow_.Item("Sostituita") = False
        _dataRow_.Item("IDSostituzione") = 0
        _dataRow_.Item("oldColore") = 0
        _dataRow_.Item("xbari") = 0
        _dataRow_.Item("ybari") = 0
        _dataRow_.Item("zbari") = 0
        _dataRow_.Item("vx") = 0
        _dataRow_.Item("vy") = 0
        _dataRow_.Item("hk") = 0
        _dataRow_.Item("livello") = 0
        _dataRow_.Item("Riflettanza") = 0
        _dataRow_.Item("Sm") = 0
        _dataRow_.Item("T") = 0
        _dataRow_.Item("Avetro") = 0
        _dataRow_.Item("epsilon") = 0
        _dataRow_.Item("psi") = 0
        _dataRow_.Item("fldm") = 0
        _dataRow_.Item("oldarea") = 0

    End Sub

    Public Sub TabellaDispersioni_aggiornaVersiTabellare()
        ' Rewrites direction column 4 for each row whose fld_Altezza1 cell (the one saved as
        ' GUIDGrafica) is empty. The new value comes from the versoAbbr of the structure whose id
        ' matches the row's fld_NElementi cell.
        On Error Resume Next

        ' The grid is hidden and kept in update mode for the whole pass, then shown again. On
        ' Error Resume Next lets the last line run even after failures.
        GridDispersioni.Visible = False

        Me.GridDispersioni.BeginUpdate()
        Dim idStrutturaCorr As Integer
        For i As Integer = 1 To GridDispersioni.RowCount
            If GridDispersioni.Item(i, fld_Altezza1).Text = "" Then
                Dim tipoDispe As Integer = 0
                ' An empty type cell counts as 0. Rows of type 0, -1500, -1501 and -1600 are
                ' skipped.
                tipoDispe = CInt(IIf(GridDispersioni.Item(i, 16).Text <> "", GridDispersioni.Item(i, 16).CellValue, 0))
                If tipoDispe <> -1500 And tipoDispe <> -1501 And tipoDispe <> -1600 And tipoDispe <> 0 Then
                    idStrutturaCorr = CInt(GridDispersioni.Item(i, fld_NElementi).CellValue)
                    ' Linear search over gb_Strutture from 1 to gb_numStrutture; a row whose id
                    ' matches no structure is left untouched.
                    For kk As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numStrutture
                        If progettoCorrente.IstanzaProprieta.gb_Strutture(kk).id = idStrutturaCorr Then
                            ' Uses the same codes as SettaVersoDispersione but writes table labels
                            ' such as "Esterno". An unknown code leaves column 4 as it was, though
                            ' the refresh calls below still run.
                            Select Case progettoCorrente.IstanzaProprieta.gb_Strutture(kk).versoAbbr.ToLower
                                Case ("Vs Est").ToLower
                                    GridDispersioni.Item(i, 4).Text = "Esterno"
                                Case ("Vs Ter").ToLower
                                    GridDispersioni.Item(i, 4).Text = "Terreno"
                                    ' For ground-facing rows, a fld_boolSpecificaGamma value of -1
                                    ' is reset to 0.
                                    If GridDispersioni.Item(i, fld_boolSpecificaGamma).CellValue = -1 Then GridDispersioni.Item(i, fld_boolSpecificaGamma).CellValue = 0 ' 13/12/2014
                                Case ("Vs ZNR").ToLower
                                    For j As Int16 = 1 To progettoCorrente.IstanzaProprieta.gb_numZoneNon
                                        With progettoCorrente.IstanzaProprieta.gb_ZoneNon(j)
                                            If .TipoZNR = 0 Or .TipoZNR = 1 Then
                                                GridDispersioni.Item(i, 4).Text = progettoCorrente.IstanzaProprieta.gb_ZoneNon(j).Nome
                                                Exit For
                                            End If
                                        End With
                                    Next
                                Case ("Vs Ed Conf").ToLower
                                    For j As Int16 = 1 To progettoCorrente.IstanzaProprieta.gb_numZoneNon
                                        With progettoCorrente.IstanzaProprieta.gb_ZoneNon(j)
                                            If .TipoZNR = 2 Then
                                                GridDispersioni.Item(i, 4).Text = progettoCorrente.IstanzaProprieta.gb_ZoneNon(j).Nome
                                                Exit For
                                            End If
                                        End With
                                    Next
                                Case ("ZNR Vs Est").ToLower
                                    '06/10/2016 IFC
                                    GridDispersioni.Item(i, 4).Text = "Esterno"
                                Case ("Vs interno").ToLower
                                    ''''''11/10/2019'''
                                    GridDispersioni.Item(i, 4).Text = "Locale interno alla zona"
                            End Select
                            ' Icons, the type column, selection and areas are refreshed for the
                            ' row, and Exit For stops at the first matching structure.
                            TabellaDispersioni_AggiornaIcone(GridDispersioni, i)
                            'Mostro la tipologia
                            TabellaDispersioni_ScriviColonnaTipologia(GridDispersioni, i)
                            TabellaDispersioni_AbilitaDisabilitaPulsantiInAlto_e_SelezionaDispersioneIntera(i)
                            Me.TabellaDispersioni_SistemaAreeEDetrazioni(GridDispersioni, i)
                            Exit For

                        End If

                    Next kk
                End If
            End If
        Next
        Me.GridDispersioni.EndUpdate()
        GridDispersioni.Visible = True
    End Sub

End Class
