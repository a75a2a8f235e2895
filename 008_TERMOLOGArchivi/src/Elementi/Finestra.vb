Imports System.ComponentModel
Imports System.Data.SqlServerCe
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.BonusFiscali.MiTE
Imports TERMOLOG.Strumenti
Namespace Elementi
<Serializable>
Partial Public Class Finestra
    Inherits Base
    Implements IXmlSerializable, ICloneable

    Private Property foldertemp As String

    Public primoGeometria As New GEOMETRIA
    Public secondoGeometria As New GEOMETRIA
    Public primoTelaio As TELAIO
    Public secondoTelaio As TELAIO
    Public primoVetro As VETRO
    Public secondoVetro As VETRO
    Public primoCoeffTrasmSolare As COEFF_TRASM_SOLARE
    Public secondoCoeffTrasmSolare As COEFF_TRASM_SOLARE
    Private p_CaricataDaDb As Boolean
    Private oldId As Integer
    Public UprimoW As Double
    Public indiceRivestimentoVetro As Finestra.E_TIPO_RIVESTIMENTO_VETRO
    Public P_Vetro As Decimal
    Public Panes_H As String
    Public Panes_V As String
    Public Complessa As Boolean

    Public Property AutoGenerata As Boolean

    ''' <summary>
    ''' Values not listed return "-", while the closure and shading label functions return "" for
    ''' unknown codes.
    ''' </summary>
    Public Shared Function E_TIPO_RIVESTIMENTO_VETRO_TOString(tipo As Finestra.E_TIPO_RIVESTIMENTO_VETRO) As String
        Select Case tipo
            Case Finestra.E_TIPO_RIVESTIMENTO_VETRO.ABSORBING_ELECTROCHROMIC
                Return "Vetro elettrocromico"
            Case Finestra.E_TIPO_RIVESTIMENTO_VETRO.DOUBLE_SILVER
                Return "Argento doppio strato"
            Case Finestra.E_TIPO_RIVESTIMENTO_VETRO.ABSORBING_GRAY_OR_GREEN
                Return "Assorbente grigio o verde"
            Case Finestra.E_TIPO_RIVESTIMENTO_VETRO.SINGLE_SILVER
                Return "Argento singolo strato"
            Case Finestra.E_TIPO_RIVESTIMENTO_VETRO.SNO2
                Return "Diossido di stagno SnO2,SnO2/SiO2"
            Case Finestra.E_TIPO_RIVESTIMENTO_VETRO.ANTIREFLECTION
                Return "Antiriflesso SiO"
            Case Finestra.E_TIPO_RIVESTIMENTO_VETRO.CLEAR_GLASS
                Return "Vetro chiaro"
            Case Finestra.E_TIPO_RIVESTIMENTO_VETRO.A_SI_SIO2
                Return "a-Si/SiO2"
            Case Finestra.E_TIPO_RIVESTIMENTO_VETRO.TITANIUM_OXIDE
                Return "Ossido di titanio"
            Case Finestra.E_TIPO_RIVESTIMENTO_VETRO.TITANIUM_NITRIDE
                Return "Nitruro di titanio TiN"
            Case Finestra.E_TIPO_RIVESTIMENTO_VETRO.STAINLESS_STEEL
                Return "Acciaio inossidabile"
            Case Finestra.E_TIPO_RIVESTIMENTO_VETRO.TIN_SS
                Return "TiN/SS"
            Case Finestra.E_TIPO_RIVESTIMENTO_VETRO.A_SI
                Return "a-Si"
            Case Else
                Return "-"
        End Select
    End Function

    ''' <summary>
    ''' An unknown closure type returns an empty string.
    ''' </summary>
    Function stringaTipoChiusura(id As E_TIPO_CHIUSURA) As String
        Select Case id
            Case E_TIPO_CHIUSURA.Alluminio
                Return "Alluminio"
            Case E_TIPO_CHIUSURA.PlasticaSenzaSchiuma
                Return "Legno e plastica senza schiuma"
            Case E_TIPO_CHIUSURA.PlasticaConSchiuma
                Return "Legno e plastica con schiuma"
            Case E_TIPO_CHIUSURA.Legno
                Return "Legno (da 25 a 30mm)"
            Case E_TIPO_CHIUSURA.Nessuna
                Return "Nessuna chiusura"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Codes follow cmbTipoSchermaturaSolare, 0 to 6; any other value returns an empty string.
    ''' </summary>
    Function stringaTipoSchermatura(id As Integer) As String
        Select Case id
            Case 0
                Return "Tenda"
            Case 1
                Return "Tenda avvolgibile"
            Case 2
                Return "Tenda veneziana"
            Case 3
                Return "Persiane"
            Case 4
                Return "Frangisole a lamelle orizzontali o verticali"
            Case 5
                Return "Tapparelle"
            Case 6
                Return "Nessuna schermatura"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' No return type is declared, so the result is typed Object even though it always holds a
    ''' String.
    ''' </summary>
    Function stringaTiposchermaturaCompleta()

        ' Expects semicolon-separated integers. Fields 0-3 and 11-12 are read here, so fewer than
        ' 13 fields throws. A non-numeric field makes CInt throw.
        Dim temp() As String = Split(testoSchermatureMobili, ";")

        Dim color As Integer = CInt(temp(0))
        Dim fixed As Integer = CInt(temp(1))
        Dim density As Integer = CInt(temp(2))
        Dim won As Integer = CInt(temp(3))
        Dim inOut As Integer = CInt(temp(11))
        Dim TransRefl As Integer = CInt(temp(12))

        Dim txt As String
        txt = stringaTipoSchermatura(cmbTipoSchermaturaSolare)


        ' Type 0 (Tenda) is described by fields 0-2. Every other type, including 6 "Nessuna
        ' schermatura", takes the Case Else branch and is described by fields 3, 11 and 12.
        Select Case cmbTipoSchermaturaSolare

            Case 0 'Tenda
                Select Case color
                    Case 0
                        txt &= " - Veneziane bianche"
                    Case 1
                        txt &= " - Tendaggi bianchi"
                    Case 2
                        txt &= " - Tessuti colorati"
                    Case 3
                        txt &= " - Tessuti con lamina di alluminio"
                End Select

                ' Field 1 only chooses between interior and exterior. Any other value adds
                ' nothing.
                Select Case fixed
                    Case 0
                        txt &= " - Interna"
                    Case 1
                        txt &= " - Esterna"
                End Select

                ' The translucency label depends on both color and density. For example, type 0
                ' with color 1, fixed 0 and density 2 gives "Tenda - Tendaggi bianchi - Interna -
                ' Altamente traslucida 0,9".
                Select Case color
                    Case 0
                        Select Case density
                            Case 0
                                txt &= " - Poco traslucida 0,05"
                            Case 1
                                txt &= " - Mediamente traslucida 0,1"
                            Case 2
                                txt &= " - Altamente traslucida 0,3"
                        End Select


                    Case 1
                        Select Case density
                            Case 0
                                txt &= " - Opachi 0,5"
                            Case 1
                                txt &= " - Mediamente traslucida 0,7"
                            Case 2
                                txt &= " - Altamente traslucida 0,9"
                        End Select


                    Case 2
                        Select Case density
                            Case 0
                                txt &= " - Opachi 0,1"
                            Case 1
                                txt &= " - Mediamente traslucida 0,3"
                            Case 2
                                txt &= " - Altamente traslucida 0,5"
                        End Select


                    ' Color 3 adds a fixed value and ignores density.
                    Case 3
                        txt &= " - 0,05"

                End Select


            Case Else

                ' Codes outside 0-4 add no text for this part.
                Select Case won
                    Case 0
                        txt &= " - Schermatura esterna"
                    Case 1
                        txt &= " - Schermatura interna"
                    Case 2
                        txt &= " - Schermatura integrata con intercapedine non ventilata"
                    Case 3
                        txt &= " - Schermatura integrata con intercapedine ventilata e presa d'aria dall' esterno"
                    Case 4
                        txt &= " - Schermatura integrata con intercapedine ventilata e presa d'aria dall' interno"
                End Select


                ' Field 11 chooses the colour label; codes outside 0-3 add nothing.
                Select Case inOut
                    Case 0 'bianco
                        txt &= " - Bianco"
                    Case 1 'pastello
                        txt &= " - Pastello"
                    Case 2 ' scuro
                        txt &= " - Scuro"
                    Case 3 'nero
                        txt &= " - Nero"
                End Select

                ' Field 12 chooses the translucency label; codes outside 0-2 add nothing.
                Select Case TransRefl
                    Case 0 'opaca
                        txt &= " - Opaca"
                    Case 1 'mediamente traslucida o perforata
                        txt &= " - Mediamente traslucida o perforata"
                    Case 2 'altamente traslucida o perforata
                        txt &= " - Altamente traslucida o perforata"

                End Select

        End Select

        Return txt

    End Function

    <Browsable(False)> Public Property Sync() As Boolean

    Public Property TrasmTau As Double
    Public Property GUID_Nidiata As String
    Public Property hre As Double
    Public Property hce As Double
    Public Property hri As Double
    Public Property hci As Double
    Public Property Uso_OreGiornoApertura As Double
    Public Property Uso_PercentualeAreaCalcolo As Double
    Public Property Uso_AltezzaAreaApribile As Double
    Public Property ClassePermeabilita As E_CLASSE_PERMEABILITA
    Public Property StrutturaOggettoIntervento As Boolean
    Private pUprima As Double
    Public Property UPrima As Double
        Get
            Return pUprima
        End Get
        Set(value As Double)
            pUprima = value
        End Set
    End Property
    Private pDataModifica As DateTime
    Public Property DataModifica As DateTime
        Get
            Return pDataModifica
        End Get
        Set(value As DateTime)
            pDataModifica = value
        End Set
    End Property
    Private pTelaioRinnovabile As Boolean
    Public Property TelaioRinnovabile As Boolean
        Get
            Return pTelaioRinnovabile
        End Get
        Set(value As Boolean)
            pTelaioRinnovabile = value
        End Set
    End Property
    Private pComputo_RoTelaio As Double
    Public Property Computo_RoTelaio As Double
        Get
            Return pComputo_RoTelaio
        End Get
        Set(value As Double)
            pComputo_RoTelaio = value
        End Set
    End Property
    Private pRiciclata As Boolean
    Public Property Riciclata As Boolean
        Get
            Return pRiciclata
        End Get
        Set(value As Boolean)
            pRiciclata = value
        End Set
    End Property
    Private pRiciclo As Double
    Public Property Riciclo As Double
        Get
            Return pRiciclo
        End Get
        Set(value As Double)
            pRiciclo = value
        End Set
    End Property
    Private pRiciclabile As Double
    Public Property Riciclabile As Double
        Get
            Return pRiciclabile
        End Get
        Set(value As Double)
            pRiciclabile = value
        End Set
    End Property
    Private p_siDisCAM As Boolean
    Public Property siDisCAM() As Boolean
        Get
            Return p_siDisCAM
        End Get
        Set(ByVal Value As Boolean)
            p_siDisCAM = Value
        End Set
    End Property
    Private pColoreFill As Integer
    Public Property ColoreFill As Integer
        Get
            Return pColoreFill
        End Get
        Set(value As Integer)
            pColoreFill = value
        End Set
    End Property
    Public Property Finestre_Associazioni As List(Of E_ASSOCIAZIONE)
    Private _LavoroSuArchivio As Boolean
    Public ReadOnly Property LavoroSuArchivio() As Boolean
        Get
            Return _LavoroSuArchivio
        End Get
    End Property
    Private _NomeDB As String
    Public ReadOnly Property NomeDB() As String
        Get
            Return _NomeDB
        End Get
    End Property
    Private _progettoCorrente As clProgetto
    Public Property progettoCorrente() As clProgetto
        Get
            Return _progettoCorrente
        End Get
        Set(ByVal value As clProgetto)
            _progettoCorrente = value
        End Set
    End Property
    Private p_siTrasm As Boolean
    Public Property siTrasm() As Boolean
        Get
            Return p_siTrasm
        End Get
        Set(ByVal Value As Boolean)
            p_siTrasm = Value
        End Set
    End Property
    Private p_siTrasmVetro As Boolean
    Public Property siTrasmVetro() As Boolean
        Get
            Return p_siTrasmVetro
        End Get
        Set(ByVal Value As Boolean)
            p_siTrasmVetro = Value
        End Set
    End Property

    Private p_cmbSpessoreIntercapedine As Integer
    Public Property cmbSpessoreIntercapedine() As Integer
        Get
            Return p_cmbSpessoreIntercapedine
        End Get
        Set(ByVal Value As Integer)
            p_cmbSpessoreIntercapedine = Value
        End Set
    End Property
    Private pcmbTipoSchermaturaSolare As Integer
    Public Property cmbTipoSchermaturaSolare() As Integer
        Get
            Return pcmbTipoSchermaturaSolare
        End Get
        Set(ByVal Value As Integer)
            pcmbTipoSchermaturaSolare = Value
        End Set
    End Property
    Private p_cmbEmissivitaRs As Integer
    Public Property cmbEmissivitaRs() As Integer
        Get
            Return p_cmbEmissivitaRs
        End Get
        Set(ByVal Value As Integer)
            p_cmbEmissivitaRs = Value
        End Set
    End Property
    Private p_RadioNonTrattate As Boolean 'montati direttamente in luce?
    Public Property RadioNonTrattate() As Boolean
        Get
            Return p_RadioNonTrattate
        End Get
        Set(ByVal Value As Boolean)
            p_RadioNonTrattate = Value
        End Set
    End Property
    Private p_Rs As Double
    Public Property Rs() As Double
        Get
            Return p_Rs
        End Get
        Set(ByVal Value As Double)
            p_Rs = Value
        End Set
    End Property

    Public Property immagine As String
    Public Property Fshut As Double
    Public Property ggl_sh_su_ggl As Double
    Public Property ggl_sh_b As Double
    Public Property ggl_sh_d As Double
    Public Property Epsilon As Double
    Public Property Doppio As Boolean

    Public Property boolUNI10345 As Boolean 'se è false saranno utilizzati i parametri UNI TS 11300 - 1

    ''' <summary>
    ''' Glass plus frame area of the first geometry, as a Single. For example, Ag 1.2 and Af 0.3
    ''' give 1.5.
    ''' </summary>
    Public ReadOnly Property AW1() As Single
        Get
            Return (primoGeometria.Ag + primoGeometria.Af)
        End Get
    End Property
    ''' <summary>
    ''' Same sum for the second geometry.
    ''' </summary>
    Public ReadOnly Property AW2() As Single
        Get
            Return (secondoGeometria.Ag + secondoGeometria.Af)
        End Get
    End Property
    Private _AW1 As Single
    Private _AW2 As Single
    Private _Uw1 As Single
    Private _Uw2 As Single
    Public Property UW1() As Single
        Get
            Return _Uw1
        End Get
        Set(ByVal Value As Single)
            _Uw1 = Value
        End Set
    End Property
    Public Property UW2() As Single
        Get
            Return _Uw2
        End Get
        Set(ByVal Value As Single)
            _Uw2 = Value
        End Set
    End Property
    Private _Uw As Single
    Public Property Uw() As Single
        Get
            Return _Uw
        End Get
        Set(ByVal Value As Single)
            _Uw = Value
        End Set
    End Property

    Public Property U As Single

    Private p_TipoTapparella As E_TIPO_CHIUSURA
    Public Property TipoTapparella() As E_TIPO_CHIUSURA
        Get
            Return p_TipoTapparella
        End Get
        Set(ByVal Value As E_TIPO_CHIUSURA)
            p_TipoTapparella = Value
        End Set
    End Property

    Private p_Permeabilita As Integer
    Public Property Permeabilita() As Integer
        Get
            Return p_Permeabilita
        End Get
        Set(ByVal Value As Integer)
            p_Permeabilita = Value
        End Set
    End Property
    Private p_DR As Single
    Public Property DR As Single
        Get
            Return p_DR
        End Get
        Set(ByVal Value As Single)
            p_DR = Value
        End Set
    End Property
    ''' <summary>
    ''' Default indexed property, so it is read as finestra(comune). A Nothing comune throws when
    ''' GradiGiorno is read.
    ''' </summary>
    Default Public ReadOnly Property DeltaChiusura(ByVal comune As Comune) As Single
        Get
            ' A DR of zero or below returns 0 instead of dividing by it.
            If DR <= 0 Then Return 0
            ' Example: GradiGiorno 2000, AW1 1.5 and DR 0.2 give 24*2000*1.5/0.2/1000 = 360.
            Return 24 * comune.GradiGiorno * AW1 / DR / 1000
        End Get
    End Property
    Private p_Tipo As String
    Public Property Tipo() As String
        Get
            Return p_Tipo
        End Get
        Set(ByVal Value As String)
            p_Tipo = Value
        End Set
    End Property



    Private p_SenzaTapparelle As Boolean
    Public Property SenzaTapparelle() As Boolean
        Get
            Return p_SenzaTapparelle
        End Get
        Set(ByVal Value As Boolean)
            p_SenzaTapparelle = Value
        End Set
    End Property

    Private p_DisperdeVerso As String
    Public Property DisperdeVerso() As String
        Get
            Return p_DisperdeVerso
        End Get
        Set(ByVal Value As String)
            p_DisperdeVerso = Value
        End Set
    End Property

    Private p_Limiti_Archivio As String
    Public Property Limiti_Archivio() As String
        Get
            Return p_Limiti_Archivio
        End Get
        Set(ByVal Value As String)
            p_Limiti_Archivio = Value
        End Set
    End Property

    Private p_Comune_Archivio As String
    Public Property Comune_Archivio() As String
        Get
            Return p_Comune_Archivio
        End Get
        Set(ByVal Value As String)
            p_Comune_Archivio = Value
        End Set
    End Property
    Private p_Anno_Struttura As Integer
    Public Property Anno_Struttura() As Integer
        Get
            Return p_Anno_Struttura
        End Get
        Set(ByVal Value As Integer)
            p_Anno_Struttura = Value
        End Set
    End Property

    Private p_IndiceZona_Struttura As Integer
    Public Property IndiceZona_Struttura() As Integer
        Get
            Return p_IndiceZona_Struttura
        End Get
        Set(ByVal Value As Integer)
            p_IndiceZona_Struttura = Value
        End Set
    End Property

    Private p_IndicatiDallUtenteValoriFinali As Boolean
    Public Property IndicatiDallUtenteValoriFinali() As Boolean
        Get
            Return p_IndicatiDallUtenteValoriFinali
        End Get
        Set(ByVal Value As Boolean)
            p_IndicatiDallUtenteValoriFinali = Value
        End Set
    End Property

    Private p_IndicatiDallUtenteVetroTelaio As Boolean
    Public Property IndicatiDallUtenteVetroTelaio() As Boolean
        Get
            Return p_IndicatiDallUtenteVetroTelaio
        End Get
        Set(ByVal Value As Boolean)
            p_IndicatiDallUtenteVetroTelaio = Value
        End Set
    End Property

    ''' <summary>
    ''' One entry per hour, indexed 0 to 23. This property does not create the array, so using it
    ''' before the array exists, or with an hour outside its bounds, throws.
    ''' </summary>
    Private pboolTapparellaAlzata() As Boolean 'definisce quando la tapparella è alzata per calcolo ponti termici
    Public Property boolTapparellaAlzata(ByVal OraDa0a23 As Integer) As Boolean
        Get
            Return pboolTapparellaAlzata(OraDa0a23)
        End Get
        Set(ByVal value As Boolean)
            pboolTapparellaAlzata(OraDa0a23) = value
        End Set
    End Property


    Private p_testoSchermatureMobili As String
    Public Property testoSchermatureMobili() As String
        Get
            Return p_testoSchermatureMobili
        End Get
        Set(ByVal Value As String)
            p_testoSchermatureMobili = Value
        End Set
    End Property
    Private pboolNessunaSchermaturaMobile As Boolean
    Public Property boolNessunaSchermaturaMobile() As Boolean
        Get
            Return pboolNessunaSchermaturaMobile
        End Get
        Set(ByVal Value As Boolean)
            pboolNessunaSchermaturaMobile = Value
        End Set
    End Property
    ''' <summary>
    ''' Gives only the base shading name; stringaTiposchermaturaCompleta adds the detail parsed from
    ''' testoSchermatureMobili.
    ''' </summary>
    Public ReadOnly Property TipoSchermaturaStringa As String
        Get
            Return stringaTipoSchermatura(cmbTipoSchermaturaSolare)
        End Get
    End Property
    Public ReadOnly Property TipoChiusuraStringa As String
        Get
            Return stringaTipoChiusura(TipoTapparella)
        End Get
    End Property

    Public Property CategoriaMiTE As E_CATEGORIA_MITE
    Public Property CostoMiTE As Single
    Public Property CostoNonMiTE As Single
    Public Property IVA As Single
    Public Property CostoSchermaturaMiTE As Single
    ReadOnly Property Costo As Single
        Get
            ' IVA is added as an amount, not applied as a rate. For example, 1000 + 200 + 264 +
            ' 100 = 1564.
            Return CostoMiTE + CostoNonMiTE + IVA + CostoSchermaturaMiTE
        End Get
    End Property

    Sub RetrieveFromGUID(ByVal _pathDb As String, _GUID As String, Optional connection As SqlCeConnection = Nothing)
        ' Any error moves on to the next statement, so the caller gets no exception. A failed
        ' query leaves the object partly filled or unchanged, with nothing to tell the two apart.
        On Error Resume Next
        Me._NomeDB = _pathDb
        ' True only when the path equals the program's main database name, ignoring case. The
        ' compare is on the text, so two different spellings of the same file do not match.
        Me._LavoroSuArchivio = (Me._NomeDB.ToLower = Strumenti.Programma.Nome_db.ToLower())
        Dim chiudidb As Boolean
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection(_pathDb)
            chiudidb = True
        End If
        ' State 0 is ConnectionState.Closed. Leaving here does not change Id or any other data,
        ' but _NomeDB and LavoroSuArchivio have already been set above.
        If connection Is Nothing OrElse connection.State = 0 OrElse connection.State = ConnectionState.Broken Then Exit Sub
        Using dbcmd As SqlCeCommand = connection.CreateCommand
            dbcmd.CommandText = "SELECT * FROM Finestre WHERE [Guid]=@guid"
            ' A Nothing GUID is matched as an empty string rather than sent as a null parameter.
            dbcmd.Parameters.AddWithValue("@guid", If(_GUID, String.Empty))
            Dim dbDR As SqlCeDataReader = dbcmd.ExecuteReader
            ' Only the first matching row is read; further rows with the same key are ignored.
            If dbDR.Read = True Then
                Me.RecuperaDatiFinestra(connection, dbDR)
            Else
                ' No match. Id becomes 0 and the other fields keep whatever they held before.
                Me.Id = 0
            End If
            dbDR.Close()
        End Using
        ' Closes the connection only if this method opened it; a connection passed in by the
        ' caller stays open.
        If chiudidb Then connection.Close()
    End Sub

    Sub RetrieveFromDescrizione(ByVal _pathDb As String, nome As String, Optional connection As SqlCeConnection = Nothing)
        On Error Resume Next
        Me._NomeDB = _pathDb
        Me._LavoroSuArchivio = (Me._NomeDB.ToLower = Strumenti.Programma.Nome_db.ToLower())
        Dim chiudidb As Boolean
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection(_pathDb)
            chiudidb = True
        End If
        If connection Is Nothing OrElse connection.State = 0 OrElse connection.State = ConnectionState.Broken Then Exit Sub
        Using dbcmd As SqlCeCommand = connection.CreateCommand
            dbcmd.CommandText = "SELECT * FROM Finestre WHERE [DescrizioneS]=@nome"
            ' A Nothing description is matched as an empty string. The match on DescrizioneS is
            ' exact, and only the first matching row is used.
            dbcmd.Parameters.AddWithValue("@nome", If(nome, String.Empty))
            Dim dbDR As SqlCeDataReader = dbcmd.ExecuteReader
            If dbDR.Read = True Then
                Me.RecuperaDatiFinestra(connection, dbDR)
            Else
                Me.Id = 0
            End If
            dbDR.Close()
        End Using
        If chiudidb Then connection.Close()
    End Sub

    Sub RetrieveFromId(ByVal ilnomeDb As String, ByVal Id As Integer, Optional connection As SqlCeConnection = Nothing)
        On Error Resume Next

        ' Skips the reload only when this same nonzero Id was the last one read by this method,
        ' from this same file, and the object still holds it: after a missing Id (Id 0), a load of
        ' another row by GUID or description, or a load from another file, it reads again.
        If p_CaricataDaDb And Id = oldId And Id = Me.Id And Id <> 0 And ilnomeDb = _NomeDB Then Exit Sub
        _NomeDB = ilnomeDb
        Me._LavoroSuArchivio = (Me._NomeDB.ToLower = Strumenti.Programma.Nome_db.ToLower())
        Dim chiudidb As Boolean
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection(ilnomeDb)
            chiudidb = True
        End If
        If connection Is Nothing OrElse connection.State = 0 OrElse connection.State = ConnectionState.Broken Then Exit Sub
        Using dbcmd As SqlCeCommand = connection.CreateCommand

            ' Id is an Integer, so the concatenated text is always a plain number.
            dbcmd.CommandText = "SELECT * FROM Finestre WHERE IDFinestra=" & Id
            Dim dbDR As SqlCeDataReader = dbcmd.ExecuteReader
            If dbDR.Read = True Then
                Me.RecuperaDatiFinestra(connection, dbDR)
                ' Remembers the Id actually read from the row, which the early-exit check above
                ' compares against on the next call.
                oldId = Me.Id
                p_CaricataDaDb = True
            Else

                ' No row found. Only Id is cleared; every other field, and the early-exit state,
                ' keeps its earlier value.
                Me.Id = 0

            End If

            dbDR.Close()
        End Using
        If chiudidb Then connection.Close()
    End Sub

    ''' <summary>
    ''' Removes the window row and then its rows in Finestre_Associazioni. Because of On Error
    ''' Resume Next, the second delete still runs if the first one fails. No value is ever assigned,
    ''' so the function returns Nothing.
    ''' </summary>
    Public Shared Function EliminaFinestraFromID(nomedb As String, id As Integer)
        On Error Resume Next
        Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomedb)
        Using dbcmd As SqlCeCommand = connection.CreateCommand
            dbcmd.CommandText = "DELETE FROM Finestre WHERE IdFinestra=" & id
            dbcmd.ExecuteNonQuery()
            dbcmd.CommandText = "DELETE FROM Finestre_Associazioni WHERE IdFinestra=" & id
            dbcmd.ExecuteNonQuery()
        End Using
        ' Closes the write connection whether or not the deletes succeeded.
        connection.Close()
    End Function


    ''' <summary>
    ''' The window's shading type as its combo lists it (cmbTipoSchermaturaSolare holds the index):
    ''' 6 is the last entry, no shading.
    ''' </summary>
    Public Enum E_SCHERMATURA_SOLARE_TIPO
        senzaSchermatura = 6
    End Enum

End Class
End Namespace
