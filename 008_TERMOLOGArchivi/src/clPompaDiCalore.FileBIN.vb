' Supplies a heat pump's nominal efficiency, nominal power and auxiliary electric power, and keeps
' a per-bin CSV file in a temporary folder. IniziaFileBIN creates that file with only a header
' row. PushFileBIN and PopFileBIN save and restore a ".tmp" copy of it. The LeggiFileBIN readers
' turn its rows into one 12x11 matrix per T value, indexed by month and by the Colonne_BIN or
' Colonne_BIN_Cened columns. Pn and SetPn use the same flag order, so a value written by SetPn is
' the one Pn returns while Serve_C and LOMBARDIA_boolPompaSemplificata stay unchanged.
Imports System.ComponentModel
Imports System.IO
Imports System.Web.UI
Imports clipper_library.clipper
Imports TERMOLOG.Archivi.clGeneratoreBase_CSV
Imports TERMOLOG.Archivi.clGeneratoreBase_XML
Imports TERMOLOG.Archivi.clPompaDiCalore.E_ScopoPompa
Imports TERMOLOG.Archivi.clStampante
Imports TERMOLOG.Archivi.Costanti
Imports TERMOLOG.Archivi.clTabelleDB.Riferimento_norma
Imports TERMOLOG.WordProcessor
Imports RensaTra.Excel
Imports methods


