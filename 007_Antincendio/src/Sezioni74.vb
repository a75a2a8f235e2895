Imports TXTextControl
Imports TERMOLOG.Strumenti.LogWriter
Imports RensaTra
Imports TERMOLOG.Archivi
Imports LOGICAL_Strumenti.Utility.Enumeratori

Public Class clStampa74_7_3_5
    Inherits clStampa74
    ''' <summary>
    ''' Typed view of this section's stored answers, assigned once in the constructor and read by
    ''' every call to Stampa.
    ''' </summary>
    Dim Compilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_7_3_5

    Public Sub New()
        ' The base constructor receives the section code, and Sezione must already be set once it
        ' returns, because the next line reads its CompilazioneSezione immediately.
        MyBase.New("7.3.5")
        Compilazione = Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(campo As ApplicationField, txText As TextControl)
        Try
            ' Fields that belong to another section's document are left untouched.
            If Not MyBase.CampoDelMioDoc(campo) Then
                Return
            End If
            ' The variable is lowercased and compared with lowercased literals, so a field whose
            ' variable is "A" still takes the "a" branch.
            Dim variabile = GetVariabileCampo(campo).ToLower()
            If variabile = "a".ToLower() Then
                ' Cleared first, so the field ends up blank rather than keeping its template text
                ' when Accesso is Nothing.
                CType(campo, TextField).Text = ""
                If Compilazione.Accesso IsNot Nothing Then
                    MyBase.StampaCampoEnum(campo, Compilazione.Accesso)
                End If
            ElseIf variabile = "b".ToLower() Then
                CType(campo, TextField).Text = ""
                If Compilazione.Larghezza IsNot Nothing Then
                    MyBase.StampaCampoEnum(campo, Compilazione.Larghezza)
                End If
            Else
                ' Any other variable is printed by the base class's generic handling.
                MyBase.Stampa(campo, txText)
            End If
        Catch ex As Exception
            ' Logged and not rethrown; the field keeps whatever text was set before the error, for
            ' example the empty string.
            Log.WriteException(ex)
        End Try
    End Sub

End Class

Public Class clStampa74_7_3_6
    Inherits clStampa74
    Dim Compilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_7_3_6

    Public Sub New()
        MyBase.New("7.3.6")

        Compilazione = Sezione.CompilazioneSezione
    End Sub


    Protected Overrides Sub Stampa(campo As ApplicationField, txText As TextControl)
        Try
            If Not MyBase.CampoDelMioDoc(campo) Then
                Return
            End If
            ' Parameters(0) must exist; a field with no parameters throws here, and the error only
            ' reaches the log.
            Dim paramtero = campo.Parameters(0).ToLower
            ' The 7_3_6_1 placeholder is decided by its parameter alone, before any variable
            ' lookup takes place.
            If paramtero = "7_3_6_1".ToLower Then
                If clPratica.Archivio.Sezioni.Find_Codice("7.3.6.1").Attiva Then
                    CType(campo, TextField).Text = ""
                    ' Moving the selection start to the field's position places the content added
                    ' next where the field stands, so this must happen before the add call.
                    txText.Selection.Start = CType(campo, TextField).Start
                    AggiungiFileSezione(txText, "7.3.6.1")
                Else
                    CType(campo, TextField).Text = "Non pertinente"
                End If
            Else
                Dim variabile = GetVariabileCampo(campo).ToLower()
                ' Only variable b has special handling here; every other letter goes to the base.
                If variabile = "b".ToLower() Then
                    CType(campo, TextField).Text = ""
                    If Compilazione.Resistenza IsNot Nothing Then
                        MyBase.StampaCampoEnum(campo, Compilazione.Resistenza)
                    End If
                Else
                    MyBase.Stampa(campo, txText)
                End If
            End If
        Catch ex As Exception
            Log.WriteException(ex)
        End Try



    End Sub

End Class

Public Class clStampa74_8
    Inherits clStampa74
    Public Sub New()
        MyBase.New("8")
    End Sub

