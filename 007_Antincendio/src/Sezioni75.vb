' Fills the merge fields of a TX Text Control report for sections V.6.3, V.6.4 and V.6.5 and the
' G.3.2 to G.3.4 sub-sections, with one class per section code passed to the clStampa75 base. Leaf
' classes route each field by its variable to a stored enum of the section's CompilazioneSezione
' and pass any other variable to the base. clStampa75_6_4 and clStampa75_6_5 map a field's first
' parameter to a child section. They either attach that section's stored file or build it with the
' child's own Stampa and add the resulting nomeFileFinale where the field was. Errors are logged
' per field and never reach the caller.
Imports TXTextControl
Imports TERMOLOG.Strumenti.LogWriter
Imports RensaTra
Imports TERMOLOG.Archivi


Public Class clStampa75_6_3
    Inherits clStampa75
    ''' <summary>
    ''' Typed stored answers for V.6.3, read in the constructor after the base has set Sezione.
    ''' </summary>
    Dim Compilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_3

    Public Sub New()
        MyBase.New("V.6.3")
        Compilazione = Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(campo As ApplicationField, txText As TextControl)
        Try
            ' Fields from another section's document are skipped without any change.
            If Not MyBase.CampoDelMioDoc(campo) Then
                Return
            End If
            Dim variabile = GetVariabileCampo(campo).ToLower()
            ' Letters a, c, e, g and i each print one classification enum; every other letter,
            ' such as b or d, goes to the base handler.
            If variabile = "a".ToLower() Then
                CType(campo, TextField).Text = ""
                ' A Nothing classification leaves the field blank, because its text was cleared
                ' just above.
                If Compilazione.ClassificazioneServizio IsNot Nothing Then
                    MyBase.StampaCampoEnum(campo, Compilazione.ClassificazioneServizio)
                End If
            ElseIf variabile = "c".ToLower() Then
                CType(campo, TextField).Text = ""
                If Compilazione.ClassificazioneSuperficie IsNot Nothing Then
                    MyBase.StampaCampoEnum(campo, Compilazione.ClassificazioneSuperficie)
                End If
            ElseIf variabile = "e".ToLower Then
                CType(campo, TextField).Text = ""
                If Compilazione.ClassificazioneQuote IsNot Nothing Then
                    MyBase.StampaCampoEnum(campo, Compilazione.ClassificazioneQuote)
                End If
            ElseIf variabile = "g".ToLower Then
                CType(campo, TextField).Text = ""
                If Compilazione.ClassificazioneAttivita IsNot Nothing Then
                    MyBase.StampaCampoEnum(campo, Compilazione.ClassificazioneAttivita)
                End If
            ElseIf variabile = "i".ToLower Then
                CType(campo, TextField).Text = ""
                If Compilazione.ClassificazionePertinenze IsNot Nothing Then
                    MyBase.StampaCampoEnum(campo, Compilazione.ClassificazionePertinenze)
                End If
            Else
                MyBase.Stampa(campo, txText)
            End If
        Catch ex As Exception
            ' Logged and swallowed, so the remaining fields are still filled.
            Log.WriteException(ex)
        End Try

    End Sub

End Class

Public Class clStampa75_6_4
    Inherits clStampa75

    Public Sub New()
        MyBase.New("V.6.4")
    End Sub

    Protected Overrides Sub Stampa(campo As ApplicationField, txText As TextControl)
        Try
            ' Both sides are lowercased, so "g_2_5" and "G_2_5" select the same case; no
            ' CampoDelMioDoc check runs before the match.
            Select Case campo.Parameters(0).ToLower
                ' G.2.5, G.2.6 and G.2.6.1 are attached from their stored section files without
                ' checking whether they are active.
                Case "G_2_5".ToLower
                    CType(campo, TextField).Text = ""
                    ' Setting the selection start to the field's start makes the attached content
                    ' land at the field's position, so it must come before the add call.
                    txText.Selection.Start = CType(campo, TextField).Start
                    AggiungiFileSezione(txText, "G.2.5")
                Case "G_2_6".ToLower
                    CType(campo, TextField).Text = ""
                    txText.Selection.Start = CType(campo, TextField).Start
                    AggiungiFileSezione(txText, "G.2.6")
                Case "G_2_6_1".ToLower
                    CType(campo, TextField).Text = ""
                    txText.Selection.Start = CType(campo, TextField).Start
                    AggiungiFileSezione(txText, "G.2.6.1")
                Case "G_3_2".ToLower
                    CType(campo, TextField).Text = ""
                    txText.Selection.Start = CType(campo, TextField).Start
                    ' The G.3.2 child builds its own document first; its nomeFileFinale is read
                    ' only after Stampa has run.
                    Dim stampa75_6_4_3_2 = New clStampa75_6_4_3_2()
                    stampa75_6_4_3_2.Stampa()
                    AggiungiFile(txText, stampa75_6_4_3_2.nomeFileFinale)
                Case "G_3_3".ToLower
                    CType(campo, TextField).Text = ""
                    txText.Selection.Start = CType(campo, TextField).Start
                    Dim stampa75_6_4_3_3 = New clStampa75_6_4_3_3()
                    stampa75_6_4_3_3.Stampa()
                    AggiungiFile(txText, stampa75_6_4_3_3.nomeFileFinale)
                Case "G_3_4".ToLower
                    CType(campo, TextField).Text = ""
                    txText.Selection.Start = CType(campo, TextField).Start
                    Dim stampa75_6_4_3_4 = New clStampa75_6_4_3_4()
                    stampa75_6_4_3_4.Stampa()
                    AggiungiFile(txText, stampa75_6_4_3_4.nomeFileFinale)

                ' Unmatched parameters fall back to the base handler, unlike clStampa75_6_5, which
                ' leaves them alone.
                Case Else
                    MyBase.Stampa(campo, txText)
            End Select
        Catch ex As Exception

            Log.WriteException(ex)

        End Try


    End Sub

End Class


Public Class clStampa75_6_4_3_2
    Inherits clStampa75
    Dim Compilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_4_3_2

    Public Sub New()
        ' This section is identified by the code "G.3.2", not by a V-prefixed code.
        MyBase.New("G.3.2")
        Compilazione = Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(campo As ApplicationField, txText As TextControl)
        Try
            If Not MyBase.CampoDelMioDoc(campo) Then
                Return
            End If
            Dim variabile = GetVariabileCampo(campo).ToLower()
            ' The variables aa, ab, ad and ae are compared as whole strings, so a plain "a" or
            ' "ac" matches no branch and goes to the base.
            If variabile = "aa".ToLower Then
                CType(campo, TextField).Text = ""
                ' Each branch prints only when its stored value is set; otherwise the cleared
                ' field stays empty.
                If Compilazione.DeltaOcc IsNot Nothing Then
                    MyBase.StampaCampoEnum(campo, Compilazione.DeltaOcc)
                End If
            ElseIf variabile = "ab".ToLower Then
                CType(campo, TextField).Text = ""
                If Compilazione.DeltaA IsNot Nothing Then
                    MyBase.StampaCampoEnum(campo, Compilazione.DeltaA)
                End If
            ElseIf variabile = "ad".ToLower Then
                CType(campo, TextField).Text = ""
                If Compilazione.Rvita IsNot Nothing Then
                    MyBase.StampaCampoEnum(campo, Compilazione.Rvita)
                End If
            ElseIf variabile = "ae".ToLower Then
                CType(campo, TextField).Text = ""
                If Compilazione.RvitaAtteso IsNot Nothing Then
                    MyBase.StampaCampoEnum(campo, Compilazione.RvitaAtteso)
                End If
            Else
                MyBase.Stampa(campo, txText)
            End If
        Catch ex As Exception
            Log.WriteException(ex)
        End Try
    End Sub

End Class

Public Class clStampa75_6_4_3_3
    Inherits clStampa75
    Dim Compilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_4_3_3

    Public Sub New()
        MyBase.New("G.3.3")
        Compilazione = Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(campo As ApplicationField, txText As TextControl)
        Try
            If Not MyBase.CampoDelMioDoc(campo) Then
                Return
            End If
            Dim variabile = GetVariabileCampo(campo).ToLower()
            ' Only c prints Rbeni; a, b and any other letter go to the base.
            If variabile = "c".ToLower Then
                CType(campo, TextField).Text = ""
                If Compilazione.Rbeni IsNot Nothing Then
                    MyBase.StampaCampoEnum(campo, Compilazione.Rbeni)
                End If
            Else
                MyBase.Stampa(campo, txText)
            End If
        Catch ex As Exception
            Log.WriteException(ex)
        End Try


    End Sub

End Class

Public Class clStampa75_6_4_3_4
    Inherits clStampa75
    Dim Compilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_4_3_4

    Public Sub New()
        MyBase.New("G.3.4")
        Compilazione = Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(campo As ApplicationField, txText As TextControl)
        Try
            If Not MyBase.CampoDelMioDoc(campo) Then
                Return
            End If
            Dim variabile = GetVariabileCampo(campo).ToLower()
            ' Only a prints Rambiente; all other variables take the base path.
            If variabile = "a".ToLower Then
                CType(campo, TextField).Text = ""
                If Compilazione.Rambiente IsNot Nothing Then
                    MyBase.StampaCampoEnum(campo, Compilazione.Rambiente)
                End If
            Else
                MyBase.Stampa(campo, txText)
            End If
        Catch ex As Exception
            Log.WriteException(ex)
        End Try
    End Sub

End Class

Public Class clStampa75_6_5
    Inherits clStampa75

    Public Sub New()
        MyBase.New("V.6.5")
    End Sub

    Protected Overrides Sub Stampa(campo As ApplicationField, txText As TextControl)
        Try
            ' There is no Case Else, so a parameter outside V_6_5_1 to V_6_5_8 leaves the field
            ' text unchanged.
            Select Case campo.Parameters(0).ToLower
                Case "V_6_5_1".ToLower
                    CType(campo, TextField).Text = ""
                    txText.Selection.Start = CType(campo, TextField).Start

                    ' V.6.5.1, V.6.5.2, V.6.5.6 and V.6.5.7 are built by their own printer
                    ' classes; V.6.5.3, V.6.5.5 and V.6.5.8 are attached from stored section
                    ' files.
                    Dim stampa75_6_5_1 = New clStampa75_6_5_1()
                    stampa75_6_5_1.Stampa()
                    AggiungiFile(txText, stampa75_6_5_1.nomeFileFinale)
                Case "V_6_5_2".ToLower
                    CType(campo, TextField).Text = ""
                    txText.Selection.Start = CType(campo, TextField).Start
                    Dim stampa75_6_5_2 = New clStampa75_6_5_2()
                    stampa75_6_5_2.Stampa()
                    AggiungiFile(txText, stampa75_6_5_2.nomeFileFinale)
                Case "V_6_5_3".ToLower
                    CType(campo, TextField).Text = ""
                    txText.Selection.Start = CType(campo, TextField).Start
                    AggiungiFileSezione(txText, "V.6.5.3")
                Case "V_6_5_4".ToLower
                    ' V.6.5.4 is the only sub-section here gated by its Attiva flag; when it is
                    ' inactive, the placeholder reads "Non pertinente" and nothing is inserted.
                    If clPratica.Archivio.Sezioni.Find_Codice("V.6.5.4").Attiva Then
                        CType(campo, TextField).Text = ""
                        txText.Selection.Start = CType(campo, TextField).Start
                        AggiungiFileSezione(txText, "V.6.5.4")
                    Else
                        CType(campo, TextField).Text = "Non pertinente"
                    End If
                Case "V_6_5_5".ToLower
                    CType(campo, TextField).Text = ""
                    txText.Selection.Start = CType(campo, TextField).Start
                    AggiungiFileSezione(txText, "V.6.5.5")
                Case "V_6_5_6".ToLower
                    CType(campo, TextField).Text = ""
                    txText.Selection.Start = CType(campo, TextField).Start
                    Dim stampa75_6_5_6 As New clStampa75_6_5_6()
                    stampa75_6_5_6.Stampa()
                    AggiungiFile(txText, stampa75_6_5_6.nomeFileFinale)
                Case "V_6_5_7".ToLower
                    CType(campo, TextField).Text = ""
                    txText.Selection.Start = CType(campo, TextField).Start
                    Dim stampa75_6_5_7 As New clStampa75_6_5_7()
                    stampa75_6_5_7.Stampa()
                    AggiungiFile(txText, stampa75_6_5_7.nomeFileFinale)
                Case "V_6_5_8".ToLower
                    CType(campo, TextField).Text = ""
                    txText.Selection.Start = CType(campo, TextField).Start
                    AggiungiFileSezione(txText, "V.6.5.8")

            End Select

        Catch ex As Exception
            ' An exception thrown while building or adding a child document is logged here, and
            ' the field keeps the text it already had, such as the empty string.
            Log.WriteException(ex)
        End Try
    End Sub

End Class
