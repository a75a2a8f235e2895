''' <summary>
''' Fills the fields of the section 4.4.5 document from its answers: a prints LuogoInstallazione, e
''' prints Tipologia and g prints Tipologia2. Each handled field is cleared before its nullable
''' answer is printed, so a missing answer leaves it blank. Other variables go to the base
''' clStampa74, and exceptions are logged.
''' </summary>
Public Class clStampa74_4_4_5
    Inherits clStampa74

    Dim Compilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_4_4_5

    Public Sub New()
        MyBase.New("4.4.5")
        Compilazione = Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            If Not Me.CampoDelMioDoc(campo) Then Exit Sub
            ' Matching uses the lowercased variable name, e.g. variable "G" becomes "g" and prints
            ' Tipologia2.
            Select Case GetVariabileCampo(campo).ToLower
                Case "a".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.LuogoInstallazione.HasValue Then StampaCampoEnum(campo, Compilazione.LuogoInstallazione.Value)
                Case "e".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.Tipologia.HasValue Then StampaCampoEnum(campo, Compilazione.Tipologia.Value)
                Case "g".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.Tipologia2.HasValue Then StampaCampoEnum(campo, Compilazione.Tipologia2.Value)
                Case Else
                    MyBase.Stampa(campo, txText)
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class
