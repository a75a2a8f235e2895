''' <summary>
''' Fills the merge fields of the section 5 document and its subsections, one field per call to the
''' overridden Stampa. The top printer writes "Non pertinente" when section 5, 5.1 or 5.2 is
''' inactive. For an active subsection it builds that subsection's printer, runs its parameterless
''' Stampa and inserts the resulting nomeFileFinale at the field's position. The 5.1, 5.2, 5.1.4 and
''' 5.2.5 printers dispatch on the field parameter the same way, nesting documents several levels
''' deep, while the leaf printers fill single fields from nullable enum answers. Every override
''' catches and logs its own exceptions.
''' </summary>
Public Class clStampa74_5
    Inherits clStampa74

    Public Sub New()
        ' Passes the section code "5" to the clStampa74 constructor; every printer below passes
        ' the dotted code of its own section in the same way.
        MyBase.New("5")
    End Sub

    ''' <summary>
    ''' Handles one merge field. When section 5 is inactive, every field becomes "Non pertinente".
    ''' Otherwise the first field parameter picks the subsection, e.g. parameter "5_2" is checked
    ''' against the active flag of section code "5.2".
    ''' </summary>
    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            If Not Me.Sezione.Attiva Then
                ' The ApplicationField is treated as a TextField so that its visible Text can be
                ' replaced.
                CType(campo, TXTextControl.TextField).Text = "Non pertinente"
                Exit Sub
            End If
            ' Parameters(0) is lowercased, so the template may write the key in any case; a field
            ' without parameters throws here and the exception is only logged.
            Select Case campo.Parameters(0).ToLower
                Case "5_1"
                    ' The subsection's own active flag is looked up by its dotted code in the
                    ' practice archive, separately from the section 5 flag checked above.
                    If clPratica.Archivio.Sezioni.Find_Codice("5.1").Attiva Then
                        CType(campo, TXTextControl.TextField).Text = ""
                        ' The field text is cleared and the caret is placed at the field start
                        ' before AggiungiFile runs, so the nested document goes where the field
                        ' was.
                        txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                        Dim x As New clStampa74_5_1
                        ' nomeFileFinale is read only after the child's Stampa has run, so these
                        ' two calls must stay in this order.
                        x.Stampa()
                        AggiungiFile(txText, x.nomeFileFinale)
                    Else
                        ' An inactive subsection prints "Non pertinente" in place of its nested
                        ' document.
                        CType(campo, TXTextControl.TextField).Text = "Non pertinente"
                    End If
                Case "5_2"
                    If clPratica.Archivio.Sezioni.Find_Codice("5.2").Attiva Then
                        CType(campo, TXTextControl.TextField).Text = ""
                        txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                        Dim y As New clStampa74_5_2
                        y.Stampa()
                        AggiungiFile(txText, y.nomeFileFinale)

                    Else
                        CType(campo, TXTextControl.TextField).Text = "Non pertinente"
                    End If
                ' Any other key leaves the field untouched, template text included.
                Case Else
            End Select
        Catch ex As Exception
            ' Errors are only logged, so the field keeps whatever text it had when the failure
            ' happened, for instance an empty string if the nested print failed after the clear.
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class

''' <summary>
''' Printer for section 5.1, built by clStampa74_5 only when 5.1 is active; each of its four keys
''' nests a child printer's output.
''' </summary>
Public Class clStampa74_5_1
    Inherits clStampa74

    Public Sub New()
        MyBase.New("5.1")
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            ' CampoDelMioDoc screens out fields this printer must not handle. No active check is
            ' needed here because the parent builds this printer only for an active 5.1.
            If Not Me.CampoDelMioDoc(campo) Then Exit Sub
            ' Every key below follows the same steps: clear the field, move the caret to it, run
            ' the child printer, then insert that printer's output file.
            Select Case campo.Parameters(0).ToLower
                Case "5_1_1"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim x As New clStampa74_5_1_1
                    x.Stampa()
                    AggiungiFile(txText, x.nomeFileFinale)
                Case "5_1_2"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim y As New clStampa74_5_1_2
                    y.Stampa()
                    AggiungiFile(txText, y.nomeFileFinale)
                Case "5_1_3"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim x As New clStampa74_5_1_3
                    x.Stampa()
                    AggiungiFile(txText, x.nomeFileFinale)
                Case "5_1_4"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim x As New clStampa74_5_1_4
                    x.Stampa()
                    AggiungiFile(txText, x.nomeFileFinale)
                Case Else
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class

