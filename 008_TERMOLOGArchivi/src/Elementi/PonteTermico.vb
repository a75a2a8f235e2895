' Holds one row of the PontiTermici table of a SQL Server Compact database and moves it between
' that table, an XML element and an in-memory copy. The row carries psi values, a length, abacus
' inputs, Swiss-abacus and FEM links, and mould and check flags. Saving goes through the
' connection-level writeOnDB, which picks INSERT or UPDATE, binds @_c1..@_c73 through
' saveDataOnRecord and returns the row id; the name-level writeOnDB wraps it and adjusts the id
' and idponte columns. Loading goes through RetrieveFromId, RetrieveFromName or RetrieveFromGUID,
' which all hand their reader to RecuperaDatiPonteTermico. Setting NomeDB recomputes
' LavoroSuArchivio, which decides whether idPonte or ID keys the row, and ReadXml must consume
' elements in exactly the order WriteXml writes them.
Imports System.Xml
Imports System.Xml.Serialization
Imports TERMOLOG.Strumenti

Namespace Elementi
''' <summary>
''' Serializable is what lets Clone copy the object with BinaryFormatter; that round trip also needs
''' the inherited Base to be serializable, or Clone yields Nothing.
''' </summary>
<Serializable>
Public Class PonteTermico
	Inherits Base
	Implements IXmlSerializable
	Implements ICloneable


#Region "INIZIALI DI P_"
	''' <summary>
	''' Together with oldId, this gates the early exit in RetrieveFromName and RetrieveFromGUID: the
	''' query is skipped only when this flag is True and Id equals oldId, with both non-zero.
	''' </summary>
	Dim p_CaricataDaDb As Boolean
	Dim oldId As Integer
	''' <summary>
	''' The connection-level writeOnDB sets this False at its start and True in its Catch. The
	''' name-level writeOnDB reads it right after that call, because a failed write and a successful
	''' insert with no identity both come back as 0 and only this flag tells them apart.
	''' </summary>
	Private p_ErroreScrittura As Boolean

	''' <summary>
	''' Decides which column keys the row in queries and updates: True means idPonte, False means
	''' ID. Only the NomeDB setter and RecuperaDatiPonteTermico, when ForzaSuArchivio is passed,
	''' change it.
	''' </summary>
	Private _LavoroSuArchivio As Boolean
	Private _NomeDB As String

#End Region

#Region "Variabili Private"

	''' <summary>
	''' Stored in the DoveDisperdo column. RecuperaDatiPonteTermico turns an empty value into
	''' "Esterno" after reading a row.
	''' </summary>
	Private pDisperdeVerso As String
	Private pImmagine As String
	Private pCategoria As String
	Private pCodice As String
    ''' <summary>
    ''' Kept apart from the inherited Id. After a save in archive mode both hold the same number;
    ''' outside archive mode the idponte column is copied from id inside the database instead.
    ''' </summary>
    Private pIDPonte As Integer

    Private pL2d As Double
    Private pPSII As Double
    Private pPsiOI As Double
    Private pPsiE As Double

    Private pAbaco_Tipo As Integer
    Private pAbaco_IDStruttura As Integer
    Private pAbaco_LambdaCutOff As Double
    Private pAbaco_Ltrave As Double
    Private pAbaco_Lambdatrave As Double
    Private pAbaco_LambdaPilastro As Double
    Private pSPil As Double
    Private pAbaco_LPin As Double
    Private pLambdaIsoTPB As Double
    ''' <summary>
    ''' Backs Abaco_SpessoreIsolanteStrutturaSecondaria and travels in the
    ''' Abaco_SpessoreLambdaIsoTPB column and XML element, next to pLambdaIsoTPB for the lambda
    ''' value.
    ''' </summary>
    Private pLambdaLIsoTPB As Double
    Private pAlfa As Double

    ''' <summary>
    ''' Metodo utilizzato per il calcolo
    ''' </summary>
    ''' <remarks>
    ''' 0=INPUT DI UTENTE (VALORI NOTI)
    ''' 1=ABACO DI CESTEC
    ''' 2=ABACO SUISSE ENERGIE (VALORI NOTI)
    ''' 3=CALCOLO AGLI ELEMENTI FINITI (FEM)
    ''' </remarks>
    Private pTipoDiCalcolo As TIPO_CALCOLO
    ''' <summary>
    ''' Integer persisted as Abaco_PosStratoIsolante; it is copied as is and not range-checked here.
    ''' </summary>
    Private pPosIsolante As Integer
    Private pRsi As Double
    Private pRse As Double
    Private pUStar As Double
    Private pAbaco_Lpil As Double
    Private pAbaco_Upil As Double
    Private pAbaco_Spil As Double
    Private pAbaco_Lambdapil As Double
    Private pAbaco_SIsopil As Double
    Private pAbaco_LPAR As Double
    Private pAbaco_UPAR As Double
    Private pAbaco_UTRV As Double
    Private pAbaco_UTEL As Double
    Private pAbaco_LisoPAR As Double
    Private pAbaco_LambdaEq As Double
    Private pAbaco_LambdaISOPAR As Double
	Private pAbaco_Ltel As Double
    Private pAbaco_Lambdatel As Double
    Private pAbaco_L1 As Double
    Private pAbaco_L2 As Double
    Private pAbaco_RPar As Double

	Private pAbacoSuisse As Boolean
    Private pAbacoSuisse_Materiale As Integer
    Private pAbacoSuisse_Ux As Double
    Private pAbacoSuisse_Uy As Double
    Private pAbacoSuisse_Id1 As Integer
    Private pAbacoSuisse_Id2 As Integer
	''' <summary>
	''' Free text. WriteXml leaves its element out when it is empty, and ReadXml then resets it to
	''' "" so an older value does not survive a load.
	''' </summary>
	Private pAbacoSuisse_Maggiorazioni As String

	''' <summary>
	''' No public property exposes this value; it is read and written only through the database
	''' column simbolo and the Simbolo XML element.
	''' </summary>
	Private pSimbolo As String
	Private pDataModifica As Date
	''' <summary>
	''' Integer ARGB colour. Normalizza sets it to white, whose ToArgb value is -1.
	''' </summary>
	Private pColoreFill As Integer
#End Region

