' Fills the template fields for section 3.2 and its nested subsections in a TX Text Control
' document. Container classes match a field's first parameter to a subsection code. They clear the
' field and move the selection to it. Then they either insert the stored section file or build a
' child printer, run its parameterless Stampa, and insert the file named by its nomeFileFinale.
' Leaf classes read a section-specific compilation object taken in the constructor and write enum
' values into fields chosen by variable name, passing any other field to the base class. Each
' override logs exceptions instead of raising them.
Imports TERMOLOG.Archivi
Imports LOGICAL.Archivi
Imports LOGICAL.ArchivioBase
Imports Jayrock.Json
Imports TERMOLOG.Archivi.Commessa
Imports TERMOLOG.Archivi.Antincendio

Public Class clStampa74_3_2
    Inherits clStampa74

    Public Sub New()
        MyBase.New("3.2")
    End Sub

    ''' <summary>
    ''' Dispatches on the field's first parameter only. It neither consults the default indexer nor
    ''' falls back to MyBase.Stampa, so a field whose parameter matches none of the five codes keeps
    ''' its template text.
    ''' </summary>
    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            Select Case campo.Parameters(0)
                Case "3_2_1"
                    ' The placeholder is cleared first, and then the selection start is moved to
                    ' the field's position, so the content added next lands where the field stood.
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    ' Subsections 3.2.1 and 3.2.2 come straight from their stored section files,
                    ' while 3.2.3 to 3.2.5 are produced by their own printer classes.
                    Me.AggiungiFileSezione(txText, "3.2.1")
                Case "3_2_2"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Me.AggiungiFileSezione(txText, "3.2.2")
                Case "3_2_3"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim stp As New clStampa74_3_2_3
                    ' The child printer runs over its own template first; its nomeFileFinale is
                    ' read only after that call and handed to AggiungiFile.
                    stp.Stampa()
                    AggiungiFile(txText, stp.nomeFileFinale)
                Case "3_2_4"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim stp As New clStampa74_3_2_4
                    stp.Stampa()
                    AggiungiFile(txText, stp.nomeFileFinale)
                Case "3_2_5"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim stp As New clStampa74_3_2_5
                    stp.Stampa()
                    AggiungiFile(txText, stp.nomeFileFinale)
            End Select
        Catch ex As Exception
            ' The exception does not reach the caller, and the field keeps whatever text it had
            ' when the error occurred, which may already be empty.
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class

Public Class clStampa74_3_2_3
    Inherits clStampa74

    Public Sub New()
        MyBase.New("3.2.3")
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            ' When the base class's default indexer returns False for the field, the method
            ' returns at once, so neither this class nor the base writes anything into it.
            If Not Me(campo) Then Exit Sub
            Select Case campo.Parameters(0)
                Case "3_2_3_1"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim stp As New clStampa74_3_2_3_1
                    stp.Stampa()
                    AggiungiFile(txText, stp.nomeFileFinale)
                Case Else
                    MyBase.Stampa(campo, txText)
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class

Public Class clStampa74_3_2_3_1
    Inherits clStampa74

    Private Compilazione As CompilazioneSezione74_3_2_3_1

    Public Sub New()
        MyBase.New("3.2.3.1")
        Compilazione = Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            If Not Me(campo) Then Exit Sub
            ' Matching is case-insensitive because both sides are lowered; variables "a" to "d"
            ' map, in that order, to PareteAdiacente, REIAdiacente, PareteComune and REIComune.
            Select Case GetVariabileCampo(campo).ToLower
                Case "a".ToLower
                    ' The field is cleared before the HasValue test, so an unset value prints as
                    ' an empty field rather than the placeholder; with REIAdiacente unset, for
                    ' example, field "b" ends up blank.
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.PareteAdiacente.HasValue Then StampaCampoEnum(campo, Compilazione.PareteAdiacente.Value)
                Case "b".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.REIAdiacente.HasValue Then StampaCampoEnum(campo, Compilazione.REIAdiacente.Value)
                Case "c".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.PareteComune.HasValue Then StampaCampoEnum(campo, Compilazione.PareteComune.Value)
                Case "d".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.REIComune.HasValue Then StampaCampoEnum(campo, Compilazione.REIComune.Value)
                Case Else
                    MyBase.Stampa(campo, txText)
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class

Public Class clStampa74_3_2_4
    Inherits clStampa74

    Private Compilazione As CompilazioneSezione74_3_2_4

    Public Sub New()
        MyBase.New("3.2.4")
        Compilazione = Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            If Not Me(campo) Then Exit Sub
            ' Only variable "c" is handled here, from Ubicazione; every other variable is passed
            ' to the base class.
            Select Case GetVariabileCampo(campo).ToLower
                Case "c".ToLower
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

Public Class clStampa74_3_2_5
    Inherits clStampa74

    Private Compilazione As CompilazioneSezione74_3_2_5

    Public Sub New()
        MyBase.New("3.2.5")
        Compilazione = Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            If Not Me(campo) Then Exit Sub
            ' The 3_2_5_1 parameter is tested before the variable name, so a field carrying that
            ' parameter is always treated as the nested subsection placeholder.
            Select Case campo.Parameters(0)
                Case "3_2_5_1"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim stp As New clStampa74_3_2_5_1
                    stp.Stampa()
                    AggiungiFile(txText, stp.nomeFileFinale)
                Case Else
                    Select Case GetVariabileCampo(campo).ToLower
                        Case "a".ToLower
                            CType(campo, TXTextControl.TextField).Text = ""
                            If Compilazione.Accesso.HasValue Then StampaCampoEnum(campo, Compilazione.Accesso.Value)
                        Case Else
                            MyBase.Stampa(campo, txText)
                    End Select
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class

Public Class clStampa74_3_2_5_1
    Inherits clStampa74

    Private Compilazione As CompilazioneSezione74_3_2_5_1

    Public Sub New()
        MyBase.New("3.2.5.1")
        Compilazione = Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            If Not Me(campo) Then Exit Sub
            Select Case GetVariabileCampo(campo).ToLower
                Case "a".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    ' As in the other leaf classes, an unset Senso leaves field "a" empty.
                    If Compilazione.Senso.HasValue Then StampaCampoEnum(campo, Compilazione.Senso.Value)
                Case Else
                    MyBase.Stampa(campo, txText)
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub
End Class