''' <summary>
''' Leaf printer for 5.1.1: variable "a" prints the Luogo answer, and all other variables go to the
''' base printer.
''' </summary>
Public Class clStampa74_5_1_1
    Inherits clStampa74

    ''' <summary>
    ''' Typed view of this section's answers, set once in the constructor and read by every Stampa
    ''' call.
    ''' </summary>
    Dim Compilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_5_1_1

    Public Sub New()
        MyBase.New("5.1.1")
        ' Read after MyBase.New, since the base call runs first. Any error in this assignment
        ' occurs outside Stampa's Try and reaches whoever constructs the printer.
        Compilazione = Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            If Not Me.CampoDelMioDoc(campo) Then Exit Sub
            ' GetVariabileCampo gives the variable name; it is lowercased so that "A" and "a" hit
            ' the same Case.
            Select Case GetVariabileCampo(campo).ToLower
                Case "a".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    ' The text is cleared before the optional print, so an unanswered Luogo leaves
                    ' the field empty instead of showing template text.
                    If Compilazione.Luogo.HasValue Then StampaCampoEnum(campo, Compilazione.Luogo.Value)
                Case Else
                    ' Variables not listed here fall through to the base class's handling.
                    MyBase.Stampa(campo, txText)
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class

''' <summary>
''' Leaf printer for 5.1.2: variables a, c, e and f print the Luogo, REI, Aperture and Integrative
''' answers, each blank when unanswered.
''' </summary>
Public Class clStampa74_5_1_2
    Inherits clStampa74

    Dim Compilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_3_1_1

    Public Sub New()
        MyBase.New("5.1.2")
        Compilazione = Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            If Not Me.CampoDelMioDoc(campo) Then Exit Sub
            Select Case GetVariabileCampo(campo).ToLower
                Case "a".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.Luogo.HasValue Then StampaCampoEnum(campo, Compilazione.Luogo.Value)
                Case "c".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.REI.HasValue Then StampaCampoEnum(campo, Compilazione.REI.Value)
                Case "e".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.Aperture.HasValue Then StampaCampoEnum(campo, Compilazione.Aperture.Value)
                Case "f".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.Integrative.HasValue Then StampaCampoEnum(campo, Compilazione.Integrative.Value)

                ' Variables such as b and d are not handled here and reach the base printer.
                Case Else
                    MyBase.Stampa(campo, txText)
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class