#Region "Stampa"

    Protected Overrides Sub Stampa(campo As ApplicationField, txText As TextControl)
        Try
            ' No CampoDelMioDoc check runs here, unlike the leaf classes; when section 8 is
            ' inactive, every field passed in becomes "Non pertinente", whatever its parameter.
            If Not Sezione.Attiva Then
                CType(campo, TextField).Text = "Non pertinente"
                Return
            End If
            Dim paramtero = campo.Parameters(0).ToLower
            ' Only the 8_1 placeholder is handled; fields with any other first parameter keep
            ' their text unchanged, because there is no fallback to the base.
            If paramtero = "8_1".ToLower Then
                If clPratica.Archivio.Sezioni.Find_Codice("8.1").Attiva Then
                    CType(campo, TextField).Text = ""
                    txText.Selection.Start = CType(campo, TextField).Start
                    ' Section 8.1 is first rendered into its own document by the parameterless
                    ' Stampa, and only then is the file named by nomeFileFinale added. Its own
                    ' sub-sections are therefore resolved by clStampa74_8_1 before the result is
                    ' inserted here.
                    Dim stampa74_8_1 = New clStampa74_8_1()
                    stampa74_8_1.Stampa()
                    AggiungiFile(txText, stampa74_8_1.nomeFileFinale)
                Else
                    CType(campo, TextField).Text = "Non pertinente"
                End If
            End If
        Catch ex As Exception

            Log.WriteException(ex)
        End Try
    End Sub
#End Region


End Class

Public Class clStampa74_8_1
    Inherits clStampa74
    Public Sub New()
        MyBase.New("8.1")
    End Sub
    Protected Overrides Sub Stampa(campo As ApplicationField, txText As TextControl)
        Try

            ' Parameters are matched exactly, case included, with no CampoDelMioDoc check; a
            ' parameter not listed leaves the field as it is.
            Select Case campo.Parameters(0)
                Case "8_1_1"
                    CType(campo, TextField).Text = ""
                    txText.Selection.Start = CType(campo, TextField).Start
                    Dim stampa74_8_1_1 As New clStampa74_8_1_1()
                    stampa74_8_1_1.Stampa()
                    AggiungiFile(txText, stampa74_8_1_1.nomeFileFinale)
                Case "8_1_2"
                    CType(campo, TextField).Text = ""
                    txText.Selection.Start = CType(campo, TextField).Start
                    ' 8.1.2 and 8.1.4 are attached straight from their stored section files, while
                    ' 8.1.1, 8.1.3, 8.1.5 and 8.1.6 are first built by their own printer classes.
                    AggiungiFileSezione(txText, "8.1.2")

                ' Unlike 8.1 inside section 8, none of these sub-sections is checked for Attiva
                ' before it is added.
                Case "8_1_3"
                    CType(campo, TextField).Text = ""
                    txText.Selection.Start = CType(campo, TextField).Start
                    Dim stampa74_8_1_3 As New clStampa74_8_1_3
                    stampa74_8_1_3.Stampa()
                    AggiungiFile(txText, stampa74_8_1_3.nomeFileFinale)
                Case "8_1_4"
                    CType(campo, TextField).Text = ""
                    txText.Selection.Start = CType(campo, TextField).Start
                    AggiungiFileSezione(txText, "8.1.4")

                Case "8_1_5"
                    CType(campo, TextField).Text = ""
                    txText.Selection.Start = CType(campo, TextField).Start
                    Dim stampa74_8_1_5 As New clStampa74_8_1_5
                    stampa74_8_1_5.Stampa()
                    AggiungiFile(txText, stampa74_8_1_5.nomeFileFinale)
                Case "8_1_6"
                    CType(campo, TextField).Text = ""
                    txText.Selection.Start = CType(campo, TextField).Start
                    Dim stampa74_8_1_6 As New clStampa74_8_1_6
                    stampa74_8_1_6.Stampa()
                    AggiungiFile(txText, stampa74_8_1_6.nomeFileFinale)
            End Select

        Catch ex As Exception

            Log.WriteException(ex)

        End Try
    End Sub

End Class

Public Class clStampa74_8_1_1
    Inherits clStampa74
    Dim Compilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_8_1_1

    Public Sub New()
        MyBase.New("8.1.1")
        Compilazione = Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(campo As ApplicationField, txText As TextControl)
        Try
            If Not MyBase.CampoDelMioDoc(campo) Then
                Return
            End If
            Dim variabile = GetVariabileCampo(campo).ToLower()
            ' Only variable a, the stored Luogo value, is printed here; every other letter goes to
            ' the base.
            If variabile = "a".ToLower Then
                CType(campo, TextField).Text = ""
                If Compilazione.Luogo IsNot Nothing Then
                    MyBase.StampaCampoEnum(campo, Compilazione.Luogo)
                End If
            Else
                MyBase.Stampa(campo, txText)
            End If
        Catch ex As Exception
            Log.WriteException(ex)
        End Try
    End Sub

End Class

