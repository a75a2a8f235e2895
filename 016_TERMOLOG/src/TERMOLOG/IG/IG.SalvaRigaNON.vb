' Writes per-structure rows into the DispersioniNon table of a SQL Server CE database, each with
' area, k value and orientation, plus one Apporti row per shading entry, and derives shading
' factors for windows. Dispersioni_SalvaRigaNON validates and inserts one row, then reads the new
' key back with SELECT @@IDENTITY on the same command. Dispersioni_AggiungiAssociazioniFinestra
' walks the structures and bridge entries associated with a window in pListaAssFin and
' pListaAssFinPonti. For each one it temporarily repurposes the window's Struttura object, writes
' it through Dispersioni_SalvaRigaNON or Dispersioni_SalvaRiga, and then restores the object. The
' psi/epsilon routine reads the window's shading entries and wall thickness and passes the
' geometry ratios to the interpolation function. The shared pSemeAssociazioni counters and the
' ByRef crono keep registry codes and sequence numbers rising across calls.
Imports TERMOLOG.Archivi
Imports System.IO.Path
Imports devDept.Eyeshot.Control
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports DevComponents
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.clXXregistroEN
Imports Syncfusion.Windows.Forms.Tools
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Risultati
Imports TERMOLOG.Archivi.Eeprom
Imports TERMOLOG.Archivi.Documento
Imports System.Math
Imports System.Security.Cryptography
Imports TERMOLOG.Archivi.Varchi
Imports TERMOLOG.Archivi.clICAvargridRow
Imports TERMOLOG.Archivi.Documento.clDocumento
Imports TERMOLOG.Archivi.Economici
Imports TERMOLOG.Archivi.Impianti
Imports TERMOLOG.Archivi.Edificio.Livello

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Returns the identity of the new DispersioniNon row. It returns 0 when validation rejects the
    ''' input or the insert fails; a rejection also sets stru.Malata and adds a warning on the
    ''' structure's level. idz is stored as its absolute value, and idl is used only in the Apporti
    ''' rows.
    ''' </summary>
    Private Function Dispersioni_SalvaRigaNON(ByVal cmd As SqlServerCe.SqlCeCommand, ByVal cnn As SqlServerCe.SqlCeConnection, ByVal idz As Integer, ByVal idl As Integer, ByVal crono As Integer, ByVal nomes As String, ByVal ids As Integer, ByVal area As Double, ByVal k As Double, ByVal verso As String, ByVal direzione As String, ByVal guidgrafica As String, ByVal tipo As TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA, ByVal Tabella As String, ByVal stru As Struttura, ByVal detrai As Boolean, ByVal areadetratta As Single, ByVal AreaNetta As Single) As Integer
        ' Errors do not propagate. A failing statement is skipped and the next one runs. A failed
        ' insert into DispersioniNon returns 0.
        On Error Resume Next
        ' Cleared first so the flag reflects only this call; each rejection below sets it back to
        ' True.
        stru.Malata = False
        idz = Abs(idz)
        Dim risD As Integer
        Dim mystring As String
        ' Pipe-separated identity of the structure (code, name, type number, GUID, level name,
        ' level id), appended to every warning text so the offending structure can be located.
        mystring = "|" & stru.Codice & "|" & nomes & "|" & CInt(stru.Tipo).ToString & "|" & stru.GUID & "|" & pEdificio.Livelli(stru.IdLivello).Nome & "|" & stru.IdLivello.ToString
        ' A zero k is accepted only for PONTE structures; any other type with k = 0 is rejected
        ' before area is checked, returning risD, which is still 0.
        If k = 0 And tipo <> E_TIPO_STRUTTURA.PONTE Then
            Dispersioni_Avvertimenti_Add(My.Resources.La_struttura_ha_trasmittanza_n & mystring, stru.IdLivello)
            stru.Malata = True
            Return risD
        End If
        ' The area checks run in the order zero, negative, then deduction larger than area, so
        ' each input gets at most one warning.
        If area = 0 Then
            Dispersioni_Avvertimenti_Add(My.Resources.La_struttura_ha_dimensione_nul & mystring, stru.IdLivello)
            stru.Malata = True
            Return risD
        End If
        If area < 0 Then
            Dispersioni_Avvertimenti_Add(My.Resources.La_struttura_ha_dimensione_neg & mystring, stru.IdLivello)
            stru.Malata = True
            Return risD
        End If
        ' A deduction equal to the area passes and yields a net area of 0: area 4 with
        ' areadetratta 5 is rejected, while area 4 with areadetratta 4 is written.
        If area >= 0 And areadetratta > 0 Then
            If area < areadetratta Then
                Dispersioni_Avvertimenti_Add(My.Resources.La_struttura_ha_un_area_in_det & mystring, stru.IdLivello)
                stru.Malata = True
                Return risD
            End If
        End If
        ' A case-insensitive match normalises this one textual direction to Esterno before it is
        ' stored.
        If verso.ToLower = "verso esterno" Then verso = "Esterno"
        Dim stringaInsert As String = ""
        ' The VALUES list is built in the exact order of the 32 columns named in the INSERT below,
        ' so adding or moving a value means changing both. Text values have single quotes doubled
        ' to stay inside the SQL literals. Numbers go through Str, which always writes a period as
        ' the decimal separator whatever the current culture.
        stringaInsert = stringaInsert & "'" & Replace(stru.GUID, "'", "''") & "',"
        stringaInsert = stringaInsert & "'" & Replace(stru.Codice, "'", "''") & "',"
        stringaInsert = stringaInsert & CStr(crono) & ","
        stringaInsert = stringaInsert & "'" & Replace(Trim(nomes), "'", "''") & "',"
        stringaInsert = stringaInsert & Str(Abs(area)) & ","
        stringaInsert = stringaInsert & Str(k) & ","
        stringaInsert = stringaInsert & Str(idz) & ","
        ' idlocale is always written as 0 in this table.
        stringaInsert = stringaInsert & "0,"
        ' The tipo column gets 3 when detrai marks the area as deducted, otherwise 2.
        stringaInsert = stringaInsert & IIf(detrai, 3, 2) & ","
        stringaInsert = stringaInsert & CStr(ids) & ","
        stringaInsert = stringaInsert & Str(areadetratta) & ","
        stringaInsert = stringaInsert & IIf(stru.Sonda, "1", "0") & ","
        stringaInsert = stringaInsert & IIf(stru.Escludi, "1", "0") & ","
        stringaInsert = stringaInsert & CStr(CInt(tipo)) & ","
        stringaInsert = stringaInsert & "'" & Replace(direzione, "'", "''") & "',"
        ' apportosolare is written as the inverse of EscludiSole: 0 when that flag is set, 1
        ' otherwise.
        If stru.Proprietà.EscludiSole Then
            stringaInsert = stringaInsert & "0,"
        Else
            stringaInsert = stringaInsert & "1,"
        End If
        stringaInsert = stringaInsert & CStr(stru.Proprietà.Schermo) & ","
        stringaInsert = stringaInsert & "'" & Replace(verso, "'", "''") & "',"
        ' A manual exposure factor is written as entered; otherwise a neutral 1.0 is stored.
        If stru.Proprietà.FattoreEsposizioneManuale Then
            stringaInsert = stringaInsert & Str(stru.Proprietà.FattoreEsposizione) & ","
        Else
            stringaInsert = stringaInsert & "1.0,"
        End If
        stringaInsert = stringaInsert & "'" & Replace(stru.Grafica.Gruppo, "'", "''") & "',"
        stringaInsert = stringaInsert & "-1,"
        ' The AreaNetta column gets the gross area minus the deduction, while areasingola keeps
        ' the full value. For example, area 10 with areadetratta 2.5 gives 7.5 and 10.
        stringaInsert = stringaInsert & Str(Abs(area) - areadetratta) & ","
        stringaInsert = stringaInsert & Str(Abs(area)) & ","
        'AreaNetta
        If AreaNetta = 0 Then AreaNetta = area
        ' The AreaNetta parameter feeds areasingolanetta. When it is 0 it has just been replaced
        ' by the gross area, so a non-zero area never stores 0 here.
        stringaInsert = stringaInsert & Str(Abs(AreaNetta)) & ","
        ' nelementi and MaggPonteTermico11300 are both fixed at 1 for these rows, and GUIDApporti
        ' is left empty.
        stringaInsert = stringaInsert & "1,"
        stringaInsert = stringaInsert & "1,"
        stringaInsert = stringaInsert & "'" & Replace(guidgrafica, "'", "''") & "',"
        stringaInsert = stringaInsert & "'',"
        stringaInsert = stringaInsert & IIf(stru.NonSostituibile, "1", "0") & ","
        stringaInsert = stringaInsert & Str(stru.Gamma) & ","
        stringaInsert = stringaInsert & Str(stru.Beta) & ","
        stringaInsert = stringaInsert & IIf(stru.GammaManuale, "1", "0")
        stringaInsert = stringaInsert & ")"
        ' The column list is prefixed last, so stringaInsert already ends with the closing
        ' parenthesis added above.
        stringaInsert = "INSERT INTO DispersioniNon (GUIDDispersione,Codice,crono,nome,Area,k,idZona,idlocale,tipo,idstruttura,areadetratta,sonda,escludi,tipostru,direzione,apportosolare,schermo,verso,fattoreesposizione,gruppo,indexMaggPonteTermico11300,AreaNetta,areasingola,areasingolanetta,nelementi,MaggPonteTermico11300,GUIDGrafica,GUIDApporti,NonSostituibile,gamma,beta,boolSpecificaGamma) VALUES (" & stringaInsert
        cmd.CommandText = stringaInsert
        ' Err is cleared right before the insert so the check below sees only this statement's
        ' failure and not one left over from an earlier skipped line.
        Err.Clear()
        cmd.ExecuteNonQuery()
        If Err.Number <> 0 Then Return 0

        ' @@IDENTITY returns the last identity generated on the connection, so it has to run here,
        ' straight after the insert and before the Apporti inserts below add identities of their
        ' own.
        cmd.CommandText = "SELECT @@IDENTITY"
        ' If the scalar query fails, the skipped assignment leaves risD at 0.
        risD = CInt(cmd.ExecuteScalar())
        'salvo gli apporti
        If stru.Proprietà.GliAggetti.Count > 0 Then
            For i As Integer = 0 To stru.Proprietà.GliAggetti.Count - 1
                stringaInsert = ""
                stringaInsert = stringaInsert & CStr(stru.idDb) & ","
                stringaInsert = stringaInsert & CStr(idz) & ","
                stringaInsert = stringaInsert & CStr(idl) & ","
                stringaInsert = stringaInsert & CStr(crono) & ","
                stringaInsert = stringaInsert & CStr(CInt(stru.Tipo)) & ","
                stringaInsert = stringaInsert & "'" & Replace(stru.Proprietà.GliAggetti(i).descrizione, "'", "''") & "',"
                stringaInsert = stringaInsert & CStr(CInt(stru.Proprietà.GliAggetti(i).tipo_Apporto)) & ","
                ' Each shading type fills only its own parameter columns and zeros the rest: x_1
                ' for the equatorial and direct types, a_2, b_2 and c_2 for MARCATO, and d_3, b_3
                ' and c_3 for CORPO_NERO and FISSO.
                Select Case stru.Proprietà.GliAggetti(i).tipo_Apporto
                    Case Aggetto.e_TIPOAPPORTO.CONTATTO_EQUATORIALE, Aggetto.e_TIPOAPPORTO.RAGGIO_DIRETTO
                        stringaInsert = stringaInsert & Str(stru.Proprietà.GliAggetti(i).x_1) & ","
                        stringaInsert = stringaInsert & "0,"
                        stringaInsert = stringaInsert & "0,"
                        stringaInsert = stringaInsert & "0,"
                        stringaInsert = stringaInsert & "0,"
                        stringaInsert = stringaInsert & "0,"
                        stringaInsert = stringaInsert & "0,"
                    Case Aggetto.e_TIPOAPPORTO.MARCATO
                        stringaInsert = stringaInsert & "0,"
                        stringaInsert = stringaInsert & Str(stru.Proprietà.GliAggetti(i).a_2) & ","
                        stringaInsert = stringaInsert & Str(stru.Proprietà.GliAggetti(i).b_2) & ","
                        stringaInsert = stringaInsert & Str(stru.Proprietà.GliAggetti(i).c_2) & ","
                        stringaInsert = stringaInsert & "0,"
                        stringaInsert = stringaInsert & "0,"
                        stringaInsert = stringaInsert & "0,"
                    Case Aggetto.e_TIPOAPPORTO.CORPO_NERO, Aggetto.e_TIPOAPPORTO.FISSO
                        stringaInsert = stringaInsert & "0,"
                        stringaInsert = stringaInsert & "0,"
                        stringaInsert = stringaInsert & "0,"
                        stringaInsert = stringaInsert & "0,"
                        stringaInsert = stringaInsert & Str(stru.Proprietà.GliAggetti(i).d_3) & ","
                        stringaInsert = stringaInsert & Str(stru.Proprietà.GliAggetti(i).b_3) & ","
                        stringaInsert = stringaInsert & Str(stru.Proprietà.GliAggetti(i).c_3) & ","
                End Select
                ' Every Apporti row gets a freshly generated GUID with the _IG_ prefix.
                stringaInsert = stringaInsert & "'" & "_IG_" & System.Guid.NewGuid().ToString & "',"
                stringaInsert = stringaInsert & CStr(stru.Proprietà.GliAggetti(i).indexConsideraOstacolo) & ","
                stringaInsert = stringaInsert & CStr(stru.Proprietà.GliAggetti(i).consideraOstacolo)
                stringaInsert = stringaInsert & ")"
                cmd.CommandText = "INSERT INTO Apporti (idstru,idzona,idlocale,crono,tipostruttura,descrizione,tipoaggetto,x_1,a_2,b_2,c_2,d_3,b_3,c_3,GUIDApporti,indexConsideraOstacolo,consideraOstacolo) VALUES (" & stringaInsert
                cmd.ExecuteNonQuery()
            Next
        End If
        Return risD
    End Function

    ''' <summary>
    ''' Saves each structure and bridge associated with window idFinestra and returns the sum of the
    ''' associated structures' dimensions; bridge lengths are not added. When SalvaInDB is False
    ''' nothing is written and only the sum and the warnings result, although the se, pa and pv
    ''' counters still advance. NON selects Dispersioni_SalvaRigaNON instead of
    ''' Dispersioni_SalvaRiga. crono is ByRef, so the caller's sequence continues after the rows
    ''' written here.
    ''' </summary>
    Public Function Dispersioni_AggiungiAssociazioniFinestra(ByVal idFinestra As Integer, ByVal nomefinestra As String, ByRef crono As Integer, ByVal struttura As TERMOLOG.Archivi.ElementiGrafici.Struttura, ByVal cmd As SqlServerCe.SqlCeCommand, ByVal cnn As SqlServerCe.SqlCeConnection, ByVal Aggetti As TERMOLOG.Archivi.ElementiGrafici.Aggetti, ByVal NON As Boolean, ByVal SalvaInDB As Boolean) As Single
        On Error Resume Next
        Dispersioni_AggiungiAssociazioniFinestra = 0
        Dim Misura As Boolean = False
        Dim Sonda As Boolean = struttura.Sonda
        ' The window's own shading list is cloned aside and replaced by the Aggetti argument for
        ' the whole call, so the rows written below carry the passed shading. Sonda is cleared the
        ' same way, and both are restored at the end.
        Dim _Aggett As TERMOLOG.Archivi.ElementiGrafici.Aggetti = struttura.Proprietà.GliAggetti.Clone
        struttura.Proprietà.GliAggetti = Aggetti.Clone
        struttura.Sonda = False
        Dim stru As TERMOLOG.Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE
        Dim codice As String = ""
        Dim Registro As String
        Dim k As Single
        Dim peso As Single
        Dim nelementi As Single
        Dim dimensione As Single
        ' pListaAssFin holds associations for all windows, and entries for other windows are
        ' skipped. Its deltaH, h and deltaHBar fields are read as k, weight and element count for
        ' the Dispersioni_SalvaRiga path.
        For j As Integer = 0 To pListaAssFin.Count - 1
            If pListaAssFin(j).idf <> idFinestra Then Continue For
            k = pListaAssFin(j).deltaH
            peso = pListaAssFin(j).h
            nelementi = pListaAssFin(j).deltaHBar
            dimensione = pListaAssFin(j).dimensione
            ' The structure is looked up by type and id. An entry whose structure has no name, or
            ' whose dimension is not positive, is not saved.
            stru = progettoCorrente.IstanzaProprieta.RecuperaStruttura(pListaAssFin(j).tipo, pListaAssFin(j).ids, False)
            If stru.Nome <> "" And dimensione > 0 Then
                ' Chooses the code passed as Tabella and the registry prefix with its counter.
                ' Windows and vertical frames share the se counter, opaque structures, external
                ' walls and other types share pa, and roofs use pv. The counter is incremented
                ' before formatting, so a counter at 6 produces se0007.
                Select Case stru.Tipo
                    Case clProprietaProgetto.E_TIPO_STRUTTURA.SERRAMENTO_VERTICALE
                        codice = "ka"
                        pSemeAssociazioniSE = pSemeAssociazioniSE + 1
                        Registro = "se" & Format(pSemeAssociazioniSE, "0000")
                    Case clProprietaProgetto.E_TIPO_STRUTTURA.PARETE_ESTERNA
                        codice = "kz"
                        pSemeAssociazioniPA = pSemeAssociazioniPA + 1
                        Registro = "pa" & Format(pSemeAssociazioniPA, "0000")
                    Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                        codice = "ks"
                        pSemeAssociazioniPA = pSemeAssociazioniPA + 1
                        Registro = "pa" & Format(pSemeAssociazioniPA, "0000")
                    Case clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                        codice = "kf"
                        pSemeAssociazioniSE = pSemeAssociazioniSE + 1
                        Registro = "se" & Format(pSemeAssociazioniSE, "0000")
                    Case clProprietaProgetto.E_TIPO_STRUTTURA.COPERTURA
                        codice = "kp"
                        pSemeAssociazioniPV = pSemeAssociazioniPV + 1
                        Registro = "pv" & Format(pSemeAssociazioniPV, "0000")
                    Case Else
                        pSemeAssociazioniPA = pSemeAssociazioniPA + 1
                        Registro = "pa" & Format(pSemeAssociazioniPA, "0000")
                End Select
                ' Codice, MisuraManuale, GUID and GUIDStrutturaAssociata of the window are
                ' overwritten so the save routines describe the associated structure, and each is
                ' put back afterwards. Any further field changed here needs the same restore.
                Misura = struttura.MisuraManuale
                struttura.MisuraManuale = False
                Dim cod0 As String = struttura.Codice
                struttura.Codice = Registro
                If SalvaInDB Then
                    Dim GuidSTRUASS As String = struttura.GUIDStrutturaAssociata
                    struttura.GUIDStrutturaAssociata = ""
                    ' crono advances only for rows actually written.
                    crono = crono + 1
                    Dim GUID0 As String = struttura.GUID
                    struttura.GUID = stru.GUIDStruttura
                    If NON Then
                        ' The NON path passes the absolute IDZNR zone id and marks the row as
                        ' deducted (detrai True), with the dimension used as both area and net
                        ' area.
                        Dispersioni_SalvaRigaNON(cmd, cnn, Abs(struttura.IDZNR), struttura.idLocale, crono, stru.Nome, stru.id, dimensione,
                               stru.U, struttura.Verso, struttura.Orientamento, "-1", stru.Tipo, codice, struttura, True, 0, dimensione)
                    Else
                        Dispersioni_SalvaRiga(cmd, cnn, struttura.idZona, struttura.idLocale, crono, stru.Nome, stru.id, dimensione,
                               stru.U, struttura.Verso, struttura.Orientamento, "-1", stru.Tipo, codice, struttura, True, 0, True, k, nelementi, peso, dimensione, dimensione)
                    End If
                    struttura.GUID = GUID0
                    struttura.GUIDStrutturaAssociata = GuidSTRUASS
                End If
                struttura.Codice = cod0
                ' The function name works as the running total: it starts at 0 and grows by each
                ' accepted structure's dimension.
                Dispersioni_AggiungiAssociazioniFinestra = Dispersioni_AggiungiAssociazioniFinestra + dimensione
                struttura.MisuraManuale = Misura
                stru = Nothing
            Else
                ' Only a non-positive dimension raises a warning; an entry whose structure has no
                ' name but a positive dimension is skipped without one.
                If dimensione <= 0 Then Dispersioni_Avvertimenti_Add(My.Resources.La_struttura & stru.Nome & My.Resources._associata_al_serramento & nomefinestra & My.Resources._ha_un_area_nulla, struttura.IdLivello)
            End If
        Next
        '
        ' Qui gestisco i ponti associati alle finestre
        '
        If SalvaInDB Then
            Dim GuidSTRUASS As String
            ' Bridges are handled only when saving. Each one gets a pt registry code and a new
            ' GUID, and during the save GUIDStrutturaAssociata holds the window's own GUID.
            For j As Integer = 0 To pListaAssFinPonti.Count - 1
                If pListaAssFinPonti(j).idf <> idFinestra Then Continue For
                k = pListaAssFinPonti(j).deltaH
                nelementi = pListaAssFinPonti(j).deltaHBar
                dimensione = pListaAssFinPonti(j).dimensione
                stru = progettoCorrente.IstanzaProprieta.RecuperaStruttura(pListaAssFinPonti(j).tipo, pListaAssFinPonti(j).ids, False)
                If stru.Nome <> "" And dimensione > 0 Then
                    pSemeAssociazioniPT = pSemeAssociazioniPT + 1
                    Registro = "pt" & Format(pSemeAssociazioniPT, "0000")
                    crono = crono + 1
                    Misura = struttura.MisuraManuale
                    struttura.MisuraManuale = False
                    Dim cod0 As String = struttura.Codice
                    struttura.Codice = Registro
                    GuidSTRUASS = struttura.GUIDStrutturaAssociata
                    Dim EluvPT As String = System.Guid.NewGuid().ToString
                    struttura.GUIDStrutturaAssociata = struttura.GUID
                    If NON Then
                        ' Unlike the structure rows above, detrai is False for bridge rows.
                        Dispersioni_SalvaRigaNON(cmd, cnn, Abs(struttura.IDZNR), struttura.idLocale, crono, stru.Nome, stru.id, dimensione,
                               stru.U, struttura.Verso, struttura.Orientamento, "-1", stru.Tipo, codice, struttura, False, 0, dimensione)
                    Else
                        Dim idDispxGuid As Integer = Dispersioni_SalvaRiga(cmd, cnn, struttura.idZona, struttura.idLocale, crono, stru.Nome, stru.id, dimensione,
                            stru.U, struttura.Verso, struttura.Orientamento, "-1", stru.Tipo, codice, struttura, False, 0, False, 0, 0, 0, dimensione, dimensione)
                        ' Maps the new row id to the bridge GUID. Only the SalvaRiga path records
                        ' this, although both paths append the GUID to the window's list below.
                        dizioPontiGUID.Add(idDispxGuid, EluvPT)
                    End If
                    struttura.Codice = cod0
                    struttura.MisuraManuale = Misura
                    struttura.GUIDStrutturaAssociata = GuidSTRUASS
                    ' GUIDStrutturaAssociataFinestre accumulates the bridge GUIDs pipe-separated,
                    ' e.g. g1 after the first bridge and g1|g2 after the second.
                    If struttura.GUIDStrutturaAssociataFinestre = "" Then
                        struttura.GUIDStrutturaAssociataFinestre = EluvPT
                    Else
                        struttura.GUIDStrutturaAssociataFinestre = struttura.GUIDStrutturaAssociataFinestre & "|" & EluvPT
                    End If
                    Dim mykey123 As String
                    mykey123 = struttura.GUID
                    ' The key is zone;locale;window GUID. The entry is overwritten on every
                    ' bridge, so after the last one it holds the full accumulated list.
                    mykey123 = String.Format("{0};{1};{2}", struttura.idZona.ToString, struttura.idLocale.ToString, struttura.GUID)
                    If Not nuovodizionario.ContainsKey(mykey123) Then
                        nuovodizionario.Add(mykey123, struttura.GUIDStrutturaAssociataFinestre)
                    Else
                        nuovodizionario(mykey123) = struttura.GUIDStrutturaAssociataFinestre
                    End If
                    stru = Nothing
                Else
                    If dimensione <= 0 Then Dispersioni_Avvertimenti_Add(My.Resources.Il_ponte_termico & stru.Nome & My.Resources._associato_al_serramento & nomefinestra & My.Resources._ha_una_lunghezza_nulla, struttura.IdLivello)
                End If
            Next
        End If
        ' Restores the shading list and Sonda saved at the start; On Error Resume Next lets these
        ' lines run even after a failed step above.
        struttura.Proprietà.GliAggetti = _Aggett.Clone
        struttura.Sonda = Sonda
    End Function

    ''' <summary>
    ''' Fills four ByRef outputs for window stru set in wall muro. epsilon comes from its shading
    ''' entries, psi from the reveal geometry via Dispersioni_SalvaSuTabella_CalcolaLsuP, and prof
    ''' and hsopra from the MARCATO depth and height. All four start at 0, and a window with
    ''' EscludiSole set returns them all as 0.
    ''' </summary>
    Private Sub Dispersioni_SalvaSuTabella_CalcolaPsiEpsilon(ByVal stru As Struttura, ByVal muro As Struttura, ByRef psi As Double, ByRef epsilon As Double, ByRef prof As Double, ByRef hsopra As Double)
        On Error Resume Next
        psi = 0
        epsilon = 0
        prof = 0
        hsopra = 0
        If stru.Proprietà.EscludiSole Then Exit Sub
        Dim sopra As Boolean, laterale As Boolean
        Dim alfa As Double, bb As Double
        ' When several entries of the same type exist, the last one wins, since each assignment
        ' overwrites the one before.
        For i As Integer = 0 To stru.Proprietà.GliAggetti.Count - 1
            Select Case stru.Proprietà.GliAggetti(i).tipo_Apporto
                Case Aggetto.e_TIPOAPPORTO.CONTATTO_EQUATORIALE
                    ' x_1 is an angle in degrees; for example, x_1 = 30 gives (1 - 0.5) / 2 =
                    ' 0.25.
                    alfa = CDbl(stru.Proprietà.GliAggetti(i).x_1) * (PI / 180)
                    epsilon = (1 - Sin(alfa)) / 2
                    sopra = True
                Case Aggetto.e_TIPOAPPORTO.MARCATO
                    ' bb is 90 - c_2, in radians. For example, c_2 = 60 gives sin 30° / 2 = 0.25.
                    bb = (90 - CDbl(stru.Proprietà.GliAggetti(i).c_2)) * (PI / 180)
                    epsilon = Sin(bb) / 2
                    laterale = True
                    prof = stru.Proprietà.GliAggetti(i).b_2
                    hsopra = stru.Proprietà.GliAggetti(i).a_2
            End Select
        Next
        ' When both kinds are present, epsilon is recomputed from the two angles. For example, c_2
        ' = 60 (bb 30°) and x_1 = 20 (alfa 20°) give (0.5 - 0.342) / 2 ≈ 0.079. If bb is smaller
        ' than alfa, only sin(bb) / 2 is used.
        If sopra And laterale Then
            If bb < alfa Then
                epsilon = Sin(bb) / 2
            Else
                epsilon = (Sin(bb) - Sin(alfa)) / 2
            End If
        End If
        ' spdispari is half the wall thickness minus the window's alignment offset, and it stays 0
        ' when there is no wall. For example, thickness 0.4 with offset 0.1 gives 0.1, so length
        ' 1.2 and height 0.8 give LsuP 12 and x 8.
        Dim spdispari As Double
        If Not muro Is Nothing Then
            spdispari = muro.Spessore / 2 - stru.Finestra_Allineamento_UserInput
        End If
        If spdispari > 0 Then
            Dim LsuP As Double = stru.Lunghezza / spdispari
            Dim x As Double = stru.H / spdispari
            psi = Dispersioni_SalvaSuTabella_CalcolaLsuP(LsuP, x)
        Else
            ' A zero or negative depth, including a missing wall, sets psi to 1 instead of
            ' interpolating, so the divisions above are never reached with 0.
            psi = 1
        End If
        ' An epsilon of exactly 0 at this point is replaced by a default chosen from stru.Beta: 1
        ' below 45, and 0.48 from 45 up.
        If epsilon = 0 Then
            If stru.Beta < 45 Then
                epsilon = 1
            Else
                epsilon = 0.48
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns psi for ratio LsuP by linear interpolation between polynomial curves in x. The band
    ''' bounds below pair the curves, in order, with LsuP values 10, 8, 4, 3, 2, 1.5, 1, 0.8, 0.6,
    ''' 0.5 and 0.4.
    ''' </summary>
    Private Function Dispersioni_SalvaSuTabella_CalcolaLsuP(ByVal LsuP As Double, x As Double) As Double
        On Error Resume Next
        ' x is capped at 10, so no curve is evaluated above that; smaller values are used as
        ' given.
        If x > 10 Then x = 10

        Dim Pm10 As Double = -0.0002 * x ^ 3 + 0.003 * x ^ 2 - 0.0185 * x + 1.004
        Dim Pm8 As Double = -0.0001 * x ^ 3 + 0.002 * x ^ 2 - 0.013 * x + 0.9556
        Dim Pm4 As Double = -0.0001 * x ^ 3 + 0.0012 * x ^ 2 - 0.0047 * x + 0.9001
        Dim Pm3 As Double = -0.00001 * x ^ 4 + 0.0003 * x ^ 3 - 0.0021 * x ^ 2 - 0.00005 * x + 0.8434
        Dim Pm2 As Double = -0.000007 * x ^ 4 + 0.00009 * x ^ 3 + 0.0002 * x ^ 2 - 0.0042 * x + 0.7071
        Dim Pm15 As Double = -0.000007 * x ^ 4 + 0.00009 * x ^ 3 + 0.0002 * x ^ 2 - 0.0042 * x + 0.7071
        Dim Pm1 As Double = -0.00002 * x ^ 4 + 0.0006 * x ^ 3 - 0.0064 * x ^ 2 + 0.0259 * x + 0.4223
        Dim Pm08 As Double = -0.00002 * x ^ 4 + 0.0005 * x ^ 3 - 0.0048 * x ^ 2 + 0.0184 * x + 0.3512
        Dim Pm06 As Double = -0.00001 * x ^ 4 + 0.0005 * x ^ 3 - 0.0048 * x ^ 2 + 0.0171 * x + 0.2737
        Dim Pm05 As Double = -0.00001 * x ^ 4 + 0.0005 * x ^ 3 - 0.0048 * x ^ 2 + 0.0171 * x + 0.2737
        Dim Pm04 As Double = -0.000001 * x ^ 5 + 0.00006 * x ^ 4 - 0.001 * x ^ 3 + 0.0068 * x ^ 2 - 0.0188 * x + 0.2149

        ' Variabili per l'interpolazione
        Dim p1 As Double, p2 As Double, psi As Double, dLsuP As Double

        ' Determinazione dei valori p1, p2 e dLsuP in base al valore di LsuP
        If LsuP >= 10 Then
            ' At or above 10, dLsuP stays 0 and Pm10 is returned directly. In the other bands, psi
            ' is reused as the offset of LsuP inside its band, not as the result.
            p1 = Pm10
            p2 = Pm10
        ElseIf LsuP >= 8 And LsuP < 10 Then
            ' Example with x = 0: LsuP = 9 lies in the 8–10 band, offset 1 over width 2, so the
            ' result is 0.9556 + (1.004 - 0.9556) × 1 / 2 = 0.9798.
            p1 = Pm8
            p2 = Pm10
            dLsuP = 2
            psi = LsuP - 8
        ElseIf LsuP >= 4 And LsuP < 8 Then
            p1 = Pm4
            p2 = Pm8
            dLsuP = 4
            psi = LsuP - 4
        ElseIf LsuP >= 3 And LsuP < 4 Then
            p1 = Pm3
            p2 = Pm4
            dLsuP = 1
            psi = LsuP - 3
        ElseIf LsuP >= 2 And LsuP < 3 Then
            p1 = Pm2
            p2 = Pm3
            dLsuP = 1
            psi = LsuP - 2
        ElseIf LsuP >= 1.5 And LsuP < 2 Then
            p1 = Pm15
            p2 = Pm2
            dLsuP = 0.5
            psi = LsuP - 1.5
        ElseIf LsuP >= 1 And LsuP < 1.5 Then
            p1 = Pm1
            p2 = Pm15
            dLsuP = 0.5
            psi = LsuP - 1
        ElseIf LsuP >= 0.8 And LsuP < 1 Then
            p1 = Pm08
            p2 = Pm1
            dLsuP = 0.2
            psi = LsuP - 0.8
        ElseIf LsuP >= 0.6 And LsuP < 0.8 Then
            p1 = Pm06
            p2 = Pm08
            dLsuP = 0.2
            psi = LsuP - 0.6
        ElseIf LsuP >= 0.5 And LsuP < 0.6 Then
            p1 = Pm05
            p2 = Pm06
            dLsuP = 0.1
            psi = LsuP - 0.5
        ElseIf LsuP >= 0.4 And LsuP < 0.5 Then
            p1 = Pm04
            p2 = Pm05
            dLsuP = 0.1
            psi = LsuP - 0.4
        Else
            ' Below 0.4, negative ratios included, no band matches and dLsuP stays 0, so the 0.4
            ' curve is returned unchanged.
            p1 = Pm04
        End If

        ' Calcolo del risultato con interpolazione
        If dLsuP = 0 Then
            Return p1
        Else
            ' The fraction psi / dLsuP runs from 0 at the band's lower bound toward 1 at its upper
            ' bound, moving the result from p1 toward p2.
            Dim result As Double = p1 + (p2 - p1) * psi / dLsuP
            Return result
        End If
    End Function

End Class
End Namespace
