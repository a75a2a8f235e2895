' Partial Windows Forms user control that keeps paging values, credentials and a connection flag,
' and raises events for network errors, login, missing credentials, no internet connection and
' item download. Its constructor prepares the visual parts only at run time, and canLogIn combines
' three checks into one login decision.
Imports System.Net.Mail
Imports Jayrock.Json
Imports Servizi.TimeLogger
Imports Meta.Numerics.ComplexFunctions
Imports Jayrock.Json.Conversion

Partial Public Class ctrCloud
	Inherits System.Windows.Forms.UserControl


	Private Property pPercorsi As String()
	Private Property pNumElPag As Integer = 1000
	Private Property pNumPag As Integer
	Private Property pNumMaxPag As Integer = 1
	Private Property pUserName As String
	Private Property pPwd As String
	Private Property pConnesso As Boolean
	Private Property pFormato As Drawing.StringFormat
	Private Property pGruppoModificato As Boolean
	Private Property pCliccatoSuDownload As Boolean

	Public Event ErroreRete As ErroreReteEventHandler
	Public Event EseguiAccesso As EseguiAccessoEventHandler
	Public Event CredenzialiNonPresenti As CredenzialiNonPresentiEventHandler
	Public Event InternetNonConnesso As InternetNonConnessoEventHandler
	Public Event DownloadElemento As DownloadElementoEventHandler

	Public Property DataElemento As Date
		Get
			Return pDataElemento
		End Get
		Set(value As Date)
			pDataElemento = value
		End Set
	End Property

	Public ReadOnly Property Connesso As Boolean
		Get
			Return pConnesso
		End Get
	End Property

	''' <summary>
	''' The checks run in order and stop at the first failure, so the internet probe runs only when
	''' credentials exist; the probe's message is thrown away, and a trial copy can never log in.
	''' </summary>
	Public ReadOnly Property canLogIn As Boolean
		Get
			If Credenziali_CiSono() Then
				Dim msg As String = ""
				If TERMOLOG.Strumenti.Programma.ConnessoInternet(False, msg) Then
					Return Not TERMOLOG.Strumenti.Programma.IsProva
				End If
			End If
			Return False
		End Get
	End Property

	Sub New()
		' Chiamata richiesta da Progettazione.
		InitializeComponent()
		' Outside design mode, initForm runs and resources load; the designer skips all of this.
		If Not Me.DesignMode Then
			initForm()
			' Text drawn with this format is centred on both axes.
			pFormato = New Drawing.StringFormat
			pFormato.Alignment = Drawing.StringAlignment.Center
			pFormato.LineAlignment = Drawing.StringAlignment.Center

			ButtonX1.Cursor = Cursors.Hand
			ButtonX2.Cursor = Cursors.Hand
			ButtonX3.Cursor = Cursors.Hand
			pctUtente.Image = My.Resources.Resources.accedi
			ButtonItem1.Checked = True
		End If

	End Sub

	Public Property Filtro As String
		Get
			Return pFiltro
		End Get
		Set(value As String)
			pFiltro = value
		End Set
	End Property

End Class
