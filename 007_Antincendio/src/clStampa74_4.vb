' Prints section 4 and its subsections 4.1 and 4.1.1. The top-level class writes "Non pertinente"
' into every field when section 4 is inactive. Otherwise it runs the child printers for 4.1 to
' 4.4, each only when that child's own section is active. The 4.1 container inserts 4.1.1 through
' its own printer and 4.1.2 from a stored file, while the 4.1.1 printer writes enum values from
' its compilation object into fields chosen by variable name.
Imports TERMOLOG.Archivi
Imports LOGICAL.Archivi
Imports LOGICAL.ArchivioBase
Imports Jayrock.Json
Imports TERMOLOG.Archivi.Commessa
Imports TERMOLOG.Archivi.Antincendio

Public Class clStampa74_4
    Inherits clStampa74

    Public Sub New()
        MyBase.New("4")
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            ' The section's own Attiva flag is tested before the field is examined, so when
            ' section 4 is inactive every field, matched or not, is overwritten with "Non
            ' pertinente".
            If Not Sezione.Attiva Then
                CType(campo, TXTextControl.TextField).Text = "Non pertinente"
                Exit Sub
            End If
            ' The parameter is lowered before matching; the codes contain only digits and
            ' underscores, so lowering leaves them unchanged.
            Select Case campo.Parameters(0).ToLower
                Case "4_1"
                    ' Each child is checked on its own. With section 4 active but 4.2 inactive,
                    ' field 4_2 reads "Non pertinente" while 4_1, 4_3 and 4_4 still get their
                    ' generated files when their sections are active.
                    If clPratica.Archivio.Sezioni.Find_Codice("4.1").Attiva Then
                        CType(campo, TXTextControl.TextField).Text = ""
                        txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                        Dim stp As New clStampa74_4_1
                        stp.Stampa()
                        AggiungiFile(txText, stp.nomeFileFinale)
                    Else
                        CType(campo, TXTextControl.TextField).Text = "Non pertinente"
                    End If
                Case "4_2"
                    If clPratica.Archivio.Sezioni.Find_Codice("4.2").Attiva Then
                        CType(campo, TXTextControl.TextField).Text = ""
                        txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                        Dim stp As New clStampa74_4_2
                        stp.Stampa()
                        AggiungiFile(txText, stp.nomeFileFinale)
                    Else
                        CType(campo, TXTextControl.TextField).Text = "Non pertinente"
                    End If
                Case "4_3"
                    If clPratica.Archivio.Sezioni.Find_Codice("4.3").Attiva Then
                        CType(campo, TXTextControl.TextField).Text = ""
                        txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                        Dim stp As New clStampa74_4_3
                        stp.Stampa()
                        AggiungiFile(txText, stp.nomeFileFinale)
                    Else
                        CType(campo, TXTextControl.TextField).Text = "Non pertinente"
                    End If
                Case "4_4"
                    If clPratica.Archivio.Sezioni.Find_Codice("4.4").Attiva Then
                        CType(campo, TXTextControl.TextField).Text = ""
                        txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                        Dim stp As New clStampa74_4_4
                        stp.Stampa()
                        AggiungiFile(txText, stp.nomeFileFinale)
                    Else
                        CType(campo, TXTextControl.TextField).Text = "Non pertinente"
                    End If
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class

Public Class clStampa74_4_1
    Inherits clStampa74

    Public Sub New()
        MyBase.New("4.1")
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            ' There is no Case Else, so a field that passes the default-indexer test but carries
            ' another parameter keeps its template text.
            If Not Me(campo) Then Exit Sub
            Select Case campo.Parameters(0).ToLower
                Case "4_1_1"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim stp As New clStampa74_4_1_1
                    stp.Stampa()
                    AggiungiFile(txText, stp.nomeFileFinale)
                Case "4_1_2"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Me.AggiungiFileSezione(txText, "4.1.2")
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class

Public Class clStampa74_4_1_1
    Inherits clStampa74

    ''' <summary>
    ''' Compilation data taken from Sezione in the constructor and read for each field that matches
    ''' a handled variable.
    ''' </summary>
    Private Compilazione As CompilazioneSezione74_3_1_1

    Public Sub New()
        MyBase.New("4.1.1")
        Compilazione = Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            If Not Me(campo) Then Exit Sub
            ' Variables "a", "c", "e" and "f" map to Luogo, REI, Aperture and Integrative; "b",
            ' "d" and any other name go to the base class.
            Select Case GetVariabileCampo(campo).ToLower
                Case "a".ToLower
                    ' Each field is blanked before the HasValue test, so an unset Aperture, for
                    ' example, leaves field "e" empty instead of showing the placeholder.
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
