''' <summary>
''' Fills the merge fields of the section 6 document. The top printer writes "Non pertinente" when
''' section 6 or 6.1 is inactive, and otherwise nests the 6.1 printer's output at the field.
''' clStampa74_6_1 places subsection documents: 6.1.1, 6.1.2 and 6.1.6 directly by section code, and
''' 6.1.3 to 6.1.5 through child printers, each run before its nomeFileFinale is inserted. The leaf
''' printers for 6.1.3 and 6.1.4 fill single fields from nullable enum answers, pass other variables
''' to the base class, and log exceptions instead of raising them.
''' </summary>
Public Class clStampa74_6
    Inherits clStampa74

    Public Sub New()
        MyBase.New("6")
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            If Not Me.Sezione.Attiva Then
                CType(campo, TXTextControl.TextField).Text = "Non pertinente"
                Exit Sub
            End If


            ' The lowercased key is compared with "6_1".ToLower, so the template's case does not
            ' matter; other keys leave the field as it is.
            Select Case campo.Parameters(0).ToLower
                Case "6_1".ToLower
                    ' The nested document appears only when both section 6 and its subsection 6.1
                    ' are active.
                    If clPratica.Archivio.Sezioni.Find_Codice("6.1").Attiva Then
                        CType(campo, TXTextControl.TextField).Text = ""
                        txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                        Dim x As New clStampa74_6_1
                        x.Stampa()
                        AggiungiFile(txText, x.nomeFileFinale)
                    Else
                        CType(campo, TXTextControl.TextField).Text = "Non pertinente"
                    End If
                Case Else
            End Select

        Catch ex As Exception
            ' Logged only, so the exception does not reach the caller.
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class

''' <summary>
''' Printer for section 6.1, built by clStampa74_6 only when 6.1 is active.
''' </summary>
Public Class clStampa74_6_1
    Inherits clStampa74

    Public Sub New()
        MyBase.New("6.1")
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            ' Fields are dispatched here without a CampoDelMioDoc check, and keys match only in
            ' their exact case.
            Select Case campo.Parameters(0)
                Case "6_1_1"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    ' Sections 6.1.1, 6.1.2 and 6.1.6 have no printer class and are added by
                    ' section code.
                    AggiungiFileSezione(txText, "6.1.1")
                Case "6_1_2"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    AggiungiFileSezione(txText, "6.1.2")
                Case "6_1_3"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim x As New clStampa74_6_1_3
                    ' The child's Stampa must run before its nomeFileFinale is handed to
                    ' AggiungiFile at the caret set above.
                    x.Stampa()
                    AggiungiFile(txText, x.nomeFileFinale)
                Case "6_1_4"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim x As New clStampa74_6_1_4
                    x.Stampa()
                    AggiungiFile(txText, x.nomeFileFinale)
                Case "6_1_5"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    Dim x As New clStampa74_6_1_5
                    x.Stampa()
                    AggiungiFile(txText, x.nomeFileFinale)
                Case "6_1_6"
                    CType(campo, TXTextControl.TextField).Text = ""
                    txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
                    AggiungiFileSezione(txText, "6.1.6")
                Case Else
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class

''' <summary>
''' Leaf printer for 6.1.3: variable b prints the RPortanti answer and c prints REISeparanti, each
''' left empty when unanswered.
''' </summary>
Public Class clStampa74_6_1_3
    Inherits clStampa74

    Dim Compilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_6_1_3

    Public Sub New()
        MyBase.New("6.1.3")
        Compilazione = Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            If Not Me.CampoDelMioDoc(campo) Then Exit Sub
            Select Case GetVariabileCampo(campo).ToLower
                Case "b".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    If Compilazione.RPortanti.HasValue Then StampaCampoEnum(campo, Compilazione.RPortanti.Value)
                Case "c".ToLower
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


''' <summary>
''' Leaf printer for 6.1.4, whose answers use the CompilazioneSezione74_3_2_4 type; only variable
''' "c" is filled here.
''' </summary>
Public Class clStampa74_6_1_4
    Inherits clStampa74

    Dim Compilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_3_2_4

    Public Sub New()
        MyBase.New("6.1.4")
        Compilazione = Sezione.CompilazioneSezione
    End Sub

    Protected Overrides Sub Stampa(campo As TXTextControl.ApplicationField, txText As TXTextControl.TextControl)
        Try
            If Not Me.CampoDelMioDoc(campo) Then Exit Sub
            Select Case GetVariabileCampo(campo).ToLower
                Case "c".ToLower
                    CType(campo, TXTextControl.TextField).Text = ""
                    ' The field was cleared just above, so a missing Ubicazione answer prints
                    ' nothing.
                    If Compilazione.Ubicazione.HasValue Then StampaCampoEnum(campo, Compilazione.Ubicazione.Value)
                Case Else
                    MyBase.Stampa(campo, txText)
            End Select
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

End Class
