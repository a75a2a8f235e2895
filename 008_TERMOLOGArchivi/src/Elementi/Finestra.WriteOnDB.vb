' Saves one Finestra instance as a row of the [Finestre] table over a SQL Server Compact
' connection, choosing between an INSERT and an UPDATE. writeOnDB decides which statement to
' build. It does this either by looking the row up by GUID or by checking whether Id is zero, and
' it leaves the SQL text to writeOnDB_Insert or writeOnDB_Update. Both helpers use the same
' numbered parameter names @_c1 to @_c173, so one set of values serves either statement, while
' @_c0 carries the key of an UPDATE. saveDataOnRecord receives the command after its text is set
' and before it runs, and the function then returns the row's IDFinestra, reading it back by GUID
' when it is not already known.
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Elementi.imp
Imports TERMOLOG.Strumenti
Imports LOGICAL.ArchivioBase.dati

Namespace Elementi
    Partial Public Class Finestra
        Inherits Base
        Implements IXmlSerializable, ICloneable

#Region "WriteOnDB"


        Private Shared Sub writeOnDB_Insert(qry As Text.StringBuilder)
            qry.Append("INSERT INTO [Finestre] (")
            qry.Append("DescrizioneS,")
            qry.Append("Doppio,")
            ' Many columns come in pairs with suffixes 1 and 2, and each member of a pair has its
            ' own parameter number: ag1 is @_c3 and ag2 is @_c4.
            qry.Append("ag1,")
            qry.Append("ag2,")
            qry.Append("af1,")
            qry.Append("af2,")
            qry.Append("lg1,")
            qry.Append("lg2,")
            qry.Append("kf1,")
            qry.Append("kf2,")
            qry.Append("kw1,")
            qry.Append("kw2,")
            qry.Append("kg1,")
            qry.Append("kg2,")
            qry.Append("kl1,")
            qry.Append("kl2,")
            qry.Append("altezza1,")
            qry.Append("altezza2,")
            qry.Append("Larghezza1,")
            qry.Append("Larghezza2,")
            qry.Append("NDivOrizz1,")
            qry.Append("NDivOrizz2,")
            qry.Append("NDivVert1,")
            qry.Append("NDivVert2,")
            qry.Append("SpessSup1,")
            qry.Append("SpessSup2,")
            qry.Append("Spessinf1,")
            qry.Append("Spessinf2,")
            qry.Append("SpessLatSinistro1,")
            qry.Append("SpessLatSinistro2,")
            qry.Append("SpessLatDestro1,")
            qry.Append("SpessLatDestro2,")
            qry.Append("SpessDivOrizz1,")
            qry.Append("SpessDivOrizz2,")
            qry.Append("SpessDivVert1,")
            qry.Append("SpessDivVert2,")
            qry.Append("TTot,")
            qry.Append("tipotap,")
            qry.Append("tipoperm,")
            qry.Append("tipoVetro,")
            qry.Append("DR,")
            qry.Append("NomeVetro,")
            qry.Append("NomeVetro2,")
            qry.Append("epsilon,")
            qry.Append("g,")
            qry.Append("Preferita,")
            qry.Append("tipoTelKL1_10077,")
            qry.Append("tipoDistKL1_10077,")
            qry.Append("tipoProKL1_10077,")
            qry.Append("tipoTelKL2_10077,")
            qry.Append("tipoDistKL2_10077,")
            qry.Append("tipoProKL2_10077,")
            qry.Append("list1KF1_10077,")
            qry.Append("list2KF1_10077,")
            qry.Append("spessDistKF1_10077,")
            qry.Append("list1KF2_10077,")
            qry.Append("list2KF2_10077,")
            qry.Append("spessDistKF2_10077,")
            qry.Append("Fshut_11300,")
            qry.Append("UWcorr_11300,")
            qry.Append("IndicatiDallUtente,")
            qry.Append("Immagine,")
            qry.Append("note,")
            ' DataModifica is bound to @_c64, and it is also the column writeOnDB sorts on when it
            ' reads the id back by GUID.
            qry.Append("DataModifica,")
            qry.Append("Anno_Struttura,")
            qry.Append("IndiceZona_Struttura,")
            qry.Append("DoveDisperdo,")
            qry.Append("Limiti,")
            qry.Append("Comune,")
            qry.Append("SiTrasm,")
            qry.Append("tipovetro_2,")
            qry.Append("g_2,")
            qry.Append("Uw,")
            qry.Append("cmbSpessoreIntercapedine,")
            qry.Append("cmbEmissivitaRs,")
            qry.Append("RadioNonTrattate,")
            qry.Append("Rs,")
            qry.Append("IndicatiDallUtenteVetroTelaio,")
            qry.Append("sitrasmVetro,")
            qry.Append("RoTelaio,")
            qry.Append("ColoreFill,")
            qry.Append("Riciclata,")
            qry.Append("TelaioRinnnovabile,")
            qry.Append("SpessoreTelaio1,")
            qry.Append("SpessoreTelaio2,")
            qry.Append("Tipo_1,")
            qry.Append("Sopraluce_1,")
            qry.Append("Altezza2_1,")
            qry.Append("Larghezza2_1,")
            qry.Append("Tipo_2,")
            qry.Append("Sopraluce_2,")
            qry.Append("Altezza2_2,")
            qry.Append("Larghezza2_2,")
            qry.Append("NumLati1,")
            qry.Append("NumLati2,")
            qry.Append("boolNessunaSchermaturaMobile,")
            qry.Append("cmbTipoSchermaturaSolare,")
            qry.Append("testoSchermatureMobili,")
            qry.Append("ggl_sh_su_ggl,")
            qry.Append("ggl_sh_b,")
            qry.Append("ggl_sh_d,")
            qry.Append("boolTapparellaAlzata,")
            qry.Append("Autore,")
            ' GUID is @_c104, and on every path that builds an INSERT, writeOnDB first ensures
            ' GUID is not empty, because the new row's id is later found through this column.
            qry.Append("GUID,")
            qry.Append("Codice,")
            qry.Append("Protetto,")
            qry.Append("Visibile,")
            qry.Append("Bloccato,")
            qry.Append("Programma,")
            qry.Append("Percorso,")
            qry.Append("RicavatoDa,")
            qry.Append("Cloud,")
            qry.Append("OggettoIntervento,")
            qry.Append("Uprima,")
            qry.Append("Tel1_UNI10077,")
            qry.Append("Tel2_UNI10077,")
            qry.Append("uso_ore,")
            qry.Append("uso_perc_area,")
            qry.Append("uso_h_apribile,")
            qry.Append("ClassePerm,")
            qry.Append("hre,")
            qry.Append("hce,")
            qry.Append("hri,")
            qry.Append("hci,")
            qry.Append("altezzaSopraluce_1,")
            qry.Append("altezzaSottoluce_1,")
            qry.Append("sottoluce_1,")
            qry.Append("formaSopraluce_1,")
            qry.Append("sopraluceOpaco_1,")
            qry.Append("sottoluceOpaco_1,")
            qry.Append("spessoreSopraluce_1,")
            qry.Append("spessoreSottoluce_1,")
            qry.Append("lambdaSopraluce_1,")
            qry.Append("lambdaSottoluce_1,")
            qry.Append("Afu1,")
            qry.Append("Agu1,")
            qry.Append("lgu1,")
            qry.Append("Afd1,")
            qry.Append("Agd1,")
            qry.Append("lgd1,")
            qry.Append("altezzaSopraluce_2,")
            qry.Append("altezzaSottoluce_2,")
            qry.Append("sottoluce_2,")
            qry.Append("formaSopraluce_2,")
            qry.Append("sopraluceOpaco_2,")
            qry.Append("sottoluceOpaco_2,")
            qry.Append("spessoreSopraluce_2,")
            qry.Append("spessoreSottoluce_2,")
            qry.Append("lambdaSopraluce_2,")
            qry.Append("lambdaSottoluce_2,")
            qry.Append("Afu2,")
            qry.Append("Agu2,")
            qry.Append("lgu2,")
            qry.Append("Afd2,")
            qry.Append("Agd2,")
            qry.Append("lgd2,")
            qry.Append("GUID_Nidiata,")
            qry.Append("TrasmTau,")
            qry.Append("Riciclo,")
            qry.Append("Riciclabile,")
            qry.Append("siDisCAM,")
            qry.Append("IndiceRivestimentoVetro,")
            qry.Append("P_Vetro,")
            qry.Append("AutoGenerata,")
            ' Sync takes @_c165 here, directly after AutoGenerata; writeOnDB_Update lists it after
            ' Complessa but still binds it to @_c165, so both statements give it the same value.
            qry.Append("Sync,")
            qry.Append("Panes_H,")
            qry.Append("Panes_V,")
            qry.Append("Complessa,")
            qry.Append("CatMiTE,")
            qry.Append("CostoMiTE,")
            qry.Append("CostoNonMiTE,")
            qry.Append("IVA,")
            ' The last column has no trailing comma because the closing parenthesis of the column
            ' list follows.
            qry.Append("CostoSchermaturaMiTE")
            ' There are 173 placeholders, @_c1 to @_c173, one per column above in the same order;
            ' @_c0 is not used because an INSERT needs no key.
            qry.Append(") VALUES (@_c1,@_c2,@_c3,@_c4,@_c5,@_c6,@_c7,@_c8,@_c9,@_c10,@_c11,@_c12,@_c13,@_c14,@_c15,@_c16,@_c17,@_c18,@_c19,@_c20,@_c21,@_c22,@_c23,@_c24,@_c25,@_c26,@_c27,@_c28,@_c29,@_c30,@_c31,@_c32,@_c33,@_c34,@_c35,@_c36,@_c37,@_c38,@_c39,@_c40,@_c41,@_c42,@_c43,@_c44,@_c45,@_c46,@_c47,@_c48,@_c49,@_c50,@_c51,@_c52,@_c53,@_c54,@_c55,@_c56,@_c57,@_c58,@_c59,@_c60,@_c61,@_c62,@_c63,@_c64,@_c65,@_c66,@_c67,@_c68,@_c69,@_c70,@_c71,@_c72,@_c73,@_c74,@_c75,@_c76,@_c77,@_c78,@_c79,@_c80,@_c81,@_c82,@_c83,@_c84,@_c85,@_c86,@_c87,@_c88,@_c89,@_c90,@_c91,@_c92,@_c93,@_c94,@_c95,@_c96,@_c97,@_c98,@_c99,@_c100,@_c101,@_c102,@_c103,@_c104,@_c105,@_c106,@_c107,@_c108,@_c109,@_c110,@_c111,@_c112,@_c113,@_c114,@_c115,@_c116,@_c117,@_c118,@_c119,@_c120,@_c121,@_c122,@_c123,@_c124,@_c125,@_c126,@_c127,@_c128,@_c129,@_c130,@_c131,@_c132,@_c133,@_c134,@_c135,@_c136,@_c137,@_c138,@_c139,@_c140,@_c141,@_c142,@_c143,@_c144,@_c145,@_c146,@_c147,@_c148,@_c149,@_c150,@_c151,@_c152,@_c153,@_c154,@_c155,@_c156,@_c157,@_c158,@_c159,@_c160,@_c161,@_c162,@_c163,@_c164,@_c165,@_c166,@_c167,@_c168,@_c169,@_c170,@_c171,@_c172,@_c173)")
        End Sub

        Private Sub writeOnDB_Update(qry As Text.StringBuilder, CercaConGUID As Boolean)
            qry.Append("UPDATE [Finestre] SET ")
            ' DescrizioneS=@_c1 matches the first INSERT column, so one parameter set fills either
            ' statement.
            qry.Append("DescrizioneS=@_c1,")
            qry.Append("Doppio=@_c2,")
            qry.Append("ag1=@_c3,")
            qry.Append("ag2=@_c4,")
            qry.Append("af1=@_c5,")
            qry.Append("af2=@_c6,")
            qry.Append("lg1=@_c7,")
            qry.Append("lg2=@_c8,")
            qry.Append("kf1=@_c9,")
            qry.Append("kf2=@_c10,")
            qry.Append("kw1=@_c11,")
            qry.Append("kw2=@_c12,")
            qry.Append("kg1=@_c13,")
            qry.Append("kg2=@_c14,")
            qry.Append("kl1=@_c15,")
            qry.Append("kl2=@_c16,")
            qry.Append("altezza1=@_c17,")
            qry.Append("altezza2=@_c18,")
            qry.Append("Larghezza1=@_c19,")
            qry.Append("Larghezza2=@_c20,")
            qry.Append("NDivOrizz1=@_c21,")
            qry.Append("NDivOrizz2=@_c22,")
            qry.Append("NDivVert1=@_c23,")
            qry.Append("NDivVert2=@_c24,")
            qry.Append("SpessSup1=@_c25,")
            qry.Append("SpessSup2=@_c26,")
            qry.Append("Spessinf1=@_c27,")
            qry.Append("Spessinf2=@_c28,")
            qry.Append("SpessLatSinistro1=@_c29,")
            qry.Append("SpessLatSinistro2=@_c30,")
            qry.Append("SpessLatDestro1=@_c31,")
            qry.Append("SpessLatDestro2=@_c32,")
            qry.Append("SpessDivOrizz1=@_c33,")
            qry.Append("SpessDivOrizz2=@_c34,")
            qry.Append("SpessDivVert1=@_c35,")
            qry.Append("SpessDivVert2=@_c36,")
            qry.Append("TTot=@_c37,")
            qry.Append("tipotap=@_c38,")
            qry.Append("tipoperm=@_c39,")
            qry.Append("tipoVetro=@_c40,")
            qry.Append("DR=@_c41,")
            qry.Append("NomeVetro=@_c42,")
            qry.Append("NomeVetro2=@_c43,")
            qry.Append("epsilon=@_c44,")
            qry.Append("g=@_c45,")
            qry.Append("Preferita=@_c46,")
            qry.Append("tipoTelKL1_10077=@_c47,")
            qry.Append("tipoDistKL1_10077=@_c48,")
            qry.Append("tipoProKL1_10077=@_c49,")
            qry.Append("tipoTelKL2_10077=@_c50,")
            qry.Append("tipoDistKL2_10077=@_c51,")
            qry.Append("tipoProKL2_10077=@_c52,")
            qry.Append("list1KF1_10077=@_c53,")
            qry.Append("list2KF1_10077=@_c54,")
            qry.Append("spessDistKF1_10077=@_c55,")
            qry.Append("list1KF2_10077=@_c56,")
            qry.Append("list2KF2_10077=@_c57,")
            qry.Append("spessDistKF2_10077=@_c58,")
            qry.Append("Fshut_11300=@_c59,")
            qry.Append("UWcorr_11300=@_c60,")
            qry.Append("IndicatiDallUtente=@_c61,")
            qry.Append("Immagine=@_c62,")
            qry.Append("note=@_c63,")
            qry.Append("DataModifica=@_c64,")
            qry.Append("Anno_Struttura=@_c65,")
            qry.Append("IndiceZona_Struttura=@_c66,")
            qry.Append("DoveDisperdo=@_c67,")
            qry.Append("Limiti=@_c68,")
            qry.Append("Comune=@_c69,")
            qry.Append("SiTrasm=@_c70,")
            qry.Append("tipovetro_2=@_c71,")
            qry.Append("g_2=@_c72,")
            qry.Append("Uw=@_c73,")
            qry.Append("cmbSpessoreIntercapedine=@_c74,")
            qry.Append("cmbEmissivitaRs=@_c75,")
            qry.Append("RadioNonTrattate=@_c76,")
            qry.Append("Rs=@_c77,")
            qry.Append("IndicatiDallUtenteVetroTelaio=@_c78,")
            qry.Append("sitrasmVetro=@_c79,")
            qry.Append("RoTelaio=@_c80,")
            qry.Append("ColoreFill=@_c81,")
            qry.Append("Riciclata=@_c82,")
            qry.Append("TelaioRinnnovabile=@_c83,")
            qry.Append("SpessoreTelaio1=@_c84,")
            qry.Append("SpessoreTelaio2=@_c85,")
            qry.Append("Tipo_1=@_c86,")
            qry.Append("Sopraluce_1=@_c87,")
            qry.Append("Altezza2_1=@_c88,")
            qry.Append("Larghezza2_1=@_c89,")
            qry.Append("Tipo_2=@_c90,")
            qry.Append("Sopraluce_2=@_c91,")
            qry.Append("Altezza2_2=@_c92,")
            qry.Append("Larghezza2_2=@_c93,")
            qry.Append("NumLati1=@_c94,")
            qry.Append("NumLati2=@_c95,")
            qry.Append("boolNessunaSchermaturaMobile=@_c96,")
            qry.Append("cmbTipoSchermaturaSolare=@_c97,")
            qry.Append("testoSchermatureMobili=@_c98,")
            qry.Append("ggl_sh_su_ggl=@_c99,")
            qry.Append("ggl_sh_b=@_c100,")
            qry.Append("ggl_sh_d=@_c101,")
            qry.Append("boolTapparellaAlzata=@_c102,")
            qry.Append("Autore=@_c103,")
            ' GUID is itself one of the columns set, so an UPDATE matched by idFinestra can also
            ' replace the stored GUID with whatever @_c104 holds.
            qry.Append("GUID=@_c104,")
            qry.Append("Codice=@_c105,")
            qry.Append("Protetto=@_c106,")
            qry.Append("Visibile=@_c107,")
            qry.Append("Bloccato=@_c108,")
            qry.Append("Programma=@_c109,")
            qry.Append("Percorso=@_c110,")
            qry.Append("RicavatoDa=@_c111,")
            qry.Append("Cloud=@_c112,")
            qry.Append("OggettoIntervento=@_c113,")
            qry.Append("Uprima=@_c114,")
            qry.Append("Tel1_UNI10077=@_c115,")
            qry.Append("Tel2_UNI10077=@_c116,")
            qry.Append("uso_ore=@_c117,")
            qry.Append("uso_perc_area=@_c118,")
            qry.Append("uso_h_apribile=@_c119,")
            qry.Append("ClassePerm=@_c120,")
            qry.Append("hre=@_c121,")
            qry.Append("hce=@_c122,")
            qry.Append("hri=@_c123,")
            qry.Append("hci=@_c124,")
            qry.Append("altezzaSopraluce_1=@_c125,")
            qry.Append("altezzaSottoluce_1=@_c126,")
            qry.Append("sottoluce_1=@_c127,")
            qry.Append("formaSopraluce_1=@_c128,")
            qry.Append("sopraluceOpaco_1=@_c129,")
            qry.Append("sottoluceOpaco_1=@_c130,")
            qry.Append("spessoreSopraluce_1=@_c131,")
            qry.Append("spessoreSottoluce_1=@_c132,")
            qry.Append("lambdaSopraluce_1=@_c133,")
            qry.Append("lambdaSottoluce_1=@_c134,")
            qry.Append("Afu1=@_c135,")
            qry.Append("Agu1=@_c136,")
            qry.Append("lgu1=@_c137,")
            qry.Append("Afd1=@_c138,")
            qry.Append("Agd1=@_c139,")
            qry.Append("lgd1=@_c140,")
            qry.Append("altezzaSopraluce_2=@_c141,")
            qry.Append("altezzaSottoluce_2=@_c142,")
            qry.Append("sottoluce_2=@_c143,")
            qry.Append("formaSopraluce_2=@_c144,")
            qry.Append("sopraluceOpaco_2=@_c145,")
            qry.Append("sottoluceOpaco_2=@_c146,")
            qry.Append("spessoreSopraluce_2=@_c147,")
            qry.Append("spessoreSottoluce_2=@_c148,")
            qry.Append("lambdaSopraluce_2=@_c149,")
            qry.Append("lambdaSottoluce_2=@_c150,")
            qry.Append("Afu2=@_c151,")
            qry.Append("Agu2=@_c152,")
            qry.Append("lgu2=@_c153,")
            qry.Append("Afd2=@_c154,")
            qry.Append("Agd2=@_c155,")
            qry.Append("lgd2=@_c156,")
            qry.Append("GUID_Nidiata=@_c157,")
            qry.Append("TrasmTau=@_c158,")
            qry.Append("Riciclo=@_c159,")
            qry.Append("Riciclabile=@_c160,")
            qry.Append("siDisCAM=@_c161,")
            qry.Append("IndiceRivestimentoVetro=@_c162,")
            qry.Append("P_Vetro=@_c163,")
            qry.Append("AutoGenerata=@_c164,")
            ' Panes_H, Panes_V and Complessa come before Sync in this list, but the parameter
            ' numbers, not the order of the SET clauses, decide which value each column receives.
            qry.Append("Panes_H=@_c166,")
            qry.Append("Panes_V=@_c167,")
            qry.Append("Complessa=@_c168,")
            qry.Append("Sync=@_c165,")
            qry.Append("CatMiTE=@_c169,")
            qry.Append("CostoMiTE=@_c170,")
            qry.Append("CostoNonMiTE=@_c171,")
            qry.Append("IVA=@_c172,")
            ' No trailing comma here, since the WHERE clause is appended next with its own leading
            ' space.
            qry.Append("CostoSchermaturaMiTE=@_c173")
            qry.Append(" WHERE ")
            ' @_c0 is the only parameter outside the column list; the GUID branch compares text,
            ' and the other branch compares the numeric id.
            If (CercaConGUID) Then
                qry.Append("[GUID]=@_c0")
            Else
                qry.Append("[idFinestra]=@_c0")
            End If
        End Sub

        ''' <summary>
        ''' Writes this object to [Finestre] and returns its IDFinestra, or 0 when the id reads back
        ''' as DBNull or the write fails. With CercaConGUID, whether a row with this GUID already
        ''' exists decides between INSERT and UPDATE; without it, Id = 0 leads to an INSERT.
        ''' NonAggiornareData is passed inverted to saveDataOnRecord, so its default False passes
        ''' True.
        ''' </summary>
        Public Function writeOnDB(connection As SqlServerCe.SqlCeConnection, Optional CercaConGUID As Boolean = False, Optional NonAggiornareData As Boolean = False) As Integer

            ' One command serves up to three statements: the GUID count, the write and the id
            ' read-back. Using disposes it on every exit, the Catch path included.
            Using c = connection.CreateCommand
                Try
                    ' qry only collects the INSERT or UPDATE text; nothing runs until it is built
                    ' and assigned to CommandText.
                    Dim qry As New Text.StringBuilder
                    If CercaConGUID Then

                        ' An empty GUID, or Nothing (VB treats Nothing = "" as True), skips the
                        ' existence query: a new GUID is generated and an INSERT is built.
                        If GUID = "" Then
                            GUID = System.Guid.NewGuid.ToString
                            writeOnDB_Insert(qry)
                        Else
                            ' Counts the rows already holding this GUID to choose between INSERT
                            ' and UPDATE.
                            c.CommandText = "SELECT COUNT([GUID]) FROM Finestre WHERE [Guid]=@guid"
                            c.Parameters.Add(New SqlServerCe.SqlCeParameter("@guid", SqlDbType.NVarChar)).Value = GUID
                            Dim cnt = c.ExecuteScalar
                            ' Cleared so that @guid does not remain on the command next to the
                            ' write's @_c parameters.
                            c.Parameters.Clear()

                            ' For example, with GUID set, a count of 0 builds an INSERT that keeps
                            ' the current GUID, while a count of 1 or more builds an UPDATE on
                            ' every row with that GUID.
                            If cnt = 0 Then
                                writeOnDB_Insert(qry)
                            Else
                                writeOnDB_Update(qry, True)
                                ' The key is added as NVarChar to match the text comparison on
                                ' [GUID] in the WHERE clause.
                                c.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c0", SqlDbType.NVarChar)).Value = GUID
                            End If
                        End If

                    Else

                        ' Without CercaConGUID, Id alone decides: 0 builds an INSERT and only
                        ' fills in a missing GUID, while any other Id updates the row with that
                        ' idFinestra.
                        If Id = 0 Then
                            ' The GUID is needed after the insert, because the new IDFinestra is
                            ' found by GUID.
                            If GUID = "" Then GUID = System.Guid.NewGuid.ToString
                            writeOnDB_Insert(qry)
                        Else
                            writeOnDB_Update(qry, False)
                            ' Id is bound as Int for the comparison on [idFinestra].
                            c.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c0", SqlDbType.Int)).Value = Id
                        End If

                    End If
                    ' CommandText now holds the write statement, and the StartsWith check after
                    ' execution relies on it still being this text.
                    c.CommandText = qry.ToString
                    ' Called after CommandText is set and before execution, so any parameters it
                    ' adds travel with this statement; Not NonAggiornareData turns the "do not
                    ' update" flag into a positive one.
                    saveDataOnRecord(c, Not NonAggiornareData)
                    ' Runs the INSERT or UPDATE, and a failure here or in any earlier step jumps
                    ' to the Catch.
                    c.ExecuteNonQuery()

                    ' After an update, a positive Id is returned as it is, without querying the table again.
                    If Id > 0 AndAlso c.CommandText.StartsWith("UPDATE", StringComparison.Ordinal) Then
                        Return Id
                    Else

                        ' Reached after any INSERT, and after a GUID-matched UPDATE when Id is 0;
                        ' the write's parameters are cleared so that only @guid remains.
                        c.Parameters.Clear()
                        ' If several rows carry this GUID, ORDER BY DataModifica DESC puts the
                        ' most recently modified one first, and ExecuteScalar returns that row's
                        ' IDFinestra.
                        c.CommandText = "SELECT IDFinestra FROM Finestre WHERE [Guid]=@guid ORDER BY DataModifica DESC"
                        c.Parameters.Add(New SqlServerCe.SqlCeParameter("@guid", SqlDbType.NVarChar)).Value = GUID
                        Dim o = c.ExecuteScalar
                        ' A DBNull result is mapped to 0.
                        If o Is DBNull.Value Then
                            Return 0
                        Else
                            ' The Object is converted to the Integer return type by late binding,
                            ' so a read-back value of 57 is returned as 57.
                            Return o
                        End If
                    End If
                Catch ex As Exception
                    ' The exception is logged and not rethrown, and since no Return is executed on
                    ' this path, Visual Basic returns the Integer default 0, the same value as a
                    ' DBNull read-back.
                    LogWriter.Log.WriteException(ex)

                End Try
            End Using
        End Function

#End Region



    End Class

End Namespace
