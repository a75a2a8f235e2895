' Builds a printable record for one Opaca wall by loading Word templates into an off-screen TX
' Text Control, replacing their application fields with the wall's data, and saving the result to
' NomeFileFinale. Stampa creates the control and load settings and then runs StampaBase, which
' fills the base template. At three placeholder fields StampaBase moves the selection to the field
' and calls StampaStratigrafia, Rw or Lnw. Each of these loads a sub-template at that selection
' and fills only the fields that start at or after the insertion point. All of them share txText,
' ls and pParete, so they depend on Stampa having created txText and ls first. Every printing
' method runs under On Error Resume Next, so a failing step is passed over and printing goes on.
Option Explicit On
Imports Microsoft.VisualBasic
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Elementi

''' <summary>
''' Holds the wall to print, plus one text control and one set of load settings that are reused for
''' every template loaded during a single print.
''' </summary>
Public Class Stampa_Parete_Acustica


    ''' <summary>
    ''' Created fresh by each Stampa call and disposed at its end; StampaBase, StampaStratigrafia,
    ''' Rw and Lnw all read and edit this same document, so they only work inside a Stampa call.
    ''' </summary>
    Dim txText As TXTextControl.TextControl
    ''' <summary>
    ''' Passed to every Selection.Load so that fields in the sub-templates are imported as
    ''' ApplicationFields in the same way as in the base template.
    ''' </summary>
    Dim ls As TXTextControl.LoadSettings
    ''' <summary>
    ''' Set once by the constructor and only read afterwards; it is the source of every value
    ''' written into the templates.
    ''' </summary>
    Dim pParete As Opaca


    Public Sub New(ByVal LaParete As Opaca)
        pParete = LaParete
    End Sub

    ''' <summary>
    ''' Destination path handed to GestoreTxtControl.SalvaFile at the end of StampaBase; it must be
    ''' set before Stampa is called.
    ''' </summary>
    Dim _NomeFileFinale As String = ""
    Public Property NomeFileFinale() As String
        Get
            Return _NomeFileFinale
        End Get
        Set(ByVal value As String)
            _NomeFileFinale = value
        End Set
    End Property


    ''' <summary>
    ''' Entry point: prepares the load settings and the control, runs the whole fill-and-save pass
    ''' in StampaBase, and then releases the control.
    ''' </summary>
    Public Sub Stampa()
        On Error Resume Next
        ls = New TXTextControl.LoadSettings
        ' The three field formats are combined with Or, so a template field written in any of
        ' these formats is recognised as an ApplicationField.
        ls.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.MSWord Or TXTextControl.ApplicationFieldFormat.Heiler Or TXTextControl.ApplicationFieldFormat.MSWordTXFormFields
        txText = New TXTextControl.TextControl
        ' Forces the control's handle to be created even though the control is never placed on a
        ' form, so that it can load and edit documents.
        txText.CreateControl()
        StampaBase()
        ' Under On Error Resume Next this is reached even when a step inside StampaBase fails, so
        ' the control is released on every run.
        txText.Dispose()
    End Sub

    ''' <summary>
    ''' Inserts the layer template at the current selection, which StampaBase has collapsed onto its
    ''' "Stratigrafia" field, and fills its table with one row per Materiale in order.
    ''' </summary>
    Public Sub StampaStratigrafia()
        On Error Resume Next
        Dim pPath As String = IO.Path.Combine(Programma.Folder_Templates, "Scheda_archivio_parete_stratigrafia.doc")


        ' Records where the insertion begins. Fields before this point belong to the base template
        ' and are handled by StampaBase, so the loop below only touches fields at or after it.
        Dim pInizio As Integer = txText.Selection.Start

        ' A .docx path is loaded as WordprocessingML and anything else as binary Word. The fixed
        ' .doc name here always takes the MSWord branch.
        If pPath.ToLower.EndsWith(".docx") Then
            txText.Selection.Load(pPath, TXTextControl.StreamType.WordprocessingML, ls)
        Else
            txText.Selection.Load(pPath, TXTextControl.StreamType.MSWord, ls)
        End If
        Dim myfield As TXTextControl.ApplicationField
        For Each myfield In txText.ApplicationFields
            If myfield.Start >= pInizio Then
                ' Parameters(0) carries the field's name. Both sides are upper-cased, so the match
                ' ignores case.
                Select Case myfield.Parameters(0).ToUpper

                    Case "stra".ToUpper

                        ' Clears the marker and moves the input position onto it, so that
                        ' Tables.GetItem on the next line returns the table at that position.
                        myfield.Text = ""
                        txText.InputPosition = New TXTextControl.InputPosition(myfield.Start)

                        Dim pTavola As TXTextControl.Table = txText.Tables.GetItem
                        ' Material rows start at row 2. With 5 materials, 3 rows are added before
                        ' the current row and rows 2 to 6 are written. So the template table must
                        ' already hold row 1 plus two data rows; with 1 material no row is added
                        ' and only row 2 is filled.
                        Dim pIndice As Integer = 2
                        If pParete.Materiali.Count > 1 Then pTavola.Rows.Add(TXTextControl.TableAddPosition.Before, pParete.Materiali.Count - 2)

                        For Each aMat As Materiale In pParete.Materiali
                            ' Column 1 gets a running number, pIndice - 1, so the first material
                            ' is numbered 1. Each alignment line acts on whatever selection
                            ' ScriviCella_TabelleVariabili leaves behind, so it has to follow its
                            ' own write.
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, pTavola, pIndice, 1, (pIndice - 1).ToString)
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, pTavola, pIndice, 2, aMat.Nome)
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, pTavola, pIndice, 3, Format(aMat.Spessore, "#,##0"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, pTavola, pIndice, 4, Format(aMat.Ro, "#,##0"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                            ' Column 5 is Spessore / 1000 * Ro, shown with one decimal. For
                            ' example, Spessore 120 and Ro 1800 give 0.12 * 1800 = 216.0. Columns
                            ' 3 and 4 are shown without decimals.
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, pTavola, pIndice, 5, Format(aMat.Spessore / 1000 * aMat.Ro, "#,##0.0"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                            pIndice += 1
                        Next

                    ' The end marker is cleared and the selection is collapsed onto it, leaving
                    ' the caret after the inserted table.
                    Case "fine".ToUpper
                        myfield.Text = ""
                        txText.Selection.Start = myfield.Start
                        txText.Selection.Length = 0
                End Select
            End If
        Next
    End Sub

''' <summary>
''' Picks one of three floor templates from Ln_Utente, inserts it at the selection that StampaBase
''' placed on "info_Lnw", and fills its fields from DatiAcustici.
''' </summary>
Private Sub Lnw()
    On Error Resume Next
    Dim pPath As String

    Select Case pParete.DatiAcustici.Ln_Utente

        ' UTENTE and UNI share the same user-input template. RELAZIONE and FREQUENZA each have
        ' their own template.
        Case BaseAcustica.ETIPORWLNW.UTENTE, BaseAcustica.ETIPORWLNW.UNI
            pPath = IO.Path.Combine(Programma.Folder_Templates, "Scheda_archivio_solaio_InserimentoUtente.doc")

        Case BaseAcustica.ETIPORWLNW.RELAZIONE
            pPath = IO.Path.Combine(Programma.Folder_Templates, "Scheda_archivio_solaio_RelazioneSpecifica.doc")


        Case BaseAcustica.ETIPORWLNW.FREQUENZA
            pPath = IO.Path.Combine(Programma.Folder_Templates, "Scheda_archivio_solaio_Spettro.doc")

    End Select

    ' Same boundary as in StampaStratigrafia: only fields from the inserted template onward are
    ' filled.
    Dim pInizio As Integer = txText.Selection.Start

    If pPath.ToLower.EndsWith(".docx") Then
        txText.Selection.Load(pPath, TXTextControl.StreamType.WordprocessingML, ls)
    Else
        txText.Selection.Load(pPath, TXTextControl.StreamType.MSWord, ls)
    End If




    Dim myfield As TXTextControl.ApplicationField
    For Each myfield In txText.ApplicationFields
        If myfield.Start >= pInizio Then
            ' Sixteen band fields "1_L" to "16_L" map to Ln_F(0) to Ln_F(15). When Ottave is True,
            ' only fields 1, 4, 7, 10, 13 and 16 show values and the rest show "-". For example,
            ' "4_L" always shows Ln_F(3), while "5_L" shows "-" in octave mode.
            Select Case myfield.Parameters(0).ToUpper

                Case "fonte".ToUpper
                    myfield.Text = pParete.Origine

                Case "Lnw".ToUpper
                    myfield.Text = Format(pParete.DatiAcustici.Lnw, "#,##0.0")

                Case "bande".ToUpper
                    If pParete.DatiAcustici.Ottave Then
                        myfield.Text = "ottava"
                    Else
                        myfield.Text = "terzi di ottava"
                    End If
                Case "1_L".ToUpper
                        myfield.Text = Format(pParete.DatiAcustici.Ln_F(0), "#,##0.0")

                Case "2_L".ToUpper
                    If pParete.DatiAcustici.Ottave Then
                        myfield.Text = "-"
                    Else
                        myfield.Text = Format(pParete.DatiAcustici.Ln_F(1), "#,##0.0")
                    End If
                Case "3_L".ToUpper
                    If pParete.DatiAcustici.Ottave Then
                        myfield.Text = "-"
                    Else
                        myfield.Text = Format(pParete.DatiAcustici.Ln_F(2), "#,##0.0")
                    End If
                Case "4_L".ToUpper
                        myfield.Text = Format(pParete.DatiAcustici.Ln_F(3), "#,##0.0")

                Case "5_L".ToUpper
                    If pParete.DatiAcustici.Ottave Then
                        myfield.Text = "-"
                    Else
                        myfield.Text = Format(pParete.DatiAcustici.Ln_F(4), "#,##0.0")
                    End If
                Case "6_L".ToUpper
                    If pParete.DatiAcustici.Ottave Then
                        myfield.Text = "-"
                    Else
                        myfield.Text = Format(pParete.DatiAcustici.Ln_F(5), "#,##0.0")
                    End If
                Case "7_L".ToUpper
                        myfield.Text = Format(pParete.DatiAcustici.Ln_F(6), "#,##0.0")

                Case "8_L".ToUpper
                    If pParete.DatiAcustici.Ottave Then
                        myfield.Text = "-"
                    Else
                        myfield.Text = Format(pParete.DatiAcustici.Ln_F(7), "#,##0.0")
                    End If
                Case "9_L".ToUpper
                    If pParete.DatiAcustici.Ottave Then
                        myfield.Text = "-"
                    Else
                        myfield.Text = Format(pParete.DatiAcustici.Ln_F(8), "#,##0.0")
                    End If
                Case "10_L".ToUpper
                    myfield.Text = Format(pParete.DatiAcustici.Ln_F(9), "#,##0.0")

                Case "11_L".ToUpper
                    If pParete.DatiAcustici.Ottave Then
                        myfield.Text = "-"
                    Else
                        myfield.Text = Format(pParete.DatiAcustici.Ln_F(10), "#,##0.0")
                    End If
                Case "12_L".ToUpper
                    If pParete.DatiAcustici.Ottave Then
                        myfield.Text = "-"
                    Else
                        myfield.Text = Format(pParete.DatiAcustici.Ln_F(11), "#,##0.0")
                    End If
                Case "13_L".ToUpper
                    myfield.Text = Format(pParete.DatiAcustici.Ln_F(12), "#,##0.0")

                Case "14_L".ToUpper
                    If pParete.DatiAcustici.Ottave Then
                        myfield.Text = "-"
                    Else
                        myfield.Text = Format(pParete.DatiAcustici.Ln_F(13), "#,##0.0")
                    End If
                Case "15_L".ToUpper
                    If pParete.DatiAcustici.Ottave Then
                        myfield.Text = "-"
                    Else
                        myfield.Text = Format(pParete.DatiAcustici.Ln_F(14), "#,##0.0")
                    End If
                Case "16_L".ToUpper
                    myfield.Text = Format(pParete.DatiAcustici.Ln_F(15), "#,##0.0")

                Case "Cl".ToUpper
                    myfield.Text = Format(pParete.DatiAcustici.Cl, "#,##0.0")

                Case "metodoCalcoloLnweq".ToUpper
                    myfield.Text = pParete.DatiAcustici.Formula_Ln

                Case "formulametodoLnweq".ToUpper
                    ' The formula text comes from DammiFormula with an empty fifth argument,
                    ' followed by the method name in parentheses. For example, if Formula_Ln is
                    ' "X", the field reads "<formula> (X)".
                    myfield.Text = Elementi.Formula.DammiFormula(pParete.IsSolaio(), pParete.Leggera, pParete.Doppia, pParete.DatiAcustici.Formula_Ln, "") & " (" & pParete.DatiAcustici.Formula_Ln & ")"

                Case "criteriometodoLnweq".ToUpper
                    Dim pRisultato As String = ""
                    ' The return value is discarded here. The field shows what the call leaves in
                    ' pRisultato, which relies on that fifth parameter being passed ByRef.
                    Elementi.Formula.DammiFormula(pParete.IsSolaio(), pParete.Leggera, pParete.Doppia, pParete.DatiAcustici.Formula_Ln, pRisultato)
                    myfield.Text = pRisultato

                Case "somScarti".ToUpper
                    ' Printed with two decimals, while the matching Rw field uses one.
                    myfield.Text = Format(pParete.DatiAcustici.SommaScarti_Ln, "#,##0.00")

                Case "immaginerw".ToUpper
                    myfield.Text = ""
                    ' Uses the same rw.bmp picture as the Rw block.
                    Dim aPathImmagine As String = IO.Path.Combine(Programma.Folder_Immagini, "rw.bmp")
                    If IO.File.Exists(aPathImmagine) Then
                        ' The picture is loaded only to check that its physical size is non-zero.
                        ' It is disposed right after the check, and the text-control image is
                        ' built separately from the file path.
                        Dim iImmagine As Image = Immagini.CaricaImmagine(aPathImmagine)

                        If iImmagine.PhysicalDimension.Width > 0 And iImmagine.PhysicalDimension.Height > 0 Then
                            Dim iImg As New TXTextControl.Image(aPathImmagine, 0)

                            ' Scales the image to 60 percent on both axes and inserts it one
                            ' character before the cleared field.
                            iImg.HorizontalScaling = 60
                            iImg.VerticalScaling = 60
                            txText.Images.Add(iImg, myfield.Start - 1)
                        End If
                        iImmagine.Dispose()

                    End If
            End Select
        End If
    Next

End Sub

''' <summary>
''' Mirrors Lnw for the wall values: picks a template from Rw_Utente, inserts it at the "info_Rw"
''' selection, and fills the fields found from pInizio onward.
''' </summary>
Private Sub Rw()
    On Error Resume Next
    Dim pPath As String

    Select Case pParete.DatiAcustici.Rw_Utente
        ' UTENTE and UNI again share a template, chosen from the wall-side file names.
        Case BaseAcustica.ETIPORWLNW.UTENTE, BaseAcustica.ETIPORWLNW.UNI
            pPath = IO.Path.Combine(Programma.Folder_Templates, "Scheda_archivio_parete_Rw_InserimentoUtente.doc")

        Case BaseAcustica.ETIPORWLNW.RELAZIONE
            pPath = IO.Path.Combine(Programma.Folder_Templates, "Scheda_archivio_parete_Rw_RelazioneSpecifica.doc")


        Case BaseAcustica.ETIPORWLNW.FREQUENZA
            pPath = IO.Path.Combine(Programma.Folder_Templates, "Scheda_archivio_parete_Rw_Spettro.doc")

    End Select

    ' Marks the start of the inserted template so that base-template fields before it are left
    ' alone.
    Dim pInizio As Integer = txText.Selection.Start

    If pPath.ToLower.EndsWith(".docx") Then
        txText.Selection.Load(pPath, TXTextControl.StreamType.WordprocessingML, ls)
    Else
        txText.Selection.Load(pPath, TXTextControl.StreamType.MSWord, ls)
    End If

    Dim myfield As TXTextControl.ApplicationField
    For Each myfield In txText.ApplicationFields
        If myfield.Start >= pInizio Then
            ' Band fields here are named "1" to "16" without the "_L" suffix and read Rw_F(0) to
            ' Rw_F(15). Octave mode keeps the same six visible positions as in Lnw.
            Select Case myfield.Parameters(0).ToUpper
                Case "fonte".ToUpper
                    myfield.Text = pParete.Origine
                Case "Rw".ToUpper
                    myfield.Text = Format(pParete.DatiAcustici.Rw, "#,##0.0")

                Case "bande".ToUpper
                    If pParete.DatiAcustici.Ottave Then
                        myfield.Text = "ottava"
                    Else
                        myfield.Text = "terzi di ottava"
                    End If
                Case "1".ToUpper
                        myfield.Text = Format(pParete.DatiAcustici.Rw_F(0), "#,##0.0")

                Case "2".ToUpper
                    If pParete.DatiAcustici.Ottave Then
                        myfield.Text = "-"
                    Else
                        myfield.Text = Format(pParete.DatiAcustici.Rw_F(1), "#,##0.0")
                    End If
                Case "3".ToUpper
                    If pParete.DatiAcustici.Ottave Then
                        myfield.Text = "-"
                    Else
                        myfield.Text = Format(pParete.DatiAcustici.Rw_F(2), "#,##0.0")
                    End If
                Case "4".ToUpper
                        myfield.Text = Format(pParete.DatiAcustici.Rw_F(3), "#,##0.0")

                Case "5".ToUpper
                    If pParete.DatiAcustici.Ottave Then
                        myfield.Text = "-"
                    Else
                        myfield.Text = Format(pParete.DatiAcustici.Rw_F(4), "#,##0.0")
                    End If
                Case "6".ToUpper
                    If pParete.DatiAcustici.Ottave Then
                        myfield.Text = "-"
                    Else
                        myfield.Text = Format(pParete.DatiAcustici.Rw_F(5), "#,##0.0")
                    End If
                Case "7".ToUpper
                        myfield.Text = Format(pParete.DatiAcustici.Rw_F(6), "#,##0.0")

                Case "8".ToUpper
                    If pParete.DatiAcustici.Ottave Then
                        myfield.Text = "-"
                    Else
                        myfield.Text = Format(pParete.DatiAcustici.Rw_F(7), "#,##0.0")
                    End If
                Case "9".ToUpper
                    If pParete.DatiAcustici.Ottave Then
                        myfield.Text = "-"
                    Else
                        myfield.Text = Format(pParete.DatiAcustici.Rw_F(8), "#,##0.0")
                    End If
                Case "10".ToUpper
                    myfield.Text = Format(pParete.DatiAcustici.Rw_F(9), "#,##0.0")

                Case "11".ToUpper
                    If pParete.DatiAcustici.Ottave Then
                        myfield.Text = "-"
                    Else
                        myfield.Text = Format(pParete.DatiAcustici.Rw_F(10), "#,##0.0")
                    End If

                Case "12".ToUpper
                    If pParete.DatiAcustici.Ottave Then
                        myfield.Text = "-"
                    Else
                        myfield.Text = Format(pParete.DatiAcustici.Rw_F(11), "#,##0.0")
                    End If
                Case "13".ToUpper
                    myfield.Text = Format(pParete.DatiAcustici.Rw_F(12), "#,##0.0")

                Case "14".ToUpper
                    If pParete.DatiAcustici.Ottave Then
                        myfield.Text = "-"
                    Else
                        myfield.Text = Format(pParete.DatiAcustici.Rw_F(13), "#,##0.0")
                    End If
                Case "15".ToUpper
                    If pParete.DatiAcustici.Ottave Then
                        myfield.Text = "-"
                    Else
                        myfield.Text = Format(pParete.DatiAcustici.Rw_F(14), "#,##0.0")
                    End If
                Case "16".ToUpper
                    myfield.Text = Format(pParete.DatiAcustici.Rw_F(15), "#,##0.0")

                ' C and Ctr exist only on this side; the Lnw template has Cl instead.
                Case "C".ToUpper
                    myfield.Text = Format(pParete.DatiAcustici.C, "#,##0.0")

                Case "Ctr".ToUpper
                    myfield.Text = Format(pParete.DatiAcustici.Ctr, "#,##0.0")

                Case "metodoCalcoloRw".ToUpper
                    myfield.Text = pParete.DatiAcustici.Formula_RW

                Case "formulametodo".ToUpper
                    myfield.Text = Elementi.Formula.DammiFormula(pParete.IsSolaio(), pParete.Leggera, pParete.Doppia, pParete.DatiAcustici.Formula_RW, "") & " (" & pParete.DatiAcustici.Formula_RW & ")"

                Case "criteriometodo".ToUpper
                    Dim pRisultato As String = ""
                    ' As in Lnw, the criterion text is read from pRisultato after the call, not
                    ' from the return value.
                    Elementi.Formula.DammiFormula(pParete.IsSolaio(), pParete.Leggera, pParete.Doppia, pParete.DatiAcustici.Formula_RW, pRisultato)
                    myfield.Text = pRisultato

                Case "somScarti".ToUpper
                    ' Sum of deviations printed with one decimal.
                    myfield.Text = Format(pParete.DatiAcustici.SommaScarti_Rw, "#,##0.0")

                Case "immaginerw".ToUpper
                    myfield.Text = ""
                    Dim aPathImmagine As String = IO.Path.Combine(Programma.Folder_Immagini, "rw.bmp")
                    If IO.File.Exists(aPathImmagine) Then
                        Dim iImmagine As Image = Immagini.CaricaImmagine(aPathImmagine)

                        ' Checks that the image has a non-zero size, then inserts it at 60 percent
                        ' scale one position before the cleared field and disposes the probe
                        ' image.
                        If iImmagine.PhysicalDimension.Width > 0 And iImmagine.PhysicalDimension.Height > 0 Then
                            Dim iImg As New TXTextControl.Image(aPathImmagine, 0)

                            iImg.HorizontalScaling = 60
                            iImg.VerticalScaling = 60
                            txText.Images.Add(iImg, myfield.Start - 1)
                        End If
                        iImmagine.Dispose()

                    End If

            End Select
        End If
    Next

End Sub

    ''' <summary>
    ''' Loads the base template, fills every field in it, inserts the sub-templates at their
    ''' markers, adds the footer and saves. There is no pInizio filter because the whole document is
    ''' the base template.
    ''' </summary>
    Public Sub StampaBase()
        On Error Resume Next
        Dim pPath As String = IO.Path.Combine(Programma.Folder_Templates, "Scheda_archivio_parete_base.doc")

        ' Replaces the control's content with the base template, so any earlier content is
        ' dropped.
        GestoreTxtControl.CaricaFile(txText, pPath, False)

        Dim myfield As TXTextControl.ApplicationField
        For Each myfield In txText.ApplicationFields
            Select Case myfield.Parameters(0).ToUpper

                Case "tipoParete".ToUpper
                    myfield.Text = pParete.Nome


                Case "Immagine".ToUpper
                    myfield.Text = ""
                    ' The picture is expected in the temp folder as "Parete" plus the wall Id plus
                    ' ".jpg", for example Parete42.jpg for Id 42. If that file is absent, the
                    ' field is just cleared.
                    Dim aPathImmagine As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "Parete" & pParete.Id & ".jpg")
                    Dim pTemp As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "temp" & IO.Path.GetExtension(aPathImmagine))
                    If IO.File.Exists(aPathImmagine) Then
                        ' Copies the picture to temp.jpg and inserts it only if the copy exists;
                        ' the copy is deleted afterwards whether or not the insert ran.
                        FileCopy(aPathImmagine, pTemp)

                        If IO.File.Exists(pTemp) Then
                            txText.Selection.Start = myfield.Start
                            GestoreTxtControl.InserisciImmagine(txText, aPathImmagine, True, 60, 60)

                        End If
                        If IO.File.Exists(pTemp) Then IO.File.Delete(pTemp)

                    End If


                Case "descrizione".ToUpper
                    myfield.Text = pParete.Note

                Case "categoria".ToUpper
                    ' The category field is always printed blank.
                    myfield.Text = ""

                Case "spessoretot".ToUpper
                    myfield.Text = Format(pParete.Spessore, "#,##0")

                Case "massasuptot".ToUpper
                    ' Total mass comes from MassaTotale(False) and is shown with one decimal.
                    myfield.Text = Format(pParete.MassaTotale(False), "#,##0.0")

                Case "Stratigrafia".ToUpper
                    myfield.Text = ""
                    ' With no materials, the marker is cleared and no layer template is loaded.
                    If pParete.Materiali.Count > 0 Then
                        txText.Selection.Start = myfield.Start
                        txText.Selection.Length = 0
                        StampaStratigrafia()
                    End If

                Case "info_Rw".ToUpper
                    myfield.Text = ""

                    ' The Rw section is inserted for every wall, whatever its Tipo.
                    txText.Selection.Start = myfield.Start
                    txText.Selection.Length = 0

                    Rw()


                Case "info_Lnw".ToUpper
                    myfield.Text = ""
                    ' The Lnw section is added only when Tipo equals "Pavimento" ignoring case;
                    ' otherwise the marker is just cleared.
                    If pParete.Tipo.ToLower = "Pavimento".ToLower Then
                        txText.Selection.Start = myfield.Start
                        txText.Selection.Length = 0
                        Lnw()
                    End If

            End Select

        Next
        ' The footer is added after all fields and sub-templates are in place, so it covers the
        ' whole document.
        StampaGenerica.AggiungiPieDiPagina(txText, False, True, Nothing)

        ' Writes the finished document to NomeFileFinale. Stampa disposes the control only after
        ' this save.
        GestoreTxtControl.SalvaFile(txText, _NomeFileFinale)
    End Sub


End Class
