Imports TERMOLOG.Archivi.Antincendio
Imports LOGICAL_Strumenti.Utility.Enumeratori

Public Class clStampa74_2_3
    Inherits clStampa74

    Sub New()
        MyBase.New("2.3")

    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            ' This dispatcher has no Me(campo) check and no Attiva test, so each listed subsection
            ' is printed whether or not it is active. A field with any other first parameter keeps
            ' its text, since MyBase.Stampa is never called here.
            Select Case campo.Parameters(0)
                Case "2_3_1"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start

                    ' The child runs first so that its nomeFileFinale is ready when AggiungiFile
                    ' reads it.
                    Dim sz As New clStampa74_2_3_1
                    sz.Stampa()
                    AggiungiFile(txText, sz.nomeFileFinale)

                Case "2_3_2"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start

                    Dim sz As New clStampa74_2_3_2
                    sz.Stampa()
                    AggiungiFile(txText, sz.nomeFileFinale)

                Case "2_3_3"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start

                    Dim sz As New clStampa74_2_3_3
                    sz.Stampa()
                    AggiungiFile(txText, sz.nomeFileFinale)

                Case "2_3_4"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start

                    Dim sz As New clStampa74_2_3_4
                    sz.Stampa()
                    AggiungiFile(txText, sz.nomeFileFinale)

                Case "2_3_5"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start

                    ' Subsections 2.3.5 to 2.3.8 have no printer class of their own;
                    ' AggiungiFileSezione receives the dotted code matching the underscored
                    ' parameter.
                    AggiungiFileSezione(txText, "2.3.5")

                Case "2_3_6"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start

                    AggiungiFileSezione(txText, "2.3.6")

                Case "2_3_7"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start

                    AggiungiFileSezione(txText, "2.3.7")

                Case "2_3_8"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start

                    AggiungiFileSezione(txText, "2.3.8")
            End Select

        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)

        End Try
    End Sub

End Class