Public Class clStampa74_8_1_3
    Inherits clStampa74
    Dim Compilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_8_1_3

    Public Sub New()
        MyBase.New("8.1.3")
        Compilazione = Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(campo As ApplicationField, txText As TextControl)
        Try
            If Not MyBase.CampoDelMioDoc(campo) Then
                Return
            End If
            Dim variabile = GetVariabileCampo(campo).ToLower()
            ' Variables a, c, e, f and h each print one stored enum; b, d, g and any other letter
            ' go to the base handler.
            If variabile = "a".ToLower Then
                CType(campo, TextField).Text = ""
                ' When the value is Nothing, the cleared text leaves the field blank.
                If Compilazione.Luogo IsNot Nothing Then
                    MyBase.StampaCampoEnum(campo, Compilazione.Luogo)
                End If
            ElseIf variabile = "c".ToLower Then
                CType(campo, TextField).Text = ""
                If Compilazione.REI IsNot Nothing Then
                    MyBase.StampaCampoEnum(campo, Compilazione.REI)
                End If
            ElseIf variabile = "e".ToLower Then
                CType(campo, TextField).Text = ""
                If Compilazione.Aperture IsNot Nothing Then
                    MyBase.StampaCampoEnum(campo, Compilazione.Aperture)
                End If
            ElseIf variabile = "f".ToLower Then
                CType(campo, TextField).Text = ""
                If Compilazione.Integrative IsNot Nothing Then
                    MyBase.StampaCampoEnum(campo, Compilazione.Integrative)
                End If
            ElseIf variabile = "h".ToLower Then
                CType(campo, TextField).Text = ""
                If Compilazione.Misure IsNot Nothing Then
                    MyBase.StampaCampoEnum(campo, Compilazione.Misure)
                End If
            Else
                MyBase.Stampa(campo, txText)
            End If
        Catch ex As Exception
            Log.WriteException(ex)
        End Try
    End Sub

End Class

Public Class clStampa74_8_1_5
    Inherits clStampa74
    Dim Compilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_8_1_5

    Public Sub New()
        MyBase.New("8.1.5")
        Compilazione = Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(campo As ApplicationField, txText As TextControl)
        Try
            If Not MyBase.CampoDelMioDoc(campo) Then
                Return
            End If
            Dim variabile = GetVariabileCampo(campo).ToLower()
            If variabile = "a".ToLower Then
                CType(campo, TextField).Text = ""
                If Compilazione.Locali IsNot Nothing Then
                    MyBase.StampaCampoEnum(campo, Compilazione.Locali)
                End If
            Else
                MyBase.Stampa(campo, txText)
            End If
        Catch ex As Exception
            Log.WriteException(ex)
        End Try
    End Sub

End Class

Public Class clStampa74_8_1_6
    Inherits clStampa74
    Dim Compilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_8_1_6

    Public Sub New()
        MyBase.New("8.1.6")
        Compilazione = Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(campo As ApplicationField, txText As TextControl)
        Try
            If Not MyBase.CampoDelMioDoc(campo) Then
                Return
            End If
            Dim variabile = GetVariabileCampo(campo).ToLower()
            If variabile = "a".ToLower() Then
                CType(campo, TextField).Text = ""
                ' Collects the description of each selected risk-assessment option, in index
                ' order.
                Dim valutazioneRischiosList As New List(Of String)
                ' Valutazione is walked by position, and each True entry's index is assigned
                ' straight to TIPO_VALUTAZIONE_RISCHIO, so position n maps to enum value n.
                For valutazione As UShort = 0 To Compilazione.Valutazione.Count() - 1
                    If Compilazione.Valutazione(valutazione) Then
                        Dim valutazioneEnum As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_8_1_6.TIPO_VALUTAZIONE_RISCHIO = valutazione
                        valutazioneRischiosList.Add(Enumeratori.GetEnumDescription(valutazioneEnum))
                    End If
                Next
                ' Example: the flags True, False, True produce the descriptions of enum values 0
                ' and 2, joined by ", ". With no True entry, the field ends up empty.
                CType(campo, TextField).Text = String.Join(", ", valutazioneRischiosList)

            ElseIf variabile = "b".ToLower Then
                CType(campo, TextField).Text = ""
                Dim misureCompensativeList As New List(Of String)
                ' Uses the same scheme for the compensating measures: index n of Misure becomes
                ' TIPO_MISURE_COMPENSATIVE value n, and the selected descriptions are joined with
                ' ", ".
                For misure As UShort = 0 To Compilazione.Misure.Count() - 1
                    If Compilazione.Misure(misure) Then
                        Dim misureEnum As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_8_1_6.TIPO_MISURE_COMPENSATIVE = misure
                        misureCompensativeList.Add(Enumeratori.GetEnumDescription(misureEnum))
                    End If
                Next
                CType(campo, TextField).Text = String.Join(", ", misureCompensativeList)
            Else
                ' Variables other than a and b use the base handling.
                MyBase.Stampa(campo, txText)
            End If
        Catch ex As Exception
            Log.WriteException(ex)
        End Try
    End Sub

End Class
