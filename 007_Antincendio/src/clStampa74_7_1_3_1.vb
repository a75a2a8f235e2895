Imports TERMOLOG.Archivi.Antincendio

Public Class clStampa74_7_1_3_1
    Inherits clStampa74

    Private Compilazione As CompilazioneSezione74_3_2_3_1

    Sub New()
        MyBase.New("7.1.3.1")
        Me.Compilazione = Sezione.CompilazioneSezione
    End Sub
    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)


        Try
            If Not Me(campo) Then
                Return
            End If
            ' Keys are lowered before matching, so a field named "C" prints PareteComune. Each
            ' case empties the field first, so an unset Nullable leaves it blank.
            Select Case GetVariabileCampo(campo).ToLower
                Case "a".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.PareteAdiacente.HasValue Then StampaCampoEnum(campo, Compilazione.PareteAdiacente)
                Case "b".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.REIAdiacente.HasValue Then StampaCampoEnum(campo, Compilazione.REIAdiacente)
                Case "c".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.PareteComune.HasValue Then StampaCampoEnum(campo, Compilazione.PareteComune)
                Case "d".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.REIComune.HasValue Then StampaCampoEnum(campo, Compilazione.REIComune)


                Case Else
                    MyBase.Stampa(campo, txText)
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub
End Class