Partial Public Class clPompaDiCalore
    Inherits clGeneratoreBase_XML

    ''' <summary>
    ''' With a cooling nominal power, returns the first RAFF_EER entry. Otherwise it scans the
    ''' PUtile grid over every TFredda × TCalda pair and returns the CopGue value at the largest
    ''' output.
    ''' </summary>
    Public Overrides Function Eta100() As Double
        ' Under On Error Resume Next, a failing statement is skipped, so the function can fall
        ' through and return its default 0.
        On Error Resume Next
        If RAFF_PotNom > 0 Then
            Return RAFF_EER(0)
        Else
            Dim MaxQ As Double = 0
            Dim iMax As Integer, jMax As Integer
            For i As Integer = 0 To TFredda.Count - 1
                For j As Integer = 0 To TCalda.Count - 1
                    ' The comparison is strict, so the first cell holding the maximum is kept.
                    ' Example: PUtile {3,5;7,4} gives a maximum of 7 at (1,0), so CopGue(1,0) is
                    ' returned. If no cell is above 0, the indices stay 0 and CopGue(0,0) is
                    ' returned.
                    If PUtile(i, j) > MaxQ Then
                        MaxQ = PUtile(i, j)
                        iMax = i
                        jMax = j
                    End If
                Next
            Next
            Return CopGue(iMax, jMax)
        End If
    End Function

    ''' <summary>
    ''' Only service W uses AusiliariElettrici_W. Plain heating under the simplified Lombardia model
    ''' uses LOMBARDIA_PotenzaElettrica, and every other listed service uses AusiliariElettrici_H_C.
    ''' A Servizio value not listed leaves the default 0.
    ''' </summary>
    Public Overrides Function PotenzaAusiliariElettrici() As Double
        On Error Resume Next
        Select Case Servizio
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                If LOMBARDIA_boolPompaSemplificata Then
                    PotenzaAusiliariElettrici = LOMBARDIA_PotenzaElettrica
                Else
                    PotenzaAusiliariElettrici = AusiliariElettrici_H_C
                End If


            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW
                PotenzaAusiliariElettrici = AusiliariElettrici_H_C
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                PotenzaAusiliariElettrici = AusiliariElettrici_W
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                PotenzaAusiliariElettrici = AusiliariElettrici_H_C
        End Select
    End Function

    ''' <summary>
    ''' Cooling wins over the simplified model, and the simplified model wins over PUtileNominale.
    ''' Both optional parameters are ignored.
    ''' </summary>
    Public Overrides Function Pn(Optional PnMINIMO As Boolean = False,
                                 Optional PNdigenRISCperCOMB_AUT As Boolean = False) As Double
        On Error Resume Next
        If Serve_C Then
            Return RAFF_PotNom
        Else
            If LOMBARDIA_boolPompaSemplificata Then
                Return LOMBARDIA_Pn
            Else
                Return PUtileNominale
            End If
        End If
    End Function


    ''' <summary>
    ''' Starts from 0, so a grid with only negative values still returns 0, and so does a missing
    ''' grid.
    ''' </summary>
    Function PnMAX() As Double
        If PUtile Is Nothing Then Return 0
        Dim V As Double = 0
        For Each v1 As Double In PUtile
            V = Math.Max(V, v1)
        Next
        Return V
    End Function

    ''' <summary>
    ''' Mirrors the branch order of Pn, so the value lands in the same field Pn reads.
    ''' </summary>
    Public Overrides Sub SetPn(potenza As Double,
                               Optional PnMINIMO As Boolean = False,
                               Optional PNdigenRISCperCASI_ConPRIORITAacs As Boolean = False)

        If Serve_C Then
            RAFF_PotNom = potenza
        Else
            If LOMBARDIA_boolPompaSemplificata Then
                LOMBARDIA_Pn = potenza
            Else
                PUtileNominale = potenza
            End If
        End If

    End Sub


    ''' <summary>
    ''' Column indexes for the second dimension of the matrices built by LeggiFileBIN. The values 0
    ''' to 10 fill exactly the 11 columns of New Double(11, 10).
    ''' </summary>
    Public Enum Colonne_BIN
        tbin = 0
        θc = 1
        θh = 2
        ηhx = 3
        cop_gue = 4
        coppl = 5
        FC = 6
        Qout = 7 ' Meglio non togliere (visualizzazione) => viene ricalcolato
        Qin = 8 ' Meglio non togliere (visualizzazione) => viene ricalcolato
        Qaux = 9 ' Meglio non togliere (visualizzazione) => viene ricalcolato
        Qint = 10 ' Meglio non togliere (visualizzazione) => viene ricalcolato
    End Enum

    ''' <summary>
    ''' Shares indexes 0 to 4 with Colonne_BIN, so the Cened reader can write those columns through
    ''' either enum. Indexes 5 to 10 are split into heating and hot-water values.
    ''' </summary>
    Public Enum Colonne_BIN_Cened
        tbin = 0
        θc = 1
        θh = 2
        ηhx = 3
        cop_gue = 4
        Qout_h = 5
        Qout_w = 6
        FC_h = 7
        FC_w = 8
        Coppl_h = 9
        Coppl_w = 10
    End Enum

    ''' <summary>
    ''' Deletes an old snapshot first because File.Copy without overwrite fails when the target
    ''' exists. If there is no source file, nothing happens.
    ''' </summary>
    Public Shared Sub PushFileBIN(ByVal cartellaTemp As String)
        On Error Resume Next
        Dim fileBin As String = GetNomeFileBIN(cartellaTemp)
        If File.Exists(fileBin) = False Then Exit Sub
        If File.Exists(fileBin & ".tmp") Then File.Delete(fileBin & ".tmp")
        File.Copy(fileBin, fileBin & ".tmp")
    End Sub

    ''' <summary>
    ''' Keeps the ".tmp" snapshot after restoring, so repeated calls restore the same content.
    ''' </summary>
    Public Shared Sub PopFileBIN(ByVal cartellaTemp As String)
        On Error Resume Next
        Dim fileBin As String = GetNomeFileBIN(cartellaTemp)
        If File.Exists(fileBin & ".tmp") = False Then Exit Sub
        If File.Exists(fileBin) Then File.Delete(fileBin)
        File.Copy(fileBin & ".tmp", fileBin)
    End Sub


    Public Shared Function GetNomeFileBIN(ByVal cartellaTemp As String) As String
        On Error Resume Next
        Return Path.Combine(cartellaTemp, "DettagliBIN.csv")
    End Function

    ''' <summary>
    ''' Opening with append False truncates any existing file, leaving only the header. The ID,
    ''' Tipo, T and mese columns are the keys the readers filter and group on.
    ''' </summary>
    Public Shared Sub IniziaFileBIN(ByVal cartellaTemp As String)
        On Error Resume Next
        Dim file As String = GetNomeFileBIN(cartellaTemp)
        Using w As New StreamWriter(file, False)
            Dim h As String = "ID,Tipo,T,mese,tbin,θc,θh,ηhx,cop/gue,coppl,FC,Qout,Qin,Qaux,Qint"
            w.WriteLine(h)
            w.Close()
        End Using
    End Sub

    Public Shared Function LeggiFileBIN_ACS(ByVal cartellaTemp As String, ID As String) As Dictionary(Of Integer, Double(,))
        Return LeggiFileBIN(cartellaTemp, ID, True)
    End Function


    Public Shared Function LeggiFileBIN_Riscaldamento(ByVal cartellaTemp As String, ID As String) As Dictionary(Of Integer, Double(,))
        Return LeggiFileBIN(cartellaTemp, ID, False)
    End Function

    ''' <summary>
    ''' The ID is escaped by doubling single quotes for the DataTable expression. With acs True and
    ''' ID x, the filter reads ID = 'x' AND (Tipo = 'A' OR Tipo = 'B'). With acs False it accepts
    ''' only Tipo 'H'.
    ''' </summary>
    Public Shared Function LeggiFileBIN(ByVal cartellaTemp As String, ID As String, acs As Boolean) As Dictionary(Of Integer, Double(,))
        On Error Resume Next
        Dim ret As New Dictionary(Of Integer, Double(,))
        Dim file As String = GetNomeFileBIN(cartellaTemp)
        Dim data As DataTable = CSVReader.CSV_toTable(file, True, ",")
        If data Is Nothing OrElse data.Rows.Count = 0 Then Return ret
        Dim FiltroProduttore As String = "ID = '" & Replace(ID, "'", "''") & "' AND (Tipo = '" & IIf(acs, "A' OR Tipo = 'B')", "H')")
        'Array di tutte le tbin che riguardano l'ID
        Dim DR As DataRow() = data.DefaultView.ToTable(True, "ID", "T", "Tipo").Select(FiltroProduttore)
        If DR.Length > 0 Then
            'Riga 1-12 per ogni T
            For Each dr1 As DataRow In DR
                ' Twelve rows, indexed 0 to 11 by the mese value used directly, and one column per
                ' Colonne_BIN member. The T key comes from Val and is converted to Integer, so a
                ' non-integer T is rounded.
                Dim m As Double(,) = New Double(11, 10) {}
                ret.Add(Val(dr1("T")), m)
                ' Clears only the local variable. The dictionary still holds the array.
                m = Nothing
            Next
            ' A second pass over the full table fills the matrices. Rows with the same T and mese
            ' overwrite earlier ones, so between A and B rows the later one wins.
            DR = data.Select(FiltroProduttore)
            If DR.Length > 0 Then
                For Each dr1 As DataRow In DR
                    Dim m As Double(,) = ret(Val(dr1("T")))
                    Dim mese As Integer = dr1("mese")
                    ' Empty cells are skipped and leave 0. Val reads a leading number with a
                    ' period as the decimal separator, whatever the culture. A mese outside 0 to
                    ' 11 makes each assignment fail, and the row is skipped.
                    If Not IsDBNull(dr1("tbin")) Then m(mese, Colonne_BIN.tbin) = Val(dr1("tbin"))
                    If Not IsDBNull(dr1("θc")) Then m(mese, Colonne_BIN.θc) = Val(dr1("θc"))
                    If Not IsDBNull(dr1("θh")) Then m(mese, Colonne_BIN.θh) = Val(dr1("θh"))
                    If Not IsDBNull(dr1("ηhx")) Then m(mese, Colonne_BIN.ηhx) = Val(dr1("ηhx"))
                    If Not IsDBNull(dr1("cop/gue")) Then m(mese, Colonne_BIN.cop_gue) = Val(dr1("cop/gue"))
                    If Not IsDBNull(dr1("coppl")) Then m(mese, Colonne_BIN.coppl) = Val(dr1("coppl"))
                    If Not IsDBNull(dr1("FC")) Then m(mese, Colonne_BIN.FC) = Val(dr1("FC"))
                    If Not IsDBNull(dr1("Qout")) Then m(mese, Colonne_BIN.Qout) = Val(dr1("Qout"))
                    If Not IsDBNull(dr1("Qin")) Then m(mese, Colonne_BIN.Qin) = Val(dr1("Qin"))
                    If Not IsDBNull(dr1("Qaux")) Then m(mese, Colonne_BIN.Qaux) = Val(dr1("Qaux"))
                    If Not IsDBNull(dr1("Qint")) Then m(mese, Colonne_BIN.Qint) = Val(dr1("Qint"))
                Next
            End If
        End If
        Return ret
    End Function


    ''' <summary>
    ''' Unlike LeggiFileBIN, this filters on ID only, without Tipo, and reads the split heating and
    ''' hot-water columns. It has no empty-cell checks.
    ''' </summary>
    Public Shared Function LeggiFileBIN_Cened(ByVal cartellaTemp As String, ID As String) As Dictionary(Of Integer, Double(,))
        On Error Resume Next
        Dim ret As New Dictionary(Of Integer, Double(,))
        Dim file As String = GetNomeFileBIN(cartellaTemp)
        Dim data As DataTable = CSVReader.CSV_toTable(file, True, ",")
        If data Is Nothing OrElse data.Rows.Count = 0 Then Return ret
        Dim FiltroProduttore As String = "ID = '" & Replace(ID, "'", "''") & "'"
        'Array di tutte le tbin che riguardano l'ID
        Dim DR As DataRow() = data.DefaultView.ToTable(True, "ID", "T").Select(FiltroProduttore)
        If DR.Length > 0 Then
            'Riga 1-12 per ogni T
            For Each dr1 As DataRow In DR
                Dim m As Double(,) = New Double(11, 10) {}
                ret.Add(Val(dr1("T")), m)
                m = Nothing
            Next
            DR = data.Select(FiltroProduttore)
            If DR.Length > 0 Then
                For Each dr1 As DataRow In DR
                    Dim m As Double(,) = ret(Val(dr1("T")))
                    Dim mese As Integer = dr1("mese")
                    ' Columns 0 to 4 go through Colonne_BIN, whose values equal the matching
                    ' Colonne_BIN_Cened members.
                    m(mese, Colonne_BIN.tbin) = Val(dr1("tbin"))
                    m(mese, Colonne_BIN.θc) = Val(dr1("θc"))
                    m(mese, Colonne_BIN.θh) = Val(dr1("θh"))
                    m(mese, Colonne_BIN.ηhx) = Val(dr1("ηhx"))
                    m(mese, Colonne_BIN.cop_gue) = Val(dr1("cop/gue"))
                    m(mese, Colonne_BIN_Cened.Qout_h) = Val(dr1("Qouth"))
                    m(mese, Colonne_BIN_Cened.Qout_w) = Val(dr1("Qoutw"))
                    m(mese, Colonne_BIN_Cened.FC_h) = Val(dr1("FCh"))
                    m(mese, Colonne_BIN_Cened.FC_w) = Val(dr1("FCw"))
                    m(mese, Colonne_BIN_Cened.Coppl_h) = Val(dr1("copplh"))
                    m(mese, Colonne_BIN_Cened.Coppl_w) = Val(dr1("copplw"))
                Next
            End If
        End If
        Return ret
    End Function


    ''' <summary>
    ''' Several names share a value: a_Elettrica and Aria equal 0, and b_GAS and Acqua equal 1.
    ''' Parsing or printing those values can therefore give any alias, and a Select Case on one
    ''' alias also matches the others.
    ''' </summary>
    Public Enum E_FonteEnergia
        AriaEsterna = 0
        AriaInternaDipClima = 1
        AriaInternaIndipClima = 2
        TerrenoPerturbato = 3
        TerrenoNonPerturbato = 4
        AcquaFaldaFiumeMareLago = 5
        AcquaRisulta = 6
        Liquamiurbani = 7
        a_Elettrica = AriaEsterna
        b_GAS = AriaInternaDipClima
        Aria = AriaEsterna
        Acqua = AriaInternaDipClima
        Terreno = 8
        ' named by part 014 (SOSTENIBILITA)
        Elettrica = 9
        ' named by 021's UNI/TS 11300 calculation
        GPL_Elettrica = 10
        Gas_Metano_Elettrica = 11
    End Enum

    Public Enum E_FonteEnergia_Fluido
        Aria_Aria = 0
        Aria_Acqua = 1
        Acqua_Aria = 2
        Acqua_Acqua = 3
        Terreno_Aria = 4
        Terreno_Acqua = 5
        ' named by 021 (heat pump wizard): solar thermal water as the cold source
        ACQUA_Solare_Termica = 6
        ACQUA_Solare_Termica_NoEsternaInstallazioneAltroEdificio = 7
    End Enum

    Public Enum E_TipoPompa
        Compressione = 0
        Assorbimento = 1
        ' named by part 014 (SOSTENIBILITA)
        ariaacqua = 2
        ' named by part 024 (PDC)
        ACQUA = 3
    End Enum

    ''' <summary>
    ''' Only the first three members carry a description text.
    ''' </summary>
    Public Enum E_TipoFunzionamento
        <DescriptionAttribute("On/Off")>
        OnOff = 0
        <DescriptionAttribute("A gradini")>
        Gradini = 1
        <DescriptionAttribute("Modulante")>
        Modulante = 2
        ' named by part 014 (SOSTENIBILITA)
        riscaldamentoIverno = 3
        ' named by part 024 (PDC)
        REVERSIBILE = 4
        ' used by 021 SACECertificato2016.Generazione.vb, EstesoV5.Generazione.vb
        Solo_Climatizzazione = 5
        Solo_Sanitario = 6
        Cascata_Centralizzata_con_ACS_prioritaria = 7
        alta_temperatura = 8
        media_temperatura = 9
        bassa_temperatura = 10
    End Enum

    Public Enum E_FluidoPompa
        x_aria = 0
        x_acqua = 1
        ' used by 021 Elementi/Attestato.EsportaXML.vb (ground source)
        Terra = 2
    End Enum

    ''' <summary>
    ''' The member names stand for index positions 0 to 3.
    ''' </summary>
    Public Enum E_EER
        _100 = 0
        _75 = 1
        _50 = 2
        _25 = 3
    End Enum

    Public Enum E_RAFF_Funzionamento
        A_pieno_carico = 0
        A_carichi_parziali = 1
        On_off = 2
        Modulante = 3
        ' named by 021's UNI/TS 11300 calculation
        RAFF_MULTISPLIT_INVERT = 4
        RAFF_MONOSPLIT_INVERTER = 5
        A_velocita_singola = 6
        A_2_velocita = 7
        ' used by 021 ctrPompaDiCalore.Init.vb, ctrPompaDiCalore.Grafico.vb
        ARIA_NATURALE = 8
        RECUPERO_ARIA_ESTERNA = 9
        ACQUA_GLICOLATA = 10
        ACQUA_DI_FALDA = 11
        SoloReversibile = 12
    End Enum

    ''' <summary>
    ''' The Imports of this enum at the top lets its members be written unqualified in this class.
    ''' </summary>
    Public Enum E_ScopoPompa
        Riscaldamento = 0
        Combinata = 1
        AcquaSanitaria = 2
        Raffrescamento = 3
        ibrida = 4
        trigenerazione = 5
    End Enum

    ''' <summary>
    ''' The first two members take the implicit values 0 and 1. The later ones are set explicitly to
    ''' 2 and 3, so there is no gap.
    ''' </summary>
    Public Enum e_Tipo_PozzoCaldo
        Con_Accumulo
        Senza_Accumulo
        ' named by part 014 (SOSTENIBILITA)
        Acqua = 2
        ' named by part 024 (PDC)
        TUTTA_ARIA = 3
    End Enum

    ''' <summary>
    ''' The implicit values run 0, 1 and 2, and each member carries its display text as a
    ''' Description attribute.
    ''' </summary>
    Public Enum E_TipoMacchinaAssorbimento
        <Description("Valore utente")> Utente

        <Description("Acqua-ammoniaca")> AcquaAmmoniaca

        <Description("Bromuro di litio-acqua")> BromuroLitioAcqua
    End Enum


End Class
