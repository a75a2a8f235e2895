' Fills section 4.4.3 fields from the cached CompilazioneSezione74_4_4_3 record by variable name:
' a prints Luogo, c prints REI, e prints Aperture and f prints Integrative. Each goes through
' StampaCampoEnum only when the nullable holds a value. Variables b and d, and any others, fall to
' the base Stampa, and fields rejected by the default property are skipped.
Imports TERMOLOG.Archivi.Antincendio
Imports TERMOLOG.Strumenti
Public Class clStampa74_4_4_3
    Inherits clStampa74

    Private Compilazione As CompilazioneSezione74_4_4_3

    Public Sub New()
        MyBase.New("4.4.3")

        Compilazione = Me.Sezione.CompilazioneSezione
    End Sub
    Protected Overrides Sub Stampa(ByVal campo As TXTextControl.ApplicationField, ByVal txText As TXTextControl.TextControl)
        Try

            'Gestione campi
            If Not Me(campo) Then Exit Sub

            ' Lowercasing makes the matching case-insensitive: a field variable E is handled by
            ' the e case.
            Select Case GetVariabileCampo(campo).ToLower
                Case "a".ToLower
                    ' Every case clears the text first, so a field whose value is unset prints
                    ' empty rather than falling back to the base class.
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.Luogo.HasValue Then Me.StampaCampoEnum(campo, Compilazione.Luogo)
                Case "c".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.REI.HasValue Then Me.StampaCampoEnum(campo, Compilazione.REI)
                Case "e".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.Aperture.HasValue Then Me.StampaCampoEnum(campo, Compilazione.Aperture)
                Case "f".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.Integrative.HasValue Then Me.StampaCampoEnum(campo, Compilazione.Integrative)
                Case Else
                    MyBase.Stampa(campo, txText)
            End Select

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub
End Class
