' Fills the Word templates for the report cover and for chapters 1 and 3 from project, form and
' scenario data. Each method opens the template file with DocIO, builds a DataSet whose table
' names match the template's merge groups, runs ExecuteNestedGroup and saves the result over the
' same path. Chapter 3 then reopens that saved file in a TextControl and replaces each FOTO1
' application field with the localization images and their captions. The cover and chapter 3
' delete the template on any error and rethrow, while chapter 1 skips failing statements and
' carries on.
Imports Syncfusion.XlsIO
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Archivi
Imports System.Windows.Forms
Imports System.Drawing
Imports System
Imports System.IO
Imports System.Data
Imports System.Linq
Imports System.Collections.Generic
Imports ClassiStampa
Imports Syncfusion.Windows.Forms.Grid
Imports System.Security.Permissions
Imports System.Data.OleDb
Imports TXTextControl
Imports TXTextControl.DocumentServer
Imports GridHelperClasses
Imports System.Data.Common
Imports System.Collections.Concurrent
Imports WW.Cad.Model.Tables

Partial Public Class clDiagnosiPerStampa

    Private Sub stampaCopertinaRelazione(ByVal Template As String)
        ' A failing statement stops the fill: Template is deleted, so the caller's File.Exists check
        ' leaves it out of the report, and the error is passed on to the caller.
        On Error GoTo Fallita
        Dim document As Syncfusion.DocIO.DLS.WordDocument = New Syncfusion.DocIO.DLS.WordDocument()

        document.Open(Template, Syncfusion.DocIO.FormatType.Doc)
        ' Merge options apply to the whole document: groups and paragraphs left without data are
        ' removed, and fields that get no value are cleared rather than left as field codes.
        document.MailMerge.RemoveEmptyGroup = True
        document.MailMerge.RemoveEmptyParagraphs = True
        document.MailMerge.ClearFields = True
        document.MailMerge.MappedFields.Clear()

        Dim arr As ArrayList = New ArrayList()
        Dim item As DictionaryEntry

        Dim ds As DataSet = New DataSet()
        ds.Tables.Add("copertina")
        ds.Tables("copertina").Columns.Add("diagnosticatore", GetType(String))
        ds.Tables("copertina").Columns.Add("committente", GetType(String))
        ds.Tables("copertina").Columns.Add("DescrizioneEdificio", GetType(String))
        ds.Tables("copertina").Columns.Add("indirizzoEdificio", GetType(String))
        ds.Tables("copertina").Columns.Add("Comune", GetType(String))
        ds.Tables("copertina").Columns.Add("Provincia", GetType(String))
        ds.Tables("copertina").Columns.Add("Data", GetType(String))

        arr.Clear()
        'tabelle parametri
        item = New DictionaryEntry("copertina", String.Empty)
        ' Each DictionaryEntry in arr names one DataTable of ds, which the merge binds to the
        ' template group of the same name.
        arr.Add(item)

        'riga testata
        ds.Tables("copertina").Rows.Add(
            {dictDatiForm("Redattore"),
             dictDatiForm("Committente"),
             dictDatiForm("DescrizioneDiagnosi"),
             prog.Indirizzo & " " & prog.NCivico,
             prog.istanzaComune.Nome,
             prog.istanzaComune.Provincia, Date.Now.ToShortDateString()})

        ' Two merge passes run on the same document: the cover fields first, then a fresh DataSet
        ' and command list for the "indice" group.
        document.MailMerge.ExecuteNestedGroup(ds, arr)
        ds = New DataSet()
        ds.Tables.Add("indice")
        ds.Tables("indice").Columns.Add("capitolo", GetType(String))
        ds.Tables("indice").Columns.Add("intervento", GetType(String))
        arr.Clear()
        'tabelle parametri
        item = New DictionaryEntry("indice", String.Empty)
        arr.Add(item)
        Dim capitolo As Integer = 1
        ' The outer loop runs over the selected GUIDs, so chapters are numbered in selection
        ' order, not pScenari order. With selected [g2, g1], both matching, the rows are (1, g2's
        ' description) and (2, g1's description).
        For Each sID As String In listaGUIDScenariSelezionati
            For Each _scenario As Certificazione.Scenario In pScenari
                ' AndAlso binds tighter than OrElse, so this skips every scenario whose Dinamico
                ' flag differs from prog.isDinamico.
                If prog.isDinamico = False AndAlso _scenario.Dinamico = True OrElse prog.isDinamico = True AndAlso _scenario.Dinamico = False Then Continue For

                If _scenario.GUID = sID Then
                    ds.Tables("indice").Rows.Add({capitolo, _scenario.Descrizione})
                    ' capitolo only grows on a match, so a selected GUID with no matching scenario
                    ' leaves no gap in the numbering.
                    capitolo += 1
                End If
            Next
        Next

        document.MailMerge.ExecuteNestedGroup(ds, arr)

        ' The filled document overwrites Template in place; the caller keeps using the same path.
        document.Save(Template)
        document.Close()
        Exit Sub