#Region "Proprietà aggiunte successivamente e quindi con variabile gestita internamente"
    ''' <summary>
    ''' Persisted in the Sync column. In XML the sync element is written only when True, and ReadXml
    ''' sets it False whenever the element is missing.
    ''' </summary>
    Property Sync As Boolean

	''' <summary>
	''' Se vera indica che è consigliabile verificare la muffa sul ponte
	''' </summary>
	Public Property VerificaMuffe As Boolean

    ''' <summary>
    ''' Gates the mould group in XML: CalcoloMuffa, meseCritico, frsiMax and frsi are written only
    ''' when this is True, and ReadXml sets it False when the group is missing.
    ''' </summary>
    Property VerificaMuffaUtente As Boolean

    ''' <summary>
    ''' Stored in the CalcoloMuffa column as the enum's integer value, so Manuale is 0 and
    ''' AltroSoftware is 1.
    ''' </summary>
    Property CalcoloMuffaUtente As TIPO_CALCOLO_MUFFA

	''' <summary>
	''' mese più critico: da compilare SOLO nella maschera di verificamuffa formattato con 2 caratteri
	''' </summary>
	Public Property meseCritico As String

	''' <summary>
	''' frsi MAssimo individuato sui mesi estivi 
	''' </summary>
	Public Property frsiMax As Double

	''' <summary>
	''' frsi calcolato dall'utente
	''' </summary>
	Public Property frsi As Double

	''' <summary>
	''' Se vera confronto verifica con valori limite CAM.
	''' Default=vero
	''' </summary>
	Public Property VerificaCAM As Boolean

	''' <summary>
	''' Se vero, la struttura è ricadente nella struttura dell'oggetto dell'intervento
	''' </summary>
	Public Property StrutturaOggettoIntervento As Boolean

    ''' <summary>
    ''' Indica se il ponte è inserito nelle strutture dell'edificio di dover verificare le detrazioni.
    ''' Default=vero
    ''' </summary>
    Public Property VerificaDetrazioni As Boolean

    ''' <summary>
    ''' Indica se il ponte è stato calcolato tramite il metodo FEM
    ''' </summary>
    Public Property FEM As Boolean

    ''' <summary>
    ''' Proprietà che consente di accedere al file del progetto FEM utilizzato per il calcolo delle proprietà
    ''' </summary>
    Public Property FEM_nomeFile As String

#End Region

	Public Property AbacoSuisse_Id1 As Integer
        Get
            Return pAbacoSuisse_Id1
        End Get
        Set(value As Integer)
            pAbacoSuisse_Id1 = value
        End Set
    End Property

    Public Property AbacoSuisse_Id2 As Integer
        Get
            Return pAbacoSuisse_Id2
        End Get
        Set(value As Integer)
            pAbacoSuisse_Id2 = value
        End Set
    End Property



    ''' <summary>
    ''' Se true allora i dati provengono dall'Abaco Suisse
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property AbacoSuisse As Boolean
        Get
            Return pAbacoSuisse
        End Get
        Set(value As Boolean)
            pAbacoSuisse = value
        End Set
    End Property

    Public Property AbacoSuisse_Materiale As Integer
        Get
            Return pAbacoSuisse_Materiale
        End Get
        Set(value As Integer)
            pAbacoSuisse_Materiale = value
        End Set
    End Property

    Public Property AbacoSuisse_Uy As Double
        Get
            Return pAbacoSuisse_Uy
        End Get
        Set(value As Double)
            pAbacoSuisse_Uy = value
        End Set
    End Property

    Public Property AbacoSuisse_Ux As Double
        Get
            Return pAbacoSuisse_Ux
        End Get
        Set(value As Double)
            pAbacoSuisse_Ux = value
        End Set
    End Property

	Public Property AbacoSuisse_Maggiorazioni As String
		Get
			Return pAbacoSuisse_Maggiorazioni
		End Get
		Set(value As String)
			pAbacoSuisse_Maggiorazioni = value
		End Set
	End Property


	''' <summary>
	''' Ultima data di modifica fatta dall'utente
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Property dataModifica As Date
		Get
			' saveDataOnRecord overwrites this with Now unless the caller asks to keep it. In XML
			' the value travels as CStr text and comes back through CDate, so both sides use the
			' current culture's date format.
			Return pDataModifica
		End Get
		Set(value As Date)
			pDataModifica = value
		End Set
	End Property

    Public Property Abaco_LTelaio As Double
        Get
            Return pAbaco_Ltel
        End Get
        Set(value As Double)
            pAbaco_Ltel = value
        End Set
    End Property

    Public Property Abaco_LambdaTelaio As Double
        Get
            Return pAbaco_Lambdatel
        End Get
        Set(value As Double)
            pAbaco_Lambdatel = value
        End Set
    End Property

    Public Property Abaco_L1 As Double
        Get
            Return pAbaco_L1
        End Get
        Set(value As Double)
            pAbaco_L1 = value
        End Set
    End Property

    Public Property Abaco_L2 As Double
        Get
            Return pAbaco_L2
        End Get
        Set(value As Double)
            pAbaco_L2 = value
        End Set
    End Property

    Public Property Abaco_RPar As Double
        Get
            Return pAbaco_RPar
        End Get
        Set(value As Double)
            pAbaco_RPar = value
        End Set
    End Property

    Public Property Abaco_Lpil As Double
        Get
            Return pAbaco_Lpil
        End Get
        Set(value As Double)
            pAbaco_Lpil = value
        End Set
    End Property

    Public Property Abaco_Upil As Double
        Get
            Return pAbaco_Upil
        End Get
        Set(value As Double)
            pAbaco_Upil = value
        End Set
    End Property

    Public Property Abaco_Spil As Double
        Get
            Return pAbaco_Spil
        End Get
        Set(value As Double)
            pAbaco_Spil = value
        End Set
    End Property

    Public Property Abaco_Lambdapil As Double
        Get
            Return pAbaco_Lambdapil
        End Get
        Set(value As Double)
            pAbaco_Lambdapil = value
        End Set
    End Property

    Public Property Abaco_SIsopil As Double
        Get
            Return pAbaco_SIsopil
        End Get
        Set(value As Double)
            pAbaco_SIsopil = value
        End Set
    End Property

    Public Property Abaco_LPAR As Double
        Get
            Return pAbaco_LPAR
        End Get
        Set(value As Double)
            pAbaco_LPAR = value
        End Set
    End Property

    Public Property Abaco_UPAR As Double
        Get
            Return pAbaco_UPAR
        End Get
        Set(value As Double)
            pAbaco_UPAR = value
        End Set
    End Property

    Public Property Abaco_UTRV As Double
        Get
            Return pAbaco_UTRV
        End Get
        Set(value As Double)
            pAbaco_UTRV = value
        End Set
    End Property

    Public Property Abaco_UTEL As Double
        Get
            Return pAbaco_UTEL
        End Get
        Set(value As Double)
            pAbaco_UTEL = value
        End Set
    End Property

    Public Property Abaco_LisoPAR As Double
        Get
            Return pAbaco_LisoPAR
        End Get
        Set(value As Double)
            pAbaco_LisoPAR = value
        End Set
    End Property

    Public Property Abaco_LambdaEq As Double
        Get
            Return pAbaco_LambdaEq
        End Get
        Set(value As Double)
            pAbaco_LambdaEq = value
        End Set
    End Property

    Public Property Abaco_LambdaISOPAR As Double
        Get
            Return pAbaco_LambdaISOPAR
        End Get
        Set(value As Double)
            pAbaco_LambdaISOPAR = value
        End Set
    End Property

    Property IdPonte As Integer
        Get
            ' Persisted in the idponte column, separate from Id, which the base class holds.
            Return pIDPonte 'Id
        End Get
        Set(value As Integer)
            pIDPonte = value
        End Set
    End Property

    Public Property Abaco_Rsi As Double
        Get
            Return pRsi
        End Get
        Set(value As Double)
            pRsi = value
        End Set
    End Property

    Public Property Abaco_Rse As Double
        Get
            Return pRse
        End Get
        Set(value As Double)
            pRse = value
        End Set
    End Property

    Public Property Abaco_UStar As Double
        Get
            Return pUStar
        End Get
        Set(value As Double)
            pUStar = value
        End Set
    End Property

    Public Property Abaco_PosStratoIsolante As Integer
        Get
            Return pPosIsolante
        End Get
        Set(value As Integer)
            pPosIsolante = value
        End Set
    End Property

    Public Property MetodoCalcolo As TIPO_CALCOLO
        Get
            ' Persisted as an integer in Abaco_TipoDiCalcolo; isFromAbaco checks that column for
            ' 1, the ABACO_CESTEC value.
            Return pTipoDiCalcolo
        End Get
        Set(value As TIPO_CALCOLO)
            pTipoDiCalcolo = value
        End Set
    End Property

    Public Property Abaco_Alfa As Double
        Get
            Return pAlfa
        End Get
        Set(value As Double)
            pAlfa = value
        End Set
    End Property

    Public Property Abaco_LambdaIsolanteStrutturaSecondaria As Double
        Get
            Return pLambdaIsoTPB
        End Get
        Set(value As Double)
            pLambdaIsoTPB = value
        End Set
    End Property

    Public Property Abaco_SpessoreIsolanteStrutturaSecondaria As Double
        Get
            Return pLambdaLIsoTPB
        End Get
        Set(value As Double)
            pLambdaLIsoTPB = value
        End Set
    End Property

    Public Property Abaco_LPareteInterna As Double
        Get
            Return pAbaco_LPin
        End Get
        Set(value As Double)
            pAbaco_LPin = value
        End Set
    End Property

    Public Property Abaco_SPilastro As Double
        Get
            Return pSPil
        End Get
        Set(value As Double)
            pSPil = value
        End Set
    End Property

    Public Property Abaco_LambdaPilastro As Double
        Get
            Return pAbaco_LambdaPilastro
        End Get
        Set(value As Double)
            pAbaco_LambdaPilastro = value
        End Set
    End Property

    Public Property Abaco_LambdaTrave As Double
        Get
            Return pAbaco_Lambdatrave
        End Get
        Set(value As Double)
            pAbaco_Lambdatrave = value
        End Set
    End Property

    Public Property Abaco_LTrave As Double
        Get
            Return pAbaco_Ltrave
        End Get
        Set(value As Double)
            pAbaco_Ltrave = value
        End Set
    End Property

    Public Property Abaco_IDStruttura As Integer
        Get
            Return pAbaco_IDStruttura
        End Get
        Set(value As Integer)
            pAbaco_IDStruttura = value
        End Set
    End Property

    Public Property Tipo As Integer
        Get
            ' Persisted as Abaco_Tipo and read by Flussi, which maps ranges of this number to
            ' horizontal and vertical flow flags.
            Return pAbaco_Tipo
        End Get
        Set(value As Integer)
            pAbaco_Tipo = value
        End Set
    End Property

    Public Property Abaco_LambdaCutOff As Double
        Get
            Return pAbaco_LambdaCutOff
        End Get
        Set(value As Double)
            pAbaco_LambdaCutOff = value
        End Set
    End Property


    ''' <summary>
	''' Indica se il docuemnto è in formato archivio. Ovvero se le chiavi primarie sono idPonte
	''' </summary>
	Public ReadOnly Property LavoroSuArchivio As Boolean
		Get
			' Read-only from outside. The NomeDB setter recomputes it, and
			' RecuperaDatiPonteTermico can force it True.
			Return _LavoroSuArchivio
		End Get
	End Property


	''' <summary>
	''' Colore di riempimento restituito come numero ad intero
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Property ColoreFill As Integer
		Get
			Return pColoreFill
		End Get
		Set(value As Integer)
			pColoreFill = value
		End Set
	End Property


    ''' <summary>
    ''' Nome del database da dove proviene il ponte.
    ''' </summary>
    Public Property NomeDB As String
        Get
            ' Returns the last name set, which for the Retrieve methods is the connection's
            ' DataSource rather than the name passed in.
            Return _NomeDB
        End Get
        Set(value As String)
            _NomeDB = value
            ' The comparison ignores case: a value "Dati.SDF" against a Nome_db of "dati.sdf"
            ' gives True. The value must not be Nothing, because ToLower is called on it.
            _LavoroSuArchivio = (_NomeDB.ToLower = TERMOLOG.Strumenti.Programma.Nome_db.ToLower)
        End Set
    End Property

    Property DisperdeVerso As String
        Get
            Return pDisperdeVerso
        End Get
        Set(value As String)
            pDisperdeVerso = value
        End Set
    End Property
    Property Immagine As String
        Get
            Return pImmagine
        End Get
        Set(value As String)
            pImmagine = value
        End Set
    End Property


    ''' <summary>
    ''' Lunghezza d2 ponte
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property L2D As Double
        Get
            Return pL2d
        End Get
        Set(value As Double)
            pL2d = value
        End Set
    End Property

    Public Property PsII As Double
        Get
            Return pPSII
        End Get
        Set(value As Double)
            pPSII = value
        End Set
    End Property

    Public Property PsiOI As Double
        Get
            Return pPsiOI
        End Get
        Set(value As Double)
            pPsiOI = value
        End Set
    End Property

    Public Property PsiE As Double
        Get
            Return pPsiE
        End Get
        Set(value As Double)
            pPsiE = value
        End Set
    End Property

    Property Categoria As String
        Get
            Return pCategoria
        End Get
        Set(value As String)
            pCategoria = value
        End Set
    End Property

    Public ReadOnly Property Text As String
        Get
            ' Builds display text from Nome and PsiE with three decimals using the current
            ' culture: Nome "Angolo" with PsiE 0.0845 gives "Angolo - U=0.085" where the period is
            ' the decimal separator.
            Return Nome & " - U=" & pPsiE.ToString("N3")
        End Get
    End Property

    ''' <summary>
    ''' restituisce il nome del file immagine corrispondente al ponte
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function getNomeImmagine() As String
        ' The path is built from the image folder and the inherited Id, not from Immagine: Id 17
        ' gives "ponte-17.png" inside Folder_Immagini. If Path.Combine fails, On Error Resume Next
        ' skips the assignment and Nothing is returned.
        On Error Resume Next
        Dim f As String = System.IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Immagini, String.Format("ponte-{0}.png", Id.ToString))
        Return f
    End Function

    Private Shared Sub writeOnDB_Insert(qry As System.Text.StringBuilder)
        qry.Append("INSERT INTO [PontiTermici] (")
        qry.Append("Descrizione,")
        qry.Append("Codice,")
        qry.Append("Categoria,")
        qry.Append("l2d,")
        qry.Append("psie,")
        qry.Append("psioi,")
        qry.Append("psii,")
        qry.Append("simbolo,")
        qry.Append("Preferita,")
        qry.Append("Immagine,")
        qry.Append("DataModifica,")
        qry.Append("Note,")
        qry.Append("RicavatoDa,")
        qry.Append("DoveDisperdo,")
        qry.Append("ColoreFill,")
        qry.Append("Abaco_LTelaio,")
        qry.Append("Abaco_LambdaTelaio,")
        qry.Append("Abaco_utel,")
        qry.Append("Abaco_utrv,")
        qry.Append("Abaco_TipoDiCalcolo,")
        qry.Append("Abaco_PosStratoIsolante,")
        qry.Append("Abaco_Rsi,")
        qry.Append("Abaco_Rse,")
        qry.Append("Abaco_Ustar,")
        qry.Append("Abaco_UPIL,")
        qry.Append("Abaco_Lpil,")
        qry.Append("Abaco_Spil,")
        qry.Append("Abaco_LambdaPil,")
        qry.Append("Abaco_LambdaIsoPil,")
        qry.Append("Abaco_SIsoPil,")
        qry.Append("Abaco_UPAR,")
        qry.Append("Abaco_LambdaEq,")
        qry.Append("Abaco_LPar,")
        qry.Append("Abaco_LisoPAR,")
        qry.Append("Abaco_LambdaISOPAR,")
        qry.Append("Abaco_Tipo,")
        qry.Append("Abaco_IdStruttura,")
        qry.Append("Abaco_LambdaCutOff,")
        qry.Append("Abaco_LTrave,")
        qry.Append("Abaco_LambdaTrave,")
        qry.Append("Abaco_LambdaPilastro,")
        qry.Append("Abaco_SPilastro,")
        qry.Append("Abaco_LPareteInterna,")
        qry.Append("Abaco_LambdaIsoTPB,")
        qry.Append("Abaco_SpessoreLambdaIsoTPB,")
        qry.Append("Abaco_Alfa,")
        qry.Append("Autore,")
        ' GUID sits at @_c48. The GUID read-back in writeOnDB reuses the @_c48 parameter, so this
        ' position must stay bound to the GUID.
        qry.Append("GUID,")
        qry.Append("Protetto,")
        qry.Append("Visibile,")
        qry.Append("Bloccato,")
        qry.Append("Programma,")
        qry.Append("Percorso,")
        qry.Append("Cloud,")
        qry.Append("AbacoSuisse,")
        qry.Append("AbacoSuisse_Materiale,")
        qry.Append("AbacoSuisse_Ux,")
        qry.Append("AbacoSuisse_Uy,")
        qry.Append("AbacoSuisse_id1,")
        qry.Append("AbacoSuisse_id2,")
        qry.Append("AbacoSuisse_Maggiorazioni,")
        qry.Append("OggettoIntervento,")
        qry.Append("FEM,")
        qry.Append("FEM_nomefile,")
        qry.Append("VerificaCAM,")
        qry.Append("VerificaMuffe,")
        qry.Append("VerificaDetrazioni,")
        qry.Append("Sync,")
        qry.Append("VerificaMuffaUtente,")
        qry.Append("CalcoloMuffa,")
        qry.Append("meseCritico,")
        qry.Append("frsiMax,")
        qry.Append("frsi")
        qry.Append(") VALUES (@_c1,@_c2,@_c3,@_c4,@_c5,@_c6,@_c7,@_c8,@_c9,@_c10,@_c11,@_c12,@_c13,@_c14,@_c15,@_c16,@_c17,@_c18,@_c19,@_c20,@_c21,@_c22,@_c23,@_c24,@_c25,@_c26,@_c27,@_c28,@_c29,@_c30,@_c31,@_c32,@_c33,@_c34,@_c35,@_c36,@_c37,@_c38,@_c39,@_c40,@_c41,@_c42,@_c43,@_c44,@_c45,@_c46,@_c47,@_c48,@_c49,@_c50,@_c51,@_c52,@_c53,@_c54,@_c55,@_c56,@_c57,@_c58,@_c59,@_c60,@_c61,@_c62,@_c63,@_c64,@_c65,@_c66,@_c67,@_c68,@_c69,@_c70,@_c71,@_c72,@_c73)")
    End Sub


    Private Sub writeOnDB_Update(qry As System.Text.StringBuilder, CercaConGUID As Boolean)
        qry.Append("UPDATE [PontiTermici] SET ")
        qry.Append("Descrizione=@_c1,")
        qry.Append("Codice=@_c2,")
        qry.Append("Categoria=@_c3,")
        qry.Append("l2d=@_c4,")
        qry.Append("psie=@_c5,")
        qry.Append("psioi=@_c6,")
        qry.Append("psii=@_c7,")
        qry.Append("simbolo=@_c8,")
        qry.Append("Preferita=@_c9,")
        qry.Append("Immagine=@_c10,")
        qry.Append("DataModifica=@_c11,")
        qry.Append("Note=@_c12,")
        qry.Append("RicavatoDa=@_c13,")
        qry.Append("DoveDisperdo=@_c14,")
        qry.Append("ColoreFill=@_c15,")
        qry.Append("Abaco_LTelaio=@_c16,")
        qry.Append("Abaco_LambdaTelaio=@_c17,")
        qry.Append("Abaco_utel=@_c18,")
        qry.Append("Abaco_utrv=@_c19,")
        qry.Append("Abaco_TipoDiCalcolo=@_c20,")
        qry.Append("Abaco_PosStratoIsolante=@_c21,")
        qry.Append("Abaco_Rsi=@_c22,")
        qry.Append("Abaco_Rse=@_c23,")
        qry.Append("Abaco_Ustar=@_c24,")
        qry.Append("Abaco_UPIL=@_c25,")
        qry.Append("Abaco_Lpil=@_c26,")
        qry.Append("Abaco_Spil=@_c27,")
        qry.Append("Abaco_LambdaPil=@_c28,")
        qry.Append("Abaco_LambdaIsoPil=@_c29,")
        qry.Append("Abaco_SIsoPil=@_c30,")
        qry.Append("Abaco_UPAR=@_c31,")
        qry.Append("Abaco_LambdaEq=@_c32,")
        qry.Append("Abaco_LPar=@_c33,")
        qry.Append("Abaco_LisoPAR=@_c34,")
        qry.Append("Abaco_LambdaISOPAR=@_c35,")
        qry.Append("Abaco_Tipo=@_c36,")
        qry.Append("Abaco_IdStruttura=@_c37,")
        qry.Append("Abaco_LambdaCutOff=@_c38,")
        qry.Append("Abaco_LTrave=@_c39,")
        qry.Append("Abaco_LambdaTrave=@_c40,")
        qry.Append("Abaco_LambdaPilastro=@_c41,")
        qry.Append("Abaco_SPilastro=@_c42,")
        qry.Append("Abaco_LPareteInterna=@_c43,")
        qry.Append("Abaco_LambdaIsoTPB=@_c44,")
        qry.Append("Abaco_SpessoreLambdaIsoTPB=@_c45,")
        qry.Append("Abaco_Alfa=@_c46,")
        qry.Append("Autore=@_c47,")
        qry.Append("GUID=@_c48,")
        qry.Append("Protetto=@_c49,")
        qry.Append("Visibile=@_c50,")
        qry.Append("Bloccato=@_c51,")
        qry.Append("Programma=@_c52,")
        qry.Append("Percorso=@_c53,")
        qry.Append("Cloud=@_c54,")
        qry.Append("AbacoSuisse=@_c55,")
        qry.Append("AbacoSuisse_Materiale=@_c56,")
        qry.Append("AbacoSuisse_Ux=@_c57,")
        qry.Append("AbacoSuisse_Uy=@_c58,")
        qry.Append("AbacoSuisse_id1=@_c59,")
        qry.Append("AbacoSuisse_id2=@_c60,")
        qry.Append("AbacoSuisse_Maggiorazioni=@_c61,")
        qry.Append("OggettoIntervento=@_c62,")
        qry.Append("FEM=@_c63,")
        qry.Append("FEM_nomefile=@_c64,")
        qry.Append("VerificaCAM=@_c65,")
        qry.Append("VerificaMuffe=@_c66,")
        qry.Append("VerificaDetrazioni=@_c67,")
        qry.Append("Sync=@_c68,")
        qry.Append("VerificaMuffaUtente=@_c69,")
        qry.Append("CalcoloMuffa=@_c70,")
        qry.Append("meseCritico=@_c71,")
        qry.Append("frsiMax=@_c72,")
        qry.Append("frsi=@_c73")
        qry.Append(" WHERE ")
        ' The key is chosen in this order: GUID when asked; otherwise idPonte in archive mode and
        ' ID elsewhere. This is the same column choice RetrieveFromId makes.
        If CercaConGUID Then
            qry.Append("[GUID]=@_c0")
        Else
            If Me.LavoroSuArchivio Then
                qry.Append("[idPonte]=@_c0")
            Else
                qry.Append("[ID]=@_c0")
            End If
        End If
    End Sub


    ''' <summary>
    ''' Scrive su DB il ponte termico. Nel popolare il database non considera il valore dell'ID del ponte termico
    ''' </summary>
    ''' <param name="connection">Connessione da utilizzare</param>
    ''' <param name="CercaConGUID">Sceglle se utilizzare il GUID come chiave di ricerca</param>
    ''' <param name="NonAggiornareData">Se vera, non imposta la data di modifica corrente</param>
    ''' <returns>ID dell'elemento dopo averlo inserito o aggiornato su DB</returns>
    ''' <remarks></remarks>
    Public Function writeOnDB(connection As SqlServerCe.SqlCeConnection, Optional CercaConGUID As Boolean = False, Optional NonAggiornareData As Boolean = False) As Integer
        ' Chooses between insert and update, binds all values and returns the row id. With
        ' CercaConGUID the row is matched by GUID, and an empty GUID gets a new one and an insert.
        ' Without it, Id 0 means insert and any other Id an update by key. Errors are logged,
        ' p_ErroreScrittura is set, and the function then returns the Integer default 0.
        p_ErroreScrittura = False
        ' Using disposes the command on every exit, including the Return statements inside the
        ' Try.
        Using cmd As SqlServerCe.SqlCeCommand = connection.CreateCommand
            Try
                Dim qry As New System.Text.StringBuilder

                If CercaConGUID Then
                    If Me.GUID = "" Then
                        ' The new GUID is assigned before saveDataOnRecord runs, so @_c48 and the
                        ' read-back query below both see it.
                        GUID = System.Guid.NewGuid.ToString
                        writeOnDB_Insert(qry)
                    Else
                        ' Counts rows carrying this GUID. A count of 0 leads to an insert; any
                        ' other count leads to an update of every row with that GUID.
                        cmd.CommandText = "SELECT COUNT([GUID]) FROM PontiTermici WHERE [Guid]=@guid"
                        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@guid", SqlDbType.NVarChar)).Value = GUID
                        Dim c = cmd.ExecuteScalar
                        ' The same command is reused for the main statement, so the @guid
                        ' parameter is removed before saveDataOnRecord adds @_c1..@_c73.
                        cmd.Parameters.Clear()
                        If c = 0 Then
                            writeOnDB_Insert(qry)
                        Else
                            writeOnDB_Update(qry, True)
                            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c0", SqlDbType.NVarChar)).Value = GUID
                        End If
                    End If
                Else
                    ' Id 0 marks an element that has never been saved, so it is inserted; any
                    ' other Id updates the row found by writeOnDB_Update's key.
                    If Me.Id = 0 Then
                        writeOnDB_Insert(qry)
                    Else
                        writeOnDB_Update(qry, False)
                        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c0", SqlDbType.Int)).Value = Id
                    End If
                End If

                ' The text is set before the parameters are bound; named placeholders are matched
                ' by name, so the order of Add calls does not matter.
                cmd.CommandText = qry.ToString

                ' The second argument is True unless NonAggiornareData is set, so by default
                ' dataModifica becomes Now both in memory and in the stored row.
                Me.saveDataOnRecord(cmd, Not (NonAggiornareData))
                cmd.ExecuteNonQuery()

                'Recupera l'ID del record appena inserito
                If CercaConGUID Then
                    ' After a save matched by GUID, the id is read back by GUID. When the database
                    ' file name ends with archiviogenerale.sdf, the column read is Idponte;
                    ' otherwise it is Id. No parameter is added because @_c48 from
                    ' saveDataOnRecord still holds the GUID.
                    cmd.CommandText = "SELECT Id"
                    If (connection.Database.ToLower.EndsWith("archiviogenerale.sdf")) Then
                        cmd.CommandText &= "ponte"
                    End If
                    cmd.CommandText &= " FROM PontiTermici WHERE [Guid]=@_c48"
                    Dim rs As SqlServerCe.SqlCeDataReader = cmd.ExecuteReader
                    ' If no row matches, Id keeps whatever value it had before the save.
                    If rs.Read Then
                        Id = rs(0)
                    End If
                    rs.Close()
                End If

                ' A positive Id, either an existing row or one just read back by GUID, is returned
                ' as is. Otherwise the row was inserted without a GUID lookup, and @@IDENTITY on
                ' the same connection gives the generated key, or 0 when it is DBNull.
                If Id > 0 Then
                    Return Id
                Else
                    cmd.CommandText = "SELECT @@IDENTITY"
                    Dim nuovoId As Object = cmd.ExecuteScalar
                    If Not (nuovoId Is DBNull.Value) Then
                        Return CInt(nuovoId)
                    Else
                        Return 0
                    End If
                End If

            Catch excp As Exception
                LogWriter.Log.WriteException(excp)
                p_ErroreScrittura = True
            End Try
        End Using
    End Function

	Private Sub saveDataOnRecord(ByRef cmd As SqlServerCe.SqlCeCommand, aggiornadata As Boolean)
        ' With On Error Resume Next, a failing line is skipped and the following parameters are
        ' still added. A missing placeholder then makes ExecuteNonQuery in writeOnDB raise, and
        ' that error is caught there.
        On Error Resume Next

        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Nome, False)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c2", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Codice, False)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c3", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Categoria, False)

        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c4", SqlDbType.Decimal)).Value = L2D
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c5", SqlDbType.Decimal)).Value = PsiE
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c6", SqlDbType.Decimal)).Value = PsiOI
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c7", SqlDbType.Decimal)).Value = PsII
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c8", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(pSimbolo, False)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c9", SqlDbType.Bit)).Value = Preferito
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c10", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Immagine, False)
        ' Runs before @_c11 is bound, so the stored date and the in-memory dataModifica hold the
        ' same value.
        If aggiornadata Then dataModifica = Now
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c11", SqlDbType.DateTime)).Value = dataModifica

        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c12", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Note, False)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c13", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(RicavatoDa, False)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c14", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(DisperdeVerso, False)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c15", SqlDbType.Int)).Value = ColoreFill
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c16", SqlDbType.Decimal)).Value = Abaco_LTelaio
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c17", SqlDbType.Decimal)).Value = Abaco_LambdaTelaio
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c18", SqlDbType.Decimal)).Value = Abaco_UTEL
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c19", SqlDbType.Decimal)).Value = Abaco_UTRV
        ' The enum is stored as its integer, so FEM is written as 3 and INPUT_DIRETTO as 0.
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c20", SqlDbType.Int)).Value = MetodoCalcolo
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c21", SqlDbType.Int)).Value = Abaco_PosStratoIsolante
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c22", SqlDbType.Decimal)).Value = Abaco_Rsi
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c23", SqlDbType.Decimal)).Value = Abaco_Rse
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c24", SqlDbType.Decimal)).Value = Abaco_UStar
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c25", SqlDbType.Decimal)).Value = Abaco_Upil
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c26", SqlDbType.Decimal)).Value = Abaco_Lpil
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c27", SqlDbType.Decimal)).Value = Abaco_Spil
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c28", SqlDbType.Decimal)).Value = Abaco_Lambdapil
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c29", SqlDbType.Decimal)).Value = Abaco_Lambdapil
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c30", SqlDbType.Decimal)).Value = Abaco_SIsopil
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c31", SqlDbType.Decimal)).Value = Abaco_UPAR
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c32", SqlDbType.Decimal)).Value = Abaco_LambdaEq
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c33", SqlDbType.Decimal)).Value = Abaco_LPAR
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c34", SqlDbType.Decimal)).Value = Abaco_LisoPAR
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c35", SqlDbType.Decimal)).Value = Abaco_LambdaISOPAR
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c36", SqlDbType.Int)).Value = Tipo
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c37", SqlDbType.Int)).Value = Abaco_IDStruttura
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c38", SqlDbType.Decimal)).Value = Abaco_LambdaCutOff
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c39", SqlDbType.Decimal)).Value = Abaco_LTrave
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c40", SqlDbType.Decimal)).Value = Abaco_LambdaTrave
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c41", SqlDbType.Decimal)).Value = Abaco_LambdaPilastro
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c42", SqlDbType.Decimal)).Value = Abaco_SPilastro
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c43", SqlDbType.Decimal)).Value = Abaco_LPareteInterna
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c44", SqlDbType.Decimal)).Value = Abaco_LambdaIsolanteStrutturaSecondaria
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c45", SqlDbType.Decimal)).Value = Abaco_SpessoreIsolanteStrutturaSecondaria
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c46", SqlDbType.Decimal)).Value = Abaco_Alfa
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c47", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Autore, False)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c48", SqlDbType.NVarChar)).Value = GUID
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c49", SqlDbType.Bit)).Value = Protetto
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c50", SqlDbType.Bit)).Value = Visibile
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c51", SqlDbType.Bit)).Value = Bloccato
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c52", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Programma, False)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c53", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Percorso, False)

        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c54", SqlDbType.Bit)).Value = Cloud

        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c55", SqlDbType.Bit)).Value = AbacoSuisse
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c56", SqlDbType.Int)).Value = AbacoSuisse_Materiale
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c57", SqlDbType.Decimal)).Value = AbacoSuisse_Ux
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c58", SqlDbType.Decimal)).Value = AbacoSuisse_Uy
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c59", SqlDbType.Int)).Value = AbacoSuisse_Id1
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c60", SqlDbType.Int)).Value = AbacoSuisse_Id2
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c61", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(AbacoSuisse_Maggiorazioni, False)

		cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c62", SqlDbType.Bit)).Value = StrutturaOggettoIntervento

		cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c63", SqlDbType.Bit)).Value = FEM
		cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c64", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(FEM_nomeFile, False)

		cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c65", SqlDbType.Bit)).Value = VerificaCAM
		cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c66", SqlDbType.Bit)).Value = VerificaMuffe
		cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c67", SqlDbType.Bit)).Value = VerificaDetrazioni
		cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c68", SqlDbType.Bit)).Value = Sync

		cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c69", SqlDbType.Bit)).Value = VerificaMuffaUtente
		cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c70", SqlDbType.Int)).Value = CalcoloMuffaUtente
		cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c71", SqlDbType.NVarChar)).Value = meseCritico
		cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c72", SqlDbType.Decimal)).Value = frsiMax
		cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c73", SqlDbType.Decimal)).Value = frsi
	End Sub

	''' <summary>
	''' Scrive su DB il ponte. Nel popolare il database considera l'ID del ponte termico.
	''' </summary>
	''' <param name="_nomeDB">Nome del database in scrittura</param>
	''' <param name="CercaConGUID">Sceglie se utilizzare il GUID come chiave di ricerca per trovate se c'è un elemento già registrato su DB</param>
	''' <param name="idPonteDaForzare">id numerico dell'elemento da forzare su DB</param>
    ''' <param name="nonmodificaredata">Se vero, la data di inserimento non viene modificata</param>
    ''' <param name="connection">Connessione da utilizzare</param>
	''' <returns>vero se tutto è andato a buon fine</returns>
	''' <remarks>Se l'elemento è da inserire, verrà creato un nuov ID. Se già esistente, verrà modificato su DB</remarks>
	Public Function writeOnDB(_nomeDB As String, Optional CercaConGUID As Boolean = False, Optional idPonteDaForzare As Integer = 0, Optional nonmodificaredata As Boolean = False, Optional ByVal connection As SqlServerCe.SqlCeConnection = Nothing) As Boolean
		' Setting NomeDB first recomputes LavoroSuArchivio. writeOnDB_Update's key choice and the
		' id adjustments below depend on that value.
		NomeDB = _nomeDB
        Dim connectionstring As String = ""
		Dim dacloseconnectionalafine As Boolean
        ' When no connection is passed, a write connection is opened here and closed in Finally. A
        ' connection supplied by the caller is left open.
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnectionWrite(_nomeDB)
            dacloseconnectionalafine = True
        End If

        ' Work goes ahead only on a connection that is neither Closed nor Broken. Otherwise the If
        ' is skipped and the function returns its Boolean default, False.
        If connection IsNot Nothing AndAlso Not (connection.State = ConnectionState.Closed) AndAlso Not (connection.State = ConnectionState.Broken) Then
            Dim success As Boolean = True
            Dim cmd As SqlServerCe.SqlCeCommand = connection.CreateCommand
			Try
				' The inner writeOnDB logs its own errors and returns 0. A failed write makes this
				' function return False.
				Dim nuovoID As Integer = writeOnDB(connection, CercaConGUID, nonmodificaredata)
				' A failed inner write ends the call with False. Finally still runs, so the
				' command is disposed and a connection opened here is closed.
				If p_ErroreScrittura Then Return False
				' @guid is bound once and reused by every UPDATE below, so each of them touches
				' only this element's row.
				cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@guid", SqlDbType.NVarChar)).Value = GUID

				' nuovoID is 0 when the inner save produced no identity. The id column is then set
				' to MAX(id)+1: a highest id of 41 gives 42. A NULL maximum makes CInt raise, and
				' the Catch turns that into False.
				If nuovoID = 0 Then
					cmd.CommandText = "SELECT MAX(id) as MassimoID FROM PontiTermici"
					Using rs = cmd.ExecuteReader
						If rs.Read Then
							nuovoID = CInt(rs(0))
							nuovoID += 1
						End If
					End Using

					If nuovoID > 0 Then
						cmd.CommandText = String.Format("UPDATE PontiTermici SET [id]={0} WHERE [GUID]=@guid", nuovoID.ToString)
						cmd.ExecuteNonQuery()
					End If
				End If

				' In archive mode IdPonte mirrors the new id; Id is set in both modes.
				If LavoroSuArchivio Then
                    IdPonte = nuovoID
                End If
                Id = nuovoID

				' A non-zero idPonteDaForzare takes precedence. The idponte column, Id and, in
				' archive mode, IdPonte all receive it, so 500 leaves Id at 500 whatever id the
				' row got.
				If Not (idPonteDaForzare = 0) Then
                    cmd.CommandText = String.Format("UPDATE PontiTermici SET [idponte]={0} WHERE [GUID]=@guid", idPonteDaForzare.ToString)
                    cmd.ExecuteNonQuery()
                    Id = idPonteDaForzare
                    If LavoroSuArchivio Then
                        IdPonte = idPonteDaForzare
                    End If
                End If

                ' Outside archive mode, a row whose idponte is still 0 gets idponte copied from
                ' id, so both keys end up filled. A forced value from the step above is left
                ' alone, because the condition requires Idponte=0.
                If Not (LavoroSuArchivio) Then
                    cmd.CommandText = "UPDATE PontiTermici SET [idponte]=[id] WHERE Idponte=0 AND [GUID]=@guid"
                    cmd.ExecuteNonQuery()
                End If

            Catch excp As Exception
                LogWriter.Log.WriteException(excp)
                success = False
            Finally
                cmd.Dispose()
                If dacloseconnectionalafine Then
                    connection.Close()
                End If
            End Try

            Return success
        End If

    End Function

    ''' <summary>
    ''' Copies the reader's current row into this object. Every column is optional: On Error Resume
    ''' Next skips lines whose column is missing from an older table, and each DBNull check keeps
    ''' the previous value. ForzaSuArchivio forces archive mode, which makes idPonte the source of
    ''' Id.
    ''' </summary>
    Public Sub RecuperaDatiPonteTermico(rs As SqlServerCe.SqlCeDataReader, Optional ForzaSuArchivio As Boolean = False)
        On Error Resume Next

        If ForzaSuArchivio Then
            _LavoroSuArchivio = True
        End If

        If Not (IsDBNull(rs("descrizione"))) Then
            Nome = rs("descrizione")
        End If

        If _LavoroSuArchivio Then
            ' In archive mode Id comes from idPonte, so Id and IdPonte end up with the same value.
            Id = CInt(rs("idPonte"))
        Else
            ' Outside archive mode, id is tried first. Err.Clear makes Err.Number reflect only
            ' this read, and any error, such as a missing column, falls back to idPonte.
            Err.Clear()
            Id = CInt(rs("id"))
            If Err.Number Then
                Id = CInt(rs("idPonte"))
            End If
        End If

        If Not (IsDBNull(rs("idponte"))) Then
            IdPonte = rs("idponte")
        End If
        If Not (IsDBNull(rs("codice"))) Then
            Codice = rs("codice")
        End If
        If Not (IsDBNull(rs("categoria"))) Then
            pCategoria = rs("categoria")
        End If

        ' Bloccato and Visibile are reset before reading, so a row without those columns loads as
        ' unlocked and visible.
        Bloccato = False
        Visibile = True

        If Not (IsDBNull(rs("note"))) Then
            Note = rs("note")
        End If
        If Not (IsDBNull(rs("l2d"))) Then
            pL2d = rs("l2d")
        End If
        If Not (IsDBNull(rs("psie"))) Then
            pPsiE = rs("psie")
        End If
        If Not (IsDBNull(rs("psii"))) Then
            pPSII = rs("psii")
        End If
        If Not (IsDBNull(rs("psioi"))) Then
            pPsiOI = rs("psioi")
        End If
        If Not (IsDBNull(rs("simbolo"))) Then
            pSimbolo = rs("simbolo")
        End If

        If Not (IsDBNull(rs("Preferita"))) Then
            Preferito = rs("Preferita")
        End If

        If Not (IsDBNull(rs("immagine"))) Then
            pImmagine = rs("immagine")
        End If

        If Not (IsDBNull(rs("cloud"))) Then
            Cloud = rs("cloud")
        End If

        If Not (IsDBNull(rs("sync"))) Then
            Sync = rs("sync")
        End If

        ' RicavatoDa falls back to "UNI EN ISO 14683" both when the column is NULL and when it
        ' holds an empty string.
        If Not (IsDBNull(rs("ricavatoDa"))) Then
            If rs("ricavatoDa") = "" Then
                RicavatoDa = "UNI EN ISO 14683"
            Else
                RicavatoDa = rs("ricavatoDa")
            End If
        Else
            RicavatoDa = "UNI EN ISO 14683"
        End If

        If Not (rs("DoveDisperdo") Is DBNull.Value) Then
            DisperdeVerso = rs("DoveDisperdo")
        End If
        If Not (rs("datamodifica") Is DBNull.Value) Then
            dataModifica = rs("dataModifica")
        End If
        If Not (rs("ColoreFill") Is DBNull.Value) Then
            ColoreFill = rs("ColoreFill")
        End If
        If Not (rs("GUID") Is DBNull.Value) Then
            GUID = rs("GUID")
        End If
        If Not (rs("Protetto") Is DBNull.Value) Then
            Protetto = rs("Protetto")
        End If
        If Not (rs("visibile") Is DBNull.Value) Then
            Visibile = rs("visibile")
        End If
        If Not (rs("Autore") Is DBNull.Value) Then
            Autore = rs("Autore")
        End If
        If Not (rs("Bloccato") Is DBNull.Value) Then
            Bloccato = rs("Bloccato")
        End If
        If Not (rs("Programma") Is DBNull.Value) Then
            Programma = rs("Programma")
        End If

        'Dati Aggiuntivi che possono non essere presenti
        Err.Clear()

        ' The Abaco and AbacoSuisse columns go through the public properties. Tables that lack
        ' them leave the current values, because each failing line is skipped.
        If Not (rs("Abaco_Tipo") Is DBNull.Value) Then
            Tipo = rs("Abaco_Tipo")
        End If
        If Not (rs("Abaco_IdStruttura") Is DBNull.Value) Then
            Abaco_IDStruttura = rs("Abaco_IdStruttura")
        End If
        If Not (rs("Abaco_LambdaCutOff") Is DBNull.Value) Then
            Abaco_LambdaCutOff = rs("Abaco_LambdaCutOff")
        End If
        If Not (rs("Abaco_LTrave") Is DBNull.Value) Then
            Abaco_LTrave = rs("Abaco_LTrave")
        End If
        If Not (rs("Abaco_LambdaTrave") Is DBNull.Value) Then
            Abaco_LambdaTrave = rs("Abaco_LambdaTrave")
        End If
        If Not (rs("Abaco_LambdaPilastro") Is DBNull.Value) Then
            Abaco_LambdaPilastro = rs("Abaco_LambdaPilastro")
        End If
        If Not (rs("Abaco_SPilastro") Is DBNull.Value) Then
            Abaco_SPilastro = rs("Abaco_SPilastro")
        End If
        If Not (rs("Abaco_LPareteInterna") Is DBNull.Value) Then
            Abaco_LPareteInterna = rs("Abaco_LPareteInterna")
        End If
        If Not (rs("Abaco_LambdaIsoTPB") Is DBNull.Value) Then
            Abaco_LambdaIsolanteStrutturaSecondaria = rs("Abaco_LambdaIsoTPB")
        End If
        If Not (rs("Abaco_SpessoreLambdaIsoTPB") Is DBNull.Value) Then
            Abaco_SpessoreIsolanteStrutturaSecondaria = rs("Abaco_SpessoreLambdaIsoTPB")
        End If
        If Not (rs("Abaco_Alfa") Is DBNull.Value) Then
            Abaco_Alfa = rs("Abaco_Alfa")
        End If
        If Not (rs("Abaco_TipoDiCalcolo") Is DBNull.Value) Then
            MetodoCalcolo = rs("Abaco_TipoDiCalcolo")
        End If
        If Not (rs("Abaco_PosStratoIsolante") Is DBNull.Value) Then
            Abaco_PosStratoIsolante = rs("Abaco_PosStratoIsolante")
        End If
        If Not (rs("Abaco_Rsi") Is DBNull.Value) Then
            Abaco_Rsi = rs("Abaco_Rsi")
        End If
        If Not (rs("Abaco_Rse") Is DBNull.Value) Then
            Abaco_Rse = rs("Abaco_Rse")
        End If
        If Not (rs("Abaco_Ustar") Is DBNull.Value) Then
            Abaco_UStar = rs("Abaco_Ustar")
        End If
        If Not (rs("Abaco_Lpil") Is DBNull.Value) Then
            Abaco_Lpil = rs("Abaco_Lpil")
        End If
        If Not (rs("Abaco_Upil") Is DBNull.Value) Then
            Abaco_Upil = rs("Abaco_Upil")
        End If
        If Not (rs("Abaco_Spil") Is DBNull.Value) Then
            Abaco_Spil = rs("Abaco_Spil")
        End If
        If Not (rs("Abaco_Lambdapil") Is DBNull.Value) Then
            Abaco_Lambdapil = rs("Abaco_Lambdapil")
        End If
        If Not (rs("Abaco_LambdaIsopil") Is DBNull.Value) Then
            ' Abaco_LambdaIsopil is assigned to Abaco_Lambdapil after Abaco_Lambdapil itself, so
            ' when both columns are non-null the later one is what stays in memory.
            Abaco_Lambdapil = rs("Abaco_LambdaIsopil")
        End If
        If Not (rs("Abaco_SIsopil") Is DBNull.Value) Then
            Abaco_SIsopil = rs("Abaco_SIsopil")
        End If
        If Not (rs("Abaco_LPAR") Is DBNull.Value) Then
            Abaco_LPAR = rs("Abaco_LPAR")
        End If
        If Not (rs("Abaco_UPAR") Is DBNull.Value) Then
            Abaco_UPAR = rs("Abaco_UPAR")
        End If
        If Not (rs("Abaco_UTRV") Is DBNull.Value) Then
            Abaco_UTRV = rs("Abaco_UTRV")
        End If
        If Not (rs("Abaco_UTEL") Is DBNull.Value) Then
            Abaco_UTEL = rs("Abaco_UTEL")
        End If
        If Not (rs("Abaco_LisoPAR") Is DBNull.Value) Then
            Abaco_LisoPAR = rs("Abaco_LisoPAR")
        End If
        If Not (rs("Abaco_LambdaEq") Is DBNull.Value) Then
            Abaco_LambdaEq = rs("Abaco_LambdaEq")
        End If
        If Not (rs("Abaco_LambdaIsoPAR") Is DBNull.Value) Then
            Abaco_LambdaISOPAR = rs("Abaco_LambdaIsoPAR")
        End If

        If Not (rs("Abaco_LTelaio") Is DBNull.Value) Then
            Abaco_LTelaio = rs("Abaco_LTelaio")
        End If
        If Not (rs("Abaco_LambdaTelaio") Is DBNull.Value) Then
            Abaco_LambdaTelaio = rs("Abaco_LambdaTelaio")
        End If

        If Not (rs("AbacoSuisse") Is DBNull.Value) Then
            AbacoSuisse = rs("AbacoSuisse")
        End If
        If Not (rs("AbacoSuisse_Materiale") Is DBNull.Value) Then
            AbacoSuisse_Materiale = rs("AbacoSuisse_Materiale")
        End If
        If Not (rs("AbacoSuisse_Ux") Is DBNull.Value) Then
            AbacoSuisse_Ux = rs("AbacoSuisse_Ux")
        End If
        If Not (rs("AbacoSuisse_Uy") Is DBNull.Value) Then
            AbacoSuisse_Uy = rs("AbacoSuisse_Uy")
        End If
        If Not (rs("AbacoSuisse_id1") Is DBNull.Value) Then
            AbacoSuisse_Id1 = rs("AbacoSuisse_id1")
        End If
        If Not (rs("AbacoSuisse_id2") Is DBNull.Value) Then
            AbacoSuisse_Id2 = rs("AbacoSuisse_id2")
        End If
        If Not (rs("AbacoSuisse_Maggiorazioni") Is DBNull.Value) Then
            AbacoSuisse_Maggiorazioni = rs("AbacoSuisse_Maggiorazioni")
        End If

        ' percorso is read with IsDBNull like the other columns; a table without it keeps the
        ' current Percorso.
        If Not (IsDBNull(rs("percorso"))) Then
            Percorso = rs("percorso")
        End If

        'Correzione per i ponti vecchi
        If DisperdeVerso = "" Then
            ' If DisperdeVerso is still empty after reading, as with a NULL or empty column on a
            ' fresh object, it becomes "Esterno".
            DisperdeVerso = "Esterno"
        End If

        'Informazioni aggiuntive: Oggetto Intervento, CAM, Detrazioni...
        If Not (IsDBNull(rs("OggettoIntervento"))) Then
            ' When the column is NULL, StrutturaOggettoIntervento keeps its current value, which
            ' is True after construction.
            StrutturaOggettoIntervento = rs("OggettoIntervento")
        End If
        If Not (IsDBNull(rs("VerificaCAM"))) Then
            VerificaCAM = rs("VerificaCAM")
        End If
        If Not (IsDBNull(rs("VerificaMuffe"))) Then
            VerificaMuffe = rs("VerificaMuffe")
        End If

        If Not (IsDBNull(rs("VerificaMuffaUtente"))) Then
            VerificaMuffaUtente = rs("VerificaMuffaUtente")
        End If
        If Not (IsDBNull(rs("CalcoloMuffa"))) Then
            CalcoloMuffaUtente = rs("CalcoloMuffa")
        End If
        If Not (IsDBNull(rs("meseCritico"))) Then
            meseCritico = rs("meseCritico")
        End If
        If Not (IsDBNull(rs("frsiMax"))) Then
            frsiMax = rs("frsiMax")
        End If
        If Not (IsDBNull(rs("frsi"))) Then
            frsi = rs("frsi")
        End If

        If Not (IsDBNull(rs("VerificaDetrazioni"))) Then
            VerificaDetrazioni = rs("VerificaDetrazioni")
        End If

		If Not (IsDBNull(rs("FEM"))) Then
			FEM = rs("FEM")
		End If
		If Not (IsDBNull(rs("FEM_nomeFile"))) Then
			FEM_nomeFile = rs("FEM_nomeFile")
		End If
	End Sub

	''' <summary>
	''' verifica dispersione a terra
	''' </summary>
	''' <param name="id"></param>
	''' <param name="valore"></param>
	''' <param name="nomeDB"></param>
	''' <remarks></remarks>
	Shared Sub Verifica_Detrazioni(id As Integer, valore As Boolean, nomeDB As String)
		' Writes the VerificaDetrazioni flag as a literal 1 or 0 to the row matched by the id
		' column, not idponte. It opens and closes its own write connection, and On Error Resume
		' Next swallows any failure, so the caller gets no signal.
		On Error Resume Next
		Dim connection As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)

		Dim o As String
		If valore Then
			o = "1"
		Else
			o = "0"
		End If

		Using cmd As SqlServerCe.SqlCeCommand = connection.CreateCommand
			' id is an Integer and o is "1" or "0", so the formatted text holds only digits in
			' both slots.
			cmd.CommandText = String.Format("UPDATE PontiTermici SET VerificaDetrazioni={0} WHERE id={1}",
												o, id.ToString)
			cmd.ExecuteNonQuery()
		End Using

		connection.Close()
	End Sub

	''' <summary>
	''' verifica dispersione a terra
	''' </summary>
	''' <param name="id"></param>
	''' <param name="valore"></param>
	''' <param name="nomeDB"></param>
	''' <remarks></remarks>
	Shared Sub Verifica_Ht(id As Integer, valore As Boolean, nomeDB As String)
		' Follows the same pattern as Verifica_Detrazioni, but writes the oggettointervento
		' column, the one StrutturaOggettoIntervento is loaded from.
		On Error Resume Next
		Dim connection As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)

		Dim o As String
		If valore Then
			o = "1"
		Else
			o = "0"
		End If

		Using cmd As SqlServerCe.SqlCeCommand = connection.CreateCommand
			cmd.CommandText = String.Format("UPDATE PontiTermici SET oggettointervento={0} WHERE id={1}",
												o, id.ToString)
			cmd.ExecuteNonQuery()
		End Using

		connection.Close()
	End Sub


	''' <summary>
	''' Restituisce il ponte termico corrispondente all'ID. Se l'elemento è già stato caricato e l'ID non è cambiato, restituisce l'elemento caricato in precedenza senza ricaricarla dal DB
	''' </summary>
    ''' <param name="_nomeDb">Nome del database dove ecercare l'elemenot</param>
    ''' <param name="Id">ID del ponte termico</param>
    ''' <param name="ModifcaQUery">Cambia la query in quella pe aggiornare un ponte tramite l'IdPonte e non con l'ID</param>
    ''' <param name="connection">Connessione da utilizzare</param>
    ''' <remarks>Viene cinsiderato il parametro LavoroInArchivio. Non ricarica il DB per un ID già caricato in precedenza</remarks>
    Public Sub RetrieveFromId(_nomeDb As String, Id As Integer, Optional ModifcaQUery As Boolean = False, Optional ByVal connection As SqlServerCe.SqlCeConnection = Nothing)
        ' Loads one row into this object. When no row matches, Id becomes 0, which callers can
        ' test. A connection opened here is closed at the end; a supplied one is left open.
        On Error Resume Next

        Dim f As Boolean = connection Is Nothing
        If f Then
            connection = clHelperDBSqlCE.getConnection(_nomeDb)
        End If
        ' NomeDB takes the connection's DataSource. That recomputes LavoroSuArchivio before the
        ' key column is chosen below.
        NomeDB = connection.DataSource

        Using cmd As SqlServerCe.SqlCeCommand = connection.CreateCommand
            Dim qry As String = "SELECT * FROM PontiTermici WHERE "
            ' The key column is IDPonte in archive mode; otherwise it is ID, or IDponte when
            ' ModifcaQUery is True. Id is an Integer, so the formatted text holds only digits.
            If _LavoroSuArchivio Then
                qry &= String.Format("IDPonte={0} ", Id.ToString)
            Else
                If Not (ModifcaQUery) Then
                    qry &= String.Format("ID={0}", Id.ToString)
                Else
                    qry &= String.Format("IDponte={0}", Id.ToString)
                End If
            End If
            cmd.CommandText = qry
            Dim rs As SqlServerCe.SqlCeDataReader = cmd.ExecuteReader
            ' Only the first row is read. If the key matches several rows, the rest are ignored.
            If rs.Read Then
                RecuperaDatiPonteTermico(rs)
            Else
                Me.Id = 0
            End If
            rs.Close()
        End Using
        If f Then
            connection.Close()
        End If
    End Sub

    ''' <summary>
    ''' Restituisce il ponte termico corrispondente al nome dell'elemento
    ''' </summary>
    ''' <param name="_nomeDb_">Nome del database dove ecercare l'elemenot</param>
    ''' <param name="nome">Nome del ponte termico</param>
    ''' <param name="connection">Connessione da utilizzare</param>
    ''' <remarks></remarks>
    Public Sub RetrieveFromName(_nomeDb_ As String, nome As String, Optional ByVal connection As SqlServerCe.SqlCeConnection = Nothing)
        On Error Resume Next
        ' The query is skipped when the object counts as already loaded: p_CaricataDaDb is True
        ' and Id equals oldId, with both non-zero.
        If p_CaricataDaDb And Me.Id = oldId And Me.Id <> 0 And oldId <> 0 Then Exit Sub

        Dim f As Boolean = connection Is Nothing
        If f Then
            connection = clHelperDBSqlCE.getConnection(_nomeDb_)
        End If
        NomeDB = connection.DataSource

        Using cmd As SqlServerCe.SqlCeCommand = connection.CreateCommand
            cmd.CommandText = "SELECT * FROM PontiTermici WHERE descrizione = @nome"
            ' A name of Nothing is sent as "". When several rows share a description, only the
            ' first one the reader returns is loaded.
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@nome", SqlDbType.NVarChar)).Value = If(nome, "")
            Dim rs As SqlServerCe.SqlCeDataReader = cmd.ExecuteReader
            If rs.Read Then
                RecuperaDatiPonteTermico(rs)
            Else
                ' A missing row sets Id to 0 but leaves the other fields as they were, so callers
                ' should test Id before using them.
                Me.Id = 0
            End If
            rs.Close()
        End Using
        If f Then
            connection.Close()
        End If
    End Sub


	''' <summary>
	''' Restituisce il ponte termico corrispondente al nome dell'elemento
	''' </summary>
	''' <param name="_nomeDb_">Nome del database dove ecercare l'elemenot</param>
	''' <param name="guid">guid del ponte termico</param>
	''' <param name="connection">Connessione da utilizzare</param>
	''' <remarks></remarks>
	Public Sub RetrieveFromGUID(_nomeDb_ As String, guid As String, Optional ByVal connection As SqlServerCe.SqlCeConnection = Nothing)
        On Error Resume Next
        ' Uses the same already-loaded test as RetrieveFromName, so a repeat call for a loaded
        ' element does not touch the database.
        If p_CaricataDaDb And Me.Id = oldId And Me.Id <> 0 And oldId <> 0 Then Exit Sub

		Dim f As Boolean = connection Is Nothing
		If f Then
			connection = clHelperDBSqlCE.getConnection(_nomeDb_)
		End If
		NomeDB = connection.DataSource

		Using cmd As SqlServerCe.SqlCeCommand = connection.CreateCommand
			cmd.CommandText = "SELECT * FROM PontiTermici WHERE GUID = @guid"
			' A GUID of Nothing is sent as "", and that GUID is matched like any other value.
			cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@guid", SqlDbType.NVarChar)).Value = If(guid, "")
			Dim rs As SqlServerCe.SqlCeDataReader = cmd.ExecuteReader
			If rs.Read Then
				RecuperaDatiPonteTermico(rs)
			Else
				Me.Id = 0
			End If
			rs.Close()
		End Using
		If f Then
			connection.Close()
		End If
	End Sub

	''' <summary>
	''' Returns Nothing, as IXmlSerializable allows; the XML shape is fixed by ReadXml and WriteXml
	''' alone.
	''' </summary>
	Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements IXmlSerializable.GetSchema
		Return Nothing
	End Function

	''' <summary>
	''' Reads the element that WriteXml writes: attributes first, then child elements in exactly the
	''' order WriteXml emits them, because ReadElementString consumes them one by one. The optional
	''' groups at the end are recognised by reader.Name. With On Error Resume Next, a missing or
	''' unparsable element skips that line and reading continues.
	''' </summary>
	Public Sub ReadXml(reader As System.Xml.XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next
		' When the reader sits before any node, its Name is empty, and MoveToContent advances it
		' to the first element so the name check below can match.
		If reader.Name = "" Then reader.MoveToContent()

		If reader.Name = "PonteTermico" Then
			Nome = reader.GetAttribute("Nome")
			Codice = reader.GetAttribute("Codice")
			Categoria = reader.GetAttribute("Categoria")

            ' CInt of a missing attribute fails, and the line is skipped, so Id keeps its previous
            ' value.
            Id = CInt(reader.GetAttribute("Id"))
            GUID = reader.GetAttribute("GUID")
            Protetto = CBool(reader.GetAttribute("Protetto"))
            Bloccato = CBool(reader.GetAttribute("Bloccato"))
            Preferito = CBool(reader.GetAttribute("Preferito"))
            Visibile = CBool(reader.GetAttribute("Visibile"))
            ' CDate parses the text that CStr wrote, so both sides must use the same culture's
            ' date format.
            dataModifica = CDate(reader.GetAttribute("dataModifica"))
            Programma = reader.GetAttribute("Programma")
            Autore = reader.GetAttribute("Autore")

            ' PsiE taken from the U attribute is overwritten a few lines later by the PsiE
            ' element.
            PsiE = Val(reader.GetAttribute("U"))
            Cloud = CBool(reader.GetAttribute("Cloud"))
            ' Moves past the start tag. From here on each ReadElementString expects the named
            ' element to be the current one.
            reader.ReadStartElement("PonteTermico")

			Note = reader.ReadElementString("Note")
			' Val always treats a period as the decimal point and skips leading spaces, which
			' matches Str in WriteXml: " 1.5" becomes 1.5 in any culture.
			pL2d = Val(reader.ReadElementString("L2d"))
            pPsiE = Val(reader.ReadElementString("PsiE"))
            pPSII = Val(reader.ReadElementString("PSII"))
            pPsiOI = Val(reader.ReadElementString("PsiOI"))

            pSimbolo = reader.ReadElementString("Simbolo")
            ' Preferito is also in the attributes; the element is read later, so its value wins.
            Preferito = CBool(reader.ReadElementString("Preferito"))
            pImmagine = reader.ReadElementString("Immagine")
            RicavatoDa = reader.ReadElementString("RicavatoDa")
            pDisperdeVerso = reader.ReadElementString("DisperdeVerso")
            pColoreFill = CInt(reader.ReadElementString("ColoreFill"))

            Tipo = Val(reader.ReadElementString("Abaco_Tipo"))
            Abaco_IDStruttura = Val(reader.ReadElementString("Abaco_IdStruttura"))
            Abaco_LambdaCutOff = Val(reader.ReadElementString("Abaco_LambdaCutOff"))
            Abaco_LTrave = Val(reader.ReadElementString("Abaco_LTrave"))
            Abaco_LambdaTrave = Val(reader.ReadElementString("Abaco_LambdaTrave"))
            Abaco_LambdaPilastro = Val(reader.ReadElementString("Abaco_LambdaPilastro"))
            Abaco_SPilastro = Val(reader.ReadElementString("Abaco_SPilastro"))
            Abaco_LPareteInterna = Val(reader.ReadElementString("Abaco_LPareteInterna"))
            Abaco_LambdaIsolanteStrutturaSecondaria = Val(reader.ReadElementString("Abaco_LambdaIsoTPB"))
            Abaco_SpessoreIsolanteStrutturaSecondaria = Val(reader.ReadElementString("Abaco_SpessoreLambdaIsoTPB"))
            ' Abaco_LPareteInterna is read a second time because WriteXml writes that element
            ' twice at the matching positions; the two sides must stay in step.
            Abaco_LPareteInterna = Val(reader.ReadElementString("Abaco_LPareteInterna"))
            MetodoCalcolo = Val(reader.ReadElementString("Abaco_TipoDiCalcolo"))
            Abaco_PosStratoIsolante = Val(reader.ReadElementString("Abaco_PosStratoIsolante"))
            Abaco_Alfa = Val(reader.ReadElementString("Abaco_Alfa"))
            Abaco_Rsi = Val(reader.ReadElementString("Abaco_Rsi"))
            Abaco_Rse = Val(reader.ReadElementString("Abaco_Rse"))
            Abaco_UStar = Val(reader.ReadElementString("Abaco_Ustar"))
            Abaco_Lpil = Val(reader.ReadElementString("Abaco_Lpil"))
            Abaco_Upil = Val(reader.ReadElementString("Abaco_Upil"))
            Abaco_Spil = Val(reader.ReadElementString("Abaco_Spil"))
            Abaco_Lambdapil = Val(reader.ReadElementString("Abaco_Lambdapil"))
            ' Abaco_LambdaIsopil is read into the same property as the element before it, so the
            ' second value is the one kept.
            Abaco_Lambdapil = Val(reader.ReadElementString("Abaco_LambdaIsopil"))
            Abaco_SIsopil = Val(reader.ReadElementString("Abaco_SIsopil"))
            Abaco_LPAR = Val(reader.ReadElementString("Abaco_LPAR"))
            Abaco_UPAR = Val(reader.ReadElementString("Abaco_UPAR"))
            Abaco_UTRV = Val(reader.ReadElementString("Abaco_UTRV"))
            Abaco_UTEL = Val(reader.ReadElementString("Abaco_UTEL"))
            Abaco_LisoPAR = Val(reader.ReadElementString("Abaco_LisoPAR"))
            Abaco_LambdaEq = Val(reader.ReadElementString("Abaco_LambdaEq"))
            Abaco_LambdaISOPAR = Val(reader.ReadElementString("Abaco_LambdaIsoPAR"))
            Abaco_LTelaio = Val(reader.ReadElementString("Abaco_LTelaio"))
            Abaco_LambdaTelaio = Val(reader.ReadElementString("Abaco_LambdaTelaio"))

            Percorso = reader.ReadElementString("Percorso")

            ' The AbacoSuisse group is optional. When it is present, six elements are read in
            ' order, and Maggiorazioni only if its element comes next; otherwise Maggiorazioni
            ' resets to "".
            If reader.Name = "AbacoSuisse" Then
                AbacoSuisse = CBool(reader.ReadElementString("AbacoSuisse"))
                AbacoSuisse_Materiale = CInt(reader.ReadElementString("AbacoSuisse_Materiale"))
                AbacoSuisse_Ux = Val(reader.ReadElementString("AbacoSuisse_Ux"))
                AbacoSuisse_Uy = Val(reader.ReadElementString("AbacoSuisse_Uy"))
                AbacoSuisse_Id1 = Val(reader.ReadElementString("AbacoSuisse_Id1"))
                AbacoSuisse_Id2 = Val(reader.ReadElementString("AbacoSuisse_Id2"))

				If reader.Name = "AbacoSuisse_Maggiorazioni" Then
					AbacoSuisse_Maggiorazioni = reader.ReadElementString("AbacoSuisse_Maggiorazioni")
				Else
					AbacoSuisse_Maggiorazioni = ""
				End If
			End If

			' When the FEM element is present, FEM_nomeFile must follow it directly, as WriteXml
			' always writes the two together.
			If reader.Name = "FEM" Then
				FEM = CBool(reader.ReadElementString("FEM"))
				FEM_nomeFile = reader.ReadElementString("FEM_nomeFile")
            End If

            'Informazioni aggiuntive: Presenza Oggetto Intervento, CAM, Muffe, Detrazioni...
            If reader.Name = "StrutturaOggettoIntervento" Then
                ' This element is written only when True. When it is absent, the current value
                ' stays, and that value is True after construction.
                StrutturaOggettoIntervento = CBool(reader.ReadElementString("StrutturaOggettoIntervento"))
            End If

            If reader.Name = "VerificaCAM" Then
                VerificaCAM = CBool(reader.ReadElementString("VerificaCAM"))
            Else
                ' A missing VerificaCAM element is read as True.
                VerificaCAM = True
            End If

            If reader.Name = "Muffe" Then
                ' ReadElementString with no name reads whatever element is current, which here is
                ' the one just checked as Muffe. When it is absent, VerificaMuffe keeps its value.
                VerificaMuffe = CBool(reader.ReadElementString())
            End If

            'informazioni sulle muffe inserite dall'utente. Se richiesta la verifica allora leggi il resto della struttura
            If reader.Name = "VerificaMuffaUtente" Then
                ' Inside the mould group each of the four elements is checked by name, so any
                ' subset in the right order is accepted.
                VerificaMuffaUtente = CBool(reader.ReadElementString())
                If reader.Name = "CalcoloMuffa" Then
                    CalcoloMuffaUtente = CInt(reader.ReadElementString())
                End If
                If reader.Name = "meseCritico" Then
                    meseCritico = reader.ReadElementString()
                End If
                If reader.Name = "frsiMax" Then
                    frsiMax = Val(reader.ReadElementString())
                End If
                If reader.Name = "frsi" Then
                    frsi = Val(reader.ReadElementString())
                End If

            Else
                VerificaMuffaUtente = False
            End If


            If reader.Name = "VerificaDetrazioni" Then
                VerificaDetrazioni = CBool(reader.ReadElementString("VerificaDetrazioni"))
            Else
                ' A missing VerificaDetrazioni element is read as True.
                VerificaDetrazioni = True
            End If

            If reader.Name = "sync" Then
                Sync = CBool(reader.ReadElementString("sync"))
            Else
                Sync = False
            End If

            ' Consumes the closing PonteTermico tag. This works only if every child element before
            ' it was consumed.
            reader.ReadEndElement()
        End If
	End Sub

	''' <summary>
	''' Emits one PonteTermico element: attributes for identity and flags, then child elements in
	''' the fixed order ReadXml expects. Numbers go through Str, which always uses a period and puts
	''' a space before non-negative values, so 1.5 becomes " 1.5" and reads back the same in any
	''' culture. Booleans use CStr, which gives "True" or "False".
	''' </summary>
	Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements IXmlSerializable.WriteXml
		On Error Resume Next
		writer.WriteStartElement("PonteTermico")

        writer.WriteAttributeString("Nome", Me.Nome)
		writer.WriteAttributeString("Codice", Codice)
		writer.WriteAttributeString("Categoria", Categoria)

        ' Id is written as is. ReadXml restores it, so a loaded element keeps the numeric key of
        ' wherever it was saved.
        writer.WriteAttributeString("Id", CStr(Me.Id))
        writer.WriteAttributeString("GUID", GUID)
        writer.WriteAttributeString("Protetto", CStr(Protetto))
        writer.WriteAttributeString("Bloccato", CStr(Bloccato))
        writer.WriteAttributeString("Preferito", CStr(Preferito))
        writer.WriteAttributeString("Visibile", CStr(Visibile))
        writer.WriteAttributeString("dataModifica", CStr(dataModifica))
        writer.WriteAttributeString("Programma", Programma)
        writer.WriteAttributeString("Autore", Autore)

        ' The U attribute duplicates PsiE. ReadXml reads it first and then overwrites it with the
        ' PsiE element.
        writer.WriteAttributeString("U", Str(Me.PsiE))
        writer.WriteAttributeString("Cloud", CStr(Cloud))

        writer.WriteElementString("Note", Me.Note)
		writer.WriteElementString("L2d", Str(pL2d))
        writer.WriteElementString("PsiE", Str(pPsiE))
        writer.WriteElementString("PSII", Str(pPSII))
        writer.WriteElementString("PsiOI", Str(pPsiOI))

        writer.WriteElementString("Simbolo", pSimbolo)
		writer.WriteElementString("Preferito", Str(Preferito))
		writer.WriteElementString("Immagine", pImmagine)
		writer.WriteElementString("RicavatoDa", Me.RicavatoDa)

        writer.WriteElementString("DisperdeVerso", pDisperdeVerso)
        writer.WriteElementString("ColoreFill", CStr(ColoreFill))

        writer.WriteElementString("Abaco_Tipo", Str(Tipo))
        writer.WriteElementString("Abaco_IdStruttura", Str(Abaco_IDStruttura))
        writer.WriteElementString("Abaco_LambdaCutOff", Str(Abaco_LambdaCutOff))
        writer.WriteElementString("Abaco_LTrave", Str(Abaco_LTrave))
        writer.WriteElementString("Abaco_LambdaTrave", Str(Abaco_LambdaTrave))
        writer.WriteElementString("Abaco_LambdaPilastro", Str(Abaco_LambdaPilastro))
        writer.WriteElementString("Abaco_SPilastro", Str(Abaco_SPilastro))
        writer.WriteElementString("Abaco_LPareteInterna", Str(Abaco_LPareteInterna))

        writer.WriteElementString("Abaco_LambdaIsoTPB", Str(Abaco_LambdaIsolanteStrutturaSecondaria))
        writer.WriteElementString("Abaco_SpessoreLambdaIsoTPB", Str(Abaco_SpessoreIsolanteStrutturaSecondaria))

        ' The second copy of Abaco_LPareteInterna keeps the element sequence that ReadXml
        ' consumes; removing either copy means changing both methods together.
        writer.WriteElementString("Abaco_LPareteInterna", Str(Abaco_LPareteInterna))
        writer.WriteElementString("Abaco_TipoDiCalcolo", CStr(MetodoCalcolo))
        writer.WriteElementString("Abaco_PosStratoIsolante", Str(Abaco_PosStratoIsolante))
        writer.WriteElementString("Abaco_Alfa", Str(Abaco_Alfa))
        writer.WriteElementString("Abaco_Rsi", Str(Abaco_Rsi))
        writer.WriteElementString("Abaco_Rse", Str(Abaco_Rse))
        writer.WriteElementString("Abaco_Ustar", Str(Abaco_UStar))
        writer.WriteElementString("Abaco_Lpil", Str(Abaco_Lpil))
        writer.WriteElementString("Abaco_Upil", Str(Abaco_Upil))
        writer.WriteElementString("Abaco_Spil", Str(Abaco_Spil))
        writer.WriteElementString("Abaco_Lambdapil", Str(Abaco_Lambdapil))
        writer.WriteElementString("Abaco_LambdaIsopil", Str(Abaco_Lambdapil))
        writer.WriteElementString("Abaco_SIsopil", Str(Abaco_SIsopil))
        writer.WriteElementString("Abaco_LPAR", Str(Abaco_LPAR))
        writer.WriteElementString("Abaco_UPAR", Str(Abaco_UPAR))
        writer.WriteElementString("Abaco_UTRV", Str(Abaco_UTRV))
        writer.WriteElementString("Abaco_UTEL", Str(Abaco_UTEL))
        writer.WriteElementString("Abaco_LisoPAR", Str(Abaco_LisoPAR))
        writer.WriteElementString("Abaco_LambdaEq", Str(Abaco_LambdaEq))
        writer.WriteElementString("Abaco_LambdaIsoPAR", Str(Abaco_LambdaISOPAR))
        writer.WriteElementString("Abaco_LTelaio", Str(Abaco_LTelaio))
        writer.WriteElementString("Abaco_LambdaTelaio", Str(Abaco_LambdaTelaio))

        writer.WriteElementString("Percorso", Percorso)

        ' The AbacoSuisse group is always written, so every file this method produces takes the
        ' AbacoSuisse branch in ReadXml.
        writer.WriteElementString("AbacoSuisse", CStr(AbacoSuisse))
        writer.WriteElementString("AbacoSuisse_Materiale", Str(AbacoSuisse_Materiale))
        writer.WriteElementString("AbacoSuisse_Ux", Str(AbacoSuisse_Ux))
        writer.WriteElementString("AbacoSuisse_Uy", Str(AbacoSuisse_Uy))
        writer.WriteElementString("AbacoSuisse_Id1", Str(AbacoSuisse_Id1))
        writer.WriteElementString("AbacoSuisse_Id2", Str(AbacoSuisse_Id2))
        ' An empty Maggiorazioni is left out, and ReadXml then sets it back to "".
        If Not (AbacoSuisse_Maggiorazioni = "") Then writer.WriteElementString("AbacoSuisse_Maggiorazioni", AbacoSuisse_Maggiorazioni)

		writer.WriteElementString("FEM", CStr(FEM))
		writer.WriteElementString("FEM_nomeFile", FEM_nomeFile)


		'Informazioni aggiuntive
		If StrutturaOggettoIntervento Then
			' Written only when True. On read, absence leaves the current value, which is True on
			' a new object.
			writer.WriteElementString("StrutturaOggettoIntervento", CStr(StrutturaOggettoIntervento))
		End If

		writer.WriteElementString("VerificaCAM", CStr(VerificaCAM))

		If VerificaMuffe Then
			writer.WriteElementString("Muffe", CStr(VerificaMuffe))
		End If

		' The four mould details are written only when the user check is on, matching ReadXml,
		' which reads them only after VerificaMuffaUtente.
		If VerificaMuffaUtente Then
			writer.WriteElementString("VerificaMuffaUtente", CStr(VerificaMuffaUtente))
			writer.WriteElementString("CalcoloMuffa", CStr(CalcoloMuffaUtente))
			writer.WriteElementString("meseCritico", meseCritico)
			writer.WriteElementString("frsiMax", Str(frsiMax))
			writer.WriteElementString("frsi", Str(frsi))
		End If

		writer.WriteElementString("VerificaDetrazioni", CStr(VerificaDetrazioni))

		' sync is written only when True, and ReadXml reads a missing element as False.
		If Sync Then writer.WriteElementString("sync", CStr(Sync))

		writer.WriteEndElement()
	End Sub

	''' <summary>
	''' Makes a deep copy by binary-serialising this object into a memory stream and deserialising
	''' it back. With On Error Resume Next, a failed step leaves retvalue at Nothing, and Nothing is
	''' what the caller gets.
	''' </summary>
	Public Function Clone() As Object Implements ICloneable.Clone
		On Error Resume Next

		Dim ms As New System.IO.MemoryStream
		Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

		bf.Serialize(ms, Me)
		' The stream is rewound so Deserialize reads from the first byte that Serialize wrote.
		ms.Seek(0, System.IO.SeekOrigin.Begin)

		Dim retvalue As PonteTermico = CType(bf.Deserialize(ms), Elementi.PonteTermico)

		ms.Close()
		Return retvalue


	End Function

	Public Overrides Function ToString() As String
		Dim sOut As String = ""
		' Formats PsiE with "0.000" in the current culture, so PsiE 0.0845 gives "0.085" followed
		' by " W/mK" where the period is the decimal separator.
		sOut = Nome & " - ʎiE=" & PsiE.ToString("0.000") & " W/mK"
		Return sOut
	End Function

	''' <summary>
	''' Wraps the string in an XmlTextReader, steps onto the first node with Read and lets ReadXml
	''' parse from there. Errors are swallowed, so fields read before a failure keep their new
	''' values.
	''' </summary>
	Public Sub FromXML(xml As String)
		On Error Resume Next

		Dim sREader As New IO.StringReader(xml)
		Dim textReader As New XmlTextReader(sREader)

		textReader.Read()
		Me.ReadXml(textReader)
		textReader.Close()
	End Sub

	''' <summary>
	''' Writes WriteXml's output through a StreamWriter into a MemoryStream and reads it back as a
	''' string; both the writer and the reader default to UTF-8.
	''' </summary>
	Public Function ToXML() As String
		On Error Resume Next

		Dim xml As String = ""
		Dim mStream As New System.IO.MemoryStream

		Using sWriter As New IO.StreamWriter(mStream)
			Dim xmlText As New XmlTextWriter(sWriter)
			Me.WriteXml(xmlText)
			' Flush must come before rewinding, or text still buffered in the writers would be
			' missing from what is read back.
			xmlText.Flush()

			mStream.Position = 0

			' The read happens inside the Using block, because disposing the StreamWriter at End
			' Using also closes mStream.
			Dim sReader As New IO.StreamReader(mStream)
			xml = sReader.ReadToEnd
		End Using
		Return xml
	End Function

	''' <summary>
	''' Restituisce se la tipologia è usata sia in flusso orizzontale che verticale oppure solo in uno dei due. true=abilitato
	''' </summary>
	Public Sub Flussi(ByRef orizzontale As Boolean, ByRef verticale As Boolean)
		' Both flags start False and are set from the range that Tipo falls in. Tipo 32 sets both,
		' 57 sets only orizzontale, and 85 sets only verticale. Values outside 0 to 89 leave both
		' False.
		orizzontale = False
		verticale = False

		Select Case Tipo
			Case 0 To 7 'copertura inclinata non isolata con trave non isolata
				orizzontale = True
			Case 8 To 11 'copertura inclinata isolata con trave isolata
				orizzontale = True
			Case 12 To 15 'copertura isolata con trave non isolata
				orizzontale = True
			Case 16 To 22 'balcone
				orizzontale = True
			Case 23 To 29 'aggetto
				orizzontale = True
			Case 30 To 37 'interpiano
				orizzontale = True : verticale = True
			Case 38 To 47 'solaio verso terreno
				orizzontale = True : verticale = True
			Case 48 To 54 'solaio verso vespaio
				orizzontale = True : verticale = True
			Case 55 To 58
				orizzontale = True
			Case 59 To 65 'contro
				orizzontale = True : verticale = True
			Case 66 To 73 'serramento
				orizzontale = True
			Case 74 To 83 'contro
				orizzontale = True
			Case 84 To 86 'cassonetto
				verticale = True
			Case 87 To 89 'copertura lucernari
				verticale = True
		End Select

	End Sub

	''' <summary>
	''' Imposta l'ID struttura abaco su DB
	''' </summary>
	Public Shared Sub SetIDAbaco(nomedb As String, id As Integer, IdStruttura As Integer)
		' Updates Abaco_IdStruttura on the row matched by idponte, not id, unlike
		' Verifica_Detrazioni. Both values are Integers, so the text holds only digits. It uses
		' its own write connection, and errors are swallowed.
		On Error Resume Next
		Dim connection As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomedb)

		Using cmd As SqlServerCe.SqlCeCommand = connection.CreateCommand
			cmd.CommandText = "UPDATE PontiTermici SET Abaco_IdStruttura=" & IdStruttura.ToString & " WHERE idponte=" & id.ToString
			cmd.ExecuteNonQuery()
		End Using
		connection.Close()
    End Sub

    ''' <summary>
    ''' Looks the row up by IDPonte when nomeDB equals Programma.Nome_db, ignoring case, and by ID
    ''' otherwise, the same rule as the NomeDB setter. It returns True only when Abaco_TipoDiCalcolo
    ''' equals ABACO_CESTEC, which is 1. No row, a NULL value or an error leaves the default False.
    ''' </summary>
    Shared Function isFromAbaco(id As Integer, nomeDB As String) As Boolean
        On Error Resume Next
        Dim connection As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(nomeDB)
        Using cmd As SqlServerCe.SqlCeCommand = connection.CreateCommand
            cmd.CommandText = "SELECT * FROM PontiTermici WHERE "
            If nomeDB.ToLower = TERMOLOG.Strumenti.Programma.Nome_db.ToLower Then
                cmd.CommandText &= "IDPonte=" & id
            Else
                cmd.CommandText &= "ID=" & id
            End If
            Dim rs = cmd.ExecuteReader
            If rs.Read Then
                If Not (rs("Abaco_TipoDiCalcolo") Is DBNull.Value) Then
                    ' The stored integer is compared with the enum value through late binding, so
                    ' a column value of 1 matches.
                    If rs("Abaco_TipoDiCalcolo") = PonteTermico.TIPO_CALCOLO.ABACO_CESTEC Then
                        isFromAbaco = True
                    End If
                End If
            End If
            rs.Close()
        End Using
        connection.Close()
    End Function


    ''' <summary>
    ''' Restituisce, se c'è, il nome del file del progetto FEM utilizzato per la modellizzazione
    ''' </summary>
    ''' <param name="id">ID dell'elemento</param>
    ''' <param name="nomeDB">nome del database di lavoro</param>
    ''' <param name="nomeFile">nome del file di progetto FEM</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Shared Function isFromFEM(id As Integer, nomeDB As String, ByRef nomeFile As String, ByRef GUID As String, Optional ByVal connection As SqlServerCe.SqlCeConnection = Nothing) As Boolean
		' Returns True and fills nomeFile and GUID only when the row's FEM flag is True. Otherwise
		' both come back as "". It uses the same IDPonte or ID key rule as isFromAbaco, closes a
		' connection it opened, and leaves a supplied one open.
		On Error Resume Next
		nomeFile = ""
		Dim dacloseconnectionalafine As Boolean = False
		If IsNothing(connection) Then
			connection = clHelperDBSqlCE.getConnection(nomeDB)
			dacloseconnectionalafine = True
		End If

		GUID = "" 'Nessun file collegato
        Using cmd As SqlServerCe.SqlCeCommand = connection.CreateCommand
            cmd.CommandText = "SELECT * FROM PontiTermici WHERE "
            If nomeDB.ToLower = TERMOLOG.Strumenti.Programma.Nome_db.ToLower Then
                cmd.CommandText &= "IDPonte=" & id
            Else
                cmd.CommandText &= "ID=" & id
            End If
            Dim rs = cmd.ExecuteReader
            If rs.Read Then
                If Not (rs("FEM") Is DBNull.Value) Then
                    If rs("FEM") = True Then
                        nomeFile = rs("FEM_nomefile")
						GUID = rs("GUID")

                        ' A stored full path is replaced by the same file name inside
                        ' ClGlobal.folderTemp: "progetti\nodo.fem" becomes folderTemp combined
                        ' with "nodo.fem". A bare file name is returned unchanged.
                        If nomeFile.Contains("\") Then
                            nomeFile = System.IO.Path.GetFileName(nomeFile)
                            nomeFile = System.IO.Path.Combine(ClGlobal.folderTemp, nomeFile)
                        End If

                        isFromFEM = True
                    End If
                End If
            End If
            rs.Close()
        End Using
		If dacloseconnectionalafine Then
			connection.Close()
		End If
	End Function


    ''' <summary>
    ''' Restituisce il codice descrittivo dell'importanza del ponte termico secondo la norma UNI EN ISO 14683
    ''' </summary>
    ''' <param name="ilponte"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetCodice(ilponte As E_TIPO_PONTE_14683) As String
		' Returns the enum member's name, so R1 gives "R1" and W18 gives "W18".
		Return ilponte.ToString
	End Function

	''' <summary>
	''' Restituisce la categoria del ponte termico secondo la norma UNI EN ISO 4683
	''' </summary>
	''' <param name="categoria"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function GetCategoria(categoria As E_CATEGORIA_14683) As String
		' Passes the value to Globale.GetEnumDescription, so the returned text comes from that
		' helper applied to the Description attributes below.
		Return Globale.GetEnumDescription(categoria)
	End Function

	''' <summary>
	''' Restituisce la categoria da elemento FEM
	''' </summary>
	''' <param name="categoriaFEM">Categoria elemento FEM</param>
	''' <param name="tipo"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function GetCategoriaDaFEM(categoriaFEM As String, ByRef tipo As Integer) As String
		' Matches labels without regard to case by lowering both the input and each label. The
		' tipo numbers are ordinals of E_TIPO_PONTE_14683: R1 is 0, B1 12, C1 16, IF1 24, IW1 32,
		' GF1 38, P1 54 and W1 58. An unmatched label leaves tipo unchanged and categoria at 0, so
		' the COPERTURE text is returned. categoriaFEM must not be Nothing.
		Dim categoria As E_CATEGORIA_14683
		Select Case categoriaFEM.ToLower
			Case "Parete con pilastro".ToLower
				categoria = E_CATEGORIA_14683.PILASTRI
				tipo = 54 'P1
			Case "Angolo sporgente con e senza pilastro".ToLower
				categoria = E_CATEGORIA_14683.ANGOLI
				tipo = 16 'C1 C2
			Case "Angolo rientrante con e senza pilastro".ToLower
				categoria = E_CATEGORIA_14683.ANGOLI
				tipo = 21 'C5 C6
			Case "Parete verticale con solaio".ToLower
				categoria = E_CATEGORIA_14683.PAVIMENTI
				tipo = 24 'IF1
			Case "Parete esterna con parete interna".ToLower
				categoria = E_CATEGORIA_14683.PARETI_INTERNE
				tipo = 32 'IW1
			Case "Parete verticale con balcone".ToLower
				categoria = E_CATEGORIA_14683.BALCONI
				tipo = 12 'B1
			Case "Parete con copertura inclinata".ToLower
				categoria = E_CATEGORIA_14683.COPERTURE
				tipo = 0 'R1
			Case "Parete con serramento".ToLower
				categoria = E_CATEGORIA_14683.SERRAMENTI
				tipo = 58 'W1
			Case "Compluvi e displuvi".ToLower
				categoria = E_CATEGORIA_14683.COPERTURE
				tipo = 0 'R1
			Case "Pavimento su terreno".ToLower
				categoria = E_CATEGORIA_14683.PAVIMENTI_SU_TERRENO
				tipo = 38 'GF1
			Case "Parete esterna con altra parete".ToLower
				categoria = E_CATEGORIA_14683.ANGOLI
				tipo = 16 'C1
			Case "Angolo sporgente tra pareti diverse".ToLower
				categoria = E_CATEGORIA_14683.ANGOLI
				tipo = 16 'C1
			Case "Parete-cassonetto".ToLower
				categoria = E_CATEGORIA_14683.SERRAMENTI
				tipo = 58 'W1
			Case "Copertura-lucernario".ToLower
				categoria = E_CATEGORIA_14683.SERRAMENTI
				tipo = 58 'W1
			Case "Parete con copertura piana".ToLower
				categoria = E_CATEGORIA_14683.COPERTURE
				tipo = 0 'R1

		End Select
		Return GetCategoria(categoria)
	End Function

	''' <summary>
	''' Restituisce il nome del ponte termico secondo la norma UNI EN ISO 14683
	''' </summary>
	''' <param name="ilponte"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function GetNome(ilponte As E_TIPO_PONTE_14683) As String
		' Returns the Description text of the type through Globale.GetEnumDescription; GetCodice
		' gives the short name of the same value.
		Return Globale.GetEnumDescription(ilponte)
	End Function

	''' <summary>
	''' Elenco delle categorie di ponti termici
	''' </summary>
	''' <returns></returns>
	''' <remarks></remarks>
	Shared Function GetCategorie() As List(Of E_CATEGORIA_14683)
		' Lists all nine categories in declaration order, which is the order callers receive them
		' in.
		Dim sOut As New List(Of E_CATEGORIA_14683)
		sOut.Add(E_CATEGORIA_14683.COPERTURE)
		sOut.Add(E_CATEGORIA_14683.BALCONI)
		sOut.Add(E_CATEGORIA_14683.ANGOLI)
		sOut.Add(E_CATEGORIA_14683.PARETI_INTERNE)
		sOut.Add(E_CATEGORIA_14683.PAVIMENTI)
		sOut.Add(E_CATEGORIA_14683.PAVIMENTI_SU_TERRENO)
		sOut.Add(E_CATEGORIA_14683.PAVIMENTI_SU_VESPAIO)
		sOut.Add(E_CATEGORIA_14683.PILASTRI)
		sOut.Add(E_CATEGORIA_14683.SERRAMENTI)

		Return sOut
	End Function

	''' <summary>
	''' Restituisce tutte le tipolgie di ponti derivanti dalla categoria passata come parametro
	''' </summary>
	''' <param name="categoria">Categoria</param>
	''' <returns></returns>
	''' <remarks></remarks>
	Shared Function GetTipiFromCategorie(categoria As E_CATEGORIA_14683) As List(Of E_TIPO_PONTE_14683)
		' Returns the type members of the given category in enum order: 12 for COPERTURE, 4 for
		' BALCONI, 8 for ANGOLI, PAVIMENTI, PAVIMENTI_SU_TERRENO and PAVIMENTI_SU_VESPAIO, 6 for
		' PARETI_INTERNE, 4 for PILASTRI and 18 for SERRAMENTI. Any other value yields an empty
		' list.
		Dim sOut As New List(Of E_TIPO_PONTE_14683)
		Select Case categoria
			Case E_CATEGORIA_14683.COPERTURE
				sOut.Add(E_TIPO_PONTE_14683.R1)
				sOut.Add(E_TIPO_PONTE_14683.R2)
				sOut.Add(E_TIPO_PONTE_14683.R3)
				sOut.Add(E_TIPO_PONTE_14683.R4)
				sOut.Add(E_TIPO_PONTE_14683.R5)
				sOut.Add(E_TIPO_PONTE_14683.R6)
				sOut.Add(E_TIPO_PONTE_14683.R7)
				sOut.Add(E_TIPO_PONTE_14683.R8)
				sOut.Add(E_TIPO_PONTE_14683.R9)
				sOut.Add(E_TIPO_PONTE_14683.R10)
				sOut.Add(E_TIPO_PONTE_14683.R11)
				sOut.Add(E_TIPO_PONTE_14683.R12)
			Case E_CATEGORIA_14683.BALCONI
				sOut.Add(E_TIPO_PONTE_14683.B1)
				sOut.Add(E_TIPO_PONTE_14683.B2)
				sOut.Add(E_TIPO_PONTE_14683.B3)
				sOut.Add(E_TIPO_PONTE_14683.B4)
			Case E_CATEGORIA_14683.ANGOLI
				sOut.Add(E_TIPO_PONTE_14683.C1)
				sOut.Add(E_TIPO_PONTE_14683.C2)
				sOut.Add(E_TIPO_PONTE_14683.C3)
				sOut.Add(E_TIPO_PONTE_14683.C4)
				sOut.Add(E_TIPO_PONTE_14683.C5)
				sOut.Add(E_TIPO_PONTE_14683.C6)
				sOut.Add(E_TIPO_PONTE_14683.C7)
				sOut.Add(E_TIPO_PONTE_14683.C8)
			Case E_CATEGORIA_14683.PAVIMENTI
				sOut.Add(E_TIPO_PONTE_14683.IF1)
				sOut.Add(E_TIPO_PONTE_14683.IF2)
				sOut.Add(E_TIPO_PONTE_14683.IF3)
				sOut.Add(E_TIPO_PONTE_14683.IF4)
				sOut.Add(E_TIPO_PONTE_14683.IF5)
				sOut.Add(E_TIPO_PONTE_14683.IF6)
				sOut.Add(E_TIPO_PONTE_14683.IF7)
				sOut.Add(E_TIPO_PONTE_14683.IF8)
			Case E_CATEGORIA_14683.PARETI_INTERNE
				sOut.Add(E_TIPO_PONTE_14683.IW1)
				sOut.Add(E_TIPO_PONTE_14683.IW2)
				sOut.Add(E_TIPO_PONTE_14683.IW3)
				sOut.Add(E_TIPO_PONTE_14683.IW4)
				sOut.Add(E_TIPO_PONTE_14683.IW5)
				sOut.Add(E_TIPO_PONTE_14683.IW6)
			Case E_CATEGORIA_14683.PAVIMENTI_SU_TERRENO
				sOut.Add(E_TIPO_PONTE_14683.GF1)
				sOut.Add(E_TIPO_PONTE_14683.GF2)
				sOut.Add(E_TIPO_PONTE_14683.GF3)
				sOut.Add(E_TIPO_PONTE_14683.GF4)
				sOut.Add(E_TIPO_PONTE_14683.GF5)
				sOut.Add(E_TIPO_PONTE_14683.GF6)
				sOut.Add(E_TIPO_PONTE_14683.GF7)
				sOut.Add(E_TIPO_PONTE_14683.GF8)
			Case E_CATEGORIA_14683.PAVIMENTI_SU_VESPAIO
				sOut.Add(E_TIPO_PONTE_14683.GF9)
				sOut.Add(E_TIPO_PONTE_14683.GF10)
				sOut.Add(E_TIPO_PONTE_14683.GF11)
				sOut.Add(E_TIPO_PONTE_14683.GF12)
				sOut.Add(E_TIPO_PONTE_14683.GF13)
				sOut.Add(E_TIPO_PONTE_14683.GF14)
				sOut.Add(E_TIPO_PONTE_14683.GF15)
				sOut.Add(E_TIPO_PONTE_14683.GF16)
			Case E_CATEGORIA_14683.PILASTRI
				sOut.Add(E_TIPO_PONTE_14683.P1)
				sOut.Add(E_TIPO_PONTE_14683.P2)
				sOut.Add(E_TIPO_PONTE_14683.P3)
				sOut.Add(E_TIPO_PONTE_14683.P4)
			Case E_CATEGORIA_14683.SERRAMENTI
				sOut.Add(E_TIPO_PONTE_14683.W1)
				sOut.Add(E_TIPO_PONTE_14683.W2)
				sOut.Add(E_TIPO_PONTE_14683.W3)
				sOut.Add(E_TIPO_PONTE_14683.W4)
				sOut.Add(E_TIPO_PONTE_14683.W5)
				sOut.Add(E_TIPO_PONTE_14683.W6)
				sOut.Add(E_TIPO_PONTE_14683.W7)
				sOut.Add(E_TIPO_PONTE_14683.W8)
				sOut.Add(E_TIPO_PONTE_14683.W9)
				sOut.Add(E_TIPO_PONTE_14683.W10)
				sOut.Add(E_TIPO_PONTE_14683.W11)
				sOut.Add(E_TIPO_PONTE_14683.W12)
				sOut.Add(E_TIPO_PONTE_14683.W13)
				sOut.Add(E_TIPO_PONTE_14683.W14)
				sOut.Add(E_TIPO_PONTE_14683.W15)
				sOut.Add(E_TIPO_PONTE_14683.W16)
				sOut.Add(E_TIPO_PONTE_14683.W17)
				sOut.Add(E_TIPO_PONTE_14683.W18)
		End Select
		Return sOut
	End Function

	''' <summary>
	''' Init runs after these two assignments and sets both again, so after construction VerificaCAM
	''' is False and VerificaDetrazioni is True.
	''' </summary>
	Sub New()
		VerificaCAM = True
		VerificaDetrazioni = True
		Init()
	End Sub

	''' <summary>
	''' Inizializza il ponte
	''' </summary>
	Private Sub Init()
		' Gives each new object a fresh GUID, the current time as dataModifica, and empty strings
		' instead of Nothing for its text fields. It also sets INPUT_DIRETTO as the method,
		' StrutturaOggettoIntervento and VerificaDetrazioni True, and the mould and CAM checks
		' False.
		GUID = System.Guid.NewGuid.ToString
		dataModifica = Now
		Nome = ""
		Percorso = ""
		AbacoSuisse_Maggiorazioni = ""
		FEM_nomeFile = ""
		RicavatoDa = ""
		pDisperdeVerso = ""
		pImmagine = ""
		pCategoria = ""
		Codice = ""
		pSimbolo = ""
		pTipoDiCalcolo = TIPO_CALCOLO.INPUT_DIRETTO
		Visibile = True
		StrutturaOggettoIntervento = True
		VerificaCAM = False
		VerificaMuffe = False
		VerificaDetrazioni = True
		VerificaMuffaUtente = False
		meseCritico = ""
	End Sub

	''' <summary>
	''' Prepara il ponte per l'import o l'export nel database.
	''' </summary>
	'''<param name="_Autore">autore del documento</param>
	Public Sub Normalizza(_Autore As String)
		' Resets ownership and display fields before the element moves between databases. An
		' existing GUID is kept, and an empty one gets a new value. RicavatoDa and meseCritico are
		' cleared, the element is unlocked, unprotected and visible, Programma becomes a fixed
		' prefix plus ProgressivoProgramma, and ColoreFill becomes white, which is -1 as ARGB.
		On Error Resume Next
		If GUID = "" Then GUID = System.Guid.NewGuid.ToString
		Visibile = True
		Bloccato = False
		Programma = "EpiX" & TERMOLOG.Strumenti.Programma.ProgressivoProgramma.ToString
		RicavatoDa = ""
		Autore = _Autore
		Protetto = False
		ColoreFill = Drawing.Color.White.ToArgb
		meseCritico = ""
		StrutturaOggettoIntervento = True
	End Sub


	''' <summary>
	''' Appends one s:argomento line holding nome and valore between double quotes, exactly as
	''' given.
	''' </summary>
	Private Sub ToXML_Cened20_Argomento(ByRef sb As Text.StringBuilder, nome As String, valore As String)
		On Error Resume Next
		sb.AppendLine("<s:argomento nome=""" & nome & """ valore=""" & valore & """/>")
	End Sub

	'Genera il file XML adatto al servizio di CENED 2.0
	Public Sub ToXML_Cened20(nomefilexmlIN As String)
		' Writes a small XML request file for the CENED 2.0 service with three arguments: custom
		' set to true, and PsiE and PsII as user psi values. Str followed by Trim gives text with
		' a period and no leading space in any culture. WriteAllText replaces any existing file,
		' and errors are swallowed.
		On Error Resume Next
		Dim sb As New System.Text.StringBuilder


		Dim flussoO As Boolean
		Dim flussov As Boolean

        Flussi(flussoO, flussov)
        sb.AppendLine("<?xml version=""1.0"" encoding=""UTF-8""?>")
        sb.AppendLine("<s:servizio xmlns:s=""http://www.cened.it/cenedplus2/servizi"" nome=""Ponti"">")
        sb.AppendLine("<s:input>")

        'valori di default
        ToXML_Cened20_Argomento(sb, "custom", "true")
        ToXML_Cened20_Argomento(sb, "psi_e_utente", Str(PsiE).Trim)
        ToXML_Cened20_Argomento(sb, "psi_i_utente", Str(PsII).Trim)

        sb.AppendLine("</s:input>")
        sb.AppendLine("</s:servizio>")


        ' WriteAllText with no encoding argument writes UTF-8, which agrees with the encoding
        ' named in the declaration line.
        System.IO.File.WriteAllText(nomefilexmlIN, sb.ToString())
	End Sub

	''' <summary>
	''' CATEGORIE DI PONTI TERMICI SECONDO LA NORMA UNI EN ISO 14683
	''' </summary>
	''' <remarks></remarks>
	Public Enum E_CATEGORIA_14683 As Integer
		''' <summary>
		''' Values run from 0 to 8 in declaration order. GetCategoriaDaFEM's default of 0 therefore
		''' means COPERTURE, and the Description texts reach callers through GetCategoria.
		''' </summary>
		<ComponentModel.Description("Coperture")> COPERTURE
		<ComponentModel.Description("Balconi")> BALCONI
		<ComponentModel.Description("Angoli")> ANGOLI
		<ComponentModel.Description("Pareti interne")> PARETI_INTERNE
		<ComponentModel.Description("Pavimenti")> PAVIMENTI
		<ComponentModel.Description("Pavimenti su terreno")> PAVIMENTI_SU_TERRENO
		<ComponentModel.Description("Pavimenti su vespaio")> PAVIMENTI_SU_VESPAIO
		<ComponentModel.Description("Pilastri")> PILASTRI
		<ComponentModel.Description("Serramenti")> SERRAMENTI
	End Enum

	''' <summary>
	''' Tipologia di ponte termico secondo la norma UNI EN ISO 14683
	''' </summary>
	''' <remarks></remarks>
	Public Enum E_TIPO_PONTE_14683 As Integer
		''' <summary>
		''' Ordinals run from 0 to 75 in declaration order: R1–R12 are 0–11, B1–B4 12–15, C1–C8
		''' 16–23, IF1–IF8 24–31, IW1–IW6 32–37, GF1–GF16 38–53, P1–P4 54–57 and W1–W18 58–75.
		''' GetCategoriaDaFEM returns these numbers, so inserting a member in the middle shifts
		''' them.
		''' </summary>
		<ComponentModel.Description("Parete isolata all'esterno con copertura isolata e trave non isolata")> R1
		<ComponentModel.Description("Parete isolata in mezzeria con copertura isolata e trave non isolata")> R2
		<ComponentModel.Description("Parete isolata all'interno con copertura isolata e trave non isolata")> R3
		<ComponentModel.Description("Parete leggera non isolata con copertura isolata e trave non isolata")> R4
		<ComponentModel.Description("Parete isolata all'esterno con copertura isolata, trave isolata e parapetto isolato")> R5
		<ComponentModel.Description("Parete isolata in mezzeria con copertura isolata, trave isolata e parapetto isolato")> R6
		<ComponentModel.Description("Parete isolata in mezzeria con copertura isolata, trave non isolata e parapetto isolato")> R7
		<ComponentModel.Description("Parete leggera non isolata con copertura isolata, trave non isolata e parapetto non isolato")> R8
		<ComponentModel.Description("Parete isolata all'esterno con copertura isolata e trave isolata")> R9
		<ComponentModel.Description("Parete non isolata con copertura isolata e trave isolata")> R10
		<ComponentModel.Description("Parete isolata con copertura isolata, trave isolata e parapetto leggero isolato")> R11
		<ComponentModel.Description("Parete leggera non isolata con copertura isolata, trave isolata e parapetto leggero non isolato")> R12

		<ComponentModel.Description("Parete esterna isolata all'esterno con balcone non isolato")> B1
		<ComponentModel.Description("Parete esterna isolata in mezzeria con balcone non isolato")> B2
		<ComponentModel.Description("Parete esterna isolata all'interno con balcone non isolato")> B3
		<ComponentModel.Description("Parete esterna leggera non isolata con balcone non isolato")> B4

		<ComponentModel.Description("Angolo sporgente isolato dall'esterno")> C1
		<ComponentModel.Description("Angolo sporgente isolato in mezzeria")> C2
		<ComponentModel.Description("Angolo sporgente isolato all'interno ")> C3
		<ComponentModel.Description("Angolo sporgente non isolato in muratura leggera")> C4
		<ComponentModel.Description("Angolo rientrante isolato all'esterno")> C5
		<ComponentModel.Description("Angolo rientrante isolato in mezzeria")> C6
		<ComponentModel.Description("Angolo rientrante isolato dall'interno")> C7
		<ComponentModel.Description("Angolo rientrante non isolato in muratura leggera")> C8

		<ComponentModel.Description("Parete isolata all'esterno con solaio non isolato e trave isolata")> IF1
		<ComponentModel.Description("Parete isolata in mezzeria con solaio non isolato e trave non isolata")> IF2
		<ComponentModel.Description("Parete isolata all'interno con solaio non isolato e trave non isolata")> IF3
		<ComponentModel.Description("Parete leggera non isolata con solaio non isolato e travenon isolata")> IF4
		<ComponentModel.Description("Parete isolata in mezzeria con solaio non isolato e trave isolata")> IF5
		<ComponentModel.Description("Parete isolata in mezzeria con solaio isolato e trave non isolata")> IF6
		<ComponentModel.Description("Parete isolata all'interno con solaio non isolato e trave isolata")> IF7
		<ComponentModel.Description("Parete isolata all'interno con solaio isolato e trave non isolata")> IF8

		<ComponentModel.Description("Parete esterna isolata all'esterno con parete interna ")> IW1
		<ComponentModel.Description("Parete esterna isolata in mezzeria con parete interna (interruzione di isolante)")> IW2
		<ComponentModel.Description("Parete esterna isolata all'esterno con parete interna (interruzuione di isolante)")> IW3
		<ComponentModel.Description("Parete esterna leggera non isolata con parete interna leggera non isolata")> IW4
		<ComponentModel.Description("Parete esterna isolata in mezzeria (isolante continuo) con parete interna ")> IW5
		<ComponentModel.Description("Solaio isolato con parete interna ")> IW6

		<ComponentModel.Description("Parete esterna isolata all'esterno con solaio isolato verso terreno")> GF1
		<ComponentModel.Description("Parete esterna isolata in mezzeria con solaio isolato verso terreno")> GF2
		<ComponentModel.Description("Parete esterna non isolata con solaio isolato verso terreno")> GF3
		<ComponentModel.Description("Parete esterna leggera non isolata con solaio isolato verso terreno")> GF4
		<ComponentModel.Description("Parete esterna isolata all'esterno con solaio isolato all'interno")> GF5
		<ComponentModel.Description("Parete esterna isolata in mezzeria con solaio isolato all'interno")> GF6
		<ComponentModel.Description("Parete esterna isolata all'interno con solaio isolato all'interno")> GF7
		<ComponentModel.Description("Parete esterna leggera non isolata con solaio isolato all'interno")> GF8

		<ComponentModel.Description("Parete esterna isolata all'esterno con solaio isolato verso vespaio")> GF9
		<ComponentModel.Description("Parete esterna isolata in mezzeria con solaio isolato verso vespaio")> GF10
		<ComponentModel.Description("Parete esterna isolata all'interno con solaio isolato verso vespaio")> GF11
		<ComponentModel.Description("Parete esterna leggera non isolata con solaio isolato verso vespaio")> GF12
		<ComponentModel.Description("Parete esterna isolata all'esterno con solaio isolato all'interno")> GF13
		<ComponentModel.Description("Parete esterna isolata in mezzeria con solaio isolato all'interno")> GF14
		<ComponentModel.Description("Parete esterna isolata all'interno con solaio isolato all'interno")> GF15
		<ComponentModel.Description("Parete esterna leggera non isolata con solaio isolato all'interno")> GF16

		<ComponentModel.Description("Parete esterna isolata all'esterno con pilastro non isolato")> P1
		<ComponentModel.Description("Parete esterna isolata in mezzeria con pilastro non isolato")> P2
		<ComponentModel.Description("Parete esterna isolata all'interno con pilastro non isolato")> P3
		<ComponentModel.Description("Parete esterna non isolata con pilastro non isolato")> P4

		<ComponentModel.Description("Serramento a filo esterno su parete isolata all'esterno")> W1
		<ComponentModel.Description("Serramento a filo esterno su mazzetta non isolata, parete isolata in mezzeria")> W2
		<ComponentModel.Description("Serramento in mezzeria su parete isolata all'interno")> W3
		<ComponentModel.Description("Serramento a filo esterno su parete leggera non isolata")> W4
		<ComponentModel.Description("Serramento a filo esterno su parete isolata in mezzeria")> W5
		<ComponentModel.Description("Serramento a filo esterno su parete isolata all'interno, con risvolto dell'isolante")> W6
		<ComponentModel.Description("Serramento in mezzeria su parete isolata all'esterno")> W7
		<ComponentModel.Description("Serramento in mezzeria su mazzetta non isolata, parete isolata in mezzeria")> W8
		<ComponentModel.Description("Serramento in mezzeria su parete isolata all'interno")> W9
		<ComponentModel.Description("Serramento in mezzeria su parete leggera non isolata ")> W10
		<ComponentModel.Description("Serramento in mezzeria su parete isolata in mezzeria")> W11
		<ComponentModel.Description("Serramento in mezzeria su parete isolata all'interno, con risvolto dell'isolante")> W12
		<ComponentModel.Description("Serramento a filo interno su parete isolata all'esterno")> W13
		<ComponentModel.Description("Serramento a filo interno su mazzetta non isolata, parete isolata in mezzeria")> W14
		<ComponentModel.Description("Serramento a filo interno su parete isolata all'interno")> W15
		<ComponentModel.Description("Serramento a filo interno su parete leggera non isolata")> W16
		<ComponentModel.Description("Serramento a filo interno su parete isolata in mezzeria")> W17
		<ComponentModel.Description("Serramento a filo interno su parete isolata all'esterno, con risvolto dell'isolante")> W18
	End Enum

	''' <summary>
	''' Stored as an integer in the database and in XML, so existing members must keep their
	''' numbers; isFromAbaco compares the stored value with ABACO_CESTEC, which is 1.
	''' </summary>
	Public Enum TIPO_CALCOLO As Integer
		<ComponentModel.Description("Valore noto")> INPUT_DIRETTO '0
		<ComponentModel.Description("Abaco Regione Lombardia")> ABACO_CESTEC '1
		<ComponentModel.Description("Abaco svizzero")> ABACO_SUISSE_ENERGIE '2
		<ComponentModel.Description("Calcolo agli elementi finiti")> FEM '3
		' used by 006 ctrMain.vb
		PontiTermici = 4
		' used by 006 ctrMain.vb
		Involucro = 5
	End Enum

	''' <summary>
	''' Metodologia di calcolo
	''' </summary>
	''' <remarks></remarks>
	Public Enum TIPO_CALCOLO_MUFFA As Integer
		''' <summary>
		''' Manuale is 0 and AltroSoftware is 1, the integers stored in the CalcoloMuffa column and
		''' XML element.
		''' </summary>
		Manuale
		AltroSoftware
	End Enum


End Class
End Namespace
