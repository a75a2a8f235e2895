' Fills one Finestra from the current row of an open SqlCeDataReader, then loads its linked
' structures with a second query on the same connection. Columns come in pairs with suffix 1 or 2
' (or _1/_2), which feed the paired members primoTelaio/secondoTelaio, primoVetro/secondoVetro,
' primoGeometria/secondoGeometria and primoCoeffTrasmSolare/secondoCoeffTrasmSolare. The project
' year and climatic zone come either from the row or from progettoCorrente, depending on
' _LavoroSuArchivio. The caller must already have positioned rsFinestra on a row, and cnn must be
' able to run another reader while rsFinestra is still open. The association list is resolved
' through progettoCorrente, so it stays empty when no project is loaded.
Imports TERMOLOG.Strumenti
Imports System.Xml.Serialization

Namespace Elementi

Partial Public Class Finestra
    Inherits Base
    Implements IXmlSerializable
    Implements ICloneable


    ''' <summary>
    ''' Reads every column by name from rsFinestra. A null column usually leaves the existing value
    ''' untouched, so reusing an instance can carry over old data. Some members get an explicit
    ''' fallback instead: -1 for the selection indexes and the Uf, Ug and psiG values, True for the
    ''' UNI_10077 flags, and False, 0 or 0.6 for a few others. The method finishes by replacing
    ''' Finestre_Associazioni with rows from Finestre_Associazioni that match Id.
    ''' </summary>
    Public Sub RecuperaDatiFinestra(cnn As SqlServerCe.SqlCeConnection, rsFinestra As SqlServerCe.SqlCeDataReader)

        ' With this in effect, a failing statement, such as a missing column, a failed cast or a
        ' lookup error, is skipped and execution resumes at the next statement. A single bad
        ' column leaves only that member unchanged, and loading continues.
        On Error Resume Next

        ' Id is assigned first because it later becomes the @IdFinestra parameter of the
        ' association query.
        Id = rsFinestra("IDFinestra")
        ' The description goes through ControlliStringhe.controlloStringaDaStampare before being
        ' stored in Nome, and a null leaves Nome unchanged.
        If IsDBNull(rsFinestra("DescrizioneS")) = False Then Nome = ControlliStringhe.controlloStringaDaStampare(rsFinestra("descriziones"))
        If IsDBNull(rsFinestra("note")) = False Then Note = IIf(rsFinestra("note") Is System.DBNull.Value, "", rsFinestra("note"))
        ' Unlike most fields, Preferito is reset to False on null, so a reused instance does not
        ' keep an old favourite flag.
        If IsDBNull(rsFinestra("preferita")) = False Then
            Preferito = rsFinestra("preferita")
        Else
            Preferito = False
        End If

        ' Dati telai
        If IsDBNull(rsFinestra("list1KF1_10077")) = False Then primoTelaio.indexMateriale = rsFinestra("list1KF1_10077") Else primoTelaio.indexMateriale = -1
        ' Each index column maps to -1 when null, so a missing value overwrites any earlier
        ' selection instead of keeping it.
        If IsDBNull(rsFinestra("list2KF1_10077")) = False Then primoTelaio.indexTipo = rsFinestra("list2KF1_10077") Else primoTelaio.indexTipo = -1
        If IsDBNull(rsFinestra("spessDistKF1_10077")) = False Then primoTelaio.Spessore = rsFinestra("spessDistKF1_10077")
        ' The UNI_10077 flag falls back to True when null, whereas Spessore on the line above
        ' keeps its previous value.
        If IsDBNull(rsFinestra("Tel1_UNI10077")) = False Then primoTelaio.UNI_10077 = rsFinestra("Tel1_UNI10077") Else primoTelaio.UNI_10077 = True

        If IsDBNull(rsFinestra("list1KF2_10077")) = False Then secondoTelaio.indexMateriale = rsFinestra("list1KF2_10077") Else secondoTelaio.indexMateriale = -1
        If IsDBNull(rsFinestra("list2KF2_10077")) = False Then secondoTelaio.indexTipo = rsFinestra("list2KF2_10077") Else secondoTelaio.indexTipo = -1
        If IsDBNull(rsFinestra("spessDistKF2_10077")) = False Then secondoTelaio.Spessore = rsFinestra("spessDistKF2_10077")
        If IsDBNull(rsFinestra("Tel2_UNI10077")) = False Then secondoTelaio.UNI_10077 = rsFinestra("Tel2_UNI10077") Else secondoTelaio.UNI_10077 = True

        ' vetri
        If IsDBNull(rsFinestra("tipoTelKL1_10077")) = False Then primoVetro.indexMaterialeTelaio = rsFinestra("tipoTelKL1_10077") Else primoVetro.indexMaterialeTelaio = -1
        ' The glass indexes follow the same rule as the frame indexes: null becomes -1. The two
        ' KL1/KL2 column sets map onto primoVetro and secondoVetro.
        If IsDBNull(rsFinestra("tipoDistKL1_10077")) = False Then primoVetro.indexDistanziatore = rsFinestra("tipoDistKL1_10077") Else primoVetro.indexDistanziatore = -1
        If IsDBNull(rsFinestra("tipoProKL1_10077")) = False Then primoVetro.indexProprieta = rsFinestra("tipoProKL1_10077") Else primoVetro.indexProprieta = -1

        If IsDBNull(rsFinestra("tipoTelKL2_10077")) = False Then secondoVetro.indexMaterialeTelaio = rsFinestra("tipoTelKL2_10077") Else secondoVetro.indexMaterialeTelaio = -1
        If IsDBNull(rsFinestra("tipoDistKL2_10077")) = False Then secondoVetro.indexDistanziatore = rsFinestra("tipoDistKL2_10077") Else secondoVetro.indexDistanziatore = -1
        If IsDBNull(rsFinestra("tipoProKL2_10077")) = False Then secondoVetro.indexProprieta = rsFinestra("tipoProKL2_10077") Else secondoVetro.indexProprieta = -1

        ' Geometry columns have no fallback. A null leaves the primoGeometria member as it was.
        If IsDBNull(rsFinestra("Altezza1")) = False Then primoGeometria.Altezza = rsFinestra("Altezza1")
        If IsDBNull(rsFinestra("Larghezza1")) = False Then primoGeometria.Larghezza = rsFinestra("Larghezza1")
        If IsDBNull(rsFinestra("SpessInf1")) = False Then primoGeometria.SpessInf = rsFinestra("SpessInf1")
        If IsDBNull(rsFinestra("SpessSup1")) = False Then primoGeometria.SpessSup = rsFinestra("SpessSup1")
        If IsDBNull(rsFinestra("SpessLatSinistro1")) = False Then primoGeometria.SpessLatSinistro = rsFinestra("SpessLatSinistro1")
        If IsDBNull(rsFinestra("SpessLatDestro1")) = False Then primoGeometria.SpessLatDestro = rsFinestra("SpessLatDestro1")
        If IsDBNull(rsFinestra("NDivVert1")) = False Then primoGeometria.NDivVert = rsFinestra("NDivVert1")
        If IsDBNull(rsFinestra("NDivOrizz1")) = False Then primoGeometria.NDivOrizz = rsFinestra("NDivOrizz1")
        If IsDBNull(rsFinestra("SpessDivVert1")) = False Then primoGeometria.SpessDivVert = rsFinestra("SpessDivVert1")
        If IsDBNull(rsFinestra("SpessDivOrizz1")) = False Then primoGeometria.SpessDivOrizz = rsFinestra("SpessDivOrizz1")

        ' The same ten geometry columns with suffix 2 fill secondoGeometria.
        If IsDBNull(rsFinestra("Altezza2")) = False Then secondoGeometria.Altezza = rsFinestra("Altezza2")
        If IsDBNull(rsFinestra("Larghezza2")) = False Then secondoGeometria.Larghezza = rsFinestra("Larghezza2")
        If IsDBNull(rsFinestra("SpessInf2")) = False Then secondoGeometria.SpessInf = rsFinestra("SpessInf2")
        If IsDBNull(rsFinestra("SpessSup2")) = False Then secondoGeometria.SpessSup = rsFinestra("SpessSup2")
        If IsDBNull(rsFinestra("SpessLatSinistro2")) = False Then secondoGeometria.SpessLatSinistro = rsFinestra("SpessLatSinistro2")
        If IsDBNull(rsFinestra("SpessLatDestro2")) = False Then secondoGeometria.SpessLatDestro = rsFinestra("SpessLatDestro2")
        If IsDBNull(rsFinestra("NDivVert2")) = False Then secondoGeometria.NDivVert = rsFinestra("NDivVert2")
        If IsDBNull(rsFinestra("NDivOrizz2")) = False Then secondoGeometria.NDivOrizz = rsFinestra("NDivOrizz2")
        If IsDBNull(rsFinestra("SpessDivVert2")) = False Then secondoGeometria.SpessDivVert = rsFinestra("SpessDivVert2")
        If IsDBNull(rsFinestra("SpessDivOrizz2")) = False Then
            If IsDBNull(rsFinestra("SpessDivOrizz2")) = False Then secondoGeometria.SpessDivOrizz = rsFinestra("SpessDivOrizz2")
        End If

        ' AF and AG are stored per side in the matching Geometria as Af and Ag, with no fallback
        ' on null.
        If IsDBNull(rsFinestra("AF1")) = False Then primoGeometria.Af = rsFinestra("AF1")
        If IsDBNull(rsFinestra("AF2")) = False Then secondoGeometria.Af = rsFinestra("AF2")

        If IsDBNull(rsFinestra("AG1")) = False Then primoGeometria.Ag = rsFinestra("AG1")
        If IsDBNull(rsFinestra("AG2")) = False Then secondoGeometria.Ag = rsFinestra("AG2")

        ' unità nuove
        If IsDBNull(rsFinestra("LG1")) = False Then primoGeometria.lg = rsFinestra("LG1")
        If IsDBNull(rsFinestra("LG2")) = False Then secondoGeometria.lg = rsFinestra("LG2")

        ' Uf, Ug and psiG below all become -1 when their K column is null, unlike UW1, UW2 and Uw,
        ' which keep their previous values.
        If IsDBNull(rsFinestra("KF1")) = False Then primoTelaio.Uf = rsFinestra("KF1") Else primoTelaio.Uf = -1
        If IsDBNull(rsFinestra("KF2")) = False Then secondoTelaio.Uf = rsFinestra("KF2") Else secondoTelaio.Uf = -1

        If IsDBNull(rsFinestra("KG1")) = False Then primoVetro.Ug = rsFinestra("KG1") Else primoVetro.Ug = -1
        If IsDBNull(rsFinestra("KG2")) = False Then secondoVetro.Ug = rsFinestra("KG2") Else secondoVetro.Ug = -1

        If IsDBNull(rsFinestra("KL1")) = False Then primoVetro.psiG = rsFinestra("KL1") Else primoVetro.psiG = -1
        If IsDBNull(rsFinestra("KL2")) = False Then secondoVetro.psiG = rsFinestra("KL2") Else secondoVetro.psiG = -1

        ' The per-side values UW1 and UW2 and the overall Uw come straight from KW1, KW2 and Uw,
        ' with no derivation here.
        If IsDBNull(rsFinestra("KW1")) = False Then UW1 = rsFinestra("KW1")
        If IsDBNull(rsFinestra("KW2")) = False Then UW2 = rsFinestra("KW2")
        If IsDBNull(rsFinestra("Uw")) = False Then Uw = rsFinestra("Uw")

        If IsDBNull(rsFinestra("tipotap")) = False Then TipoTapparella = rsFinestra("tipotap")
        If IsDBNull(rsFinestra("tipoperm")) = False Then Permeabilita = rsFinestra("tipoperm")

        ' DR drives SenzaTapparelle. For example, DR = 0 gives True, DR = 2 gives False, and a
        ' null DR leaves DR itself unchanged but sets SenzaTapparelle to True.
        If IsDBNull(rsFinestra("DR")) = False Then
            DR = rsFinestra("DR")
            SenzaTapparelle = IIf(rsFinestra("DR") = 0, True, False)
        Else
            SenzaTapparelle = True
        End If

        If IsDBNull(rsFinestra("hre")) = False Then hre = rsFinestra("hre")
        If IsDBNull(rsFinestra("hri")) = False Then hri = rsFinestra("hri")
        If IsDBNull(rsFinestra("hce")) = False Then hce = rsFinestra("hce")
        If IsDBNull(rsFinestra("hci")) = False Then hci = rsFinestra("hci")

        ' The two glass-type indexes fall back to -1 on null, while g and g_2 keep their previous
        ' values.
        If IsDBNull(rsFinestra("tipovetro")) = False Then primoCoeffTrasmSolare.indexTipoVetro = rsFinestra("tipovetro") Else primoCoeffTrasmSolare.indexTipoVetro = -1
        If IsDBNull(rsFinestra("tipovetro_2")) = False Then secondoCoeffTrasmSolare.indexTipoVetro = rsFinestra("tipovetro_2") Else secondoCoeffTrasmSolare.indexTipoVetro = -1
        If IsDBNull(rsFinestra("g")) = False Then primoCoeffTrasmSolare.g_gl_n = rsFinestra("g")
        If IsDBNull(rsFinestra("g_2")) = False Then secondoCoeffTrasmSolare.g_gl_n = rsFinestra("g_2")

        If IsDBNull(rsFinestra("Doppio")) = False Then Doppio = rsFinestra("Doppio")

        ' U is loaded in two steps. ttot is read first, and UWcorr_11300, when not null, then
        ' overwrites it. With ttot = 1.8 and UWcorr_11300 = 1.6, U ends as 1.6. If UWcorr_11300 is
        ' null, U stays 1.8.
        If IsDBNull(rsFinestra("ttot")) = False Then U = rsFinestra("ttot")
        If rsFinestra("UWcorr_11300") Is System.DBNull.Value = False Then
            U = rsFinestra("UWcorr_11300")
        End If
        If IsDBNull(rsFinestra("NomeVetro")) = False Then primoVetro.NomeOpaca_Vetro = rsFinestra("NomeVetro")
        If IsDBNull(rsFinestra("NomeVetro2")) = False Then secondoVetro.NomeOpaca_Vetro = rsFinestra("NomeVetro2")

        If IsDBNull(rsFinestra("Epsilon")) = False Then Epsilon = rsFinestra("Epsilon")
        ' A null Fshut_11300 yields the fixed fallback of 0.6 rather than keeping the old value.
        If IsDBNull(rsFinestra("Fshut_11300")) = False Then Fshut = rsFinestra("Fshut_11300") Else Fshut = 0.6
        If IsDBNull(rsFinestra("immagine")) = False Then immagine = rsFinestra("immagine")
        If IsDBNull(rsFinestra("Uprima")) = False Then UPrima = rsFinestra("Uprima")

        If IsDBNull(rsFinestra("ggl_sh_b")) = False Then ggl_sh_b = rsFinestra("ggl_sh_b")
        If IsDBNull(rsFinestra("ggl_sh_d")) = False Then ggl_sh_d = rsFinestra("ggl_sh_d")
        If IsDBNull(rsFinestra("ggl_sh_su_ggl")) = False Then ggl_sh_su_ggl = rsFinestra("ggl_sh_su_ggl")


        ' From here on, null checks compare against DBNull.Value with Is, which has the same
        ' effect as IsDBNull.
        If rsFinestra("cmbSpessoreIntercapedine") Is System.DBNull.Value = False Then cmbSpessoreIntercapedine = rsFinestra("cmbSpessoreIntercapedine")
        If rsFinestra("cmbEmissivitaRs") Is System.DBNull.Value = False Then cmbEmissivitaRs = rsFinestra("cmbEmissivitaRs")
        If rsFinestra("RadioNonTrattate") Is System.DBNull.Value = False Then RadioNonTrattate = rsFinestra("RadioNonTrattate")
        If rsFinestra("Rs") Is System.DBNull.Value = False Then Rs = rsFinestra("Rs")
        If rsFinestra("Riciclata") Is System.DBNull.Value = False Then Riciclata = rsFinestra("Riciclata")
        If rsFinestra("TelaioRinnnovabile") Is System.DBNull.Value = False Then pTelaioRinnovabile = rsFinestra("TelaioRinnnovabile")

        ' spessore telaio
        If rsFinestra("SpessoreTelaio1") Is System.DBNull.Value = False Then primoGeometria.profondita_telaio = rsFinestra("SpessoreTelaio1")
        If rsFinestra("SpessoreTelaio2") Is System.DBNull.Value = False Then secondoGeometria.profondita_telaio = rsFinestra("SpessoreTelaio2")


        ' The rotelaio, Riciclo, Riciclabile and siDisCAM columns fill backing fields directly
        ' (the p-prefixed names), not properties.
        If rsFinestra("rotelaio") Is System.DBNull.Value = False Then pComputo_RoTelaio = rsFinestra("rotelaio")

        If rsFinestra("Riciclo") Is System.DBNull.Value = False Then pRiciclo = rsFinestra("Riciclo")
        If rsFinestra("Riciclabile") Is System.DBNull.Value = False Then pRiciclabile = rsFinestra("Riciclabile")

        If rsFinestra("siDisCAM") Is System.DBNull.Value = False Then p_siDisCAM = rsFinestra("siDisCAM")

        ' Tipo, SopraLuce and Altezza2 for side 1 use the suffix _1, while the older columns above
        ' use a bare 1.
        If rsFinestra("Tipo_1") Is System.DBNull.Value = False Then primoGeometria.Tipo = rsFinestra("Tipo_1")
        If rsFinestra("SopraLuce_1") Is System.DBNull.Value = False Then primoGeometria.SopraLuce = rsFinestra("SopraLuce_1")
        If rsFinestra("Altezza2_1") Is System.DBNull.Value = False Then primoGeometria.Altezza2 = rsFinestra("Altezza2_1")


        If rsFinestra("Tipo_2") Is System.DBNull.Value = False Then secondoGeometria.Tipo = rsFinestra("Tipo_2")
        If rsFinestra("SopraLuce_2") Is System.DBNull.Value = False Then secondoGeometria.SopraLuce = rsFinestra("SopraLuce_2")
        If rsFinestra("Altezza2_2") Is System.DBNull.Value = False Then secondoGeometria.Altezza2 = rsFinestra("Altezza2_2")

        ' These columns are lowercase larghezza2_1 and larghezza2_2. They feed the Larghezza2
        ' member, not Larghezza.
        If rsFinestra("larghezza2_1") Is System.DBNull.Value = False Then primoGeometria.Larghezza2 = rsFinestra("larghezza2_1")
        If rsFinestra("larghezza2_2") Is System.DBNull.Value = False Then secondoGeometria.Larghezza2 = rsFinestra("larghezza2_2")

        If rsFinestra("numlati1") Is System.DBNull.Value = False Then primoGeometria.numLati = rsFinestra("numlati1")
        If rsFinestra("numlati2") Is System.DBNull.Value = False Then secondoGeometria.numLati = rsFinestra("numlati2")


        ' Sottoluce and the opaque flags are read per side with no fallback on null.
        If rsFinestra("sottoluce_1") Is System.DBNull.Value = False Then primoGeometria.Sottoluce = rsFinestra("sottoluce_1")
        If rsFinestra("sottoluce_2") Is System.DBNull.Value = False Then secondoGeometria.Sottoluce = rsFinestra("sottoluce_2")
        If rsFinestra("sopraluceOpaco_1") Is System.DBNull.Value = False Then primoGeometria.SopraluceOpaco = rsFinestra("sopraluceOpaco_1")
        If rsFinestra("sopraluceOpaco_2") Is System.DBNull.Value = False Then secondoGeometria.SopraluceOpaco = rsFinestra("sopraluceOpaco_2")
        If rsFinestra("sottoluceOpaco_1") Is System.DBNull.Value = False Then primoGeometria.SottoluceOpaco = rsFinestra("sottoluceOpaco_1")
        If rsFinestra("sottoluceOpaco_2") Is System.DBNull.Value = False Then secondoGeometria.SottoluceOpaco = rsFinestra("sottoluceOpaco_2")

        If rsFinestra("altezzaSopraluce_1") Is System.DBNull.Value = False Then primoGeometria.AltezzaSopraluce = rsFinestra("altezzaSopraluce_1")
        If rsFinestra("altezzaSopraluce_2") Is System.DBNull.Value = False Then secondoGeometria.AltezzaSopraluce = rsFinestra("altezzaSopraluce_2")

        If rsFinestra("altezzaSottoluce_1") Is System.DBNull.Value = False Then primoGeometria.AltezzaSottoluce = rsFinestra("altezzaSottoluce_1")
        If rsFinestra("altezzaSottoluce_2") Is System.DBNull.Value = False Then secondoGeometria.AltezzaSottoluce = rsFinestra("altezzaSottoluce_2")

        ' The stored integer is cast to E_TIPO_SOPRALUCE. A value with no matching member is still
        ' stored, because an enum cast does not check membership.
        If rsFinestra("formaSopraluce_1") Is System.DBNull.Value = False Then primoGeometria.formaSopraluce = CType(rsFinestra("formaSopraluce_1"), E_TIPO_SOPRALUCE)
        If rsFinestra("formaSopraluce_2") Is System.DBNull.Value = False Then secondoGeometria.formaSopraluce = CType(rsFinestra("formaSopraluce_2"), E_TIPO_SOPRALUCE)

        If rsFinestra("spessoreSopraluce_1") Is System.DBNull.Value = False Then primoGeometria.SpessoreSopraluce = rsFinestra("spessoreSopraluce_1")
        If rsFinestra("spessoreSopraluce_2") Is System.DBNull.Value = False Then secondoGeometria.SpessoreSopraluce = rsFinestra("spessoreSopraluce_2")
        If rsFinestra("spessoreSottoluce_1") Is System.DBNull.Value = False Then primoGeometria.SpessoreSottoluce = rsFinestra("spessoreSottoluce_1")
        If rsFinestra("spessoreSottoluce_2") Is System.DBNull.Value = False Then secondoGeometria.SpessoreSottoluce = rsFinestra("spessoreSottoluce_2")

        If rsFinestra("lambdaSopraluce_1") Is System.DBNull.Value = False Then primoGeometria.LambdaSopraluce = rsFinestra("lambdaSopraluce_1")
        If rsFinestra("lambdaSopraluce_2") Is System.DBNull.Value = False Then secondoGeometria.LambdaSopraluce = rsFinestra("lambdaSopraluce_2")
        If rsFinestra("lambdaSottoluce_1") Is System.DBNull.Value = False Then primoGeometria.LambdaSottoluce = rsFinestra("lambdaSottoluce_1")
        If rsFinestra("lambdaSottoluce_2") Is System.DBNull.Value = False Then secondoGeometria.LambdaSottoluce = rsFinestra("lambdaSottoluce_2")


        ' Afu, Afd, Agu, Agd, lgu and lgd are read per side into the matching Geometria, with no
        ' fallback on null.
        If rsFinestra("Afu1") Is System.DBNull.Value = False Then primoGeometria.Afu = rsFinestra("Afu1")
        If rsFinestra("Afu2") Is System.DBNull.Value = False Then secondoGeometria.Afu = rsFinestra("Afu2")

        If rsFinestra("Afd1") Is System.DBNull.Value = False Then primoGeometria.Afd = rsFinestra("Afd1")
        If rsFinestra("Afd2") Is System.DBNull.Value = False Then secondoGeometria.Afd = rsFinestra("Afd2")

        If rsFinestra("Agu1") Is System.DBNull.Value = False Then primoGeometria.Agu = rsFinestra("Agu1")
        If rsFinestra("Agu2") Is System.DBNull.Value = False Then secondoGeometria.Agu = rsFinestra("Agu2")

        If rsFinestra("Agd1") Is System.DBNull.Value = False Then primoGeometria.Agd = rsFinestra("Agd1")
        If rsFinestra("Agd2") Is System.DBNull.Value = False Then secondoGeometria.Agd = rsFinestra("Agd2")

        If rsFinestra("lgu1") Is System.DBNull.Value = False Then primoGeometria.lgu = rsFinestra("lgu1")
        If rsFinestra("lgu2") Is System.DBNull.Value = False Then secondoGeometria.lgu = rsFinestra("lgu2")

        If rsFinestra("lgd1") Is System.DBNull.Value = False Then primoGeometria.lgd = rsFinestra("lgd1")
        If rsFinestra("lgd2") Is System.DBNull.Value = False Then secondoGeometria.lgd = rsFinestra("lgd2")


        If IsDBNull(rsFinestra("sync")) = False Then Sync = rsFinestra("sync")
        ' When _LavoroSuArchivio is set, year, zone, limits text and comune come from the row
        ' itself. Otherwise only year and zone are taken from progettoCorrente, and the other two
        ' keep their values.
        If _LavoroSuArchivio Then
            If rsFinestra("Anno_Struttura") Is System.DBNull.Value = False Then Anno_Struttura = rsFinestra("Anno_Struttura")
            ' A zero year, whether stored in the row or left over because the column was null on a
            ' fresh instance, is replaced by the current calendar year.
            If Anno_Struttura = 0 Then Anno_Struttura = Now.Year
            ' A null zone index becomes 4. This branch overwrites the index in both cases, unlike
            ' the year.
            If rsFinestra("IndiceZona_Struttura") Is System.DBNull.Value Then IndiceZona_Struttura = 4 Else IndiceZona_Struttura = rsFinestra("IndiceZona_Struttura")
            If rsFinestra("Limiti") Is System.DBNull.Value = False Then Limiti_Archivio = rsFinestra("Limiti")
            ' An empty limits text gets a fixed default string, and an empty comune below defaults
            ' to "Milano".
            If Limiti_Archivio = "" Then Limiti_Archivio = "Limiti relativi alla Regione Lombardia DGR 5773/8745"
            If rsFinestra("comune") Is System.DBNull.Value = False Then Comune_Archivio = rsFinestra("comune")
            If Comune_Archivio = "" Then Comune_Archivio = "Milano"
        Else
            ' prendo le info dalla testata
            If Not progettoCorrente Is Nothing Then
                ' Year and zone come from the project header. If progettoCorrente is Nothing, both
                ' keep whatever value they already had.
                Anno_Struttura = progettoCorrente.annoDataDIA
                IndiceZona_Struttura = progettoCorrente.istanzaComune.ZonaClimatica_INDICE
            End If
        End If

        ' DisperdeVerso falls back to "Esterno" when it is still empty after reading, either
        ' because the column was null or because the stored text was empty.
        If rsFinestra("DoveDisperdo") Is System.DBNull.Value = False Then DisperdeVerso = rsFinestra("DoveDisperdo")
        If DisperdeVerso = "" Then DisperdeVerso = "Esterno"


        If IsDBNull(rsFinestra("sitrasm")) = False Then p_siTrasm = rsFinestra("sitrasm")
        If IsDBNull(rsFinestra("sitrasmVetro")) = False Then p_siTrasmVetro = rsFinestra("sitrasmVetro")

        ' AutoGenerata is forced to False on null, so an old True cannot survive a reload.
        If IsDBNull(rsFinestra("AutoGenerata")) = False Then AutoGenerata = rsFinestra("AutoGenerata") Else AutoGenerata = False
        If IsDBNull(rsFinestra("IndicatiDallUtente")) = False Then p_IndicatiDallUtenteValoriFinali = rsFinestra("IndicatiDallUtente")
        If IsDBNull(rsFinestra("IndicatiDallUtenteVetroTelaio")) = False Then p_IndicatiDallUtenteVetroTelaio = rsFinestra("IndicatiDallUtenteVetroTelaio")

        If IsDBNull(rsFinestra("ColoreFill")) = False Then ColoreFill = rsFinestra("ColoreFill")

        ' GESTIONE TAPPARELLE
        If IsDBNull(rsFinestra("boolTapparellaAlzata")) = False Then
            Dim vettoreOrientamento() As String
            ' The column holds flags separated by ";". Entry K goes to pboolTapparellaAlzata(K).
            ' For example, "True;;False" sets index 0 to True, leaves index 1 unchanged and sets
            ' index 2 to False.
            vettoreOrientamento = Strings.Split(rsFinestra("boolTapparellaAlzata"), ";")
            If vettoreOrientamento.Length > 0 Then
                For K As Integer = 0 To vettoreOrientamento.Length - 1
                    ' Empty entries are skipped, so an empty stored string, which Split turns into
                    ' one empty entry, leaves every flag as it was.
                    If vettoreOrientamento(K) <> "" Then
                        ' CBool accepts text such as "True" or "False" and numeric strings. Text
                        ' it cannot convert raises an error, which On Error Resume Next skips,
                        ' leaving that slot unchanged.
                        pboolTapparellaAlzata(K) = CBool(vettoreOrientamento(K))
                    End If
                Next
            Else
                Default_TapparelleAbbassate()
            End If
        Else
            ' A null column falls back to Default_TapparelleAbbassate instead of parsing.
            Default_TapparelleAbbassate()
        End If

        ' TrasmTau is set to 0 when null.
        If IsDBNull(rsFinestra("trasmtau")) = False Then TrasmTau = rsFinestra("trasmtau") Else TrasmTau = 0

        ' The If operator evaluates only the chosen branch, so the String cast runs only when the
        ' column is not null, and null yields an empty string.
        GUID_Nidiata = If(IsDBNull(rsFinestra("GUID_Nidiata")), "", CType(rsFinestra("GUID_Nidiata"), String))

        If rsFinestra("testoSchermatureMobili") Is System.DBNull.Value = False Then p_testoSchermatureMobili = rsFinestra("testoSchermatureMobili")
        If rsFinestra("boolNessunaSchermaturaMobile") Is System.DBNull.Value = False Then pboolNessunaSchermaturaMobile = rsFinestra("boolNessunaSchermaturaMobile")
        If rsFinestra("cmbTipoSchermaturaSolare") Is System.DBNull.Value = False Then pcmbTipoSchermaturaSolare = rsFinestra("cmbTipoSchermaturaSolare")

        ' 20200911
        Panes_V = "" : Panes_H = ""
        ' Panes_H and Panes_V were just cleared, so a null column leaves them empty instead of
        ' keeping values from an earlier load.
        If rsFinestra("complessa") Is System.DBNull.Value = False Then Complessa = rsFinestra("complessa")
        If rsFinestra("panes_h") Is System.DBNull.Value = False Then Panes_H = rsFinestra("panes_h")
        If rsFinestra("panes_v") Is System.DBNull.Value = False Then Panes_V = rsFinestra("panes_v")
        If rsFinestra("datamodifica") Is System.DBNull.Value = False Then DataModifica = rsFinestra("datamodifica")
        If rsFinestra("codice") Is System.DBNull.Value = False Then Codice = rsFinestra("codice")
        If rsFinestra("GUID") Is System.DBNull.Value = False Then GUID = rsFinestra("GUID")
        If rsFinestra("visibile") Is System.DBNull.Value = False Then Visibile = rsFinestra("visibile")
        If rsFinestra("bloccato") Is System.DBNull.Value = False Then Bloccato = rsFinestra("bloccato")
        If rsFinestra("programma") Is System.DBNull.Value = False Then Programma = rsFinestra("programma")
        If rsFinestra("Autore") Is System.DBNull.Value = False Then Autore = rsFinestra("Autore")
        ' The lookup here uses "Protetto" while the null test uses "protetto". Both refer to the
        ' same column by name.
        If rsFinestra("protetto") Is System.DBNull.Value = False Then Protetto = rsFinestra("Protetto")
        If IsDBNull(rsFinestra("percorso")) = False Then Percorso = rsFinestra("percorso")
        If IsDBNull(rsFinestra("Cloud")) = False Then Cloud = rsFinestra("Cloud")

        If rsFinestra("ClassePerm") Is System.DBNull.Value = False Then ClassePermeabilita = rsFinestra("ClassePerm")
        If rsFinestra("OggettoIntervento") Is System.DBNull.Value = False Then StrutturaOggettoIntervento = rsFinestra("OggettoIntervento")
        If rsFinestra("uso_ore") Is System.DBNull.Value = False Then Uso_OreGiornoApertura = rsFinestra("uso_ore")
        If rsFinestra("uso_perc_area") Is System.DBNull.Value = False Then Uso_PercentualeAreaCalcolo = rsFinestra("uso_perc_area")
        If rsFinestra("uso_h_apribile") Is System.DBNull.Value = False Then Uso_AltezzaAreaApribile = rsFinestra("uso_h_apribile")

        ' 04052022
        If rsFinestra("IndiceRivestimentoVetro") Is System.DBNull.Value = False Then indiceRivestimentoVetro = CType(rsFinestra("IndiceRivestimentoVetro"), E_TIPO_RIVESTIMENTO_VETRO)
        If rsFinestra("P_Vetro") Is System.DBNull.Value = False Then P_Vetro = rsFinestra("P_Vetro")

        ' 20210713
        If IsDBNull(rsFinestra("CatMiTE")) = False Then CategoriaMiTE = rsFinestra("CatMiTE") Else CategoriaMiTE = Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.NC
        If IsDBNull(rsFinestra("CostoMiTE")) = False Then CostoMiTE = rsFinestra("CostoMiTE")
        If IsDBNull(rsFinestra("CostoNonMiTE")) = False Then CostoNonMiTE = rsFinestra("CostoNonMiTE")
        If IsDBNull(rsFinestra("IVA")) = False Then IVA = rsFinestra("IVA")

        ' 20220209
        If IsDBNull(rsFinestra("CostoSchermaturaMiTE")) = False Then CostoSchermaturaMiTE = rsFinestra("CostoSchermaturaMiTE")
        '20240905
        Using cmd = cnn.CreateCommand
            ' This second query runs on cnn while rsFinestra is still open, and it selects rows by
            ' the Id read at the top of the method.
            Dim sql = "SELECT * FROM Finestre_Associazioni WHERE IdFinestra = @IdFinestra"
            cmd.CommandText = sql
            ' Passing Id as a parameter rather than concatenating it into sql keeps the command
            ' text fixed.
            cmd.Parameters.AddWithValue("@IdFinestra", Id)

            ' The returned reader is not part of the Using block, so it is closed explicitly after
            ' the loop.
            Dim rsF = cmd.ExecuteReader
            ' The list is always replaced, even when no rows are read or no project is loaded, so
            ' associations from an earlier load are dropped.
            Finestre_Associazioni = New List(Of E_ASSOCIAZIONE)
            If rsF IsNot Nothing AndAlso rsF.IsClosed = False Then
                ' Rows are read only when progettoCorrente exists, because each row is resolved
                ' through its IstanzaProprieta.
                If progettoCorrente IsNot Nothing Then
                    Dim s As E_ASSOCIAZIONE
                    Dim st As TERMOLOG.Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE
                    Do While rsF.Read
                        s = New E_ASSOCIAZIONE
                        ' Each row's tipostruttura and IDstruttura are looked up in the project's
                        ' structures, passing False as the third argument.
                        st = progettoCorrente.IstanzaProprieta.RecuperaStruttura(rsF("tipostruttura"), rsF("IDstruttura"), False)
                        ' When the lookup finds nothing, only the raw id and type from the row are
                        ' kept, and Descrizione and U stay unset.
                        If st Is Nothing Then
                            s.IDStruttura = rsF("IDstruttura")
                            s.Tipo = rsF("tipostruttura")
                        Else
                            ' When found, name, type, U and id come from the project structure,
                            ' not from the row.
                            s.Descrizione = st.Nome
                            s.Tipo = st.Tipo
                            s.U = st.U
                            s.IDStruttura = st.id
                        End If
                        ' Lunghezza, posizione, deltah, deltahbar, automatico and id are read
                        ' without a null check. Only H is guarded, and a null H leaves Altezza
                        ' unset.
                        s.Lunghezza = rsF("L")
                        If Not rsF("H") Is DBNull.Value Then s.Altezza = rsF("H")
                        ' Sopra is True only when posizione equals 1. Posizione keeps the raw
                        ' value alongside it.
                        s.Sopra = rsF("posizione") = 1
                        s.Posizione = rsF("posizione")
                        s.DeltaH = rsF("deltah")
                        s.DeltaHBar = rsF("deltahbar")
                        s.Automatico = rsF("automatico")
                        s.id = rsF("id")
                        Finestre_Associazioni.Add(s)
                        st = Nothing
                    Loop
                End If
            End If
            ' The reader is closed here because disposing the command at End Using does not close
            ' a reader it returned.
            If rsF IsNot Nothing Then rsF.Close()
        End Using


    End Sub
End Class

End Namespace