Fallita:
        If IO.File.Exists(Template) Then IO.File.Delete(Template)
        Throw Err.GetException()
    End Sub

    Private Sub stampaCap1Relazione(ByVal Template As String)
        ' With Resume Next a failing statement is skipped and the following ones still run, so
        ' here Template is never deleted on error.
        On Error Resume Next
        Dim document As Syncfusion.DocIO.DLS.WordDocument = New Syncfusion.DocIO.DLS.WordDocument()

        document.Open(Template, Syncfusion.DocIO.FormatType.Doc)
        document.MailMerge.RemoveEmptyGroup = True
        document.MailMerge.RemoveEmptyParagraphs = True
        document.MailMerge.ClearFields = True
        document.MailMerge.MappedFields.Clear()

        Dim arr As ArrayList = New ArrayList()
        Dim item As DictionaryEntry

        Dim ds As DataSet = New DataSet()
        ds.Tables.Add("premessa")
        ds.Tables("premessa").Columns.Add("Scenario", GetType(String))
        ds.Tables("premessa").Columns.Add("intervento", GetType(String))


        arr.Clear()
        'tabelle parametri
        item = New DictionaryEntry("premessa", String.Empty)
        arr.Add(item)

        ' lastScenario holds the previous row's scenario description, so that only the first
        ' substitution of each scenario shows its name.
        Dim lastScenario As String = ""
        For Each _scenario As Certificazione.Scenario In pScenari
            If prog.isDinamico = False AndAlso _scenario.Dinamico = True OrElse prog.isDinamico = True AndAlso _scenario.Dinamico = False Then Continue For

            For Each substitution As Certificazione.Sostituzione In _scenario.Sostituzioni
                ' Scenario "A" with two substitutions and "B" with one give rows ("A", s1), (" ",
                ' s2), ("B", s3). Two consecutive scenarios with the same description would also
                ' share one heading.
                ds.Tables("premessa").Rows.Add({IIf(_scenario.Descrizione <> lastScenario, _scenario.Descrizione, " "), substitution.TestoSostituzione})
                lastScenario = _scenario.Descrizione
            Next
        Next

        document.MailMerge.ExecuteNestedGroup(ds, arr)
        document.Save(Template)
        document.Close()

    End Sub
    Private Sub stampaCap2Relazione(ByVal Template As String)

    End Sub

    Private Sub stampaCap3Relazione(ByVal Template As String)
        ' As in stampaCopertinaRelazione, a failing statement deletes Template and passes the error on.
        On Error GoTo Fallita
        Dim document As Syncfusion.DocIO.DLS.WordDocument = New Syncfusion.DocIO.DLS.WordDocument()

        document.Open(Template, Syncfusion.DocIO.FormatType.Doc)
        document.MailMerge.RemoveEmptyGroup = True
        document.MailMerge.RemoveEmptyParagraphs = True
        document.MailMerge.ClearFields = True
        document.MailMerge.MappedFields.Clear()

        Dim arr As ArrayList = New ArrayList()
        Dim item As DictionaryEntry

        Dim ds As DataSet = New DataSet()
        ds.Tables.Add("generale_sito")
        ds.Tables("generale_sito").Columns.Add("contesto", GetType(String))
        ds.Tables("generale_sito").Columns.Add("contesto2", GetType(String))
        ds.Tables("generale_sito").Columns.Add("Comune", GetType(String))
        ds.Tables("generale_sito").Columns.Add("Provincia", GetType(String))
        ds.Tables("generale_sito").Columns.Add("Indirizzoedificio", GetType(String))
        ds.Tables("generale_sito").Columns.Add("Altitudine", GetType(String))
        ds.Tables("generale_sito").Columns.Add("Latitudine", GetType(String))
        ds.Tables("generale_sito").Columns.Add("Longitudine", GetType(String))

        ds.Tables("generale_sito").Columns.Add("ZonaClimatica", GetType(String))
        ds.Tables("generale_sito").Columns.Add("TMinProgetto_K", GetType(String))

        ds.Tables("generale_sito").Columns.Add("GradiGiorno", GetType(String))
        ds.Tables("generale_sito").Columns.Add("durataRisc", GetType(String))

        ds.Tables("generale_sito").Columns.Add("UmRelEst", GetType(String))
        ds.Tables("generale_sito").Columns.Add("DTestate", GetType(String))
        ds.Tables("generale_sito").Columns.Add("Tmaxestiva", GetType(String))
        ds.Tables("generale_sito").Columns.Add("IrrOrmax", GetType(String))


        ds.Tables("generale_sito").Columns.Add("FotoEdificio", GetType(System.Drawing.Image))

        arr.Clear()
        'tabelle parametri
        item = New DictionaryEntry("generale_sito", String.Empty)
        arr.Add(item)

        Dim immCopertina As System.Drawing.Image = Nothing
        ' The cover photo is optional; with no file the FotoEdificio cell stays Nothing.
        If IO.File.Exists(dictDatiForm("ImmagineCopertina")) Then
            Dim immOriginale As System.Drawing.Image = Strumenti.Immagini.CaricaImmagine(dictDatiForm("ImmagineCopertina"))
            immCopertina = Strumenti.Immagini.Ridimensiona(immOriginale, 450)
            ' Ridimensiona can hand back the same instance it was given, so the original is
            ' disposed only when a different image came back; otherwise the row would hold a
            ' disposed image.
            If immOriginale IsNot immCopertina Then immOriginale.Dispose()
        End If


        ds.Tables("generale_sito").Rows.Add(
            {dictDatiForm("DescrizioneContesto"),
             dictDatiForm("LocalizzazioneContestoUrb"),
             prog.istanzaComune.Nome,
            prog.istanzaComune.Provincia,
            prog.Indirizzo & " " & prog.NCivico,
            prog.istanzaComune.Altezza,
            prog.istanzaComune.Latitudine_StringaPerStampa,
            prog.istanzaComune.Longitudine_StringaPerStampa,
            Choose(prog.istanzaComune.ZonaClimatica_INDICE + 1, "A", "B", "C", "D", "E", "F"),
              prog.istanzaComune.TRif.ToString("N1"),
              prog.istanzaComune.GradiGiorno,
              prog.istanzaComune.N_GG_Riscaldamento,
              prog.istanzaComune.UmRelEst_2013.ToString("N2"),
              prog.istanzaComune.DeltaTMax_2013.ToString("N1"),
             prog.istanzaComune.TMax_Estiva_2013.ToString("N1"),
            prog.istanzaComune.Irradianza_H_MAX_2013.ToString("N2"),
            immCopertina}             )

        document.MailMerge.ExecuteNestedGroup(ds, arr)
        document.Save(Template)
        document.Close()
        ' The photo stays alive until the merge has written it and the file is saved.
        If immCopertina IsNot Nothing Then immCopertina.Dispose()
        ' A second pass works on the merged file just saved, since the localization images are
        ' inserted through TextControl rather than the mail merge.
        Dim tx As New TextControl
        tx.CreateControl()
        Strumenti.GestoreTxtControl.CaricaFile(tx, Template, False)

        Dim immaginiInserite As New List(Of System.Drawing.Image)
        For Each AF As ApplicationField In tx.ApplicationFields
            ' The field's first parameter is compared in upper case on both sides, so "foto1"
            ' matches in any letter case.
            Select Case AF.Parameters(0).ToUpper()
                Case "foto1".ToUpper
                    AF.Text = ""

                    If dictLocalizzazione.Count > 0 Then

                        tx.Selection.Start = AF.Start
                        ' Usable width is the current section's page width minus its left and
                        ' right margins.
                        Dim maxWidth = tx.Sections.GetItem().Format.PageSize.Width - tx.Sections.GetItem().Format.PageMargins.Left - tx.Sections.GetItem().Format.PageMargins.Right

                        ' Entries are walked from last to first, with i - 1 as the zero-based
                        ' index; keys are image paths and values are captions.
                        For i As Integer = dictLocalizzazione.Count To 1 Step -1
                            tx.Selection.Text = ControlChars.VerticalTab

                            ' An entry whose file is missing still gets the leading vertical tab
                            ' but no image or caption.
                            If System.IO.File.Exists(dictLocalizzazione.Keys(i - 1)) Then
                                Dim imm As System.Drawing.Image = Strumenti.Immagini.CaricaImmagine(dictLocalizzazione.Keys(i - 1))
                                ' Loaded images are kept so they can be disposed only after the
                                ' document has been saved and the control released.
                                immaginiInserite.Add(imm)
                                ' The scale is 100 times usable width over image width, the same
                                ' value for both scale arguments: with maxWidth 600 and an image
                                ' 1200 wide it is 50.
                                Strumenti.GestoreTxtControl.InserisciImmagine2(tx, imm, True, 100 * (maxWidth / imm.Width), 100 * (maxWidth / imm.Width), 0)

                                tx.Selection.Text = ControlChars.VerticalTab

                                tx.Selection.Text = dictLocalizzazione.Values(i - 1)
                                tx.Selection.Text = ControlChars.VerticalTab

                            End If
                        Next
                    End If
            End Select
        Next
        ' The result is saved back to Template, replacing the merged file.
        Strumenti.GestoreTxtControl.SalvaFile(tx, Template)
        tx.Dispose()
        For Each immInserita As System.Drawing.Image In immaginiInserite
            immInserita.Dispose()
        Next
        Exit Sub
Fallita:
        ' Deleting the half-written file here also covers failures during the TextControl pass,
        ' after the merged file was already saved.
        If IO.File.Exists(Template) Then IO.File.Delete(Template)
        Throw Err.GetException()

    End Sub


End Class