''' <summary>
''' Leaf printer for 5.1.3: only variable "g" is filled here, from the Ubicazione answer.
''' </summary>
Public Class clStampa74_5_1_3
    Inherits clStampa74

    Dim Compilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_5_1_3

    Public Sub New()
        MyBase.New("5.1.3")
        Compilazione = Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            If Not Me.CampoDelMioDoc(campo) Then Exit Sub
            Select Case GetVariabileCampo(campo).ToLower
                Case "g".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.Ubicazione.HasValue Then StampaCampoEnum(campo, Compilazione.Ubicazione.Value)
                Case Else
                    MyBase.Stampa(campo, txText)
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class

Public Class clStampa74_5_1_4
    Inherits clStampa74


    Public Sub New()
        MyBase.New("5.1.4")

    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            If Not Me.CampoDelMioDoc(campo) Then Exit Sub
            ' The parameter is compared without lowercasing, so only the exact keys "5_1_4_1" and
            ' "5_1_4_2" match.
            Select Case campo.Parameters(0)
                Case "5_1_4_1"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    ' AggiungiFileSezione takes a dotted section code instead of a printer's
                    ' output file, so no child printer object is built for these fields.
                    AggiungiFileSezione(txText, "5.1.4.1")
                Case "5_1_4_2"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    AggiungiFileSezione(txText, "5.1.4.2")
                Case Else
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class

''' <summary>
''' Printer for section 5.2. Keys 5_2_1, 5_2_3, 5_2_4 and 5_2_5 go through their own child printers,
''' while 5_2_2 is inserted directly by section code.
''' </summary>
Public Class clStampa74_5_2
    Inherits clStampa74

    Public Sub New()
        MyBase.New("5.2")
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            If Not Me.CampoDelMioDoc(campo) Then Exit Sub
            Select Case campo.Parameters(0).ToLower
                Case "5_2_1"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim x As New clStampa74_5_2_1
                    x.Stampa()
                    AggiungiFile(txText, x.nomeFileFinale)
                Case "5_2_2"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    ' Section 5.2.2 has no printer class here; its document is added by code, like
                    ' the leaf sections of 5.1.4.
                    AggiungiFileSezione(txText, "5.2.2")
                Case "5_2_3"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim x As New clStampa74_5_2_3
                    x.Stampa()
                    AggiungiFile(txText, x.nomeFileFinale)
                Case "5_2_4"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim x As New clStampa74_5_2_4
                    x.Stampa()
                    AggiungiFile(txText, x.nomeFileFinale)
                Case "5_2_5"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim x As New clStampa74_5_2_5
                    x.Stampa()
                    AggiungiFile(txText, x.nomeFileFinale)
                Case Else
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class

''' <summary>
''' Leaf printer for 5.2.1: variable "a" prints the Luogo answer.
''' </summary>
Public Class clStampa74_5_2_1
    Inherits clStampa74

    Dim Compilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_5_2_1

    Public Sub New()
        MyBase.New("5.2.1")
        Compilazione = Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            If Not Me.CampoDelMioDoc(campo) Then Exit Sub
            Select Case GetVariabileCampo(campo).ToLower
                Case "a".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.Luogo.HasValue Then StampaCampoEnum(campo, Compilazione.Luogo.Value)
                Case Else
                    MyBase.Stampa(campo, txText)
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class

''' <summary>
''' Leaf printer for 5.2.3, filling the same variables a, c, e and f as the 5.1.2 printer from its
''' own answers.
''' </summary>
Public Class clStampa74_5_2_3
    Inherits clStampa74

    Dim Compilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_5_2_3

    Public Sub New()
        MyBase.New("5.2.3")
        Compilazione = Sezione.CompilazioneSezione
    End Sub


    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            If Not Me.CampoDelMioDoc(campo) Then Exit Sub
            Select Case GetVariabileCampo(campo).ToLower
                Case "a".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.Luogo.HasValue Then StampaCampoEnum(campo, Compilazione.Luogo.Value)
                Case "c".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.REI.HasValue Then StampaCampoEnum(campo, Compilazione.REI.Value)
                Case "e".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.Aperture.HasValue Then StampaCampoEnum(campo, Compilazione.Aperture.Value)
                Case "f".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.Integrative.HasValue Then StampaCampoEnum(campo, Compilazione.Integrative.Value)

                Case Else
                    MyBase.Stampa(campo, txText)
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class

Public Class clStampa74_5_2_4
    Inherits clStampa74

    ''' <summary>
    ''' Declared with the same answer type that clStampa74_4_4_4 uses; its Ubicazione answer prints
    ''' on variable "d".
    ''' </summary>
    Dim Compilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_4_4_4

    Public Sub New()
        MyBase.New("5.2.4")
        Compilazione = Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            If Not Me.CampoDelMioDoc(campo) Then Exit Sub
            Select Case GetVariabileCampo(campo).ToLower
                Case "d".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.Ubicazione.HasValue Then StampaCampoEnum(campo, Compilazione.Ubicazione.Value)
                Case Else
                    MyBase.Stampa(campo, txText)
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class

Public Class clStampa74_5_2_5
    Inherits clStampa74

    Public Sub New()
        MyBase.New("5.2.5")
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            If Not Me.CampoDelMioDoc(campo) Then Exit Sub
            ' Keys are matched in their exact case, with no lowercasing.
            Select Case campo.Parameters(0)
                Case "5_2_5_1"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    AggiungiFileSezione(txText, "5.2.5.1")
                Case "5_2_5_2"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    AggiungiFileSezione(txText, "5.2.5.2")
                Case Else
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class
