' Fills a climate-data report template in two passes over the same file. The first pass opens the
' template with DocIO, mail-merges a one-row annual summary and a twelve-row monthly table into
' it, and saves it back to the same path. The hourly engine then computes daily averages and
' annual values, and a climate-data control is loaded and asked to export its charts. The second
' pass reopens the saved file in an off-screen TX Text Control, puts chart images from the temp
' folder in place of named application fields, and saves again. The second pass works on what the
' first pass saved, so the order of the two passes matters.
Option Explicit On
Option Strict On

Imports System.Data
Imports System.IO
Imports System.Drawing
Imports System.Data.SqlServerCe
Imports Microsoft.VisualBasic
Imports Syncfusion.DocIO.DLS
Imports System.Web
Imports System.Windows.Forms
Imports Syncfusion.Styles
Imports Syncfusion.Windows.Forms.Tools
Imports TERMOLOG.Archivi
Imports System.Web.UI
Imports TERMOLOG.Archivi.StratiBase.ArchivioStratiBase_Aggiorna
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports System.Web.Services
Imports TERMOLOG.Archivi.SCE_Component.clsService
Imports TERMOLOG.Archivi.SCE_Component
Imports TXTextControl
Imports Syncfusion.DocIO
Imports DevComponents.DotNetBar
Imports devDept.Eyeshot.Translators

Imports Vista.Dialogs
Imports L = TERMOLOG.Strumenti.Lingua
Imports I = TERMOLOG.Strumenti.Intestazione
Imports Newtonsoft.Json
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.StratiBase
Imports TERMOLOG.ArchiviUI.CONTROLLI_16LTYP.CONTROLLI.OpenGL
Imports LibraryEvidenzia

Partial Public Class clProgettoDinamicoPerStampa

