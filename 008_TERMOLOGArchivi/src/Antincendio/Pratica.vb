' Represents a fire-prevention case stored in the Pratiche table. Its activity type and category
' produce a code, a description and the regulation in force. Its section data is kept as a
' CompilazioneSezione object and saved as JSON in the Compilazione column. SettaAttività sets the
' activity, fills the texts and creates a new section object from HelperAntincendio.
' RiempiParametri turns that object into JSON before the base fills the parameters, and
' ReadFromQuery loads the row, then rebuilds the object for the loaded activity and fills it from
' the stored JSON. Shared helpers give the label of each PIN form and say whether a form is
' required for an activity and category.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping
Imports System.Diagnostics
Imports System.Xml.Serialization
Imports LOGICAL_Archivio.Base
Imports LOGICAL_Strumenti.Enumeratori
Imports LOGICAL_Strumenti.Enumeratori.Archivio
Imports LOGICAL_Strumenti.Utility.Enumeratori.Enumeratori

Namespace Antincendio

	<Serializable>
	<Table(Name:="Pratica")>
	<XmlRoot(Namespace:="Relazione")>
	Public Class Pratica
		Inherits DBItemSoloRelANTX

#Region "PROPRIETÀ"
		Public Sub New()
			' Only the table is passed to the base. Unlike Materiale, no key name or connection is
			' set here.
			MyBase.New(TABELLA.Pratiche)
		End Sub

		<Column(Name:="ID", DbType:="int", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert, CanBeNull:=False)>
		Public Overrides Property ID As Integer
		<Column(Name:="GUID", DbType:="NVarChar(68)", CanBeNull:=False)>
		Public Overrides Property GUID As String

		''' <summary>
		''' Descrizione dell'attività
		''' </summary>
		<Column(Name:="Descrizione", DbType:="NVarChar(255)", CanBeNull:=False)>
		Public Property Descrizione As String

		''' <summary>
		''' Codice specifico dell'attività
		''' </summary>
		<Column(Name:="Codice", DbType:="NVarChar(10)", CanBeNull:=False)>
		Public Property Codice As String

		''' <summary>
		''' Disposizione in vigore
		''' </summary>
		<Column(Name:="Disposizione", DbType:="NVarChar(255)", CanBeNull:=False)>
		Public Property Disposizione As String

#Region "TIPO DI ATTIVITÀ"
		''' <summary>
		''' The explicit values 74 and 75 equal the activity numbers and are stored in a tinyint
		''' column.
		''' </summary>
		Public Enum TIPO_ATTIVITA As Integer
			<Description("Impianti per la produzione di calore alimentati a combustibile solido, liquido o gassoso con potenzialità superiore a 116 kW")> Att_74 = 74
			<Description("Autorimesse pubbliche e private, parcheggi pluriplano e meccanizzati")> Att_75 = 75
		End Enum

		<Column(Name:="Attivita", DbType:="tinyint", CanBeNull:=False)>
		Public Property Attivita As TIPO_ATTIVITA

		''' <summary>
		''' SettaDescrizioneAttività knows categories 1–3 for Att_74 and 1–6 for Att_75.
		''' </summary>
		<Column(Name:="Categoria", DbType:="tinyint", CanBeNull:=False)>
		Public Property Categoria As UShort

#End Region ' TIPO DI ATTIVITÀ

