' Fills a PDF form template and saves a flattened copy in the temporary folder. The constructor
' sets the template path under the Folder_Antincendio folder and an output path in the temp folder
' with the same file name. Stampa() opens the template, hands every form field, keyed by its name,
' to the abstract Stampa overload that a subclass implements, and then flattens and saves the
' result. Subclasses can call SettaValore from that overload to write a value into a field.
' unisciPDF joins finished files into one.
Imports System.Collections.Generic
Imports System.IO.Path
Imports Syncfusion.Pdf.Parsing
Imports Syncfusion.Pdf.Interactive
Imports Syncfusion.Pdf
Imports TERMOLOG

Public MustInherit Class clStampaPDFBase

    Protected p_folderTemp As String
    Protected p_nomeTemplate As String
    ''' <summary>
    ''' The output uses the template's file name, so two instances built on the same template write
    ''' to the same temp file.
    ''' </summary>
    Protected p_nomeFileFinale As String
    Protected addHeaderFooter As Boolean
    ''' <summary>
    ''' Read through nrPagine; nothing in this class assigns it, so it reads 0 unless a subclass
    ''' sets it.
    ''' </summary>
    Protected p_nrPagine As Integer

    'da implementare nell'ereditiero
    Protected MustOverride Sub Stampa(ByVal campo As KeyValuePair(Of String, PdfLoadedField))

    Public Sub New(ByVal docTemplate As String, Optional _addHeaderFooter As Boolean = True)

        ' With Resume Next, a failing path lookup leaves that field as Nothing and construction
        ' still completes.
        On Error Resume Next

        p_folderTemp = Archivi.ClGlobal.folderTemp
        p_nomeTemplate = Combine(Strumenti.Programma.Folder_Antincendio(), docTemplate)
        p_nomeFileFinale = Combine(p_folderTemp, docTemplate)
        addHeaderFooter = _addHeaderFooter

    End Sub

    Public ReadOnly Property nomeFileFinale As String
        Get
            Return p_nomeFileFinale
        End Get
    End Property

    Public ReadOnly Property nrPagine As Integer
        Get
            Return p_nrPagine
        End Get
    End Property

    Public Sub Stampa()
        On Error Resume Next

        ' A missing template produces no output file, so nomeFileFinale then points to a file that
        ' may not exist.
        If Not IO.File.Exists(p_nomeTemplate) Then Exit Sub

        Dim pdf As PdfLoadedDocument = New PdfLoadedDocument(p_nomeTemplate)
        Dim frm As PdfLoadedForm = pdf.Form

        ' Get the form field collection
        Dim fields As New PdfLoadedFormFieldCollection(frm)

        ' The subclass overload sees each field once, in collection order, with the field name as
        ' the key.
        For Each f As PdfLoadedField In fields
            Stampa(New KeyValuePair(Of String, PdfLoadedField)(f.Name, f))
        Next

        ' Flattening turns the filled fields into static page content, so the saved PDF no longer
        ' has editable fields.
        If TypeOf (pdf.Form) Is PdfForm Then
            CType(CType(pdf.Form, PdfForm), PdfForm).Flatten = True
        End If
        frm.SetDefaultAppearance(False)

        ' Under Resume Next, a failed save is skipped silently and Close still runs.
        pdf.Save(p_nomeFileFinale)
        pdf.Close(True)

    End Sub

    ''' <summary>
    ''' Only two field kinds are written. A checkbox with exactly one item is checked only when
    ''' valore is exactly "True" (case-sensitive). A text box gets the value padded with one space
    ''' on each side, so "12" becomes " 12 ", and is marked for export. Every other field type is
    ''' left unchanged.
    ''' </summary>
    Public Sub SettaValore(ByRef f As PdfLoadedField, ByVal valore As String)
        If TypeOf f Is PdfLoadedButtonField Then
        ElseIf TypeOf f Is PdfLoadedCheckBoxField Then
            With CType(f, PdfLoadedCheckBoxField)
                If .Items.Count = 1 Then
                    CType(f, PdfLoadedCheckBoxField).Checked = valore = "True"
                End If
            End With
        ElseIf TypeOf f Is PdfLoadedChoiceField Then
        ElseIf TypeOf f Is PdfLoadedComboBoxField Then
        ElseIf TypeOf f Is PdfLoadedListBoxField Then
        ElseIf TypeOf f Is PdfLoadedRadioButtonListField Then
            Exit Sub
        ElseIf TypeOf f Is PdfLoadedTextBoxField Then
            CType(f, PdfLoadedTextBoxField).Text = " " + valore + " "
            CType(f, PdfLoadedField).Export = True
        ElseIf TypeOf f Is PdfLoadedStyledField Then
            Exit Sub
        ElseIf TypeOf f Is PdfLoadedStateField Then
            Exit Sub
        ElseIf TypeOf f Is PdfLoadedSignatureField Then
            Exit Sub
        ElseIf TypeOf f Is PdfLoadedRadioButtonListField Then
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Files are merged in list order into a new document, which is saved to nomeFileFinale.
    ''' </summary>
    Public Shared Sub unisciPDF(ByVal listaPDF As List(Of String), ByVal nomeFileFinale As String)
        Dim mergedDocument = New PdfDocument()
        PdfDocumentBase.Merge(mergedDocument, listaPDF.ToArray)
        mergedDocument.Save(nomeFileFinale)
        mergedDocument.Close(True)
    End Sub

    ''' <summary>
    ''' Returns the character at the zero-based position, or Nothing when the position is past the
    ''' end. For example, ("ABC", 1) gives "B" and ("ABC", 3) gives Nothing.
    ''' </summary>
    Public Function dammiCarattereAllaPosizione(ByVal stringa As String, ByVal posizione As UShort) As Char
        If stringa Is Nothing Then Return String.Empty
        If posizione < 0 Then Return Nothing
        If posizione > stringa.Length - 1 Then Return Nothing
        Return stringa(posizione)
    End Function

End Class
