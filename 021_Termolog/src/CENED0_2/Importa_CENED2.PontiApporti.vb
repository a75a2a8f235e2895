' Translates data read from a CENED 2.0 import into Termolog's own objects, as one part of the
' Importa_CENED2 class. Thermal-bridge codes such as "PIL.3" become members of
' PonteTermicoLombardo.E_TIPO_PONTE, and bridge direction labels become Termolog's canonical
' strings. The shading description attached to a dispersion becomes up to four clApportoSolare
' records, each saved to ClGlobal.File_DB before it is returned in a list. The three functions
' share no state and need no particular call order; the only external resource touched is the
' database file used by writeOnDB.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Computi
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports devDept.Data.Tables
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.ClProprietaProgetto.NZEB

Namespace CENED0_2
Partial Public Class Importa_CENED2

    ''' <summary>
    ''' Maps a CENED bridge code of the form "PREFIX.number" to the matching enum member by reading
    ''' the prefix before the first dot and the number after it. The input must contain a dot,
    ''' otherwise result(1) is out of range and an exception is raised; a Nothing string fails on
    ''' Split.
    ''' </summary>
    Public Function tipologiaPonteDaStringaCENEDACodiceCESTEC(ByVal tipologiaPonte As String) As Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE
        'recupera la prima parte del tipo ponte
        'es PIL = ponte intero Longitudinale
        Dim result() As String = tipologiaPonte.Split("."c)
        ' Upper-casing the prefix makes the match case-insensitive, so "pil.2" and "PIL.2" both
        ' reach the PIL branch.
        Dim tipo As String = result(0).ToUpper
        ' Each prefix accepts only its own range of numbers: PIL 1–8, ASP and ARI 1–11, COP and
        ' SER 1–18, SOL and BAL 1–7, PIN 1–4, COM and DIS 1–3. Any number outside a range, or any
        ' unknown prefix, falls through to the final Return.
        Select Case tipo
            Case "PIL"  'ponte intero longitudinale
                ' Val reads only the leading numeric part of the text, so "003" gives 3 and "3b"
                ' gives 3. Text that does not start with a digit gives 0, which no branch accepts.
                ' A fractional value such as "2.5" cannot arrive here because Split has already
                ' cut at the second dot, leaving "2".
                Dim num As Double = Val(result(1))
                ' num is a Double compared against whole numbers, so only exact integers select a
                ' member. For example "ASP.07" gives Val = 7, which returns ASP_007.
                Select Case num
                    Case 1 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.PIL_001
                    Case 2 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.PIL_002
                    Case 3 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.PIL_003
                    Case 4 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.PIL_004
                    Case 5 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.PIL_005
                    Case 6 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.PIL_006
                    Case 7 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.PIL_007
                    Case 8 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.PIL_008
                End Select
            Case "ASP" 'angolo solaio parete
                Dim num As Double = Val(result(1))
                Select Case num
                    Case 1 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.ASP_001
                    Case 2 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.ASP_002
                    Case 3 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.ASP_003
                    Case 4 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.ASP_004
                    Case 5 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.ASP_005
                    Case 6 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.ASP_006
                    Case 7 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.ASP_007
                    Case 8 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.ASP_008
                    Case 9 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.ASP_009
                    Case 10 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.ASP_010
                    Case 11 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.ASP_011
                End Select
            Case "ARI" 'architrave isolato
                Dim num As Double = Val(result(1))
                Select Case num
                    Case 1 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.ARI_001
                    Case 2 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.ARI_002
                    Case 3 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.ARI_003
                    Case 4 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.ARI_004
                    Case 5 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.ARI_005
                    Case 6 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.ARI_006
                    Case 7 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.ARI_007
                    Case 8 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.ARI_008
                    Case 9 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.ARI_009
                    Case 10 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.ARI_010
                    Case 11 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.ARI_011
                End Select
            Case "COP" 'copertura piana
                Dim num As Double = Val(result(1))
                Select Case num
                    Case 1 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.COP_001
                    Case 2 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.COP_002
                    Case 3 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.COP_003
                    Case 4 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.COP_004
                    Case 5 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.COP_005
                    Case 6 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.COP_006
                    Case 7 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.COP_007
                    Case 8 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.COP_008
                    Case 9 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.COP_009
                    Case 10 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.COP_010
                    Case 11 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.COP_011
                    Case 12 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.COP_012
                    Case 13 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.COP_013
                    Case 14 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.COP_014
                    Case 15 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.COP_015
                    Case 16 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.COP_016
                    Case 17 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.COP_017
                    Case 18 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.COP_018
                End Select
            Case "SOL" 'platea
                Dim num As Double = Val(result(1))
                Select Case num
                    Case 1 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SOL_001
                    Case 2 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SOL_002
                    Case 3 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SOL_003
                    Case 4 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SOL_004
                    Case 5 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SOL_005
                    Case 6 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SOL_006
                    Case 7 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SOL_007
                End Select
            Case "PIN" 'giunto parete centrato
                Dim num As Double = Val(result(1))
                Select Case num
                    Case 1 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.PIN_001
                    Case 2 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.PIN_002
                    Case 3 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.PIN_003
                    Case 4 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.PIN_004
                End Select
            Case "BAL" 'balcone
                Dim num As Double = Val(result(1))
                Select Case num
                    Case 1 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.BAL_001
                    Case 2 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.BAL_002
                    Case 3 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.BAL_003
                    Case 4 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.BAL_004
                    Case 5 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.BAL_005
                    Case 6 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.BAL_006
                    Case 7 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.BAL_007
                End Select
            Case "SER" 'serramento
                Dim num As Double = Val(result(1))
                Select Case num
                    Case 1 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SER_001
                    Case 2 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SER_002
                    Case 3 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SER_003
                    Case 4 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SER_004
                    Case 5 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SER_005
                    Case 6 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SER_006
                    Case 7 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SER_007
                    Case 8 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SER_008
                    Case 9 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SER_009
                    Case 10 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SER_010
                    Case 11 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SER_011
                    Case 12 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SER_012
                    Case 13 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SER_013
                    Case 14 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SER_014
                    Case 15 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SER_015
                    Case 16 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SER_016
                    Case 17 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SER_017
                    Case 18 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SER_018
                End Select
            Case "COM" 'controtelaio mobile
                Dim num As Double = Val(result(1))
                Select Case num
                    Case 1 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.COM_001
                    Case 2 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.COM_002
                    Case 3 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.COM_003
                End Select
            Case "DIS" 'distacco tra pareti
                Dim num As Double = Val(result(1))
                Select Case num
                    Case 1 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.DIS_003
                    Case 2 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.DIS_002
                    Case 3 : Return Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.DIS_001

                End Select
        End Select
        ' Returning Nothing from a function typed as an enum yields the enum's zero value rather
        ' than a null reference. Callers therefore cannot tell an unmatched code apart from
        ' whichever member has value 0.
        Return Nothing
    End Function
    ''' <summary>
    ''' Builds the solar-gain shading records for one dispersion from the shading entry that the
    ''' dispersion references in DictOmbr. The obstruction, horizontal overhang, left fin and right
    ''' fin are each tested independently, so the list can hold zero to four items. Every record is
    ''' persisted with writeOnDB before being added, so the caller receives objects that are already
    ''' stored.
    ''' </summary>
    Private Function creaApporti(ByVal dispersione As Termolog.CENED_2_0.dispersioneType, ByVal DictOmbr As Dictionary(Of Integer, CENED_2_0.ombreServiceType), ByVal p_disp As Archivi.Edificio.clDispersione_11300, ByVal dictID As Dictionary(Of Integer, Integer), ByVal idRif As Integer, ByVal tipoStruttura As Archivi.ClProprietaProgetto.E_TIPO_STRUTTURA) As List(Of clApportoSolare)
        Dim lstApporti As New List(Of clApportoSolare)
        ' With no shading reference the function returns an empty list and writes nothing. When a
        ' reference exists, DictOmbr must contain that key, otherwise the dictionary lookup
        ' throws.
        If dispersione.rifOmbreSpecified Then
            'ostruzione esterna
            If (DictOmbr(dispersione.rifOmbre).input.alpha_hSpecified And DictOmbr(dispersione.rifOmbre).input.alpha_h <> 0) Or (DictOmbr(dispersione.rifOmbre).input.c_hSpecified And DictOmbr(dispersione.rifOmbre).input.a_hSpecified And DictOmbr(dispersione.rifOmbre).input.b_hSpecified) Then
                ' An obstruction is created when a nonzero angle alpha_h is given, or when all
                ' three of c_h, a_h and b_h are flagged as specified. Zone, room and GUID are
                ' copied from p_disp so the record links to the same dispersion.
                Dim apporto As New clApportoSolare
                apporto.IDZona = p_disp.IDZona
                apporto.IDLocale = p_disp.IDLocale
                ' IDStruttura is set only when idRif has a mapped ID; otherwise the record keeps
                ' whatever default clApportoSolare gives it. The same rule applies to all four
                ' record types.
                If dictID.ContainsKey(idRif) Then apporto.IDStruttura = dictID(idRif)
                apporto.GUIDApporti = p_disp.GUIDApporti
                apporto.tipoApporto = clApportoSolare.e_TIPOAPPORTO.OSTRUZIONE_ESTERNA
                apporto.descrizione = "Ostruzione"
                apporto.TipoStruttura = tipoStruttura
                apporto.indexConsideraOstacolo = 0
                ' A given angle is stored as is. Otherwise the angle is derived from the
                ' horizontal distance c_h and the height difference b_h − a_h.
                If DictOmbr(dispersione.rifOmbre).input.alpha_hSpecified Then
                    apporto.OstruzioneEsterna_Angolo = DictOmbr(dispersione.rifOmbre).input.alpha_h
                Else
                    apporto.OstruzioneEsterna_d = DictOmbr(dispersione.rifOmbre).input.c_h
                    apporto.OstruzioneEsterna_h = DictOmbr(dispersione.rifOmbre).input.b_h - DictOmbr(dispersione.rifOmbre).input.a_h
                    ' The angle is atan(h/d) converted to degrees and formatted to one decimal.
                    ' For example, c_h = 10, b_h = 8 and a_h = 3 give h = 5, atan(0.5) = 26.565°,
                    ' stored as "26.6". With d = 0 and h > 0 the division gives +Infinity, and the
                    ' angle comes out as 90.0.
                    apporto.OstruzioneEsterna_Angolo = Format(Math.Atan(apporto.OstruzioneEsterna_h / apporto.OstruzioneEsterna_d) * 180 / Math.PI, "0.0")
                End If

                ' The record is saved before it is added to the list, so a failing write stops the
                ' function before that record, or any later one, is returned.
                apporto.writeOnDB(Nothing, ClGlobal.File_DB)
                lstApporti.Add(apporto)
            End If
            'aggetto orizzontale
            If (DictOmbr(dispersione.rifOmbre).input.alpha_oSpecified And DictOmbr(dispersione.rifOmbre).input.alpha_o <> 0) Or (DictOmbr(dispersione.rifOmbre).input.a_o <> 0 And DictOmbr(dispersione.rifOmbre).input.b_o <> 0) Then
                ' A horizontal overhang is created from a nonzero alpha_o, or from a_o and b_o
                ' when both are nonzero. This second test checks the values only, with no
                ' Specified flags.
                Dim apporto As New clApportoSolare
                apporto.IDZona = p_disp.IDZona
                apporto.IDLocale = p_disp.IDLocale
                If dictID.ContainsKey(idRif) Then apporto.IDStruttura = dictID(idRif)
                apporto.GUIDApporti = p_disp.GUIDApporti
                apporto.tipoApporto = clApportoSolare.e_TIPOAPPORTO.AGGETTO_ORIZZONTALE
                apporto.descrizione = "Aggetto Orizzontale"
                apporto.TipoStruttura = tipoStruttura
                ' From an angle, b is fixed at 100 and H is set to twice |b / tan(alpha_o)|.
                ' Math.Tan takes radians, so alpha_o = 0.5 gives tan ≈ 0.5463, b/tan ≈ 183.0 and H
                ' ≈ 366.1. The Abs call keeps H positive for angles whose tangent is negative.
                If DictOmbr(dispersione.rifOmbre).input.alpha_oSpecified Then
                    apporto.AggettoOrizzontale_b = 100
                    apporto.AggettoOrizzontale_H = Math.Abs(CDbl(apporto.AggettoOrizzontale_b) / Math.Tan(CDbl(DictOmbr(dispersione.rifOmbre).input.alpha_o)) * 2)
                    apporto.AggettoOrizzontale_a = 0
                Else
                    ' From distances, input b_o becomes b and H is twice a_o. For example, a_o =
                    ' 1.2 and b_o = 0.8 store H = 2.4, b = 0.8 and a = 0.
                    apporto.AggettoOrizzontale_a = 0
                    apporto.AggettoOrizzontale_b = DictOmbr(dispersione.rifOmbre).input.b_o
                    apporto.AggettoOrizzontale_H = DictOmbr(dispersione.rifOmbre).input.a_o * 2
                End If

                apporto.writeOnDB(Nothing, ClGlobal.File_DB)
                lstApporti.Add(apporto)
            End If
            'aggetto verticale sinistro
            If (DictOmbr(dispersione.rifOmbre).input.beta_f_sxSpecified And DictOmbr(dispersione.rifOmbre).input.beta_f_sx <> 0) Or (DictOmbr(dispersione.rifOmbre).input.c_f_sx <> 0 And DictOmbr(dispersione.rifOmbre).input.d_f_sx <> 0) Then
                ' The left fin follows the overhang pattern using beta_f_sx, or both c_f_sx and
                ' d_f_sx when they are nonzero. Left and right records share the description
                ' "Aggetto verticale" and differ only in tipoApporto.
                Dim apporto As New clApportoSolare
                apporto.IDZona = p_disp.IDZona
                apporto.IDLocale = p_disp.IDLocale
                If dictID.ContainsKey(idRif) Then apporto.IDStruttura = dictID(idRif)
                apporto.GUIDApporti = p_disp.GUIDApporti
                apporto.tipoApporto = clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO
                apporto.descrizione = "Aggetto verticale"
                apporto.TipoStruttura = tipoStruttura
                ' From an angle, d is fixed at 100 and B is twice |d / tan(beta)|, with beta taken
                ' in radians by Math.Tan. From distances, d_f_sx becomes d and c_f_sx doubled
                ' becomes B; c is 0 in both cases.
                If DictOmbr(dispersione.rifOmbre).input.beta_f_sxSpecified Then
                    apporto.AggettoVerticale_d = 100
                    apporto.AggettoVerticale_B = Math.Abs(CDbl(apporto.AggettoVerticale_d) / Math.Tan(CDbl(DictOmbr(dispersione.rifOmbre).input.beta_f_sx)) * 2)
                    apporto.AggettoVerticale_c = 0
                Else
                    apporto.AggettoVerticale_c = 0
                    apporto.AggettoVerticale_d = DictOmbr(dispersione.rifOmbre).input.d_f_sx
                    apporto.AggettoVerticale_B = DictOmbr(dispersione.rifOmbre).input.c_f_sx * 2
                End If

                apporto.writeOnDB(Nothing, ClGlobal.File_DB)
                lstApporti.Add(apporto)
            End If
            'aggetto verticale destro
            If (DictOmbr(dispersione.rifOmbre).input.beta_f_dxSpecified And DictOmbr(dispersione.rifOmbre).input.beta_f_dx <> 0) Or (DictOmbr(dispersione.rifOmbre).input.c_f_dx <> 0 And DictOmbr(dispersione.rifOmbre).input.d_f_dx <> 0) Then
                ' The right fin repeats the left-fin rules with the _dx inputs and produces its
                ' own separate record.
                Dim apporto As New clApportoSolare
                apporto.IDZona = p_disp.IDZona
                apporto.IDLocale = p_disp.IDLocale
                If dictID.ContainsKey(idRif) Then apporto.IDStruttura = dictID(idRif)
                apporto.GUIDApporti = p_disp.GUIDApporti
                apporto.tipoApporto = clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO
                apporto.descrizione = "Aggetto verticale"
                apporto.TipoStruttura = tipoStruttura
                If DictOmbr(dispersione.rifOmbre).input.beta_f_dxSpecified Then
                    apporto.AggettoVerticale_d = 100
                    apporto.AggettoVerticale_B = Math.Abs(CDbl(apporto.AggettoVerticale_d) / Math.Tan(CDbl(DictOmbr(dispersione.rifOmbre).input.beta_f_dx)) * 2)
                    apporto.AggettoVerticale_c = 0
                Else
                    apporto.AggettoVerticale_c = 0
                    apporto.AggettoVerticale_d = DictOmbr(dispersione.rifOmbre).input.d_f_dx
                    apporto.AggettoVerticale_B = DictOmbr(dispersione.rifOmbre).input.c_f_dx * 2
                End If

                apporto.writeOnDB(Nothing, ClGlobal.File_DB)
                lstApporti.Add(apporto)
            End If
        End If
        ' The list order is obstruction, horizontal overhang, left fin, right fin, skipping any
        ' type whose condition failed.
        Return lstApporti
    End Function
    ''' <summary>
    ''' Matches the direction text ignoring case and returns the exact spelling Termolog uses. A
    ''' Nothing input fails on ToLower.
    ''' </summary>
    Private Function normalizzaVersoPonte(ByVal verso As String) As String
        'adatta la stringa avente la direzione del ponte termico alle casistiche contemplate da Termolog
        Select Case verso.ToLower
            Case "esterno" : Return "Esterno"
            Case "terreno" : Return "Terreno"
            Case "locale interno alla zona" : Return "Locale interno alla zona"
            Case "da zona non riscaldata verso esterno" : Return "Da zona non riscaldata verso esterno"
            ' "edificio confinante" is widened to the heated-neighbour label "Edificio confinante
            ' riscaldato", not echoed back unchanged.
            Case "edificio confinante" : Return "Edificio confinante riscaldato"
            ' Every unrecognised value, including an empty string or one with extra spaces, is
            ' classed as an unheated zone rather than rejected.
            Case Else : Return "Zona non riscaldata"
        End Select
    End Function

End Class
End Namespace
