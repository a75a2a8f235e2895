Imports TERMOLOG.Archivi
Imports LOGICAL.Archivi
Imports LOGICAL.ArchivioBase
Imports Jayrock.Json
Imports TERMOLOG.Archivi.Commessa
Imports TERMOLOG.Archivi.Antincendio

Public Class clStampa74_3_3
    Inherits clStampa74

    Public Sub New()
        MyBase.New("3.3")
    End Sub

    ''' <summary>
    ''' Only the first parameter is examined and there is no fallback to the base class, so fields
    ''' other than the five listed are left untouched.
    ''' </summary>
    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            Select Case campo.Parameters(0)
                Case "3_3_1"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Me.AggiungiFileSezione(txText, "3.3.1")
                Case "3_3_2"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim stp As New clStampa74_3_3_2
                    ' The child printer produces its output before nomeFileFinale is read, and
                    ' that file is inserted at the cleared field.
                    stp.Stampa()
                    AggiungiFile(txText, stp.nomeFileFinale)
                Case "3_3_3"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim stp As New clStampa74_3_3_3
                    stp.Stampa()
                    AggiungiFile(txText, stp.nomeFileFinale)
                Case "3_3_4"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim stp As New clStampa74_3_3_4
                    stp.Stampa()
                    AggiungiFile(txText, stp.nomeFileFinale)
                Case "3_3_5"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim stp As New clStampa74_3_3_5
                    stp.Stampa()
                    AggiungiFile(txText, stp.nomeFileFinale)
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class

Public Class clStampa74_3_3_2
    Inherits clStampa74

    Public Sub New()
        MyBase.New("3.3.2")
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            If Not Me(campo) Then Exit Sub
            Select Case campo.Parameters(0)
                Case "3_3_2_1"
                    ' Looks the subsection up by its dotted code in the practice's section
                    ' archive. When it is inactive, the field gets the literal text "Non
                    ' pertinente", no file is inserted, and the selection is not moved.
                    If clPratica.Archivio.Sezioni.Find_Codice("3.3.2.1").Attiva Then
                        CType(campo, TXTextControl.TextField).Text = ""
                        txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                        Me.AggiungiFileSezione(txText, "3.3.2.1")
                    Else
                        CType(campo, TXTextControl.TextField).Text = "Non pertinente"
                    End If
                Case "3_3_2_2"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim stp As New clStampa74_3_3_2_2
                    stp.Stampa()
                    AggiungiFile(txText, stp.nomeFileFinale)
                Case "3_3_2_3"
                    If clPratica.Archivio.Sezioni.Find_Codice("3.3.2.3").Attiva Then
                        CType(campo, TXTextControl.TextField).Text = ""
                        txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                        Me.AggiungiFileSezione(txText, "3.3.2.3")
                    Else
                        CType(campo, TXTextControl.TextField).Text = "Non pertinente"
                    End If
                Case Else
                    MyBase.Stampa(campo, txText)
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class

Public Class clStampa74_3_3_2_2
    Inherits clStampa74

    Private Compilazione As CompilazioneSezione74_3_3_2_2

    Public Sub New()
        MyBase.New("3.3.2.2")
        Compilazione = Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            If Not Me(campo) Then Exit Sub
            ' Only variable "a" is filled here, from LocaliContigui; any other variable goes to
            ' the base class.
            Select Case GetVariabileCampo(campo).ToLower
                Case "a".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.LocaliContigui.HasValue Then StampaCampoEnum(campo, Compilazione.LocaliContigui.Value)
                Case Else
                    MyBase.Stampa(campo, txText)
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class

Public Class clStampa74_3_3_3
    Inherits clStampa74

    Private Compilazione As CompilazioneSezione74_3_3_3

    Public Sub New()
        MyBase.New("3.3.3")
        Compilazione = Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            ' This class hands the field to the base implementation even when the default indexer
            ' returns False, where the sibling classes simply return. So base handling still runs
            ' for such fields.
            If Not Me(campo) Then
                MyBase.Stampa(campo, txText)
                Exit Sub
            End If
            ' Variables "b" and "d" map to RPortanti and REISeparanti. Every other variable, "a"
            ' and "c" included, falls through to the base class.
            Select Case GetVariabileCampo(campo).ToLower
                Case "b".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    ' Cleared first so that a missing RPortanti yields an empty field rather than
                    ' the placeholder.
                    If Compilazione.RPortanti.HasValue Then StampaCampoEnum(campo, Compilazione.RPortanti.Value)
                Case "d".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.REISeparanti.HasValue Then StampaCampoEnum(campo, Compilazione.REISeparanti.Value)
                Case Else
                    MyBase.Stampa(campo, txText)
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class

Public Class clStampa74_3_3_4
    Inherits clStampa74

    Private Compilazione As CompilazioneSezione74_3_3_4

    Public Sub New()
        MyBase.New("3.3.4")
        Compilazione = Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            If Not Me(campo) Then Exit Sub
            ' The subsection placeholder 3_3_4_1 takes priority; the variable name is consulted
            ' only when the first parameter differs.
            Select Case campo.Parameters(0)
                Case "3_3_4_1"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Me.AggiungiFileSezione(txText, "3.3.4.1")
                Case Else
                    Select Case GetVariabileCampo(campo).ToLower
                        Case "c".ToLower
                            CType(campo, TXTextControl.TextField).Text = ""
                            ' Ubicazione fills variable "c", the same mapping used by the 3.2.4
                            ' printer.
                            If Compilazione.Ubicazione.HasValue Then StampaCampoEnum(campo, Compilazione.Ubicazione.Value)
                        Case Else
                            MyBase.Stampa(campo, txText)
                    End Select
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class

Public Class clStampa74_3_3_5
    Inherits clStampa74

    Private Compilazione As CompilazioneSezione74_3_3_5

    Public Sub New()
        MyBase.New("3.3.5")
        Compilazione = Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            If Not Me(campo) Then Exit Sub
            Select Case campo.Parameters(0)
                Case "3_3_5_1"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim stp As New clStampa74_3_3_5_1
                    stp.Stampa()
                    AggiungiFile(txText, stp.nomeFileFinale)
                Case "3_3_5_2"
                    If clPratica.Archivio.Sezioni.Find_Codice("3.3.5.2").Attiva Then
                        CType(campo, TXTextControl.TextField).Text = ""
                        txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                        Me.AggiungiFileSezione(txText, "3.3.5.2")
                    Else
                        CType(campo, TXTextControl.TextField).Text = "Non pertinente"
                    End If
                Case Else
                    Select Case GetVariabileCampo(campo).ToLower
                        ' Accesso fills variable "a"; unknown variables go to the base class.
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

Public Class clStampa74_3_3_5_1
    Inherits clStampa74

    Private Compilazione As CompilazioneSezione74_3_3_5_1

    Public Sub New()
        MyBase.New("3.3.5.1")
        Compilazione = Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            If Not Me(campo) Then Exit Sub
            ' Two variables are handled, "a" from Senso and "d" from EI. Each is cleared first, so
            ' a missing value prints nothing.
            Select Case GetVariabileCampo(campo).ToLower
                Case "a".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.Senso.HasValue Then StampaCampoEnum(campo, Compilazione.Senso.Value)
                Case "d".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.EI.HasValue Then StampaCampoEnum(campo, Compilazione.EI.Value)
                Case Else
                    MyBase.Stampa(campo, txText)
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class
