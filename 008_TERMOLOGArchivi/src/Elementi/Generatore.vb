' Holds the properties of one record from the Caldaie table, mostly as plain backing fields with
' property wrappers, and builds a display label for it. The label comes from brand, model,
' nameplate power and usage. The database region reads from SQL Server CE files. GetModelli lists
' the distinct model names. RetrieveFromId loads one row by id into this object, using
' p_CaricataDaDb, oldId, NomeDB and the inherited Id together to skip a repeated load of the same
' row from the same file.
#Region "Imports"

Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.clSupportoDB
Imports TERMOLOG.Computi
Imports TERMOLOG.WordProcessor
Imports System.Data.SqlServerCe


Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.CompilerServices
Imports System.Xml.Serialization
#End Region
Namespace Elementi
    ''' <summary>Stabilisce le caratteristiche del Generatore.</summary>
    <Serializable()> _
    <System.Xml.Serialization.XmlRoot("genera")> _
    Partial Public Class Generatore
        Inherits Base
        Implements System.Xml.Serialization.IXmlSerializable, System.ICloneable

#Region "Elencoenumerazioni"

        ''' <summary>
        ''' Set to True only after RetrieveFromId finishes a query. It is cleared just before the
        ''' query runs, so an exception during the read leaves it False and forces the next call to
        ''' query again.
        ''' </summary>
        Private p_CaricataDaDb As Boolean
        ''' <summary>
        ''' Records Me.Id as it stood after the last completed load. Together with p_CaricataDaDb
        ''' and NomeDB it forms the test that lets RetrieveFromId return early. Declared with Dim at
        ''' class level, so it is private.
        ''' </summary>
        Dim oldId As Integer

#End Region

#Region "proprietà"

        Private pTipoModulazione As E_TIPO_MODULAZIONE
        Private pTipoApparecchio As E_TIPO_APPARECCHIO
        Private pTipoBollitore As E_TIPO_BOLLITORE
        Private pTipoProduzione As E_TIPO_PRODUZIONE
        Private pFiammaPilota As E_FIAMMA_PILOTA
        Private pTMaxScaricoFiumi_Min As Double
        Private pCO2gas_Min As Double
        Private pTMaxScaricoFiumi_Nom As Double
        Private pRendStagACS As Double
        Private pCO2gas_Nom As Double
        Private pTmediaProva1 As Double
        Private pTmediaProva2 As Double
        Private pTmediaProva3 As Double
        Private pTritornoRiferimento1 As Double
        Private pTritornoRiferimento2 As Double
        Private pTritornoRiferimento3 As Double
        Private pTmandatariferimento1 As Double
        Private pTmandatariferimento2 As Double
        Private pTmandatariferimento3 As Double
        Private pIsolamentoInvolucro As E_ISOLAMENTOINVOLUCRO
        Private pTipoVentilatore As E_TIPOVENTILATORE
        Private pSistemaGenerazione As E_SISTEMA_GENERAZIONE
        Private pMarca As String
        Private pIdProduttore As Integer
        Private pIdWeb As Integer
        Private pDescrizione As String
        Private pInstallazione As E_INSTALLAZIONE_GEN
        Private pTipo As E_TIPO_STD_COND
        Private pPosizione As E_POSIZIONE_GEN
        Private pUtilizzo As E_UTILIZZO
        Private pPeso As Double
        Private pMateriale As String
        Private pFluido As E_FLUIDO
        Private pFunzionamento As E_FUNZIONAMENTO
        Private pTipologia As E_TIPOLOGIA_GEN
        Private pClassificazione As E_CLASSIFICAZIONE_GEN
        Private pCombustibile As E_COMBUSTIBILE_GEN
        Private pBruciatore As E_BRUCIATORE
        Private pPnTarga As Double
        Private pImmagine As String
        Private pNomeDB As String
        Private pDataUltimaModifica As DateTime
        Private pEtaS As Double

        ''' <summary>
        ''' These three are auto-properties with compiler-generated storage, unlike the explicit
        ''' p-prefixed fields used by the other properties.
        ''' </summary>
        Public Property PompaCalore_Tipo As E_TIPO_POMPA_CALORE
        Public Property Pompa_PozzoCaldo As E_POMPA_POZZOCALDO
        Public Property Pompa_Pozzofreddo As E_POMPA_POZZOFREDDO

        Public Property TipoModulazione As E_TIPO_MODULAZIONE
            Get
                Return pTipoModulazione
            End Get
            Set(value As E_TIPO_MODULAZIONE)
                pTipoModulazione = value
            End Set
        End Property

        Public Property TipoApparecchio As E_TIPO_APPARECCHIO
            Get
                Return pTipoApparecchio
            End Get
            Set(value As E_TIPO_APPARECCHIO)
                pTipoApparecchio = value
            End Set
        End Property

        Public Property TipoBollitore As E_TIPO_BOLLITORE
            Get
                Return pTipoBollitore
            End Get
            Set(value As E_TIPO_BOLLITORE)
                pTipoBollitore = value
            End Set
        End Property

        Public Property TipoProduzione As E_TIPO_PRODUZIONE
            Get
                Return pTipoProduzione
            End Get
            Set(value As E_TIPO_PRODUZIONE)
                pTipoProduzione = value
            End Set
        End Property

        Public Property FiammaPilota As E_FIAMMA_PILOTA
            Get
                Return pFiammaPilota
            End Get
            Set(value As E_FIAMMA_PILOTA)
                pFiammaPilota = value
            End Set
        End Property

        Public Property TMaxScaricoFiumi_Min As Double
            Get
                Return pTMaxScaricoFiumi_Min
            End Get
            Set(value As Double)
                pTMaxScaricoFiumi_Min = value
            End Set
        End Property

        Public Property CO2gas_Min As Double
            Get
                Return pCO2gas_Min
            End Get
            Set(value As Double)
                pCO2gas_Min = value
            End Set
        End Property

        Public Property TMaxScaricoFiumi_Nom As Double
            Get
                Return pTMaxScaricoFiumi_Nom
            End Get
            Set(value As Double)
                pTMaxScaricoFiumi_Nom = value
            End Set
        End Property

        Public Property RendStagACS As Double
            Get
                Return pRendStagACS
            End Get
            Set(value As Double)
                pRendStagACS = value
            End Set
        End Property

        Public Property CO2gas_Nom As Double
            Get
                Return pCO2gas_Nom
            End Get
            Set(value As Double)
                pCO2gas_Nom = value
            End Set
        End Property

        Public Property TmediaProva1 As Double
            Get
                Return pTmediaProva1
            End Get
            Set(value As Double)
                pTmediaProva1 = value
            End Set
        End Property

        Public Property TmediaProva2 As Double
            Get
                Return pTmediaProva2
            End Get
            Set(value As Double)
                pTmediaProva2 = value
            End Set
        End Property

        Public Property TmediaProva3 As Double
            Get
                Return pTmediaProva3
            End Get
            Set(value As Double)
                pTmediaProva3 = value
            End Set
        End Property

        Public Property TritornoRiferimento1 As Double
            Get
                Return pTritornoRiferimento1
            End Get
            Set(value As Double)
                pTritornoRiferimento1 = value
            End Set
        End Property

        Public Property TritornoRiferimento2 As Double
            Get
                Return pTritornoRiferimento2
            End Get
            Set(value As Double)
                pTritornoRiferimento2 = value
            End Set
        End Property

        Public Property TritornoRiferimento3 As Double
            Get
                Return pTritornoRiferimento3
            End Get
            Set(value As Double)
                pTritornoRiferimento3 = value
            End Set
        End Property

        Public Property Tmandatariferimento1 As Double
            Get
                Return pTmandatariferimento1
            End Get
            Set(value As Double)
                pTmandatariferimento1 = value
            End Set
        End Property

        Public Property Tmandatariferimento2 As Double
            Get
                Return pTmandatariferimento2
            End Get
            Set(value As Double)
                pTmandatariferimento2 = value
            End Set
        End Property

        Public Property Tmandatariferimento3 As Double
            Get
                Return pTmandatariferimento3
            End Get
            Set(value As Double)
                pTmandatariferimento3 = value
            End Set
        End Property

        Public Property IsolamentoInvolucro As E_ISOLAMENTOINVOLUCRO
            Get
                Return pIsolamentoInvolucro
            End Get
            Set(value As E_ISOLAMENTOINVOLUCRO)
                pIsolamentoInvolucro = value
            End Set
        End Property

        Public Property TipoVentilatore As E_TIPOVENTILATORE
            Get
                Return pTipoVentilatore
            End Get
            Set(value As E_TIPOVENTILATORE)
                pTipoVentilatore = value
            End Set
        End Property

        Public Property SistemaGenerazione As E_SISTEMA_GENERAZIONE
            Get
                Return pSistemaGenerazione
            End Get
            Set(value As E_SISTEMA_GENERAZIONE)
                pSistemaGenerazione = value
            End Set
        End Property

        Public Property Marca As String
            Get
                Return pMarca
            End Get
            Set(value As String)
                pMarca = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the inherited Nome, so the model and the name are the same value; Text reads
        ''' both Nome and Modello.
        ''' </summary>
        Public ReadOnly Property Modello As String
            Get
                Return Nome
            End Get
        End Property

        ''' <summary>
        ''' Builds the label shown for this record. District-heating systems get brand and model
        ''' only, with no power and no usage tag. Every other system gets an optional brand, the
        ''' name, the power when known, and then a usage tag.
        ''' </summary>
        Public ReadOnly Property Text As String
            Get
                If SistemaGenerazione = E_SISTEMA_GENERAZIONE.TELERISCALDAMENTO Then
                    ' No check for an empty brand here, so an empty Marca yields a label that
                    ' begins with a space.
                    Return Marca & " " & Modello
                Else
                    Dim potenza As String = ""
                    ' N2 follows the current culture, so 24.5 becomes "24.50" or "24,50" depending
                    ' on the thread's decimal separator.
                    potenza = PotenzaTarga.ToString("N2")
                    ' Drops the power when the name already contains " kW", so it is not written
                    ' twice. The match is case-sensitive and needs the leading space.
                    If Nome.Contains(" kW") Then potenza = ""
                    ' A power of exactly zero counts as unknown and is left out of the label.
                    If PotenzaTarga = 0.0 Then potenza = ""
                    Dim testo As String = ""
                    ' In Visual Basic, a Nothing string compares equal to "", so an unset brand
                    ' takes this branch as well.
                    If Marca = "" Then
                        If potenza <> "" Then
                            ' Example: Nome "M" with PotenzaTarga 24.5 and usage RISCALDAMENTO
                            ' gives "M - Pn = 24.50 kW [H]".
                            testo = String.Format("{0} - Pn = {1} kW", Nome, potenza)
                        Else
                            ' Returns early, so a record with no brand and no power shows its bare
                            ' name, with no usage tag.
                            Return Nome
                        End If
                    Else
                        If potenza <> "" Then
                            ' Example: brand "B", name "M", power 24.5 and usage ACS give "B - M -
                            ' Pn = 24.50 kW [W]".
                            testo = String.Format("{0} - {1} - Pn = {2} kW", Marca, Nome, potenza)
                        Else
                            testo = String.Format("{0} - {1}", Marca, Nome)
                        End If
                    End If
                    ' Letters mark the services: H for heating, W for hot water, C for cooling.
                    ' Any usage value not listed here adds no tag.
                    Select Case Utilizzo
                        Case E_UTILIZZO.RISCALDAMENTO
                            testo &= " [H]"
                        Case E_UTILIZZO.ACS
                            testo &= " [W]"
                        Case E_UTILIZZO.RISCALDAMENTO_ACS
                            testo &= " [HW]"
                        Case E_UTILIZZO.RAFFRESCAMENTO
                            testo &= " [C]"
                        Case E_UTILIZZO.RISCALDAMENTO_RAFFRESCAMENTO
                            testo &= " [HC]"
                        Case E_UTILIZZO.RISCALDAMENTO_RAFFRESCAMENTO_ACS
                            testo &= " [HWC]"
                    End Select
                    Return testo
                End If
            End Get
        End Property

        Public Property idProduttore As Integer
            Get
                Return pIdProduttore
            End Get
            Set(value As Integer)
                pIdProduttore = value
            End Set
        End Property

        Public Property idWeb As Integer
            Get
                Return pIdWeb
            End Get
            Set(value As Integer)
                pIdWeb = value
            End Set
        End Property

        Public Property Descrizione As String
            Get
                Return pDescrizione
            End Get
            Set(value As String)
                pDescrizione = value
            End Set
        End Property

        Public Property Installazione As E_INSTALLAZIONE_GEN
            Get
                Return pInstallazione
            End Get
            Set(value As E_INSTALLAZIONE_GEN)
                pInstallazione = value
            End Set
        End Property

        Public Property Tipo As E_TIPO_STD_COND
            Get
                Return pTipo
            End Get
            Set(value As E_TIPO_STD_COND)
                pTipo = value
            End Set
        End Property

        Public Property Posizione As E_POSIZIONE_GEN
            Get
                Return pPosizione
            End Get
            Set(value As E_POSIZIONE_GEN)
                pPosizione = value
            End Set
        End Property

        Public Property Utilizzo As E_UTILIZZO
            Get
                Return pUtilizzo
            End Get
            Set(value As E_UTILIZZO)
                pUtilizzo = value
            End Set
        End Property

        Public Property Peso As Double
            Get
                Return pPeso
            End Get
            Set(value As Double)
                pPeso = value
            End Set
        End Property

        Public Property Materiale As String
            Get
                Return pMateriale
            End Get
            Set(value As String)
                pMateriale = value
            End Set
        End Property

        Public Property Fluido As E_FLUIDO
            Get
                Return pFluido
            End Get
            Set(value As E_FLUIDO)
                pFluido = value
            End Set
        End Property

        Public Property Funzionamento As E_FUNZIONAMENTO
            Get
                Return pFunzionamento
            End Get
            Set(value As E_FUNZIONAMENTO)
                pFunzionamento = value
            End Set
        End Property

        Public Property Tipologia As E_TIPOLOGIA_GEN
            Get
                Return pTipologia
            End Get
            Set(value As E_TIPOLOGIA_GEN)
                pTipologia = value
            End Set
        End Property

        Public Property Classificazione As E_CLASSIFICAZIONE_GEN
            Get
                Return pClassificazione
            End Get
            Set(value As E_CLASSIFICAZIONE_GEN)
                pClassificazione = value
            End Set
        End Property

        Public Property Combustibile As E_COMBUSTIBILE_GEN
            Get
                Return pCombustibile
            End Get
            Set(value As E_COMBUSTIBILE_GEN)
                pCombustibile = value
            End Set
        End Property

        Public Property Bruciatore As E_BRUCIATORE
            Get
                Return pBruciatore
            End Get
            Set(value As E_BRUCIATORE)
                pBruciatore = value
            End Set
        End Property

        ''' <summary>
        ''' Nameplate power, kept in pPnTarga. Text treats 0 as "not known".
        ''' </summary>
        Public Property PotenzaTarga As Double
            Get
                Return pPnTarga
            End Get
            Set(value As Double)
                pPnTarga = value
            End Set
        End Property

        Public Property Dati100 As GeneratoreDettagli
            Get
                Return pDati100
            End Get
            Set(value As GeneratoreDettagli)
                pDati100 = value
            End Set
        End Property

        Public Property Dati30 As GeneratoreDettagli
            Get
                Return pDati30
            End Get
            Set(value As GeneratoreDettagli)
                pDati30 = value
            End Set
        End Property

        Public Property Dati0 As GeneratoreDettagli
            Get
                Return pDati0
            End Get
            Set(value As GeneratoreDettagli)
                pDati0 = value
            End Set
        End Property

        Public Property DatiACS As GeneratoreDettagli
            Get
                Return pDatiACS
            End Get
            Set(value As GeneratoreDettagli)
                pDatiACS = value
            End Set
        End Property

        Public Property Immagine As String
            Get
                Return pImmagine
            End Get
            Set(value As String)
                pImmagine = value
            End Set
        End Property

        Public Property NomeDB As String
            Get
                Return pNomeDB
            End Get
            Set(value As String)
                pNomeDB = value
            End Set
        End Property

        Public Property DataUltimaModifica As DateTime
            Get
                Return pDataUltimaModifica
            End Get
            Set(value As DateTime)
                pDataUltimaModifica = value
            End Set
        End Property

        Public Property EtaS As Double
            Get
                Return pEtaS
            End Get
            Set(value As Double)
                pEtaS = value
            End Set
        End Property

        ''' <summary>
        ''' These three are auto-properties typed Single, while the other numeric values of the
        ''' class are Double.
        ''' </summary>
        Public Property kem As Single
        Public Property fpren As Single
        Public Property fpnren As Single

#End Region

#Region "Database"

        ''' <summary>
        ''' Reads every distinct value of the Modello column from Caldaie in the given database
        ''' file. The query has no ORDER BY, so the list order is whatever the engine returns.
        ''' </summary>
        Public Shared Function GetModelli(ByVal nomedb As String) As List(Of String)
            ' Errors propagate to the caller once the connection has been closed.
            Dim modelli As New List(Of String)
            ' The connection comes from the shared helper and is only closed in the Finally block
            ' below, not disposed as RetrieveFromId does.
            Dim conn As SqlCeConnection = clHelperDBSqlCE.getConnection(nomedb)
            Try
            Using cmd As SqlCeCommand = conn.CreateCommand()
                cmd.CommandText = "SELECT DISTINCT Modello FROM Caldaie"
                ' The reader is not in a Using block; it is closed explicitly once every row has
                ' been read.
                Dim reader As SqlCeDataReader = cmd.ExecuteReader()
                While reader.Read()
                    ' CStr on a DBNull cell throws, so a null Modello value ends the call with an
                    ' exception after the connection is closed.
                    modelli.Add(CStr(reader(0)))
                End While
                reader.Close()
            End Using
            Finally
            conn.Close()
            End Try
            Return modelli
        End Function

        ''' <summary>
        ''' Fills this object from the Caldaie row whose id matches, by handing the first matching
        ''' row to RetrieveFromReader.
        ''' </summary>
        Public Sub RetrieveFromId(ByVal _nomeDb As String, ByVal Id As Integer)
            ' Database errors are thrown to the caller once the connection has been released.
            ' The load is skipped only when this object was already loaded from this same database
            ' and the requested id equals the stored one and the object's own, all nonzero. An id of
            ' 0 or another file always triggers a fresh query.
            If p_CaricataDaDb And Id = oldId And Id = Me.Id And Id <> 0 And _nomeDb = NomeDB Then
                Return
            End If
            ' NomeDB is changed before the connection is opened, so it keeps the new file name
            ' even if nothing is loaded afterwards.
            NomeDB = _nomeDb
            Dim conn As SqlCeConnection = clHelperDBSqlCE.getConnection(NomeDB)
            Try
            ' When the helper hands back a closed connection, no query runs. The method returns
            ' without error, and p_CaricataDaDb and oldId are left as they were.
            If conn.State = ConnectionState.Closed Then
            Else
                Dim sql As String = "SELECT * FROM Caldaie WHERE id = @id"
                ' Cleared before the query, so a failure partway through never leaves the object
                ' marked as loaded from the new file.
                p_CaricataDaDb = False
                Using cmd As New SqlCeCommand(sql, conn)
                ' The id is passed as a parameter instead of being concatenated into the SQL text.
                cmd.Parameters.AddWithValue("@id", Id)
                Dim reader As SqlCeDataReader = cmd.ExecuteReader()
                ' Only the first row is used. If no row matches, the fields keep their previous
                ' values, yet the flags below still mark the object as loaded.
                If reader.Read() Then
                    RetrieveFromReader(reader)
                End If
                reader.Close()
                reader = Nothing
                End Using
                ' oldId takes Me.Id as it is after the read, not the requested Id. The skip test
                ' needs both to equal the next requested Id, so a load that leaves Me.Id unchanged
                ' will be repeated on the next call.
                oldId = Me.Id
                ' Reached only when the query completed, so the early-return test can trust this
                ' flag together with oldId and NomeDB.
                p_CaricataDaDb = True
            End If
            Finally
            ' Close and then Dispose run whether the query succeeds or throws, so the connection
            ' is released either way.
            conn.Close()
            conn.Dispose()
            End Try
        End Sub

#End Region

    End Class
End Namespace