#Region "GESTIONE PIN"
		''' <summary>
		''' The implicit numbering runs from Attivita=0 and PIN_1=1 up to Stampa=21, so Nessuno=22
		''' continues it. A member added before Stampa would push Stampa to 22, the same value as
		''' Nessuno.
		''' </summary>
		Public Enum TIPO_PIN As Integer
			Attivita
			<Description("PIN 1-2018")> PIN_1
			<Description("PIN 2-2018")> PIN_2
			<Description("PIN 2.1-2018")> PIN_2_1
			<Description("PIN 2.2-2018")> PIN_2_2
			<Description("PIN 2.3-2018")> PIN_2_3
			<Description("PIN 2.4-2018")> PIN_2_4
			<Description("PIN 2.5-2018")> PIN_2_5
			<Description("PIN 2.6-2018")> PIN_2_6
			<Description("PIN 2 gpl 2018")> PIN_2_GPL
			<Description("PIN 2.1-gpl-2018")> PIN_2_1_GPL
			<Description("PIN 2.7-gpl-2012")> PIN_2_7_GPL
			<Description("Dichiarazione di rispondenza")> DichRispondeza 'DECRETO 22 gennaio 2008, n. 37, Art. 7 , Comma 6
			<Description("PIN 3-2018")> PIN_3
			<Description("PIN 3.1-2014")> PIN_3_1
			<Description("PIN 3-gpl-2018")> PIN_3_GPL
			<Description("PIN 3.1-gpl-2018")> PIN_3_1_GPL
			<Description("PIN 4-2018")> PIN_4
			<Description("PIN 5-2018")> PIN_5
			<Description("PIN 6-2018")> PIN_6
			<Description("PIN 7-2018")> PIN_7
			<Description("Stampa la modulistica")> Stampa
			' Named by the forms of 007: print-only entries and markers, with their own new numbers.
			<System.ComponentModel.Browsable(False)> Nessuno = 22
			<System.ComponentModel.Browsable(False)> LogAntincendio = 23
			<System.ComponentModel.Browsable(False)> PIN_2_3_ISPEZIONE_STAMPA = 24
			<System.ComponentModel.Browsable(False)> PIN_2_3_BASSO_RISCHIO_STAMPA = 25
			<System.ComponentModel.Browsable(False)> PIN_2_3_NO_BASSO_RISCHIO_STAMPA = 26
			<System.ComponentModel.Browsable(False)> PIN_2_5_FOTO_STAMPA = 27
			<System.ComponentModel.Browsable(False)> PIN_2_5_IDRA_STAMPA = 28
			<System.ComponentModel.Browsable(False)> PIN_3_2 = 29
			<System.ComponentModel.Browsable(False)> PIN_3_3 = 30
			<System.ComponentModel.Browsable(False)> NonDefinito = -1
		End Enum

		''' <summary>
		''' Returns the short label when corta is True and the long one otherwise, for example PIN_2
		''' gives "S.C.I.A" or "Segnalazione Certificata di Inizio Attività". Attivita and every
		''' member from Nessuno onward fall to Case Else and return an empty string.
		''' </summary>
		Public Shared ReadOnly Property DescrizionePIN(pin As TIPO_PIN, corta As Boolean) As String
			Get
				Select Case pin
					Case TIPO_PIN.PIN_1 : Return IIf(corta = True, "Valutazione Progetto", "Istanza di valutazione del progetto")
					Case TIPO_PIN.PIN_2 : Return IIf(corta = True, "S.C.I.A", "Segnalazione Certificata di Inizio Attività")
					Case TIPO_PIN.PIN_2_1 : Return IIf(corta = True, "Asseverazione", "Asseverazione ai fini della sicurezza antincendio")
					Case TIPO_PIN.PIN_2_2 : Return IIf(corta = True, "Cert. REI", "Certificazione di resistenza al fuoco")
					Case TIPO_PIN.PIN_2_3 : Return IIf(corta = True, "Dich. Prod.", "Dichiarazione inerente i prodotti")
					Case TIPO_PIN.PIN_2_4 : Return IIf(corta = True, "Dich. Imp.", "Dichiarazione di corretta installazione e funzionamento dell'impianto")
					Case TIPO_PIN.PIN_2_5 : Return IIf(corta = True, "Cert. Imp.", "Certificazione di rispondenza e di corretto funzionamento dell'impianto")
					Case TIPO_PIN.PIN_2_6 : Return IIf(corta = True, "Dichiarazione non aggravio rischio", "Dichiarazione di non aggravio del rischio incendio")
					Case TIPO_PIN.PIN_2_GPL : Return IIf(corta = True, "S.C.I.A", "Segnalazione Certificata di Inizio Attività per depositi di gpl")
					Case TIPO_PIN.PIN_2_1_GPL : Return IIf(corta = True, "Attestazione", "Attestazione per depositi di gpl")
					Case TIPO_PIN.PIN_2_7_GPL : Return IIf(corta = True, "Dichiarazione di installazione", "Dichiarazione di installazione per depositi di gpl")
					' For this entry the long text is the decree reference, not a title.
					Case TIPO_PIN.DichRispondeza : Return IIf(corta = True, "Dichiarazione di rispondenza", "(Decreto 22 gennaio 2008, n. 37, art. 7, comma 6 - M.S.E.)")
					Case TIPO_PIN.PIN_3 : Return IIf(corta = True, "Rinnovo periodico", "Attestazione di rinnovo periodico di conformità antincendio")
					Case TIPO_PIN.PIN_3_1 : Return IIf(corta = True, "Asseverazione rinnovo", "Asseverazione ai fini della attestazione di rinnovo periodico di conformità")
					Case TIPO_PIN.PIN_3_GPL : Return IIf(corta = True, "Attestazione di rinnovo periodico gpl", "Attestazione di rinnovo periodico di conformità antincendio per depositi di gpl")
					Case TIPO_PIN.PIN_3_1_GPL : Return IIf(corta = True, "Dichiarazione per rinnovo", "Dichiarazione per depositi di gpl")
					Case TIPO_PIN.PIN_4 : Return IIf(corta = True, "Deroga", "Istanza di deroga")
					Case TIPO_PIN.PIN_5 : Return IIf(corta = True, "Richiesta N.O.F.", "Istanza di nulla osta di fattibilità")
					Case TIPO_PIN.PIN_6 : Return IIf(corta = True, "Verifica corso d'opera", "Istanza di verifiche in corso d'opera")
					Case TIPO_PIN.PIN_7 : Return IIf(corta = True, "Voltura", "Voltura")
					Case TIPO_PIN.Stampa : Return IIf(corta = True, "Relazione", "Compila e stampa una relazione con la modulistica di prevenzione incendi")
					Case Else : Return String.Empty
				End Select
			End Get
		End Property

		''' <summary>
		''' Determina se il PIN è richiesto o facoltativo
		''' </summary>
		Public Shared ReadOnly Property RichiestoPIN(pin As TIPO_PIN, att As TIPO_ATTIVITA, cat As UShort) As Boolean
			Get
				' Attivita and Stampa count as required for any activity and category.
				If pin = TIPO_PIN.Attivita Then Return True
				If pin = TIPO_PIN.Stampa Then Return True

				' Both activities use the same table. PIN_1 and PIN_5 are optional only in
				' category 1, for example Att_75 with category 2 makes PIN_5 required. The GPL
				' forms, PIN_2_6 and DichRispondeza return False.
				Select Case att
					Case TIPO_ATTIVITA.Att_74
						Select Case pin
							Case TIPO_PIN.PIN_1 : Return IIf(cat = 1, False, True)
							Case TIPO_PIN.PIN_5 : Return IIf(cat = 1, False, True)
							Case TIPO_PIN.PIN_2, TIPO_PIN.PIN_2_1, TIPO_PIN.PIN_2_2, TIPO_PIN.PIN_2_3, TIPO_PIN.PIN_2_4, TIPO_PIN.PIN_2_5 : Return True
							Case TIPO_PIN.PIN_3, TIPO_PIN.PIN_3_1 : Return True
							Case TIPO_PIN.PIN_4 : Return True
							Case TIPO_PIN.PIN_6, TIPO_PIN.PIN_7 : Return True
							Case Else : Return False
						End Select
					' This inner Select has no Case Else, so a PIN with no match reaches the final
					' Return False, the same result as the Case Else of Att_74.
					Case TIPO_ATTIVITA.Att_75
						Select Case pin
							Case TIPO_PIN.PIN_1 : Return IIf(cat = 1, False, True)
							Case TIPO_PIN.PIN_5 : Return IIf(cat = 1, False, True)
							Case TIPO_PIN.PIN_2, TIPO_PIN.PIN_2_1, TIPO_PIN.PIN_2_2, TIPO_PIN.PIN_2_3, TIPO_PIN.PIN_2_4, TIPO_PIN.PIN_2_5 : Return True
							Case TIPO_PIN.PIN_3, TIPO_PIN.PIN_3_1 : Return True
							Case TIPO_PIN.PIN_4 : Return True
							Case TIPO_PIN.PIN_6, TIPO_PIN.PIN_7 : Return True
						End Select
				End Select
				' Also reached for any activity value other than 74 or 75.
				Return False
			End Get
		End Property
#End Region

		''' <summary>
		''' Holds the JSON of CompilazioneSezione, up to 4000 characters; "{}" stands for no section
		''' data.
		''' </summary>
		<Column(Name:="Compilazione", DbType:="NVarChar(4000)", CanBeNull:=False)>
		Public Property Compilazione As String

		''' <summary>
		''' Has no Column attribute, so it is not a table column of its own; it is saved only
		''' through Compilazione.
		''' </summary>
		Public Property CompilazioneSezione As CompilazioneSezione

#End Region ' PROPRIETÀ

#Region "METODI"
		Public Overrides Sub Init()
			MyBase.Init()
			Me.Descrizione = String.Empty
			Me.Codice = String.Empty
			Me.Disposizione = String.Empty
			Me.Attivita = TIPO_ATTIVITA.Att_74
			Me.Categoria = 1
			' "{}" matches the column default, so a new case and a freshly created row hold the
			' same empty JSON.
			Me.Compilazione = "{}"
		End Sub

		Public Overrides Function CommandParameters() As System.Data.SqlServerCe.SqlCeCommand
			Dim cmd = MyBase.CommandParameters()
			cmd.Parameters.Add("@Descrizione", SqlDbType.NVarChar, 255)
			cmd.Parameters.Add("@Codice", SqlDbType.NVarChar, 10)
			cmd.Parameters.Add("@Disposizione", SqlDbType.NVarChar, 255)
			cmd.Parameters.Add("@Attivita", SqlDbType.TinyInt)
			cmd.Parameters.Add("@Categoria", SqlDbType.TinyInt)
			cmd.Parameters.Add("@Compilazione", SqlDbType.NVarChar, 4000)
			Return cmd
		End Function

		Public Shared Shadows Function QueryCreazione() As String
			Dim NomeTabella = GetEnumDescription(TABELLA.Pratiche)
			Dim listaTabella As New List(Of String)
			listaTabella.Add(DBItem.QueryCreazioneBase())
			listaTabella.Add("Descrizione nvarchar(255) NOT NULL DEFAULT ''")
			listaTabella.Add("Codice nvarchar(10) NOT NULL DEFAULT ''")
			listaTabella.Add("Disposizione nvarchar(255) NOT NULL DEFAULT ''")
			' The column defaults (1, 1, '{}') define what rows get when a value is not supplied.
			listaTabella.Add("Attivita tinyint NOT NULL DEFAULT(1)")
			listaTabella.Add("Categoria tinyint NOT NULL DEFAULT(1)")
			listaTabella.Add("Compilazione nvarchar(4000) NOT NULL DEFAULT '{}'")
			Return LOGICAL_ArchivioBase.SQL.Query.Query.CreateQuery(NomeTabella, listaTabella)
		End Function

		Public Overrides Sub RiempiParametri(ByRef params As SqlServerCe.SqlCeParameterCollection)
			' The reset comes first so that a missing section saves "{}", not JSON left from an
			' earlier save. The JSON is built before the base call, so Compilazione is current
			' during that call.
			Me.Compilazione = "{}"
			If Me.CompilazioneSezione IsNot Nothing Then Me.Compilazione = Me.CompilazioneSezione.ToJSON()
			MyBase.RiempiParametri(params)
		End Sub

		Protected Overrides Sub LeggiParametro(nome As String, value As Object)
			' Only delegates; unlike Materiale, no column is handled here.
			MyBase.LeggiParametro(nome, value)
		End Sub

		Public Sub ReadFromDB(Optional chiudiConnessione As Boolean = True)
			' The filter is built from the key name and value, for example "ID=42".
			Dim sel = LOGICAL_ArchivioBase.SQL.Query.Query.SelectQuery(Me.NomeTabella, "*", $"{Me.NomeID}={Me.ID}")
			Me.ReadFromQuery(sel, chiudiConnessione)
		End Sub

		''' <summary>
		''' Order matters: the base load fills Attivita and Compilazione first, then the section
		''' object is created for that activity and filled from the JSON. Exceptions are written to
		''' Trace and not rethrown, so the object keeps whatever was loaded before the failure.
		''' </summary>
		Protected Overrides Sub ReadFromQuery(query As String, Optional chiudiConnessione As Boolean = True)
			Try
				MyBase.ReadFromQuery(query, chiudiConnessione)
				Me.CompilazioneSezione = HelperAntincendio.TipoCompilazioneSezione(Me.Attivita, "0")
				If Me.CompilazioneSezione IsNot Nothing Then Me.CompilazioneSezione.FromJSON(Me.Compilazione)
			Catch ex As Exception
				Trace.WriteLine("Pratica.ReadFromQuery() - " & ex.Message)
			End Try
		End Sub

		''' <summary>
		''' The section object is replaced after the texts are set, so data held in the previous
		''' object is not carried over.
		''' </summary>
		Sub SettaAttività(att As TIPO_ATTIVITA, cat As UShort)
			On Error Resume Next
			Me.Attivita = att
			Me.Categoria = cat
			SettaDescrizioneAttività()
			Me.CompilazioneSezione = HelperAntincendio.TipoCompilazioneSezione(Me.Attivita, "0")
		End Sub

		Private Sub SettaDescrizioneAttività()
			On Error Resume Next
			' The three fields are cleared first. An unknown category therefore leaves Codice and
			' Descrizione empty, while Disposizione is still set: Att_74 with category 4 gives
			' Codice "" and Disposizione "DM 08/11/2019".
			Codice = String.Empty
			Descrizione = String.Empty
			Disposizione = String.Empty

			Select Case Me.Attivita
				Case TIPO_ATTIVITA.Att_74
					Me.Disposizione = "DM 08/11/2019"
					Select Case Me.Categoria
						Case 1
							Me.Codice = "74.1.A"
							Me.Descrizione = "Impianti per la produzione di calore alimentati a combustibile solido, liquido o gassoso con potenzialità superiore a 116 kW (fino a 350 kW)"
						Case 2
							Me.Codice = "74.2.B"
							Me.Descrizione = "Impianti per la produzione di calore alimentati a combustibile solido, liquido o gassoso con potenzialità superiore a 350 kW (fino a 700 kW)"
						Case 3
							Me.Codice = "74.3.C"
							Me.Descrizione = "Impianti per la produzione di calore alimentati a combustibile solido, liquido o gassoso con potenzialità superiore a 700 kW"
					End Select
				Case TIPO_ATTIVITA.Att_75
					Me.Disposizione = "DM 15/05/2020"
					Select Case Me.Categoria
						Case 1
							Me.Codice = "75.1.A"
							Me.Descrizione = "Autorimesse pubbliche e private, parcheggi pluriplano e meccanizzati, con superficie compresa tra 300 mq a 1000 mq"
						Case 2
							Me.Codice = "75.2.B"
							Me.Descrizione = "Autorimesse pubbliche e private, parcheggi pluriplano e meccanizzati, con superficie compresa tra 1000 mq e 3000 mq"
						Case 3
							Me.Codice = "75.3.B"
							Me.Descrizione = "Ricovero di natanti ed aeromobili, con superficie compresa tra 500 mq e 1000 mq"
						Case 4
							Me.Codice = "75.4.C"
							Me.Descrizione = "Autorimesse pubbliche e private, parcheggi pluriplano e meccanizzati, con superficie superiore a 3000 mq"
						Case 5
							Me.Codice = "75.5.C"
							Me.Descrizione = "Ricovero di natanti ed aeromobili, con superficie superiore a 1000 mq"
						Case 6
							Me.Codice = "75.6.C"
							Me.Descrizione = "Depositi di mezzi rotabili al chiuso, con superficie superiore a 1000 mq"
					End Select
			End Select
		End Sub

		''' <summary>
		''' For Att_74 category 1 this gives "74.1.A - Impianti per la produzione…". Right after
		''' Init it is just " - ".
		''' </summary>
		Public Overrides ReadOnly Property Text As String
			Get
				Return Me.Codice & " - " & Me.Descrizione
			End Get
		End Property

#End Region ' METODI

	End Class

End Namespace