#Region "STAMPA DATI CLIMATICI Sviluppo"


    Private Sub stampaDatiClimaticiReali(ByRef Template As String)

        ' With On Error Resume Next a failing statement is skipped and execution goes on with the
        ' next one, so a failed merge or a bad image leaves parts of the template unfilled instead
        ' of ending the method.
        On Error Resume Next
        Dim document As New WordDocument


        document.Open(Template, FormatType.Doc)
        ' These options drop groups and paragraphs that get no data and clear any merge field left
        ' without a value, so no placeholders stay in the printed report.
        document.MailMerge.RemoveEmptyGroup = True
        document.MailMerge.RemoveEmptyParagraphs = True
        document.MailMerge.ClearFields = True
        ' With no mappings, each merge field is matched directly by the column names added below.
        document.MailMerge.MappedFields.Clear()

        ' Each DictionaryEntry names, in its key, the data table and template group to merge; the
        ' empty value sets no filter command on that group.
        Dim listadigruppi As New ArrayList
        Dim restart As DictionaryEntry
        Dim data As DataSet

        'Inserisco i campi riepilogativi
        data = New DataSet()
        ' The table name must match the group name in the template. Every column is a String
        ' because the values are formatted before merging.
        data.Tables.Add("gDatiClimatici")
        data.Tables("gDatiClimatici").Columns.Add("Fontedaticlima", GetType(String))
        data.Tables("gDatiClimatici").Columns.Add("Comune", GetType(String))
        data.Tables("gDatiClimatici").Columns.Add("IsolNord", GetType(String))
        data.Tables("gDatiClimatici").Columns.Add("IsolEst", GetType(String))
        data.Tables("gDatiClimatici").Columns.Add("IsolSud", GetType(String))
        data.Tables("gDatiClimatici").Columns.Add("IsolOvest", GetType(String))
        data.Tables("gDatiClimatici").Columns.Add("IsolH", GetType(String))

        With listadigruppi
            .Clear()
            restart = New DictionaryEntry("gDatiClimatici", String.Empty)
            .Add(restart)
        End With
        ' A single row is added, so the group is printed once. Each annual value is divided by
        ' 1000 and shown with three decimals; for example, 456789 becomes "456.789", with
        ' separators set by the current culture.
        data.Tables("gDatiClimatici").Rows.Add("anno tipo fornito da CTI", pProgettoCorrente.istanzaComune.Nome, (Me.MotoreOrario.AnnualeClimate.I_sol_N / 1000).ToString("N3"), (Me.MotoreOrario.AnnualeClimate.I_sol_E / 1000).ToString("N3"), (Me.MotoreOrario.AnnualeClimate.I_sol_S / 1000).ToString("N3"), (Me.MotoreOrario.AnnualeClimate.I_sol_W / 1000).ToString("N3"), (Me.MotoreOrario.AnnualeClimate.I_sol_H / 1000).ToString("N3"))
        document.MailMerge.ExecuteNestedGroup(data, listadigruppi)

        ' A fresh DataSet and a cleared group list mean the second merge fills only the monthly
        ' table group.
        data = New DataSet()
        data.Tables.Add("tabella")
        data.Tables("tabella").Columns.Add("mese", GetType(String))
        data.Tables("tabella").Columns.Add("tetaE", GetType(String))
        data.Tables("tabella").Columns.Add("Vw", GetType(String))
        data.Tables("tabella").Columns.Add("H", GetType(String))
        data.Tables("tabella").Columns.Add("IsolH", GetType(String))

        With listadigruppi
            .Clear()
            restart = New DictionaryEntry("tabella", String.Empty)
            .Add(restart)
        End With

        ' MonthName(indiceMese, False) gives the full month name in the current culture, one row
        ' per month from January to December.
        For indiceMese As Int16 = 1 To 12
            Dim mediamese As TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Medie = Me.MotoreOrario.MediaDelMese(indiceMese)
            ' OrElse stops before Count is read when the month has no averages. Such a month still
            ' gets a row, with "-" in every value column.
            If mediamese Is Nothing OrElse mediamese.Count = 0 Then
                data.Tables("tabella").Rows.Add(MonthName(indiceMese, False), "-", "-", "-", "-")
            Else
                ' Only element 0 of each series is used, and its Avg is formatted: temperature and
                ' H with one decimal, wind with two, and horizontal solar with three.
                data.Tables("tabella").Rows.Add(MonthName(indiceMese, False), mediamese.tetae_air(0).Avg.ToString("N1"), mediamese.vw(0).Avg.ToString("N2"), mediamese.H(0).Avg.ToString("N1"), mediamese.I_sol_H(0).Avg.ToString("N3"))
            End If
        Next

        document.MailMerge.ExecuteNestedGroup(data, listadigruppi)

        ' The file must be saved and closed here because TX Text Control reloads it from the same
        ' path below.
        document.Save(Template)
        document.Close()

        'STAMPO LE TABELLE MESI E GRAFICI'

        Me.MotoreOrario.MedieGiornaliere()
        Me.MotoreOrario.ValoriAnnuali()


        ' The control is loaded with the engine just prepared by MedieGiornaliere and
        ' ValoriAnnuali and asked to export its charts. The Using block disposes it right after.
        Using c As New ArchiviUI.MotoreOrario.ctrMotoreOrario_DatiClimatici
            c.MotoreOrario = MotoreOrario
            c.New_Load()
            c.EsportazioneGraficiStampa()
        End Using

        ' The control is never placed on a form; it only loads, edits and saves the file.
        Dim xx As New TXTextControl.TextControl()
        xx.CreateControl() 'Handle Is set...


        TERMOLOG.Strumenti.GestoreTxtControl.CaricaFile(xx, Template, False)

        Dim oField As TXTextControl.ApplicationField
        ' Field names are compared by converting both sides to upper case, so case does not
        ' matter. Fields with other names are left as they are.
        For Each oField In xx.ApplicationFields
            Select Case oField.Parameters(0).ToUpper
                Case "graficoTemperature".ToUpper
                    ' Emptying the field and moving the selection to its start makes the image go
                    ' where the placeholder text was.
                    oField.Text = ""
                    xx.Selection.Start = oField.Start

                    Dim nomeFileImmaginedaInserire As String = IO.Path.Combine(Me.pFoldertemp, "chartDiagnosiTemp.jpg")

                    If IO.File.Exists(nomeFileImmaginedaInserire) Then

                        Dim img As System.Drawing.Image = Immagini.CaricaImmagine(nomeFileImmaginedaInserire)
                        ' For example, an image 1360 x 600 px gives 680 / 1360 * 100 = 50 for the
                        ' width and 300 / 600 * 100 = 50 for the height.
                        Dim percentualeLarghezza As Double = (680 / img.Width) * 100.0
                        ' Width and height are scaled separately to fit 680 x 300, so the aspect
                        ' ratio changes unless the image is already in that proportion. For
                        ' example, 1000 x 450 gives 68 and 66.67, which CType rounds to 67.
                        Dim percentualealtezza As Double = (300 / img.Height) * 100.0
                        GestoreTxtControl.InserisciImmagine(xx, nomeFileImmaginedaInserire, True, CType(percentualeLarghezza, Int32), CType(percentualealtezza, Int32))
                        ' The image is loaded only to read its size, and it is released before
                        ' the next field.
                        img.Dispose()
                        img = Nothing
                    End If
                ' This case and the ones below repeat the temperature-chart steps, changing only
                ' the field name and the file name (IsolN, IsolE, IsolS, IsolW, IsolH). If a file
                ' is missing, its field is simply left empty.
                Case "graficoNord".ToUpper
                    oField.Text = ""
                    xx.Selection.Start = oField.Start

                    Dim nomeFileImmaginedaInserire As String = IO.Path.Combine(Me.pFoldertemp, "chartDiagnosiIsolN.jpg")

                    If IO.File.Exists(nomeFileImmaginedaInserire) Then

                        Dim img As System.Drawing.Image = Immagini.CaricaImmagine(nomeFileImmaginedaInserire)
                        Dim percentualeLarghezza As Double = (680 / img.Width) * 100.0
                        Dim percentualealtezza As Double = (300 / img.Height) * 100.0
                        GestoreTxtControl.InserisciImmagine(xx, nomeFileImmaginedaInserire, True, CType(percentualeLarghezza, Int32), CType(percentualealtezza, Int32))
                        img.Dispose()
                        img = Nothing
                    End If
                Case "graficoEst".ToUpper
                    oField.Text = ""
                    xx.Selection.Start = oField.Start

                    Dim nomeFileImmaginedaInserire As String = IO.Path.Combine(Me.pFoldertemp, "chartDiagnosiIsolE.jpg")

                    If IO.File.Exists(nomeFileImmaginedaInserire) Then

                        Dim img As System.Drawing.Image = Immagini.CaricaImmagine(nomeFileImmaginedaInserire)
                        Dim percentualeLarghezza As Double = (680 / img.Width) * 100.0
                        Dim percentualealtezza As Double = (300 / img.Height) * 100.0
                        GestoreTxtControl.InserisciImmagine(xx, nomeFileImmaginedaInserire, True, CType(percentualeLarghezza, Int32), CType(percentualealtezza, Int32))
                        img.Dispose()
                        img = Nothing
                    End If
                Case "graficoSud".ToUpper
                    oField.Text = ""
                    xx.Selection.Start = oField.Start

                    Dim nomeFileImmaginedaInserire As String = IO.Path.Combine(Me.pFoldertemp, "chartDiagnosiIsolS.jpg")

                    If IO.File.Exists(nomeFileImmaginedaInserire) Then

                        Dim img As System.Drawing.Image = Immagini.CaricaImmagine(nomeFileImmaginedaInserire)
                        Dim percentualeLarghezza As Double = (680 / img.Width) * 100.0
                        Dim percentualealtezza As Double = (300 / img.Height) * 100.0
                        GestoreTxtControl.InserisciImmagine(xx, nomeFileImmaginedaInserire, True, CType(percentualeLarghezza, Int32), CType(percentualealtezza, Int32))
                        img.Dispose()
                        img = Nothing
                    End If
                Case "graficoOvest".ToUpper
                    oField.Text = ""
                    xx.Selection.Start = oField.Start

                    Dim nomeFileImmaginedaInserire As String = IO.Path.Combine(Me.pFoldertemp, "chartDiagnosiIsolW.jpg")

                    If IO.File.Exists(nomeFileImmaginedaInserire) Then

                        Dim img As System.Drawing.Image = Immagini.CaricaImmagine(nomeFileImmaginedaInserire)
                        Dim percentualeLarghezza As Double = (680 / img.Width) * 100.0
                        Dim percentualealtezza As Double = (300 / img.Height) * 100.0
                        GestoreTxtControl.InserisciImmagine(xx, nomeFileImmaginedaInserire, True, CType(percentualeLarghezza, Int32), CType(percentualealtezza, Int32))
                        img.Dispose()
                        img = Nothing
                    End If
                Case "graficoH".ToUpper
                    oField.Text = ""
                    xx.Selection.Start = oField.Start

                    Dim nomeFileImmaginedaInserire As String = IO.Path.Combine(Me.pFoldertemp, "chartDiagnosiIsolH.jpg")

                    If IO.File.Exists(nomeFileImmaginedaInserire) Then

                        Dim img As System.Drawing.Image = Immagini.CaricaImmagine(nomeFileImmaginedaInserire)
                        Dim percentualeLarghezza As Double = (680 / img.Width) * 100.0
                        Dim percentualealtezza As Double = (300 / img.Height) * 100.0
                        GestoreTxtControl.InserisciImmagine(xx, nomeFileImmaginedaInserire, True, CType(percentualeLarghezza, Int32), CType(percentualealtezza, Int32))
                        img.Dispose()
                        img = Nothing
                    End If
            End Select
        Next


        ' The edited document is saved over the same path, which now holds both the merged tables
        ' and the charts. The control is then disposed.
        TERMOLOG.Strumenti.GestoreTxtControl.SalvaFile(xx, Template)
        xx.Dispose()
    End Sub

#End Region


End Class
