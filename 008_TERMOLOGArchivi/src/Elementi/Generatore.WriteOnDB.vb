' Moves one boiler record between the SQL Server CE table [Caldaie] and a Generatore object.
' RetrieveFromReader copies the reader's current row into the object's own properties and into its
' nested groups Dati100, Dati30, Dati0 and DatiACS. The two private builders only append SQL text
' to a StringBuilder the caller supplies; they never run the query and never bind values. Both
' builders tie each column to the same numbered placeholder, from @_c1 to @_c105, so one set of
' parameters bound under those names fits either statement. The update also uses @_c0 to pick the
' row.
Imports System.Text
Imports System.Data.SqlServerCe
Imports System.Xml.Serialization

Namespace Elementi

    Partial Public Class Generatore
        Inherits Base
        Implements IXmlSerializable, ICloneable

        ''' <summary>
        ''' The reader must already sit on a row, so Read has to be called first. On Error Resume
        ''' Next makes any failing statement be skipped silently, and the method goes on with the
        ''' next line. A missing column, a bad cast or a DBNull passed to CDbl/CStr/CBool therefore
        ''' leaves that property with its previous value. For example, if Peso is NULL, CDbl raises
        ''' InvalidCastException, Peso stays unchanged and Fluido is still read.
        ''' </summary>
        Public Sub RetrieveFromReader(ByVal tb As SqlCeDataReader)
            On Error Resume Next

            ' The id column is read with no null check. Under On Error Resume Next a failure here
            ' only leaves Id as it was.
            Me.Id = tb("id")

            ' The stored value is cast straight to E_TIPO_STD_COND, so the column has to hold a
            ' number that matches a member of that enum.
            Me.Tipo = CType(tb("tipo"), E_TIPO_STD_COND)

            ' Null-guarded columns behave the same as a skipped error: on NULL the property simply
            ' keeps whatever it held before this call.
            If Not IsDBNull(tb("note")) Then
                Me.Note = tb("note")
            End If

            If Not IsDBNull(tb("codice")) Then
                Me.Codice = CStr(tb("codice"))
            End If

            If Not IsDBNull(tb("tipo")) Then
                Me.Tipo = CType(tb("tipo"), E_TIPO_STD_COND)
            End If

            If Not IsDBNull(tb("protetto")) Then
                Me.Protetto = CType(tb("protetto"), Boolean)
            End If

            If Not IsDBNull(tb("GUID")) Then
                Me.GUID = CStr(tb("GUID"))
            End If

            If Not IsDBNull(tb("visibile")) Then
                Me.Visibile = CBool(tb("visibile"))
            End If

            If Not IsDBNull(tb("bloccato")) Then
                Me.Bloccato = CBool(tb("bloccato"))
            End If

            If Not IsDBNull(tb("programma")) Then
                Me.Programma = CStr(tb("programma"))
            End If

            If Not IsDBNull(tb("RicavatoDa")) Then
                Me.RicavatoDa = CStr(tb("RicavatoDa"))
            End If

            If Not IsDBNull(tb("dataultimamodifica")) Then
                Me.DataUltimaModifica = CDate(tb("dataultimamodifica"))
            End If

            If Not IsDBNull(tb("autore")) Then
                Me.Autore = tb("autore")
            End If

            If Not IsDBNull(tb("Cloud")) Then
                Me.Cloud = tb("Cloud")
            End If

            ' preferito has no null check. A NULL makes CBool fail, and the error skip leaves
            ' Preferito unchanged.
            Me.Preferito = CBool(tb("preferito"))

            If Not tb("immagine") Is DBNull.Value Then
                Me.Immagine = tb("immagine")
            End If
            ' Marca and several later columns (idWeb, idProduttore) are assigned as Object with no
            ' explicit conversion, so Visual Basic's implicit conversion to the property type
            ' applies.
            Me.Marca = tb("Marca")

            ' The table stores the model name in the modello column, and it lands in Nome. The
            ' INSERT and UPDATE builders use modello as well.
            Me.Nome = CStr(tb("modello"))

            If Not tb("descrizione") Is DBNull.Value Then
                Me.Descrizione = CStr(tb("Descrizione"))
            End If

            ' Each of these columns holds a stored number cast to its enum type. A value outside
            ' the enum is still accepted by CType, since enums are not range-checked.
            Me.Utilizzo = CType(tb("utilizzo"), E_UTILIZZO)
            Me.Posizione = CType(tb("Posizione"), E_POSIZIONE_GEN)

            Me.Installazione = CType(tb("Installazione"), E_INSTALLAZIONE_GEN)
            Me.Peso = CDbl(tb("Peso"))

            If Not tb("materiale") Is DBNull.Value Then
                Me.Materiale = CStr(tb("Materiale"))
            End If
            Me.Fluido = CType(tb("Fluido"), E_FLUIDO)

            Me.Funzionamento = CType(tb("Funzionamento"), E_FUNZIONAMENTO)
            Me.Tipologia = CType(tb("Tipologia"), E_TIPOLOGIA_GEN)
            Me.Classificazione = CType(tb("Classificazione"), E_CLASSIFICAZIONE_GEN)
            Me.Combustibile = CType(tb("Combustibile"), E_COMBUSTIBILE_GEN)
            Me.Bruciatore = CType(tb("Bruciatore"), E_BRUCIATORE)
            Me.TipoVentilatore = CType(tb("TipoVentilatore"), E_TIPOVENTILATORE)
            Me.IsolamentoInvolucro = CType(tb("IsolamentoInvolucro"), E_ISOLAMENTOINVOLUCRO)

            ' These are three indexed reference temperatures, one per suffix 1 to 3. The same
            ' index pattern repeats through every group below.
            Me.Tmandatariferimento1 = CDbl(tb("Tmandatariferimento1"))
            Me.Tmandatariferimento2 = CDbl(tb("Tmandatariferimento2"))
            Me.Tmandatariferimento3 = CDbl(tb("Tmandatariferimento3"))
            Me.TritornoRiferimento1 = CDbl(tb("TritornoRiferimento1"))
            Me.TritornoRiferimento2 = CDbl(tb("TritornoRiferimento2"))
            Me.TritornoRiferimento3 = CDbl(tb("TritornoRiferimento3"))

            Me.TmediaProva1 = CDbl(tb("TmediaProva1"))
            Me.TmediaProva2 = CDbl(tb("TmediaProva2"))
            Me.TmediaProva3 = CDbl(tb("TmediaProva3"))

            ' The PnTarga column maps to PotenzaTarga. It is written back at @_c101.
            Me.PotenzaTarga = CDbl(tb("PnTarga"))

            ' Columns tagged 100 fill Dati100. The digit position varies by column: 100Pu1 has it
            ' first, 1Portata100 has the index first, and eta_1_100 has it in the middle. Keep
            ' these exact names when adding siblings.
            Me.Dati100.Potenza1 = CDbl(tb("100Pu1"))
            Me.Dati100.Potenza2 = CDbl(tb("100Pu2"))
            Me.Dati100.Potenza3 = CDbl(tb("100Pu3"))

            Me.Dati100.Portata1 = CDbl(tb("1Portata100"))
            Me.Dati100.Portata2 = CDbl(tb("2Portata100"))
            Me.Dati100.Portata3 = CDbl(tb("3Portata100"))

            Me.Dati100.Eta_1 = CDbl(tb("eta_1_100"))
            Me.Dati100.Eta_2 = CDbl(tb("eta_2_100"))
            Me.Dati100.Eta_3 = CDbl(tb("eta_3_100"))

            Me.Dati100.PerditeCaminoON = CDbl(tb("PchON100"))
            Me.Dati100.PerditeMantello = CDbl(tb("Pmant100"))

            Me.Dati100.ContributiSeparati = CBool(tb("contributiSeparati100"))

            Me.Dati100.WBruciatore = CDbl(tb("Wbr100"))
            Me.Dati100.WPompa = CDbl(tb("Wp100"))
            Me.Dati100.WTot = CDbl(tb("Wtot100"))

            ' Only the three minimum-power columns and the EtaMin/PerditaMantelloCaricoMinimo
            ' columns of the Dati30 group are null-guarded. The remaining 30 columns are read
            ' unconditionally.
            If Not tb("30PuMin1") Is DBNull.Value Then
                Me.Dati30.PotenzaMinima1 = CDbl(tb("30PuMin1"))
            End If
            If Not tb("30PuMin2") Is DBNull.Value Then
                Me.Dati30.PotenzaMinima2 = CDbl(tb("30PuMin2"))
            End If
            If Not tb("30PuMin3") Is DBNull.Value Then
                Me.Dati30.PotenzaMinima3 = CDbl(tb("30PuMin3"))
            End If

            Me.Dati30.Potenza1 = CDbl(tb("30Pu1"))
            Me.Dati30.Potenza2 = CDbl(tb("30Pu2"))
            Me.Dati30.Potenza3 = CDbl(tb("30Pu3"))

            Me.Dati30.Portata1 = CDbl(tb("1Portata30"))
            Me.Dati30.Portata2 = CDbl(tb("2Portata30"))
            Me.Dati30.Portata3 = CDbl(tb("3Portata30"))

            Me.Dati30.Eta_1 = CDbl(tb("eta_1_30"))
            Me.Dati30.Eta_2 = CDbl(tb("eta_2_30"))
            Me.Dati30.Eta_3 = CDbl(tb("eta_3_30"))

            Me.Dati30.PerditeCaminoON = CDbl(tb("PchON30"))
            ' Unlike Dati100, no mantle-loss column tagged 30 is read. The only mantle value for
            ' this group comes from PerditaMantelloCaricoMinimo below.
            Me.Dati30.ContributiSeparati = CBool(tb("contributiSeparati30"))

            Me.Dati30.WBruciatore = CDbl(tb("Wbr30"))
            Me.Dati30.WPompa = CDbl(tb("Wp30"))
            Me.Dati30.WTot = CDbl(tb("Wtot30"))

            If Not tb("eta_1_min") Is DBNull.Value Then
                Me.Dati30.EtaMin_1 = CDbl(tb("eta_1_min"))
            End If
            If Not tb("eta_2_min") Is DBNull.Value Then
                Me.Dati30.EtaMin_2 = CDbl(tb("eta_2_min"))
            End If
            If Not tb("eta_3_min") Is DBNull.Value Then
                Me.Dati30.EtaMin_3 = CDbl(tb("eta_3_min"))
            End If

            If Not tb("PerditaMantelloCaricoMinimo") Is DBNull.Value Then
                Me.Dati30.PerditaMantelloCaricoMinimo = CDbl(tb("PerditaMantelloCaricoMinimo"))
            End If

            ' Dati0 receives only three values: off-state chimney loss, stand-by loss and total
            ' power.
            Me.Dati0.PerditeCaminoOFF = CDbl(tb("PchOFF0"))
            Me.Dati0.PotenzaPersaStandBy = CDbl(tb("0StandBy"))
            Me.Dati0.WTot = CDbl(tb("Wtot0"))

            ' The six ACS_ columns are optional. Those that are NULL leave the matching DatiACS
            ' values untouched.
            If Not tb("ACS_Pu1") Is DBNull.Value Then
                Me.DatiACS.Potenza1 = CDbl(tb("ACS_Pu1"))
            End If
            If Not tb("ACS_Pu2") Is DBNull.Value Then
                Me.DatiACS.Potenza2 = CDbl(tb("ACS_Pu2"))
            End If
            If Not tb("ACS_Pu3") Is DBNull.Value Then
                Me.DatiACS.Potenza3 = CDbl(tb("ACS_Pu3"))
            End If

            If Not tb("ACS_Pint1") Is DBNull.Value Then
                Me.DatiACS.Portata1 = CDbl(tb("ACS_Pint1"))
            End If
            If Not tb("ACS_Pint2") Is DBNull.Value Then
                Me.DatiACS.Portata2 = CDbl(tb("ACS_Pint2"))
            End If
            If Not tb("ACS_Pint3") Is DBNull.Value Then
                Me.DatiACS.Portata3 = CDbl(tb("ACS_Pint3"))
            End If

            ' These four flue and CO2 values are read without null checks.
            Me.TMaxScaricoFiumi_Nom = CDbl(tb("TMaxScaricoFiumi_Nom"))
            Me.CO2gas_Nom = CDbl(tb("CO2gas_Nom"))
            Me.TMaxScaricoFiumi_Min = CDbl(tb("TMaxScaricoFiumi_Min"))
            Me.CO2gas_Min = CDbl(tb("CO2gas_Min"))

            Me.TipoModulazione = CType(tb("TipoModulazione"), E_TIPO_MODULAZIONE)

            Me.TipoApparecchio = CType(tb("TipoApparecchio"), E_TIPO_APPARECCHIO)
            Me.TipoBollitore = CType(tb("TipoBollitore"), E_TIPO_BOLLITORE)
            Me.TipoProduzione = CType(tb("TipoProduzione"), E_TIPO_PRODUZIONE)
            Me.FiammaPilota = CType(tb("FiammaPilota"), E_FIAMMA_PILOTA)

            ' RendStagACS is converted to Double and is written back at @_c73.
            Me.RendStagACS = CDbl(tb("RendStagACS"))

            ' The lower-case column name sistemagenerazione works because SQL Server CE matches
            ' column names without regard to case by default.
            Me.SistemaGenerazione = CType(tb("sistemagenerazione"), E_SISTEMA_GENERAZIONE)

            Me.idWeb = tb("idWeb")
            Me.idProduttore = tb("idProduttore")
            ' PompaCalore and Cogeneratore are kept as strings taken from the row. Their typed
            ' heat-pump settings are not read from the table.
            If Not tb("pompacalore") Is DBNull.Value Then
                Me.PompaCalore = CStr(tb("pompacalore"))
            End If
            If Not tb("cogeneratore") Is DBNull.Value Then
                Me.Cogeneratore = CStr(tb("cogeneratore"))
            End If

            ' These three heat-pump settings are always set to fixed enum values, whatever the row
            ' contains. They appear in neither the INSERT nor the UPDATE column list.
            Me.PompaCalore_Tipo = E_TIPO_POMPA_CALORE.ASSORBIMENTO

            Me.Pompa_PozzoCaldo = E_POMPA_POZZOCALDO.ACQUA
            Me.Pompa_Pozzofreddo = E_POMPA_POZZOFREDDO.Acqua_di_falda_fiume_mare_o_lago

            If Not tb("EtaS") Is DBNull.Value Then
                Me.EtaS = CDbl(tb("EtaS"))
            End If

            ' kem, fpren and fpnren are narrowed to Single with CSng. A NULL column leaves the
            ' earlier value in place.
            If Not tb("kem") Is DBNull.Value Then
                Me.kem = CSng(tb("kem"))
            End If

            If Not tb("fpren") Is DBNull.Value Then
                Me.fpren = CSng(tb("fpren"))
            End If

            If Not tb("fpnren") Is DBNull.Value Then
                Me.fpnren = CSng(tb("fpnren"))
            End If

        End Sub

        Private Shared Sub writeOnDB_Insert(ByVal qry As StringBuilder)
            On Error Resume Next

            qry.Append("INSERT INTO [Caldaie] (")
            qry.Append("tipo,")
            qry.Append("marca,")
            qry.Append("modello,")
            qry.Append("descrizione,")
            qry.Append("utilizzo,")
            qry.Append("posizione,")
            qry.Append("installazione,")
            qry.Append("peso,")
            qry.Append("materiale,")
            qry.Append("Fluido,")
            qry.Append("funzionamento,")
            qry.Append("tipologia,")
            qry.Append("classificazione,")
            qry.Append("combustibile,")
            qry.Append("bruciatore,")
            qry.Append("tipoVentilatore,")
            qry.Append("isolamentoInvolucro,")
            qry.Append("TmandataRiferimento1,")
            qry.Append("TmandataRiferimento2,")
            qry.Append("TmandataRiferimento3,")
            qry.Append("TritornoRiferimento1,")
            qry.Append("TritornoRiferimento2,")
            qry.Append("TritornoRiferimento3,")
            qry.Append("TmediaProva1,")
            qry.Append("TmediaProva2,")
            qry.Append("TmediaProva3,")
            ' Column names that begin with a digit must be enclosed in square brackets to be valid
            ' SQL identifiers. The same holds for [0StandBy] and the [30...] columns.
            qry.Append("[100Pu1],")
            qry.Append("[100Pu2],")
            qry.Append("[100Pu3],")
            qry.Append("[1Portata100],")
            qry.Append("[2Portata100],")
            qry.Append("[3Portata100],")
            qry.Append("eta_1_100,")
            qry.Append("eta_2_100,")
            qry.Append("eta_3_100,")
            qry.Append("PchON100,")
            qry.Append("Pmant100,")
            qry.Append("Wbr100,")
            qry.Append("Wp100,")
            qry.Append("Wtot100,")
            qry.Append("[30Pu1],")
            qry.Append("[30Pu2],")
            qry.Append("[30Pu3],")
            qry.Append("[1Portata30],")
            qry.Append("[2Portata30],")
            qry.Append("[3Portata30],")
            qry.Append("eta_1_30,")
            qry.Append("eta_2_30,")
            qry.Append("eta_3_30,")
            qry.Append("PchON30,")
            qry.Append("Wbr30,")
            qry.Append("Wp30,")
            qry.Append("Wtot30,")
            qry.Append("PchOFF0,")
            qry.Append("[0StandBy],")
            qry.Append("Wtot0,")
            qry.Append("TMaxScaricoFiumi_Nom,")
            qry.Append("CO2gas_Nom,")
            qry.Append("TMaxScaricoFiumi_Min,")
            qry.Append("CO2gas_Min,")
            qry.Append("TipoModulazione,")
            qry.Append("TipoApparecchio,")
            qry.Append("TipoBollitore,")
            qry.Append("TipoProduzione,")
            qry.Append("FiammaPIlota,")
            qry.Append("contributiSeparati100,")
            qry.Append("contributiSeparati30,")
            qry.Append("Immagine,")
            qry.Append("note,")
            qry.Append("preferito,")
            qry.Append("protetto,")
            qry.Append("sistemagenerazione,")
            qry.Append("RendStagACS,")
            qry.Append("idProduttore,")
            qry.Append("idWEB,")
            qry.Append("PompaCalore,")
            qry.Append("Cogeneratore,")
            qry.Append("ACS_Pu1,")
            qry.Append("ACS_Pu2,")
            qry.Append("ACS_Pu3,")
            qry.Append("ACS_Pint1,")
            qry.Append("ACS_Pint2,")
            qry.Append("ACS_Pint3,")
            qry.Append("[30PuMin1],")
            qry.Append("[30PuMin2],")
            qry.Append("[30PuMin3],")
            qry.Append("Eta_1_Min,")
            qry.Append("Eta_2_Min,")
            qry.Append("Eta_3_Min,")
            qry.Append("PerditaMantelloCaricoMinimo,")
            qry.Append("DataUltimaModifica,")
            qry.Append("Autore,")
            qry.Append("GUID,")
            qry.Append("Codice,")
            qry.Append("Visibile,")
            qry.Append("Bloccato,")
            qry.Append("Programma,")
            qry.Append("RicavatoDa,")
            ' Percorso is written here at position 99, but RetrieveFromReader never reads it back.
            qry.Append("Percorso,")
            qry.Append("Cloud,")
            qry.Append("PnTarga,")
            qry.Append("EtaS,")
            qry.Append("kem,")
            qry.Append("fpren,")
            ' The last column has no trailing comma, so the closing parenthesis follows directly.
            qry.Append("fpnren")
            ' The placeholder list must match the column list one to one. Here there are 105
            ' placeholders for 105 columns; a mismatch makes SQL Server CE reject the statement.
            qry.Append(") VALUES (@_c1,@_c2,@_c3,@_c4,@_c5,@_c6,@_c7,@_c8,@_c9,@_c10,@_c11,@_c12,@_c13,@_c14,@_c15,@_c16,@_c17,@_c18,@_c19,@_c20,@_c21,@_c22,@_c23,@_c24,@_c25,@_c26,@_c27,@_c28,@_c29,@_c30,@_c31,@_c32,@_c33,@_c34,@_c35,@_c36,@_c37,@_c38,@_c39,@_c40,@_c41,@_c42,@_c43,@_c44,@_c45,@_c46,@_c47,@_c48,@_c49,@_c50,@_c51,@_c52,@_c53,@_c54,@_c55,@_c56,@_c57,@_c58,@_c59,@_c60,@_c61,@_c62,@_c63,@_c64,@_c65,@_c66,@_c67,@_c68,@_c69,@_c70,@_c71,@_c72,@_c73,@_c74,@_c75,@_c76,@_c77,@_c78,@_c79,@_c80,@_c81,@_c82,@_c83,@_c84,@_c85,@_c86,@_c87,@_c88,@_c89,@_c90,@_c91,@_c92,@_c93,@_c94,@_c95,@_c96,@_c97,@_c98,@_c99,@_c100,@_c101,@_c102,@_c103,@_c104,@_c105)")
        End Sub

        Private Sub writeOnDB_Update(ByVal qry As StringBuilder, ByVal CercaConGUID As Boolean)

            qry.Append("UPDATE [Caldaie] SET ")
            qry.Append("tipo=@_c1,")
            qry.Append("marca=@_c2,")
            qry.Append("modello=@_c3,")
            qry.Append("descrizione=@_c4,")
            qry.Append("utilizzo=@_c5,")
            qry.Append("posizione=@_c6,")
            qry.Append("installazione=@_c7,")
            qry.Append("peso=@_c8,")
            qry.Append("materiale=@_c9,")
            qry.Append("Fluido=@_c10,")
            qry.Append("funzionamento=@_c11,")
            qry.Append("tipologia=@_c12,")
            qry.Append("classificazione=@_c13,")
            qry.Append("combustibile=@_c14,")
            qry.Append("bruciatore=@_c15,")
            qry.Append("tipoVentilatore=@_c16,")
            qry.Append("isolamentoInvolucro=@_c17,")
            qry.Append("TmandataRiferimento1=@_c18,")
            qry.Append("TmandataRiferimento2=@_c19,")
            qry.Append("TmandataRiferimento3=@_c20,")
            qry.Append("TritornoRiferimento1=@_c21,")
            qry.Append("TritornoRiferimento2=@_c22,")
            qry.Append("TritornoRiferimento3=@_c23,")
            qry.Append("TmediaProva1=@_c24,")
            qry.Append("TmediaProva2=@_c25,")
            qry.Append("TmediaProva3=@_c26,")
            qry.Append("[100Pu1]=@_c27,")
            qry.Append("[100Pu2]=@_c28,")
            qry.Append("[100Pu3]=@_c29,")
            qry.Append("[1Portata100]=@_c30,")
            qry.Append("[2Portata100]=@_c31,")
            qry.Append("[3Portata100]=@_c32,")
            qry.Append("eta_1_100=@_c33,")
            qry.Append("eta_2_100=@_c34,")
            qry.Append("eta_3_100=@_c35,")
            qry.Append("PchON100=@_c36,")
            qry.Append("Pmant100=@_c37,")
            qry.Append("Wbr100=@_c38,")
            qry.Append("Wp100=@_c39,")
            qry.Append("Wtot100=@_c40,")
            qry.Append("[30Pu1]=@_c41,")
            qry.Append("[30Pu2]=@_c42,")
            qry.Append("[30Pu3]=@_c43,")
            qry.Append("[1Portata30]=@_c44,")
            qry.Append("[2Portata30]=@_c45,")
            qry.Append("[3Portata30]=@_c46,")
            qry.Append("eta_1_30=@_c47,")
            qry.Append("eta_2_30=@_c48,")
            qry.Append("eta_3_30=@_c49,")
            qry.Append("PchON30=@_c50,")
            qry.Append("Wbr30=@_c51,")
            qry.Append("Wp30=@_c52,")
            qry.Append("Wtot30=@_c53,")
            qry.Append("PchOFF0=@_c54,")
            qry.Append("[0StandBy]=@_c55,")
            qry.Append("Wtot0=@_c56,")
            qry.Append("TMaxScaricoFiumi_Nom=@_c57,")
            qry.Append("CO2gas_Nom=@_c58,")
            qry.Append("TMaxScaricoFiumi_Min=@_c59,")
            qry.Append("CO2gas_Min=@_c60,")
            qry.Append("TipoModulazione=@_c61,")
            qry.Append("TipoApparecchio=@_c62,")
            qry.Append("TipoBollitore=@_c63,")
            qry.Append("TipoProduzione=@_c64,")
            qry.Append("FiammaPIlota=@_c65,")
            qry.Append("contributiSeparati100=@_c66,")
            qry.Append("contributiSeparati30=@_c67,")
            qry.Append("Immagine=@_c68,")
            qry.Append("note=@_c69,")
            qry.Append("preferito=@_c70,")
            qry.Append("protetto=@_c71,")
            qry.Append("sistemagenerazione=@_c72,")
            qry.Append("RendStagACS=@_c73,")
            qry.Append("idProduttore=@_c74,")
            qry.Append("idWEB=@_c75,")
            qry.Append("PompaCalore=@_c76,")
            qry.Append("Cogeneratore=@_c77,")
            qry.Append("ACS_Pu1=@_c78,")
            qry.Append("ACS_Pu2=@_c79,")
            qry.Append("ACS_Pu3=@_c80,")
            qry.Append("ACS_Pint1=@_c81,")
            qry.Append("ACS_Pint2=@_c82,")
            qry.Append("ACS_Pint3=@_c83,")
            qry.Append("[30PuMin1]=@_c84,")
            qry.Append("[30PuMin2]=@_c85,")
            qry.Append("[30PuMin3]=@_c86,")
            qry.Append("Eta_1_Min=@_c87,")
            qry.Append("Eta_2_Min=@_c88,")
            qry.Append("Eta_3_Min=@_c89,")
            qry.Append("PerditaMantelloCaricoMinimo=@_c90,")
            qry.Append("DataUltimaModifica=@_c91,")
            qry.Append("Autore=@_c92,")
            qry.Append("GUID=@_c93,")
            qry.Append("Codice=@_c94,")
            qry.Append("Visibile=@_c95,")
            qry.Append("Bloccato=@_c96,")
            qry.Append("Programma=@_c97,")
            qry.Append("RicavatoDa=@_c98,")
            qry.Append("Percorso=@_c99,")
            qry.Append("Cloud=@_c100,")
            qry.Append("PnTarga=@_c101,")
            qry.Append("EtaS=@_c102,")
            qry.Append("kem=@_c103,")
            qry.Append("fpren=@_c104,")
            qry.Append("fpnren=@_c105")

            ' The leading space is needed because the last SET item ends with no trailing space or
            ' comma.
            qry.Append(" WHERE ")
            ' When CercaConGUID is True, @_c0 holds the GUID that selects the row, while @_c93
            ' still rewrites the GUID column. If the two values differ, the matched row ends up
            ' with the new GUID. When it is False, the row is matched by id, and id itself is
            ' never changed.
            If CercaConGUID Then
                qry.Append("[GUID]=@_c0")
            Else
                qry.Append("[id]=@_c0")
            End If

        End Sub

    End Class
End Namespace
