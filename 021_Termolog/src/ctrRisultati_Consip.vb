' Builds a results table in a Syncfusion grid, caches it as a binary file in the temp folder, and
' can reload, export or print it. MostraRisultatiConsip creates a fresh clGriglia_Consip bound to
' GridConsip, fills the table, and saves it only if the build raised no error.
' Carica_Ultimo_Calcolo_Effettuato reads that cached file back, building it first when it is
' missing.
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Computi
Imports TERMOLOG.Solare
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Imaging
Imports Newtonsoft.Json
Imports Syncfusion.GridExcelConverter
Imports System.Net.NetworkInformation

Imports TERMOLOG.Servizi.TERMOLOG_Web_Service

Imports System.Web.HttpUtility
Imports System.Web
Public Class ctrRisultati_Consip
	Public Sub New()
		' This call is required by the designer.
		InitializeComponent()


		' The grid starts empty with headers hidden; rows and layout come from CreazioneTabelle or
		' from the cached file.
		Strumenti.Griglia.initGriglia(GridConsip, Me.BackColor, Nothing)
		GridConsip.RowCount = 0
		GridConsip.ShowColumnHeaders = False
		GridConsip.ShowRowHeaders = False
		' Add any initialization after the InitializeComponent() call.

	End Sub
	Public ReadOnly Property fileRisultati_Griglia_XML As String
		Get
			Return System.IO.Path.Combine(ClGlobal.folderTemp, "Griglia_Consip.xml")
		End Get
	End Property
	Dim Grid_RisultatiConsip As clGriglia_Consip
	Private Sub initForm()
		On Error Resume Next
		Me.Padding = New Padding(0, 10, 0, 10)
		' A new helper is created on every rebuild, so no state is carried over from an earlier
		' table.
		Me.Grid_RisultatiConsip = New clGriglia_Consip(Me.GridConsip, Nothing)
	End Sub
	Public Sub New_Load()
		On Error Resume Next
		MostraRisultatiConsip()

	End Sub
	Public Sub Carica_Ultimo_Calcolo_Effettuato()
		' With no cached file the table is rebuilt, and Grid_Salva then writes the file when the
		' build succeeds, so the load below reads what was just built.
		If Not IO.File.Exists(Me.fileRisultati_Griglia_XML) Then
			Call Me.MostraRisultatiConsip()
		End If
		Try
			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			Me.GridConsip.BeginUpdate(Syncfusion.Windows.Forms.BeginUpdateOptions.Invalidate)
			' LoadBinary replaces the whole grid model; if the file is still missing because the
			' build failed, the exception is logged and the grid is left as it was.
			Me.GridConsip.Model = Syncfusion.Windows.Forms.Grid.GridModel.LoadBinary(Me.fileRisultati_Griglia_XML)
			Me.GridConsip.Refresh()

		Catch ex As Exception
			Strumenti.LogWriter.Log.WriteException(ex)
		Finally
			' EndUpdate runs in Finally so it always matches BeginUpdate, even when loading fails.
			Me.GridConsip.EndUpdate(True)
			Me.Cursor = System.Windows.Forms.Cursors.Default
		End Try

	End Sub


	Private Sub Grid_Salva()
		Try
			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			GridConsip.SaveBinary(Me.fileRisultati_Griglia_XML)
		Catch ex As Exception
			Strumenti.LogWriter.Log.WriteException(ex)
		Finally
			Me.Cursor = System.Windows.Forms.Cursors.Default
		End Try

	End Sub
	Private Sub MostraRisultatiConsip()
		On Error Resume Next
		initForm()
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		' Under On Error Resume Next an error does not stop the method, so Err is cleared first
		' and read right after CreazioneTabelle; a partly built table is then not cached.
		Err.Clear()
		Me.Grid_RisultatiConsip.CreazioneTabelle()
		Dim tabelleCreate As Boolean = (Err.Number = 0)
		GridConsip.AutoScrolling = ScrollBars.None
		GridConsip.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
		GridConsip.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
		GridConsip.HScroll = False
		GridConsip.VScroll = False
		Me.Cursor = System.Windows.Forms.Cursors.Default
		If tabelleCreate Then Grid_Salva()
	End Sub

	Public Sub Esporta_Grid()
		On Error Resume Next
		' The export always writes to the same file name, replacing any earlier export.
		Dim f As String = System.IO.Path.Combine(Programma.Folder_Progetti, "Calcolo_Consip.xls")
		Griglia.EsportaXLS(GridConsip, f, False, True, ConverterOptions.RowHeight Or ConverterOptions.Colors)
	End Sub
	Public Sub Stampa_Grid()
		On Error Resume Next
		Griglia.Stampa(Me.GridConsip)
	End Sub
	Private Sub Grid_KeyDown(sender As Object, e As KeyEventArgs) Handles GridConsip.KeyDown
		On Error Resume Next
		' Keys that IsKeyPermesso rejects are marked handled, so the grid ignores them.
		e.Handled = Not Griglia.IsKeyPermesso(e.KeyCode)
	End Sub

End Class
