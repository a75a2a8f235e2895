Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Namespace Elementi
Partial Public Class DatiGeneraliPerStampa
    ''' <summary>
    ''' Writes the project's general data into the fields of the loaded document: each role loaded by
    ''' CaricaIncarichi under its own name (Committente, Proprietario, TecnicoCertificatore ...: the
    ''' company name, else title, name and surname) and under name_Indirizzo / name_Telefono /
    ''' name_Email; the site as the other prints write it (Indirizzo, Comune, Provincia, Data).
    ''' Names are matched without regard to case; other fields keep their text.
    ''' </summary>
    Public Sub SostituisciCampiDatiGenerali()
        On Error Resume Next
        Dim ruoli As New Dictionary(Of String, clAnagrafica)(StringComparer.OrdinalIgnoreCase) From {
            {"DatiStudio", DatiStudio}, {"Proprietario", Proprietario}, {"Proprietario2", Proprietario2},
            {"Committente", Committente}, {"Costruttore", Costruttore},
            {"ProgettistaArchitettonico", ProgettistaArchitettonico}, {"ProgettistaImpiantiTermici", ProgettistaImpiantiTermici},
            {"ProgettistaIlluminazione", ProgettistaIlluminazione}, {"DLIsolamentoEdificio", DLIsolamentoEdificio},
            {"DLImpiantiTermici", DLImpiantiTermici}, {"DLIlluminazione", DLIlluminazione},
            {"ProgettistaStrutture", ProgettistaStrutture}, {"TecnicoCertificatore", TecnicoCertificatore},
            {"ProgettistaIsolamentoTermico", ProgettistaIsolamentoTermico},
            {"ProgettistaSistemaRicambioAria", ProgettistaSistemaRicambioAria},
            {"DirettoreLavoriSistemaRicambioAria", DirettoreLavoriSistemaRicambioAria}}

        For Each campo As TXTextControl.ApplicationField In txText.ApplicationFields
            Dim nome As String = campo.Parameters(0)
            Dim ruolo As String = nome
            Dim parte As String = ""
            If nome.Contains("_") Then
                ruolo = nome.Substring(0, nome.IndexOf("_"))
                parte = nome.Substring(nome.IndexOf("_") + 1).ToUpper
            End If
            If ruoli.ContainsKey(ruolo) Then
                Dim a As clAnagrafica = ruoli(ruolo)
                Select Case parte
                    Case "" : campo.Text = If(a.RagioneSociale <> "", a.RagioneSociale, CStr(a.Titolo_Nome_e_Cognome).Trim)
                    Case "INDIRIZZO" : campo.Text = a.Indirizzo
                    Case "TELEFONO" : campo.Text = a.Telefono
                    Case "EMAIL" : campo.Text = a.email
                End Select
                Continue For
            End If
            Select Case nome.ToUpper
                Case "Indirizzo".ToUpper
                    ' "Via X" and "5" give "Via X 5", as the cover of the model report writes it.
                    Dim _indir As String = ""
                    If DatiProgetto.Indirizzo <> "" Then _indir = DatiProgetto.Indirizzo
                    If DatiProgetto.NCivico <> "" Then _indir &= " " & DatiProgetto.NCivico
                    campo.Text = _indir
                Case "Comune".ToUpper
                    campo.Text = DatiProgetto.istanzaComune.Nome
                Case "Provincia".ToUpper
                    campo.Text = DatiProgetto.istanzaComune.Provincia
                Case "Data".ToUpper
                    campo.Text = Now.ToShortDateString
            End Select
        Next
    End Sub
End Class
End Namespace
