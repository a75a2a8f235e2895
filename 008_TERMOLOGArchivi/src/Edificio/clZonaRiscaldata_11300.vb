' Models one heated zone: it keeps a link to its project, the project's temp folder and the
' database name derived from it, and passes the project down to its collection of rooms. The
' project, folder and database name are excluded from XML, so after deserialization
' SettaProgettoCorrente must restore them.
Imports System.Xml.Serialization
Imports TERMOLOG.Strumenti

Namespace Edificio
	<Serializable>
	Partial Public Class clZonaRiscaldata_11300
		Implements System.ICloneable

#Region "COSTRUTTORI"
		<XmlIgnore>
		Protected progettoCorrente As clProgetto

		''' <summary>
		''' With On Error Resume Next, a failing step is skipped and construction continues; every
		''' new instance gets a fresh GUID.
		''' </summary>
		Public Sub New(ByVal _progettoCorrente As clProgetto, ByVal folder As String)
			On Error Resume Next

			VentilazioneGenerale = ""

			folderTemp = folder
			nomeDB = Programma.Nome_dbRelazioneCorrente(folder)

			progettoCorrente = _progettoCorrente

			GUID = System.Guid.NewGuid().ToString

			collLocali = New clCollezioneLocali_11300(progettoCorrente, folder)

		End Sub
		''' <summary>
		''' Takes the folder from the new project, recomputes the database name from it, then
		''' propagates the project to collLocali.
		''' </summary>
		Public Sub SettaProgettoCorrente(ByVal prog As clProgetto)
			On Error Resume Next

			progettoCorrente = prog
			folderTemp = progettoCorrente.folderTemp

			nomeDB = Programma.Nome_dbRelazioneCorrente(folderTemp)

			collLocali.SettaProgettoCorrente(progettoCorrente)

		End Sub

		<XmlIgnore>
		Private folderTemp As String = ""
		<XmlIgnore>
		Private nomeDB As String = ""

		''' <summary>
		''' Leaves the project Nothing and the folder empty.
		''' </summary>
		Public Sub New()
			Me.New(Nothing, String.Empty)
		End Sub

#End Region

		Public Property Id As Integer
		Public Property GUID_UI As String = ""
		''' <summary>
		''' globally unique identifier.
		''' UniqueID
		''' </summary>
		''' <remarks></remarks>
		Public Property GUID As String = ""
		Public Property Descrizione As String = "Zona 1"
		Public Property Classificazione As clProgetto.E_CLASSIFICAZIONE
		Public Property SubClassificazione As clProgetto.E_SUBCLASSIFICAZIONE
		Public ReadOnly Property E_Residenziale As Boolean
			Get
				' With no project attached, the zone is treated as residential.
				If progettoCorrente Is Nothing Then Return True
				Return clDati.CLASSIFICAZIONE_E_Residenziale(Classificazione, SubClassificazione, True, progettoCorrente.IsTrento)
			End Get
		End Property
		''' <summary>
		''' Twelve entries, indices 0 to 11.
		''' </summary>
		Public Qwnd_mensile(11) As Double

		Public Ramificazioni_H As cl_Collezione_Ramificazioni_H
		Public Ramificazioni_W As cl_Collezione_Ramificazioni_W
		Public Ramificazioni_C As cl_Collezione_Ramificazioni_C

#Region "SUPPORTO"
		''' <summary>
		''' Sums Numero × FattoreUtilizzo × Gwv_p over all appliances, e.g. 2 × 0.5 × 3 = 3.0; an
		''' empty collection gives 0.
		''' </summary>
		Public ReadOnly Property function_UmDeum_Gwv_a As Double
			Get
				function_UmDeum_Gwv_a = 0.0
				For Each appUmDeum As clZR_Apparecchiatura_UmDeum In collApparecchiature_UmDeum
					function_UmDeum_Gwv_a += appUmDeum.Numero * appUmDeum.FattoreUtilizzo * appUmDeum.Gwv_p
				Next
			End Get
		End Property

#End Region
	End Class

End Namespace