Public Class clStampa74_2_3_1
    Inherits clStampa74

    ''' <summary>
    ''' Typed compilation data for section 2.3.1, set once in the constructor and read by each field
    ''' case.
    ''' </summary>
    Private Compilazione As CompilazioneSezione74_2_3_1

    Sub New()
        MyBase.New("2.3.1")

        ' This runs after MyBase.New, so Sezione is the one the base constructor set up for code
        ' "2.3.1". Its CompilazioneSezione is taken as CompilazioneSezione74_2_3_1.
        Compilazione = Me.Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            If Not Me(campo) Then Exit Sub
            ' Here fields are chosen by their variable name from GetVariabileCampo, not by the
            ' first parameter. The name and the labels are both lowercased, so "O" and "o" reach
            ' the same case.
            Select Case GetVariabileCampo(campo).ToLower
                Case "o".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""

                    ' Each True flag at position i is cast to TIPO_ATTRAVERSAMENTO_CONDOTTE, so
                    ' flag order follows the enum's numeric values. For example, flags {True,
                    ' False, True} give the descriptions of values 0 and 2, joined as "A, C" if
                    ' those descriptions are A and C.
                    Dim l As New List(Of String)
                    For i As UInt16 = 0 To Compilazione.AttraversamentoCondotte.Count - 1
                        If Compilazione.AttraversamentoCondotte(i) Then

                            Dim tp = CType(i, CompilazioneSezione74_2_3_1.TIPO_ATTRAVERSAMENTO_CONDOTTE)
                            l.Add(Enumeratori.GetEnumDescription(tp))

                        End If

                    Next

                    ' With no flag set, the list is empty and String.Join leaves the field as an
                    ' empty string.
                    CType(campo, TXTextControl.TextField).Text = String.Join(", ", l)

                    Exit Sub
                Case "p".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    ' The field is emptied first, so a REI with no value prints blank instead of
                    ' keeping the placeholder text.
                    If Compilazione.REI.HasValue Then StampaCampoEnum(campo, Compilazione.REI.Value)

                    Exit Sub
            End Select

            MyBase.Stampa(campo, txText)
        Catch ex As Exception
            ' Logged only; a field cleared at the start of a case stays empty if a later step
            ' throws.
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class

Public Class clStampa74_2_3_2
    Inherits clStampa74

    Private Compilazione As CompilazioneSezione74_2_3_2

    Sub New()
        MyBase.New("2.3.2")

        Compilazione = Me.Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            If Not Me(campo) Then Exit Sub
            Select Case GetVariabileCampo(campo).ToLower
                Case "b".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    ' An unset ResistenzaFuoco leaves the field blank; any other variable goes to
                    ' the base printer.
                    If Compilazione.ResistenzaFuoco.HasValue Then StampaCampoEnum(campo, Compilazione.ResistenzaFuoco.Value)

                    Exit Sub
            End Select

            MyBase.Stampa(campo, txText)
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class

Public Class clStampa74_2_3_3
    Inherits clStampa74

    Private Compilazione As CompilazioneSezione74_2_3_3

    Sub New()
        MyBase.New("2.3.3")

        Compilazione = Me.Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            If Not Me(campo) Then Exit Sub

            ' Subsection fields are matched by first parameter before the variable-name switch
            ' runs. A field matching neither switch goes to the base printer.
            Select Case campo.Parameters(0)
                Case "2_3_3_1"
                    If clPratica.Archivio.Sezioni.Find_Codice("2.3.3.1").Attiva Then
                        CType(campo, TXTextControl.TextField).Text = ""
                        txText.Selection.Start = CType(campo, TXTextControl.TextField).Start

                        Dim sz As New clStampa74_2_3_3_1
                        sz.Stampa()
                        AggiungiFile(txText, sz.nomeFileFinale)
                    Else
                        CType(campo, TXTextControl.TextField).Text = "Non pertinente"
                    End If
                    Exit Sub
                Case "2_3_3_2"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start

                    Dim sz As New clStampa74_2_3_3_2
                    sz.Stampa()
                    AggiungiFile(txText, sz.nomeFileFinale)

                    Exit Sub
            End Select

            Select Case GetVariabileCampo(campo).ToLower
                Case "f".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    ' Posa and InstallazioneValvola follow the same pattern: clear, then print the
                    ' enum only when a value is present.
                    If Compilazione.Posa.HasValue Then StampaCampoEnum(campo, Compilazione.Posa.Value)

                    Exit Sub
                Case "r".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.InstallazioneValvola.HasValue Then StampaCampoEnum(campo, Compilazione.InstallazioneValvola.Value)

                    Exit Sub
            End Select

            MyBase.Stampa(campo, txText)
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class

Public Class clStampa74_2_3_3_1
    Inherits clStampa74

    Private Compilazione As CompilazioneSezione74_2_3_3_1

    Sub New()
        MyBase.New("2.3.3.1")

        Compilazione = Me.Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            If Not Me(campo) Then Exit Sub

            Select Case GetVariabileCampo(campo).ToLower
                Case "a".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""

                    Dim l As New List(Of String)
                    ' Uses the same flag-to-enum mapping as clStampa74_2_3_1, with TipoGuaina
                    ' positions read as TIPO_GUAINA values.
                    For i As UInt16 = 0 To Compilazione.TipoGuaina.Count - 1
                        If Compilazione.TipoGuaina(i) Then

                            Dim tp = CType(i, CompilazioneSezione74_2_3_3_1.TIPO_GUAINA)
                            l.Add(Enumeratori.GetEnumDescription(tp))

                        End If

                    Next

                    CType(campo, TXTextControl.TextField).Text = String.Join(", ", l)

                    Exit Sub
                Case "e".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.Materiale.HasValue Then StampaCampoEnum(campo, Compilazione.Materiale.Value)

                    Exit Sub
            End Select

            MyBase.Stampa(campo, txText)
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class

Public Class clStampa74_2_3_3_2
    Inherits clStampa74

    Private Compilazione As CompilazioneSezione74_2_3_3_2

    Sub New()
        MyBase.New("2.3.3.2")

        Compilazione = Me.Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            If Not Me(campo) Then Exit Sub

            Select Case GetVariabileCampo(campo).ToLower
                Case "b".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""

                    Dim l As New List(Of String)
                    ' Positions in Caratteristiche are read as TIPO_ALLOGGIAMENTI values, and
                    ' selected descriptions are joined with ", ".
                    For i As UInt16 = 0 To Compilazione.Caratteristiche.Count - 1
                        If Compilazione.Caratteristiche(i) Then

                            Dim tp = CType(i, CompilazioneSezione74_2_3_3_2.TIPO_ALLOGGIAMENTI)
                            l.Add(Enumeratori.GetEnumDescription(tp))

                        End If

                    Next

                    CType(campo, TXTextControl.TextField).Text = String.Join(", ", l)

                    Exit Sub
                Case "c".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.REI.HasValue Then StampaCampoEnum(campo, Compilazione.REI.Value)

                    Exit Sub
            End Select

            MyBase.Stampa(campo, txText)
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class

Public Class clStampa74_2_3_4
    Inherits clStampa74

    Private Compilazione As CompilazioneSezione74_2_3_4

    Sub New()
        MyBase.New("2.3.4")

        Compilazione = Me.Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            If Not Me(campo) Then Exit Sub

            Select Case GetVariabileCampo(campo).ToLower
                Case "c".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    ' An Interruttore with no value leaves the field blank.
                    If Compilazione.Interruttore.HasValue Then StampaCampoEnum(campo, Compilazione.Interruttore.Value)

                    Exit Sub
            End Select

            MyBase.Stampa(campo, txText)
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class
