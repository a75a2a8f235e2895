' Fills section 4.3.3 fields from the cached CompilazioneSezione74_3_3_3 record. Variable b prints
' RPortanti and d prints REISeparanti through StampaCampoEnum, and all other variables fall
' through to the base class.
Imports TERMOLOG.Archivi.Antincendio
Imports TERMOLOG.Strumenti
Public Class clStampa74_4_3_3
    Inherits clStampa74

    Private Compilazione As CompilazioneSezione74_3_3_3

    Sub New()

        MyBase.New("4.3.3")

        Compilazione = Me.Sezione.CompilazioneSezione

    End Sub

    Protected Overrides Sub Stampa(ByVal campo As TXTextControl.ApplicationField, ByVal txText As TXTextControl.TextControl)

        Try

            'Gestione campi
            If Not Me(campo) Then
                ' Here a field rejected by the default property is still passed to the base Stampa
                ' rather than skipped, as in clStampa74_4_2_3.
                MyBase.Stampa(campo, txText)
                Exit Sub
            End If

            Select Case GetVariabileCampo(campo).ToLower
                Case "b".ToLower
                    ' Variables a and c have no case here, so they are handled only by the base
                    ' implementation.
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.RPortanti.HasValue Then Me.StampaCampoEnum(campo, Compilazione.RPortanti)
                Case "d".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.REISeparanti.HasValue Then Me.StampaCampoEnum(campo, Compilazione.REISeparanti)
                Case Else
                    MyBase.Stampa(campo, txText)
            End Select

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try

    End Sub

End Class
